/*
 * Static helpers shared across the program: processor width detection through WMI, timestamp
 * strings, numeric sorting, file-dialog wrappers that refuse locked files, splitting delimited
 * text into rows, loading XML elements into objects by reflection, and appending one file to
 * another after a filler block. ExtendClass adds Dictionary helpers for add-if-absent, overwrite,
 * lookup with a default and bulk merge. The XML readers, dialog helpers and file merge report
 * failure by returning null or false instead of throwing. The dialog helpers show a localized
 * message box when the chosen file is in use.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;

namespace PelroVia.Utils
{
    using System.Management;
    using PelroVia.Assist;
    using System.Windows.Forms;
    using System.Collections;
    using System.Xml;
    using System.Reflection;
    using System.IO.Ports;

    public class CommonUtil
    {
        /// <summary>
        /// Returns the AddressWidth of the last processor WMI enumerates, as text such as "32" or
        /// "64", or null when none is returned; the callers here compare it with those two strings.
        /// </summary>
        public static string DetectOS32Or64()
        {
            // Mono implements no WMI; there the operating system's width answers the same question.
            if (Type.GetType("Mono.Runtime") != null) return Environment.Is64BitOperatingSystem ? "64" : "32";
            ConnectionOptions op = new ConnectionOptions();
            ManagementScope scope = new ManagementScope("\\\\localhost", op);
            ObjectQuery query = new ObjectQuery("select AddressWidth from Win32_Processor");
            ManagementObjectSearcher ms = new ManagementObjectSearcher(scope, query);
            ManagementObjectCollection moc = ms.Get();
            string addressWidth = null;
            foreach (ManagementObject o in moc)
            {
                addressWidth = o["AddressWidth"].ToString();
            }
            return addressWidth;
        }

        /// <summary>
        /// Concatenates GetFormatDate's timestamp with an unpadded number from 0 to 999.
        /// </summary>
        public static string GenerateDiffRandom()
        {
            Random rd = new Random();
            return GetFormatDate(DateTime.Now) + rd.Next(1000);
        }

        /// <summary>
        /// Builds year, month, day, hour and minute digits with zero padding, then appends seconds
        /// and milliseconds unpadded, so the length varies: second 5 with millisecond 7 adds "57",
        /// while second 15 with millisecond 700 adds "15700".
        /// </summary>
        public static string GetFormatDate(DateTime dt)
        {
            //获取年
            int year = dt.Year;
            string yearStr = year.ToString();
            //获取月
            int month = dt.Month;
            string monthStr = month.ToString();
            if (month < 10)
            {
                monthStr = "0" + monthStr;
            }
            //获取日
            int day = dt.Day;
            string dayStr = day.ToString();
            if (day < 10)
            {
                dayStr = "0" + dayStr;
            }
            //获取时
            int hour = dt.Hour;
            string hourStr = hour.ToString();
            if (hour < 10)
            {
                hourStr = "0" + hourStr;
            }
            //获取分
            int minute = dt.Minute;
            string minuteStr = minute.ToString();
            if (minute < 10)
            {
                minuteStr = "0" + minuteStr;
            }
            //获取秒
            int second = dt.Second;
            string secondStr = second.ToString();
            //获取毫秒
            int millisecond = dt.Millisecond;
            string millisecondStr = millisecond.ToString();
            string strD = yearStr
                + monthStr
                + dayStr
                + hourStr
                + minuteStr
                + secondStr
                + millisecondStr;
            return strD;
        }

        /// <summary>
        /// Same fields without padding or seconds, each followed by its unit characters; for
        /// example, month 3 gives "3" plus the month unit.
        /// </summary>
        public static string GetNomalDate(DateTime dt)
        {
            //获取年
            int year = dt.Year;
            //获取月
            int month = dt.Month;
            //获取日
            int day = dt.Day;
            //获取时
            int hour = dt.Hour;
            //获取分
            int minute = dt.Minute;
            string strD = year.ToString() + "年"
                + month.ToString() + "月"
                + day.ToString() + "日"
                + hour.ToString() + "小时"
                + minute.ToString() + "分钟";
            return strD;
        }

        /// <summary>
        /// Bubble-sorts by the numeric value of each string, so "10","9","2" becomes "2","9","10",
        /// where a text sort would give "10","2","9". Int32.Parse throws on any non-integer or
        /// out-of-range entry. The input list is left unchanged and a new list is returned.
        /// </summary>
        public static List<string> SortedStringList(List<string> list)
        {
            string[] strArray = list.ToArray();
            int length = strArray.Length;
            // After each outer pass the largest remaining value has moved to index i-1, so the
            // inner range shrinks by one.
            for (int i = length; i > 1; i--)
            {
                for (int j = 0; j < i - 1; j++)
                {
                    int num1 = Int32.Parse(strArray[j]);
                    int num2 = Int32.Parse(strArray[j+1]);
                    if (num1>num2)
                    {
                        string tempStr = strArray[j + 1];
                        strArray[j + 1] = strArray[j];
                        strArray[j] = tempStr;
                    }
                }
            }
            List<string> result = new List<string>();
            foreach(string item in strArray)
            {
                result.Add(item);
            }
            return result;
        }

        /// <summary>
        /// Returns the chosen path only if the user confirmed, the file exists and the file can be
        /// opened exclusively; otherwise returns null, after a localized message box in the locked
        /// case.
        /// </summary>
        public static string OpenFileDlg(string filter)
        {
            string filename = null;
            OpenFileDialog fdlg = new OpenFileDialog();
            if (!StringUtil.IsStringEmpty(filter))
            {
                fdlg.Filter = filter;
            }
            if (fdlg.ShowDialog() == DialogResult.OK)
            {
                filename = fdlg.FileName;
            }
            if(StringUtil.IsStringEmpty(filename))
            {
                return null;
            }else
            {
                if(FileUtil.IsFileExist(filename))
                {
                    if (FileIsUsed(filename))
                    {
                        MessageBox.Show(Config.LanguageMap.GetValue("FileUsedError"));
                        return null;
                    }
                }else
                {
                    return null;
                }
            }
            return filename;
        }

        /// <summary>
        /// Unlike OpenFileDlg, this deletes an existing, unlocked file at the chosen path before
        /// returning it, so the caller writes a fresh file. Cancel returns null; a locked file
        /// shows a message and returns null.
        /// </summary>
        public static string SaveFileDlg(string filter)
        {
            string filename = null;
            SaveFileDialog fdlg = new SaveFileDialog();
            if (!StringUtil.IsStringEmpty(filter))
            {
                fdlg.Filter = filter;
            }
            fdlg.FilterIndex = 0;
            fdlg.RestoreDirectory = true;
            fdlg.CreatePrompt = false;
            if (fdlg.ShowDialog() == DialogResult.OK)
            {
                filename = fdlg.FileName;
                if (FileUtil.IsFileExist(filename))
                {
                    if (!FileIsUsed(filename))
                    {
                        FileUtil.DeleteFile(filename);
                    }else
                    {
                        MessageBox.Show(Config.LanguageMap.GetValue("FileUsedError"));
                        return null;
                    }
                }
            }
            return filename;
        }

        /// <summary>
        /// 文件是否被使用
        /// </summary>
        /// <param name="fileFullName"></param>
        /// <returns></returns>
        public static bool FileIsUsed(string fileFullName)
        {
            bool result = false;

            // A missing file counts as not in use. Otherwise the file is opened read-write with
            // FileShare.None, and any exception, including access denied as well as sharing
            // violations, is reported as in use.
            if (!System.IO.File.Exists(fileFullName))
            {
                result = false;
            }
            else
            {
                System.IO.FileStream fileStream = null;
                try
                {
                    fileStream = System.IO.File.Open(fileFullName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None);
                    result = false;
                }
                catch (System.IO.IOException)
                {
                    result = true;
                }
                catch (System.Exception)
                {
                    result = true;
                }
                finally
                {
                    if (fileStream != null)
                        fileStream.Close();
                }
            }
            return result;
        }

        /// <summary>
        /// Line separators are first turned into '|' and the text is split on '|', so a '|' already
        /// in the content also starts a new row. Blank rows are dropped and each row is trimmed
        /// before splitting on sentenceSp: "a,b\r\n\r\n c " with "\r\n" and ',' gives ["a","b"] and
        /// ["c"].
        /// </summary>
        public static List<string[]> ConverText2List(string content, string lineSp, char sentenceSp)
        {
            List<string[]> allElementList = new List<string[]>();
            string[] rowArray1;
            string[] rowArray;
            rowArray1 = content.Replace(lineSp, "|").Split('|');
            foreach (string str in rowArray1)
            {
                if (!StringUtil.IsStringEmpty(str))
                {
                    string text = str.Trim();
                    rowArray = text.Split(sentenceSp);
                    allElementList.Add(rowArray);
                }
            }
            return allElementList;
        }

        /// <summary>
        /// Same row splitting as the overload above, returning each non-blank row trimmed and
        /// unsplit.
        /// </summary>
        public static List<string> ConverText2List(string content, string lineSp)
        {
            List<string> allElementList = new List<string>();
            string[] rowArray1;
            rowArray1 = content.Replace(lineSp, "|").Split('|');
          
            foreach (string str in rowArray1)
            {
                if (!StringUtil.IsStringEmpty(str))
                {
                    allElementList.Add(str.Trim());
                }
            }
            return allElementList;
        }

        /// <summary>
        /// Drops null or blank entries, trims the rest and appends addStr to each.
        /// </summary>
        public static List<string> AddEnterKey2String(List<string> orgiList,string addStr)
        {
            List<string> result = new List<string>();
            foreach (string str in orgiList)
            {
                if (!StringUtil.IsStringEmpty(str))
                {
                    string newStr = str.Trim() + addStr;
                    result.Add(newStr);
                }
            }
            return result;
        }

        /// <summary>
        /// Creates one instance of className for each child element of the first node matching
        /// rootTagName, setting the public property named by each attribute to the attribute's
        /// string value. Type.GetType must be able to resolve className. Any failure, such as an
        /// unresolved type, a missing root node, or an attribute without a matching property that
        /// accepts a string, makes the whole call return null rather than a partial list.
        /// </summary>
        public static List<object> ReadXml2List(string xmlFilename,string rootTagName,string className)
        {
            //rootTagName should be noted
            List<object> objList = new List<object>();
            Type type = Type.GetType(className);
            try
            {
                XmlDocument xmlDoc = new XmlDocument();
                // A null resolver keeps Load from fetching external DTDs or entities that the file
                // references.
                xmlDoc.XmlResolver = null;
                xmlDoc.Load(xmlFilename);
                XmlNodeList xmlNodeLst = xmlDoc.SelectSingleNode(rootTagName).ChildNodes;
                XmlAttribute xa = null;
                string attrName = "";
                string attrValue = "";
                foreach (XmlNode xn in xmlNodeLst)
                {
                    XmlAttributeCollection attributeCollection = xn.Attributes;
                    // Attributes is null for non-element children such as text and comments, so
                    // those are skipped; an element with no attributes still yields a
                    // default-constructed instance.
                    if (attributeCollection != null)
                    {
                        object orm = Activator.CreateInstance(type);
                        for (int i = 0; i < attributeCollection.Count; i++)
                        {
                            xa = (XmlAttribute)attributeCollection.Item(i);
                            attrName = xa.Name;
                            attrValue = xa.Value;
                            
                            type.GetProperty(attrName).SetValue(orm, attrValue, null);
                        }
                        objList.Add(orm);
                    }
                }
                return objList;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Same loading as ReadXml2List, but each object is keyed by the attribute named id,
        /// matched case-insensitively after trimming; an element without one gets an empty key. A
        /// repeated key makes Add throw, so the whole call returns null.
        /// </summary>
        public static SortedDictionary<string, object> ReadXml2Map(string filename, string rootTagName, string className)
        {
            //rootTagName should be noted
            SortedDictionary<string, object> objMap = new SortedDictionary<string, object>();
            Type type = Type.GetType(className);
            try
            {
                XmlDocument xmlDoc = new XmlDocument();
                xmlDoc.XmlResolver = null;
                xmlDoc.Load(filename);
                XmlNodeList xmlNodeLst = xmlDoc.SelectSingleNode(rootTagName).ChildNodes;
                XmlAttribute xa = null;
                string attrName = "";
                string attrValue = "";
                foreach (XmlNode xn in xmlNodeLst)
                {
                    XmlAttributeCollection attributeCollection = xn.Attributes;
                    if (attributeCollection != null)
                    {
                        object orm = Activator.CreateInstance(type);
                        string idValue = "";
                        for (int i = 0; i < attributeCollection.Count; i++)
                        {
                            xa = (XmlAttribute)attributeCollection.Item(i);
                            attrName = xa.Name;
                            attrValue = xa.Value;
                            type.GetProperty(attrName).SetValue(orm, attrValue, null);
                            if (attrName.Trim().ToLower().Equals("id"))
                            {
                                idValue = attrValue;
                            }
                        }
                        objMap.Add(idValue, orm);
                    }
                }
                return objMap;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Size of the filler built by FillData: 200 bytes holding 0, 1, ..., 199.
        /// </summary>
        const int _SpanSize = 200;

        static byte[] FillData()
        {
            byte[] result = new byte[_SpanSize];
            for (int i = 0; i < _SpanSize;i++ )
            {
                result[i] = (byte)i;
            }
            return result;
        }

        /// <summary>
        /// Writes the bytes of bodyPath, then fillBytes, then the bytes of addonPath into
        /// generatePath. File.Copy does not overwrite, so an existing generatePath makes this
        /// return false. Any later IO error also returns false and can leave a partial file behind.
        /// </summary>
        public static bool MerageTwoFiles(string bodyPath, string addonPath, string generatePath, byte[] fillBytes)
        {
            try
            {
                File.Copy(bodyPath, generatePath);
                FileStream fs = new FileStream(generatePath, FileMode.Append);
                fs.Write(fillBytes, 0, fillBytes.Length);
                fs.Close();
                // The add-on file is read whole into memory with a single Read call.
                FileStream fs2 = File.OpenRead(addonPath);
                byte[] b = new byte[fs2.Length];
                fs2.Read(b, 0, b.Length);
                fs2.Close();
                FileStream fs3 = new FileStream(generatePath, FileMode.Append);
                fs3.Write(b, 0, b.Length);
                fs3.Close();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }

    /// <summary>
    /// Dictionary helpers that return the dictionary so calls can be chained.
    /// </summary>
    public static class ExtendClass
    {
        //NOTE： 这个方法在Dictionary key存在时不添加
        public static Dictionary<TKey, TValue> TryAdd<TKey, TValue>(this Dictionary<TKey, TValue> dict, TKey key, TValue value)
        {
            if (!dict.ContainsKey(key))
                dict.Add(key, value);
            return dict;
        }

        //NOTE: 这个方法在Dictionary key存在时替换，否则添加
        public static Dictionary<TKey, TValue> AddOrReplace<TKey, TValue>(this Dictionary<TKey, TValue> dict, TKey key, TValue value)
        {
            dict[key] = value;
            return dict;
        }

        /// <summary>
        /// Returns defaultValue for a missing key instead of throwing KeyNotFoundException; without
        /// that argument a reference-type value comes back as null.
        /// </summary>
        public static TValue GetValue<TKey, TValue>(this Dictionary<TKey, TValue> dict, TKey key, TValue defaultValue = default(TValue))
        {
            if (!dict.ContainsKey(key))
                return defaultValue;
            return dict[key];
        }
        /// <summary>
        /// With replaceExisted false, existing keys keep their values, and among duplicate keys
        /// inside values the first one wins; with true, every pair is written and the last
        /// duplicate wins.
        /// </summary>
        public static Dictionary<TKey, TValue> AddRange<TKey, TValue>(this Dictionary<TKey, TValue> dict, IEnumerable<KeyValuePair<TKey, TValue>> values, bool replaceExisted)
        {
            foreach (var kvp in values)
            {
                if (!dict.ContainsKey(kvp.Key) || replaceExisted)
                    dict[kvp.Key] = kvp.Value;
            }

            return dict;
        }
    }
    
}
