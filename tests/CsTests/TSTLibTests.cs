/*
 * Round-trip tests for fixed-length instrument record files and for point-list conversions. Each
 * instrument test writes value objects with WriteSurveyDataHandle under a position layout XML. It
 * checks that the file length is exactly the record count times the record length, reads the file
 * back with a matching getter and compares the ToString text. The RAW test also maps records to
 * display objects. The coordinate tests pass comma-separated point lines, in a named column order,
 * through the list converter and the CASS and DXF writers, then inspect the output.
 */
using System;
using System.Collections.Generic;
using System.IO;
using TSTLib.Basic;
using TSTLib.Basic.CoordinateData.Conversion2Other;
using TSTLib.Basic.CoordinateDataOp.Conversion;
using TSTLib.Basic.FileDataOperate;
using TSTLib.Basic.FileDataOperate.NTS310.Code;
using TSTLib.Basic.FileDataOperate.NTS310.HAL;
using TSTLib.Basic.FileDataOperate.NTS310.PTS;
using TSTLib.Basic.FileDataOperate.NTS310.RAW;
using TSTLib.Basic.FileDataOperate.NTS310.VCL;
using TSTLib.Basic.FileDataOperate.NTS330RM.Code;
using TSTLib.Basic.FileDataOperate.NTS330RM.HAL;
using TSTLib.Basic.FileDataOperate.NTS330RM.PTS;
using TSTLib.Basic.FileDataOperate.NTS330RM.VCL;
using Xunit;

namespace CsTests
{
    public class InstrumentFileTests
    {
        /// <summary>
        /// Layouts resolve against the test output directory, so Config/Position must be copied
        /// beside the test assembly; the 310 and 330RM record families each use their own layout
        /// file.
        /// </summary>
        static readonly string Pos310 = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config", "Position", "Position_310.xml");
        static readonly string Pos330 = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config", "Position", "Position_330RM.xml");

        /// <summary>
        /// Writes the records, checks the file size, reads them back and returns their text.
        /// </summary>
        static List<string> RoundTrip(string pos, List<IDataVO> list, IDataVOGetter getter, int len, byte fill)
        {
            string file = Path.GetTempFileName();
            new WriteSurveyDataHandle(pos).Write(list, len, file, fill);
            byte[] bytes = File.ReadAllBytes(file);
            // Write pads every record to len bytes with fill, so one 64-byte point must give a
            // 64-byte file; any other size means a record was truncated or overran.
            Assert.Equal(list.Count * len, bytes.Length);
            List<string> text = new List<string>();
            foreach (IDataVO vo in new ReadSurveyDataHandle(pos).ReadData(file, getter, len))
            {
                text.Add(vo.ToString());
            }
            // Cleanup runs only when every step succeeds, since a failed assertion throws before
            // this line.
            File.Delete(file);
            return text;
        }

        [Fact]
        public void NTS310FilesReadBackTheSameText()
        {
            // Fill 32 pads 310 records with spaces, and the reader must drop that padding so the
            // name and code come back unpadded.
            Assert.Equal(new[] { "P1,100.5,200.25,5,TREE" }, RoundTrip(Pos310, new List<IDataVO> {
                new PointsVO_310 { Flag = 0x7E, PointName = "P1", Code = "TREE", E = 200.25, N = 100.5, Z = 5, Unit = 0x6D } }, new PointsVOGetter_310(), 64, 32));
            // D3 is written as radians from DuString2Rad and must read back as the dd.mmss value
            // 45.3, so the reader converts it back.
            Assert.Equal(new[] { "start 0,1000,2000,45.3", "arc 500,120" }, RoundTrip(Pos310, new List<IDataVO> {
                new HalignVO_310 { Type = HalignHelper.GetIntFlag("start"), D0 = 0, D1 = 1000, D2 = 2000, D3 = ConversionOperate.DuString2Rad(45.3) },
                new HalignVO_310 { Type = HalignHelper.GetIntFlag("arc"), D0 = 500, D1 = 120 } }, new HalignVOGetter_310(), 44, 32));
            Assert.Equal(new[] { "1000,25.3,80" }, RoundTrip(Pos310, new List<IDataVO> { new ValignVO_310 { D0 = 1000, D1 = 25.3, D2 = 80 } }, new ValignVOGetter_310(), 24, 32));
            // The second record has an empty Code and must read back as an empty string, not as a
            // run of fill spaces.
            Assert.Equal(new[] { "TREE", "" }, RoundTrip(Pos310, new List<IDataVO> {
                new CodeVO_310 { Num = "001", Comma = 0x2C, Code = "TREE", DHex = 0x0D, AHex = 0x0A },
                new CodeVO_310 { Num = "002", Comma = 0x2C, Code = "", DHex = 0x0D, AHex = 0x0A } }, new CodeVOGetter_310(), 16, 32));
        }

