using System;

namespace TSTLib.Basic.FileDataOperate.NTS310.RAW
{
    public class RAW_DataVO_310 : RAWDataVO
    {
    }

    public class RAWDataVOGetter_310 : DataVOGetter<RAW_DataVO_310>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS310.PTS
{
    public class PointsVO_310 : PointsVO
    {
        public byte Flag { get; set; }
        public byte Unit { get; set; }
    }

    public class PointsVOGetter_310 : DataVOGetter<PointsVO_310>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS310.HAL
{
    /// <summary>
    /// Type is the NTS310 element code; D3 is in radians.
    /// </summary>
    public class HalignVO_310 : HalignVO
    {
        public int Type { get; set; }

        protected override int TypeCode { get { return Type; } }

        protected override double D3InDegrees { get { return D3 * 180 / Math.PI; } }
    }

    public class HalignVOGetter_310 : DataVOGetter<HalignVO_310>
    {
    }

    public static class HalignHelper
    {
        /// <summary>
        /// start 1, line 2, arc 3, spiral 4; any other word 0.
        /// </summary>
        public static int GetIntFlag(string word)
        {
            return Array.IndexOf(HalignVO.Words, word.Trim()) + 1;
        }
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS310.VCL
{
    public class ValignVO_310 : ValignVO
    {
    }

    public class ValignVOGetter_310 : DataVOGetter<ValignVO_310>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS310.Code
{
    /// <summary>
    /// A code library entry: number, comma, code, CR, LF. Shown as the code alone.
    /// </summary>
    public class CodeVO_310 : IDataVO
    {
        public string Num { get; set; }
        public byte Comma { get; set; }
        public string Code { get; set; }
        public byte DHex { get; set; }
        public byte AHex { get; set; }

        public override string ToString()
        {
            return Code;
        }
    }

    public class CodeVOGetter_310 : DataVOGetter<CodeVO_310>
    {
    }
}
