/*
 * Models one RAW survey record per object and renders it as the two text lines shown in the box.
 * RAWDataDO.Lines builds the shared layout. RAWSightDO fixes the first-line label and supplies the
 * prism height as that line's height. Each distance, coordinate, angle or station class passes its
 * own value label and formatted values from ToString. The BS and SS subclasses differ only in the
 * label they pass up the constructor chain, and Hd and Vd are worked out from Sd and Vort each
 * time they are read.
 */
using System;

namespace TSTLib.Basic.SurveyData.RTS310
{
    public enum PointType
    {
        STATION = 1,
        BACKSIGHT = 2,
        SURVEYSIGHT = 3
    }

    public enum DataType
    {
        DISTANCE = 1,
        COORDINATE = 2,
        ANGLE = 3
    }

    /// <summary>
    /// One RAW record shown as two lines: an 8-column label with name, height and code, then an
    /// 8-column value label with its values. Lengths have three decimals, angles (dd.mmss) four.
    /// </summary>
    public abstract class RAWDataDO : IDataDO
    {
        public PointType Flag { get; set; }
        public DataType TypeFlag { get; set; }
        public string PointName { get; set; }
        public string Code { get; set; }

        /// <summary>
        /// PadRight(8) pads a short label with spaces to eight characters but keeps a longer one
        /// whole, which shifts the rest of its line. Example: label "SS", PointName P1, height 1.8,
        /// Code TREE, value label "SD" and values 90.0000, 45.1234 and 10.000 give "SS
        /// P1,1.800,TREE\r\nSD      90.0000,45.1234,10.000". A null PointName or Code adds nothing
        /// between its commas.
        /// </summary>
        protected string Lines(string label, double height, string valueLabel, params string[] values)
        {
            return label.PadRight(8) + PointName + "," + height.ToString("0.000") + "," + Code + "\r\n"
                + valueLabel.PadRight(8) + string.Join(",", values);
        }
    }

    /// <summary>
    /// A backsight or survey-sight record; the label tells which.
    /// </summary>
    public abstract class RAWSightDO : RAWDataDO
    {
        /// <summary>
        /// Set once by the constructor: "BS" or "SS" from the concrete subclasses.
        /// </summary>
        private readonly string label;

        protected RAWSightDO(string label)
        {
            this.label = label;
        }

        /// <summary>
        /// Written as the height field of the first line for sight records; the station record uses
        /// InstrumentHeight in that place.
        /// </summary>
        public double PrismHeight { get; set; }

        protected string SightLines(string valueLabel, params string[] values)
        {
            return Lines(label, PrismHeight, valueLabel, values);
        }
    }

    public abstract class RAWDistanceDO : RAWSightDO
    {
        protected RAWDistanceDO(string label) : base(label) { }

        public double Hor { get; set; }
        /// <summary>
        /// Zenith angle, dd.mmss.
        /// </summary>
        public double Vort { get; set; }
        public double Sd { get; set; }

        /// <summary>
        /// Horizontal distance: Sd times the sine of Vort after DuString2Rad converts it for
        /// Math.Sin, which works in radians. Vd below uses the cosine in the same way, and neither
        /// value is stored.
        /// </summary>
        public double Hd
        {
            get { return Sd * Math.Sin(ConversionOperate.DuString2Rad(Vort)); }
        }

        public double Vd
        {
            get { return Sd * Math.Cos(ConversionOperate.DuString2Rad(Vort)); }
        }

        public override string ToString()
        {
            // The zenith angle comes before the horizontal angle, so the SD line reads V,H,SD.
            return SightLines("SD", Vort.ToString("0.0000"), Hor.ToString("0.0000"), Sd.ToString("0.000"));
        }
    }

    public abstract class RAWCoordinateDO : RAWSightDO
    {
        protected RAWCoordinateDO(string label) : base(label) { }

        public double E { get; set; }
        public double N { get; set; }
        public double Z { get; set; }

        public override string ToString()
        {
            return SightLines("XYZ", E.ToString("0.000"), N.ToString("0.000"), Z.ToString("0.000"));
        }
    }

    public abstract class RAWAngleDO : RAWSightDO
    {
        protected RAWAngleDO(string label) : base(label) { }

        public double Hor { get; set; }
        public double Vort { get; set; }

        public override string ToString()
        {
            // The HV line has no distance, only the zenith and then the horizontal angle, each
            // with four decimals.
            return SightLines("HV", Vort.ToString("0.0000"), Hor.ToString("0.0000"));
        }
    }
}

namespace TSTLib.Basic.SurveyData.RTS310.Station
{
    public class RAWStationDO : RAWDataDO
    {
        public double InstrumentHeight { get; set; }
        public double E { get; set; }
        public double N { get; set; }
        public double Z { get; set; }

        public override string ToString()
        {
            // The station's first line is labelled STN and carries the instrument height instead
            // of a prism height.
            return Lines("STN", InstrumentHeight, "XYZ", E.ToString("0.000"), N.ToString("0.000"), Z.ToString("0.000"));
        }
    }
}

namespace TSTLib.Basic.SurveyData.RTS310.BackSight
{
    public class RAWDistanceDO_BS : RAWDistanceDO
    {
        public RAWDistanceDO_BS() : base("BS") { }
    }

    public class RAWAngleDO_BS : RAWAngleDO
    {
        public RAWAngleDO_BS() : base("BS") { }
    }

    public class RAWCoordinateDO_BS : RAWCoordinateDO
    {
        public RAWCoordinateDO_BS() : base("BS") { }
    }
}

namespace TSTLib.Basic.SurveyData.RTS310.SurveySight
{
    public class RAWDistanceDO_SS : RAWDistanceDO
    {
        public RAWDistanceDO_SS() : base("SS") { }
    }

    public class RAWAngleDO_SS : RAWAngleDO
    {
        public RAWAngleDO_SS() : base("SS") { }
    }

    public class RAWCoordinateDO_SS : RAWCoordinateDO
    {
        public RAWCoordinateDO_SS() : base("SS") { }
    }
}
