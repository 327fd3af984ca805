/*
 * NTS330RM record classes for raw, point, alignment and code files, each with a getter that makes
 * empty records of its class. Read and write match a record's fields to the position file by the
 * class name.
 */
namespace TSTLib.Basic.FileDataOperate.NTS330RM.RAW
{
    public class RAWDataVO_330RM : RAWDataVO
    {
    }

    public class RAWDataVOGetter_330RM : DataVOGetter<RAWDataVO_330RM>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS330RM.PTS
{
    public class PointsVO_330RM : PointsVO
    {
        public int State { get; set; }
        public byte UnitDist { get; set; }
    }

    public class PointsVOGetter_330RM : DataVOGetter<PointsVO_330RM>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS330RM.HAL
{
    /// <summary>
    /// State is 1 + (element code &lt;&lt; 24); D3 is in arc-seconds.
    /// </summary>
    public class HalignVO_330RM : HalignVO
    {
        public int State { get; set; }

        /// <summary>
        /// Example: State 1 + (3 &lt;&lt; 24) = 50331649, and shifting right by 24 gives 3, an arc;
        /// the low 1 is dropped.
        /// </summary>
        protected override int TypeCode { get { return State >> 24; } }

        /// <summary>
        /// Example: 3600 arc-seconds is 1 degree.
        /// </summary>
        protected override double D3InDegrees { get { return D3 / 3600; } }
    }

    public class HalignVOGetter_330RM : DataVOGetter<HalignVO_330RM>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS330RM.VCL
{
    public class ValignVO_330RM : ValignVO
    {
        public int State { get; set; }
    }

    public class ValignVOGetter_330RM : DataVOGetter<ValignVO_330RM>
    {
    }
}

namespace TSTLib.Basic.FileDataOperate.NTS330RM.Code
{
    public class CodeVO_330RM : IDataVO
    {
        public int State { get; set; }
        public string Code { get; set; }

        /// <summary>
        /// Only the code is shown; State is not part of the text.
        /// </summary>
        public override string ToString()
        {
            return Code;
        }
    }

    public class CodeVOGetter_330RM : DataVOGetter<CodeVO_330RM>
    {
    }
}