        [Fact]
        public void NTS330RMFilesReadBackTheSameText()
        {
            // 330RM records use fill 0 instead of spaces.
            Assert.Equal(new[] { "P2,1,2,3,WALL" }, RoundTrip(Pos330, new List<IDataVO> {
                new PointsVO_330RM { PointName = "P2", Code = "WALL", E = 2, N = 1, Z = 3, State = 1 } }, new PointsVOGetter_330RM(), 64, 0));
            // The value shifted 24 bits left in State picks the element name: 4 reads as spiral
            // and 1 as start. D3 is stored in seconds by DuString2Miao and must show as 90.3
            // again.
            Assert.Equal(new[] { "spiral 100,500,0", "start 10,1,2,90.3" }, RoundTrip(Pos330, new List<IDataVO> {
                new HalignVO_330RM { State = 1 + (4 << 24), D0 = 100, D1 = 500, D2 = 0 },
                new HalignVO_330RM { State = 1 + (1 << 24), D0 = 10, D1 = 1, D2 = 2, D3 = ConversionOperate.DuString2Miao(90.3) } }, new HalignVOGetter_330RM(), 64, 0));
            Assert.Equal(new[] { "0,12.5,40" }, RoundTrip(Pos330, new List<IDataVO> { new ValignVO_330RM { State = 1 + (1 << 24), D0 = 0, D1 = 12.5, D2 = 40 } }, new ValignVOGetter_330RM(), 32, 0));
            Assert.Equal(new[] { "KERB" }, RoundTrip(Pos330, new List<IDataVO> { new CodeVO_330RM { State = 1, Code = "KERB" } }, new CodeVOGetter_330RM(), 16, 0));
        }

        [Fact]
        public void RAWRecordsBecomeStationBacksightAndSightText()
        {
            // Flag 1, 2 and 3 become STN, BS and SS. DataFlag then picks the second line: 1 gives
            // SD, 3 gives HV and 2 gives XYZ.
            List<IDataVO> raw = new List<IDataVO> {
                new RAW_DataVO_310 { Flag = 1, PointName = "ST1", Height = 1.5, Code = "CTRL", V1 = 1000, V2 = 2000, V3 = 50 },
                new RAW_DataVO_310 { Flag = 2, DataFlag = 1, PointName = "BS1", Height = 1.8, V1 = 90, V2 = 0, V3 = 25.3 },
                new RAW_DataVO_310 { Flag = 3, DataFlag = 3, PointName = "P1", Height = 1.8, Code = "TREE", V1 = 89.5959, V2 = 45.1234 },
                new RAW_DataVO_310 { Flag = 3, DataFlag = 2, PointName = "P2", Height = 0, Code = "", V1 = 1, V2 = 2, V3 = 3 } };
            string file = Path.GetTempFileName();
            new WriteSurveyDataHandle(Pos310).Write(raw, 64, file, 32);
            // Byte 63 is the last byte of the first 64-byte record and must hold the space fill.
            Assert.Equal(32, File.ReadAllBytes(file)[63]);
            List<string> text = new List<string>();
            foreach (IDataDO d in ConversionOperate.ConvertVO2DO(new ReadSurveyDataHandle(Pos310).ReadData(file, new RAWDataVOGetter_310(), 64)))
            {
                text.Add(d.ToString());
            }
            File.Delete(file);
            // Heights and coordinates print with three decimals and angles with four; the HV line
            // shows only V1 and V2 and ignores V3.
            Assert.Equal(new[] {
                "STN     ST1,1.500,CTRL\r\nXYZ     1000.000,2000.000,50.000",
                "BS      BS1,1.800,\r\nSD      90.0000,0.0000,25.300",
                "SS      P1,1.800,TREE\r\nHV      89.5959,45.1234",
                "SS      P2,0.000,\r\nXYZ     1.000,2.000,3.000" }, text);
        }

