using System.Collections.Generic;
using System.Globalization;
using System.Text;
using PelroVia.Utils;
using TSTLib.Basic.CoordinateDataOp.Conversion;

namespace TSTLib.Basic.CoordinateData.Conversion2Other
{
    /// <summary>
    /// Writes a CASS point file (.dat): one "PointName,Code,E,N,Z" line per point.
    /// </summary>
    public class CoordData2CASS
    {
        /// <summary>
        /// The lines are read before the file is asked for, because SaveFileDlg deletes the file
        /// chosen: a bad line leaves every file as it was.
        /// </summary>
        public void Conver2CASS(string format, List<string> lines)
        {
            List<CoordVO> coords = CoordConverHandle.ConverStrings2List(format, lines);
            Write(coords, CommonUtil.SaveFileDlg("*.dat|*.dat"));
        }

        public void Write(string format, List<string> lines, string fileName)
        {
            Write(CoordConverHandle.ConverStrings2List(format, lines), fileName);
        }

        /// <summary>
        /// Nothing is written for a null fileName (a cancelled dialog).
        /// </summary>
        private static void Write(List<CoordVO> coords, string fileName)
        {
            List<string> rows = CoordConverHandle.ConverList2Strings("PointName,Code,E,N,Z", coords);
            FileUtil.Write2NewFile(string.Join("\r\n", rows.ToArray()) + "\r\n", fileName);
        }
    }

    /// <summary>
    /// Writes an ASCII DXF: for each point a POINT at E,N,Z and its name as TEXT beside it.
    /// </summary>
    public class CoordData2DXF
    {
        /// <summary>
        /// As in CoordData2CASS, the lines are read, and their numbers parsed, before the file is asked for.
        /// </summary>
        public void Conver2DXF(string format, List<string> lines)
        {
            string dxf = Text(CoordConverHandle.ConverStrings2List(format, lines));
            FileUtil.Write2NewFile(dxf, CommonUtil.SaveFileDlg("*.dxf|*.dxf"));
        }

        /// <summary>
        /// Nothing is written for a null fileName (a cancelled dialog).
        /// </summary>
        public void Write(string format, List<string> lines, string fileName)
        {
            FileUtil.Write2NewFile(Text(CoordConverHandle.ConverStrings2List(format, lines)), fileName);
        }

        private static string Text(List<CoordVO> coords)
        {
            StringBuilder dxf = new StringBuilder("0\r\nSECTION\r\n2\r\nENTITIES\r\n");
            foreach (CoordVO c in coords)
            {
                string e = Number(c.E), n = Number(c.N), z = Number(c.Z);
                dxf.Append("0\r\nPOINT\r\n8\r\n0\r\n10\r\n" + e + "\r\n20\r\n" + n + "\r\n30\r\n" + z + "\r\n");
                dxf.Append("0\r\nTEXT\r\n8\r\n0\r\n10\r\n" + e + "\r\n20\r\n" + n + "\r\n30\r\n" + z + "\r\n40\r\n1.0\r\n1\r\n" + c.PointName + "\r\n");
            }
            dxf.Append("0\r\nENDSEC\r\n0\r\nEOF\r\n");
            return dxf.ToString();
        }

        /// <summary>
        /// DXF numbers always use a decimal point.
        /// </summary>
        private static string Number(string value)
        {
            return double.Parse(value).ToString(CultureInfo.InvariantCulture);
        }
    }
}
