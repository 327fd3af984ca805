/*
 * Maps comma-separated text lines to CoordVO objects and back through reflection. A format string
 * names CoordVO properties in column order, and FormatProperties resolves it once per call. Both
 * directions share that lookup, so reading and writing with the same format keeps the columns
 * where they were.
 */
using System;
using System.Collections.Generic;
using System.Reflection;

namespace TSTLib.Basic.CoordinateDataOp.Conversion
{
    /// <summary>
    /// Every value stays as text; nothing here parses the numbers.
    /// </summary>
    public class CoordVO
    {
        public string PointName { get; set; }
        public string E { get; set; }
        public string N { get; set; }
        public string Z { get; set; }
        public string Code { get; set; }
    }

    /// <summary>
    /// A format names the CoordVO properties in column order, joined by commas, for example
    /// "PointName,N,E,Z,Code".
    /// </summary>
    public static class CoordConverHandle
    {
        /// <summary>
        /// Default column order; its length sets the column count that the order dialogs check
        /// against.
        /// </summary>
        public static readonly string[] Columns = { "PointName", "N", "E", "Z", "Code" };

        /// <summary>
        /// Each line's comma fields fill the named properties. A line whose field count differs
        /// from the format throws FormatException.
        /// </summary>
        public static List<CoordVO> ConverStrings2List(string format, List<string> lines)
        {
            PropertyInfo[] props = FormatProperties(format);
            List<CoordVO> coords = new List<CoordVO>();
            foreach (string line in lines)
            {
                // The fields are trimmed only after the split, so a value that holds a comma
                // shifts the count and the line is rejected.
                string[] fields = line.Split(',');
                // An empty line splits into one field, so it fails whenever the format has more
                // than one column.
                if (fields.Length != props.Length)
                {
                    throw new FormatException(line);
                }
                CoordVO c = new CoordVO();
                for (int i = 0; i < props.Length; i++)
                {
                    props[i].SetValue(c, fields[i].Trim(), null);
                }
                coords.Add(c);
            }
            return coords;
        }

        public static List<string> ConverList2Strings(string format, List<CoordVO> coords)
        {
            PropertyInfo[] props = FormatProperties(format);
            List<string> lines = new List<string>();
            foreach (CoordVO c in coords)
            {
                string[] fields = new string[props.Length];
                for (int i = 0; i < props.Length; i++)
                {
                    // A null property joins as an empty field.
                    fields[i] = (string)props[i].GetValue(c, null);
                }
                lines.Add(string.Join(",", fields));
            }
            return lines;
        }

        private static PropertyInfo[] FormatProperties(string format)
        {
            string[] names = format.Split(',');
            PropertyInfo[] props = new PropertyInfo[names.Length];
            for (int i = 0; i < names.Length; i++)
            {
                // Names are trimmed but matched case-sensitively; for example "e" finds nothing
                // and throws. A name given twice resolves twice, and on reading the later column
                // wins.
                props[i] = typeof(CoordVO).GetProperty(names[i].Trim());
                if (props[i] == null)
                {
                    throw new FormatException(format);
                }
            }
            return props;
        }
    }
}
