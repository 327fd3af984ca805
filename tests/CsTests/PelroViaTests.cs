/*
 * Checks the Config loader and PelroVia's file and string helpers. ConfigTests runs AppInit in its
 * constructor after deleting Lang.txt, so each test starts in the default language. The Config
 * collection defined here turns off parallel runs, so the test classes that load or change the
 * static Config do not overlap. UtilTests uses only temporary files and plain functions, so it
 * stays outside that collection.
 */
using System;
using System.Collections.Generic;
using System.IO;
using PelroVia.Assist;
using PelroVia.Utils;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// Config and language files as shipped, loaded from the test's output folder.
    /// </summary>
    [Collection("Config")]
    public class ConfigTests
    {
        public ConfigTests()
        {
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory);
            FileUtil.DeleteFile("Lang.txt");
            // The path is written with a backslash and converted to the platform separator, so the
            // load also works where the separator is a slash.
            Config.AppInit("Config\\Config.xml".Replace('\\', Path.DirectorySeparatorChar));
        }

        [Fact]
        public void AppInitLoadsDefaultLanguageAndModules()
        {
            Assert.Equal("中文", Config.CurrentLangVO.AppLangID);
            // Two languages are configured: the default Chinese one and English.
            Assert.Equal(2, Config.LanguageConfig.Count);
            Assert.Equal("true", Config.module_map["LanguageSubItem"]);
            Assert.Equal("文件", Config.LanguageMap["FileMenuItem"]);
            Assert.EndsWith(Path.DirectorySeparatorChar.ToString(), Config.AppPath);
        }

        [Fact]
        public void SavedLanguageIsUsedAtNextStart()
        {
            Config.CurrentLangVO = Config.LanguageConfig["English"];
            // Writing Lang.txt for English makes the next AppInit start in English; the file is
            // deleted afterwards so that other tests still get the default.
            Config.WriteLangTxt();
            Config.AppInit("Config/Config.xml");
            Assert.Equal("English", Config.CurrentLangVO.AppLangID);
            Assert.Equal("File", Config.LanguageMap["FileMenuItem"]);
            FileUtil.DeleteFile("Lang.txt");
        }

        [Fact]
        public void BothLanguagesHoldTheSameKeysAndAValidParityList()
        {
            Dictionary<string, string> zh = new Dictionary<string, string>(Config.LanguageMap);
            // After the clear, the map holds only the English keys, so a key that exists in one
            // language only makes the two sets differ.
            Config.LanguageMap.Clear();
            Config.LoadLanguageXML(Config.LanguageConfig["English"].LangXmlPath);
            Assert.Equal(new SortedSet<string>(zh.Keys), new SortedSet<string>(Config.LanguageMap.Keys));
            foreach (string pair in Config.LanguageMap["Parity_ComboBox"].Split(';'))
            {
                // Each semicolon-separated item must have exactly one colon, which splits it into
                // two parts.
                Assert.Equal(2, pair.Split(':').Length);
            }
        }
    }

    /// <summary>
    /// Tests in this collection run one at a time because they share Config's static state, the
    /// current folder and Lang.txt.
    /// </summary>
    [CollectionDefinition("Config", DisableParallelization = true)]
    public class ConfigCollection
    {
    }

    public class UtilTests
    {
        [Fact]
        public void FileUtilWritesReadsAndMakesEmptyFiles()
        {
            string path = Path.GetTempFileName();
            FileUtil.Write2NewFile("a,b\nc", path);
            Assert.Equal("a,b\nc", FileUtil.Read2Momery(path));
            FileUtil.NewFileRude(path);
            Assert.Equal(0, new FileInfo(path).Length);
            // A null path is accepted without an exception.
            FileUtil.Write2NewFile("x", null);
            FileUtil.DeleteFile(path);
            Assert.False(FileUtil.IsFileExist(path));
        }

        [Fact]
        public void ConverText2ListDropsBlankLinesAndSplitsFields()
        {
            // Example: "a,b\r\n\r\n c \r\n" gives two rows: the blank line is dropped and " c " is
            // trimmed to c.
            List<string[]> rows = CommonUtil.ConverText2List("a,b\r\n\r\n c \r\n", "\r\n", ',');
            Assert.Equal(2, rows.Count);
            Assert.Equal(new[] { "a", "b" }, rows[0]);
            Assert.Equal(new[] { "c" }, rows[1]);
            Assert.Equal(new List<string> { "x", "y" }, CommonUtil.ConverText2List("x|y\n", "\n"));
        }

        [Fact]
        public void AddEnterKeyAndSortKeepTheirRules()
        {
            // Entries are trimmed, an empty one is dropped, and each kept entry gets the given
            // line end.
            Assert.Equal(new List<string> { "a\r\n" }, CommonUtil.AddEnterKey2String(new List<string> { " a ", "" }, "\r\n"));
            // Sorted by numeric value rather than as text, so 007, 9, 10 rather than 007, 10, 9.
            Assert.Equal(new List<string> { "007", "9", "10" }, CommonUtil.SortedStringList(new List<string> { "10", "9", "007" }));
        }

        [Fact]
        public void StringRulesForNumbersLineEndsAndWidths()
        {
            Assert.True(StringUtil.IsStrNum("12.5"));
            // IsStrNum refuses a minus sign and null.
            Assert.False(StringUtil.IsStrNum("-1"));
            Assert.False(StringUtil.IsStrNum(null));
            Assert.Equal("a\r\nb", StringUtil.EnterOperate("a\nb"));
            Assert.Equal("a\nb", StringUtil.EnterOperateN("a\r\nb"));
            // ConvertStrWithLength and StrMatchHandle both pad with spaces or cut to the given
            // width.
            Assert.Equal("ab  ", StringUtil.ConvertStrWithLength("ab", 4));
            Assert.Equal("abcd", StringUtil.ConvertStrWithLength("abcdef", 4));
            Assert.Equal("abcde", StringUtil.StrMatchHandle("abcdefgh", 5));
            Assert.Equal("ab   ", StringUtil.StrMatchHandle("ab", 5));
            Assert.Equal("x = 1", StringUtil.RemoveSymbolFromString("x = 1 AND ", " AND"));
        }
    }
}
