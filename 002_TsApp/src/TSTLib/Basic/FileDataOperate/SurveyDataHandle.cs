using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Text;
using System.Xml;

namespace TSTLib.Basic.FileDataOperate
{
    /// <summary>
    /// A record of an instrument file; its ToString is the text shown for it.
    /// </summary>
    public interface IDataVO
    {
    }

    /// <summary>
    /// Makes the empty record of one file kind for ReadSurveyDataHandle to fill.
    /// </summary>
    public interface IDataVOGetter
    {
        IDataVO GetDataVO();
    }

    /// <summary>
    /// The getter of the record class T.
    /// </summary>
    public abstract class DataVOGetter<T> : IDataVOGetter where T : IDataVO, new()
    {
        public IDataVO GetDataVO()
        {
            return new T();
        }
    }

    /// <summary>
    /// Where one property of a record lies: byte offset, length and type (byte, int, double or string).
    /// </summary>
    public class FieldPosition
    {
        public PropertyInfo Property;
        public int Offset;
        public int Length;
        public string Type;

        /// <summary>
        /// The fields of the record class voType, from the Record element of the position file
        /// whose VO attribute names that class.
        /// </summary>
        public static List<FieldPosition> Load(string positionXmlPath, Type voType)
        {
            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            doc.Load(positionXmlPath);
            List<FieldPosition> fields = new List<FieldPosition>();
            foreach (XmlElement f in doc.SelectNodes("Positions/Record[@VO='" + voType.Name + "']/Field"))
            {
                fields.Add(new FieldPosition
                {
                    Property = voType.GetProperty(f.GetAttribute("Name")),
                    Offset = int.Parse(f.GetAttribute("Offset")),
                    Length = int.Parse(f.GetAttribute("Length")),
                    Type = f.GetAttribute("Type")
                });
            }
            return fields;
        }
    }

    /// <summary>
    /// Reads an instrument file of fixed-length records.
    /// </summary>
    public class ReadSurveyDataHandle
    {
        private readonly string positionXmlPath;

        public ReadSurveyDataHandle(string positionXmlPath)
        {
            this.positionXmlPath = positionXmlPath;
        }

        /// <summary>
        /// Null when no file was chosen. A short tail after the last whole record is ignored.
        /// </summary>
        public List<IDataVO> ReadData(string fileName, IDataVOGetter getter, int recordLen)
        {
            if (fileName == null)
            {
                return null;
            }
            byte[] data = File.ReadAllBytes(fileName);
            List<IDataVO> list = new List<IDataVO>();
            List<FieldPosition> fields = null;
            for (int start = 0; start + recordLen <= data.Length; start += recordLen)
            {
                IDataVO vo = getter.GetDataVO();
                if (fields == null)
                {
                    fields = FieldPosition.Load(positionXmlPath, vo.GetType());
                }
                foreach (FieldPosition f in fields)
                {
                    int at = start + f.Offset;
                    object value;
                    switch (f.Type)
                    {
                        case "byte": value = data[at]; break;
                        case "int": value = BitConverter.ToInt32(data, at); break;
                        case "double": value = BitConverter.ToDouble(data, at); break;
                        default: value = Encoding.UTF8.GetString(data, at, f.Length).TrimEnd(' ', '\0'); break;
                    }
                    f.Property.SetValue(vo, value, null);
                }
                list.Add(vo);
            }
            return list;
        }
    }

    /// <summary>
    /// Writes records of fixed length, bytes no field uses being the fill byte.
    /// </summary>
    public class WriteSurveyDataHandle
    {
        private readonly string positionXmlPath;

        public WriteSurveyDataHandle(string positionXmlPath)
        {
            this.positionXmlPath = positionXmlPath;
        }

        /// <summary>
        /// Nothing is written for a null fileName (a cancelled dialog). A string longer than its
        /// field is cut.
        /// </summary>
        public void Write(List<IDataVO> data, int recordLen, string fileName, byte fillByte)
        {
            if (fileName == null)
            {
                return;
            }
            byte[] output = new byte[data.Count * recordLen];
            for (int i = 0; i < output.Length; i++)
            {
                output[i] = fillByte;
            }
            List<FieldPosition> fields = null;
            for (int r = 0; r < data.Count; r++)
            {
                if (fields == null)
                {
                    fields = FieldPosition.Load(positionXmlPath, data[r].GetType());
                }
                foreach (FieldPosition f in fields)
                {
                    object value = f.Property.GetValue(data[r], null);
                    byte[] bytes;
                    switch (f.Type)
                    {
                        case "byte": bytes = new byte[] { Convert.ToByte(value) }; break;
                        case "int": bytes = BitConverter.GetBytes(Convert.ToInt32(value)); break;
                        case "double": bytes = BitConverter.GetBytes(Convert.ToDouble(value)); break;
                        default: bytes = Encoding.UTF8.GetBytes((string)value ?? ""); break;
                    }
                    Array.Copy(bytes, 0, output, r * recordLen + f.Offset, Math.Min(bytes.Length, f.Length));
                }
            }
            File.WriteAllBytes(fileName, output);
        }
    }

    /// <summary>
    /// A RAW record: Flag is the PointType, DataFlag the DataType. V1..V3 are E,N,Z for a station
    /// or coordinate record, V,H,Sd for a distance record and V,H for an angle record.
    /// </summary>
    public abstract class RAWDataVO : IDataVO
    {
        public byte Flag { get; set; }
        public byte DataFlag { get; set; }
        public string PointName { get; set; }
        public double Height { get; set; }
        public string Code { get; set; }
        public double V1 { get; set; }
        public double V2 { get; set; }
        public double V3 { get; set; }
    }

    /// <summary>
    /// A coordinate record shown as "PointName,N,E,Z,Code".
    /// </summary>
    public abstract class PointsVO : IDataVO
    {
        public string PointName { get; set; }
        public string Code { get; set; }
        public double E { get; set; }
        public double N { get; set; }
        public double Z { get; set; }

        public override string ToString()
        {
            return PointName + "," + N + "," + E + "," + Z + "," + Code;
        }
    }

    /// <summary>
    /// A horizontal alignment element shown as "start m,n,e,az", "line l", "arc r,l" or
    /// "spiral a,r1,r2"; D3, the azimuth, is shown in dd.mmss.
    /// </summary>
    public abstract class HalignVO : IDataVO
    {
        public static readonly string[] Words = { "start", "line", "arc", "spiral" };
        private static readonly int[] ValueCounts = { 4, 1, 2, 3 };

        public double D0 { get; set; }
        public double D1 { get; set; }
        public double D2 { get; set; }
        public double D3 { get; set; }
        public double D4 { get; set; }

        /// <summary>
        /// 1 start, 2 line, 3 arc, 4 spiral.
        /// </summary>
        protected abstract int TypeCode { get; }

        protected abstract double D3InDegrees { get; }

        public override string ToString()
        {
            int t = TypeCode - 1;
            if (t < 0 || t > 3)
            {
                return "";
            }
            string[] values = { D0.ToString(), D1.ToString(), D2.ToString(), ConversionOperate.Du2DuString(D3InDegrees).ToString(), D4.ToString() };
            return Words[t] + " " + string.Join(",", values, 0, ValueCounts[t]);
        }
    }

    /// <summary>
    /// A vertical alignment point shown as "mileage,height,length".
    /// </summary>
    public abstract class ValignVO : IDataVO
    {
        public double D0 { get; set; }
        public double D1 { get; set; }
        public double D2 { get; set; }

        public override string ToString()
        {
            return D0 + "," + D1 + "," + D2;
        }
    }
}
