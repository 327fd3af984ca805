/*
 * Turns RAW file records into typed station and sight records, and converts angles between dd.mmss
 * text form and decimal degrees, radians or seconds. The sight record class follows from two
 * flags: DataFlag picks the distance, coordinate or angle shape, and Flag picks the backsight or
 * survey-sight variant. The radian and seconds helpers go through DuString2Du, so all of them read
 * dd.mmss the same way.
 */
using System;
using System.Collections.Generic;
using TSTLib.Basic.FileDataOperate;
using TSTLib.Basic.SurveyData.RTS310;
using TSTLib.Basic.SurveyData.RTS310.BackSight;
using TSTLib.Basic.SurveyData.RTS310.Station;
using TSTLib.Basic.SurveyData.RTS310.SurveySight;

namespace TSTLib.Basic
{
    /// <summary>
    /// Record and angle conversions. Angles in text are dd.mmss: 90.3000 is 90 degrees 30 minutes.
    /// </summary>
    public static class ConversionOperate
    {
        /// <summary>
        /// Each RAW file record becomes the station, backsight or survey-sight record its flags name.
        /// </summary>
        public static List<IDataDO> ConvertVO2DO(List<IDataVO> voList)
        {
            List<IDataDO> result = new List<IDataDO>();
            // Each item must really be a RAWDataVO; any other IDataVO in the list throws
            // InvalidCastException.
            foreach (RAWDataVO vo in voList)
            {
                PointType point = (PointType)vo.Flag;
                DataType type = (DataType)vo.DataFlag;
                // A station record takes V1..V3 as its own E, N, Z and its Height as the
                // instrument height; for sights the same Height becomes the prism height.
                if (point == PointType.STATION)
                {
                    result.Add(new RAWStationDO { Flag = point, PointName = vo.PointName, InstrumentHeight = vo.Height, Code = vo.Code, E = vo.V1, N = vo.V2, Z = vo.V3 });
                    continue;
                }
                RAWSightDO sight;
                if (type == DataType.DISTANCE)
                {
                    // Any Flag other than BACKSIGHT, not only survey sight, gets the _SS variant.
                    RAWDistanceDO d = point == PointType.BACKSIGHT ? (RAWDistanceDO)new RAWDistanceDO_BS() : new RAWDistanceDO_SS();
                    d.Vort = vo.V1; d.Hor = vo.V2; d.Sd = vo.V3;
                    sight = d;
                }
                else if (type == DataType.COORDINATE)
                {
                    RAWCoordinateDO c = point == PointType.BACKSIGHT ? (RAWCoordinateDO)new RAWCoordinateDO_BS() : new RAWCoordinateDO_SS();
                    c.E = vo.V1; c.N = vo.V2; c.Z = vo.V3;
                    sight = c;
                }
                else
                {
                    RAWAngleDO a = point == PointType.BACKSIGHT ? (RAWAngleDO)new RAWAngleDO_BS() : new RAWAngleDO_SS();
                    a.Vort = vo.V1; a.Hor = vo.V2;
                    sight = a;
                }
                sight.Flag = point;
                sight.TypeFlag = type;
                sight.PointName = vo.PointName;
                sight.PrismHeight = vo.Height;
                sight.Code = vo.Code;
                result.Add(sight);
            }
            return result;
        }

        /// <summary>
        /// The cast to decimal keeps the digits as written, so the minutes and seconds split
        /// exactly. Example: 90.3000 gives d 90, m floor(0.30*100) = 30, s (30-30)*100 = 0, so 90.5
        /// degrees. A negative angle is split on its absolute value and the sign is put back at the
        /// end.
        /// </summary>
        public static double DuString2Du(double dms)
        {
            decimal v = Math.Abs((decimal)dms);
            decimal d = Math.Floor(v);
            decimal m = Math.Floor((v - d) * 100);
            decimal s = ((v - d) * 100 - m) * 100;
            return Math.Sign(dms) * (double)(d + m / 60 + s / 3600);
        }

        public static double Du2DuString(double degrees)
        {
            // Seconds are rounded to hundredths before the split, so a value just under a whole
            // second cannot end as 60 seconds. Example: 90.5 gives 325800 s, so d 90, m 30, s 0,
            // and the result is 90.30.
            decimal seconds = Math.Round((decimal)Math.Abs(degrees) * 3600, 2);
            decimal d = Math.Floor(seconds / 3600);
            decimal m = Math.Floor((seconds - d * 3600) / 60);
            decimal s = seconds - d * 3600 - m * 60;
            return Math.Sign(degrees) * (double)(d + m / 100 + s / 10000);
        }

        public static double DuString2Rad(double dms)
        {
            return DuString2Du(dms) * Math.PI / 180;
        }

        public static double DuString2Miao(double dms)
        {
            return DuString2Du(dms) * 3600;
        }
    }
}