        [Fact]
        public void AnglesConvertFromDdMmSs()
        {
            // 90.3 reads as 90°30', which is 90.5 degrees, or π/2 + π/360 radians.
            Assert.Equal(Math.PI / 2 + Math.PI / 360, ConversionOperate.DuString2Rad(90.3), 12);
            // 90.5 degrees × 3600 = 325800 seconds.
            Assert.Equal(90.5 * 3600, ConversionOperate.DuString2Miao(90.3), 6);
            // 45°12'34" is 162000 + 720 + 34 = 162754 seconds.
            Assert.Equal(45 * 3600 + 12 * 60 + 34, ConversionOperate.DuString2Miao(45.1234), 6);
            // A name with no known element type maps to 0.
            Assert.Equal(0, HalignHelper.GetIntFlag("curve"));
            // A null path yields null rather than an exception.
            Assert.Null(new ReadSurveyDataHandle(Pos310).ReadData(null, new CodeVOGetter_310(), 16));
        }
    }

    public class CoordinateTests
    {
        static readonly List<string> Points = new List<string> { "P1,100,200,5,TREE", "P2,110,210,6,WALL", "P3,120,220,7,KERB" };

        [Fact]
        public void ColumnOrderConversionRefusesLinesThatDoNotFit()
        {
            // Because the order names N second, the second field "200" lands in E, kept as a
            // string.
            List<CoordVO> coords = CoordConverHandle.ConverStrings2List("PointName,N,E,Z,Code", Points);
            Assert.Equal("200", coords[0].E);
            // Output follows the second order string, so the same point prints as name, code, E,
            // N, Z.
            Assert.Equal("P1,TREE,200,100,5", CoordConverHandle.ConverList2Strings("PointName,Code,E,N,Z", coords)[0]);
            // A line with fewer fields than the order names must throw FormatException.
            Assert.Throws<FormatException>(() => CoordConverHandle.ConverStrings2List("PointName,N,E,Z,Code", new List<string> { "P1,100,200" }));
        }

        [Fact]
        public void CASSAndDXFFilesHoldEveryPoint()
        {
            string dat = Path.GetTempFileName(), dxf = Path.GetTempFileName();
            new CoordData2CASS().Write("PointName,N,E,Z,Code", Points, dat);
            new CoordData2DXF().Write("PointName,N,E,Z,Code", Points, dxf);
            // The CASS writer emits one line per point as name, code, E, N, Z.
            Assert.Equal(new[] { "P1,TREE,200,100,5", "P2,WALL,210,110,6", "P3,KERB,220,120,7" }, File.ReadAllLines(dat));
            string[] lines = File.ReadAllLines(dxf);
            Assert.Equal(3, Array.FindAll(lines, l => l == "POINT").Length);
            int p3 = Array.LastIndexOf(lines, "POINT");
            // Three lines past the last POINT marker come the group codes 10, 20 and 30, holding
            // E, N and Z for P3.
            Assert.Equal(new[] { "10", "220", "20", "120", "30", "7" }, new ArraySegment<string>(lines, p3 + 3, 6));
            Assert.Contains("P3", lines);
            // The DXF file must end with the EOF marker.
            Assert.Equal("EOF", lines[lines.Length - 1]);
            File.Delete(dat);
            File.Delete(dxf);
        }
    }
}
