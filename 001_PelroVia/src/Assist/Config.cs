using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using PelroVia.Utils;

namespace PelroVia.Assist
{
    /// <summary>
    /// Application settings read from Config.xml: tag, version, skin, languages, module map and
    /// the texts of the current language.
    /// </summary>
    public static class Config
    {
        public static string AppTag = "";
        public static string AppVersion = "";
        public static string Skin = "";
        /// <summary>
        /// Driver setup program run by USBSetup, relative to AppPath.
        /// </summary>
        public static string USBSetupPath = "";

        /// <summary>
        /// The program folder, ending in a separator.
        /// </summary>
        public static string AppPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar;

        public static Dictionary<string, string> LanguageMap = new Dictionary<string, string>();
        public static Dictionary<string, string> module_map = new Dictionary<string, string>();
        public static Dictionary<string, LangConfigVO> LanguageConfig = new Dictionary<string, LangConfigVO>();
        public static LangConfigVO CurrentLangVO;

        private const string LangTxt = "Lang.txt";

        /// <summary>
        /// Reads Config.xml, then loads the language saved in Lang.txt, else the configured default.
        /// </summary>
        public static void AppInit(string configXmlPath)
        {
            log4net.Config.XmlConfigurator.Configure(new FileInfo(AppPath + "Config/log4net.config"));

            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            doc.Load(configXmlPath);
            XmlElement app = (XmlElement)doc.SelectSingleNode("Config/App");
            AppTag = app.GetAttribute("AppTag");
            AppVersion = app.GetAttribute("AppVersion");
            Skin = app.GetAttribute("Skin");
            USBSetupPath = app.GetAttribute("USBSetup");

            LanguageConfig.Clear();
            foreach (object o in CommonUtil.ReadXml2List(configXmlPath, "Config/Languages", typeof(LangConfigVO).FullName))
            {
                LangConfigVO vo = (LangConfigVO)o;
                LanguageConfig[vo.AppLangID] = vo;
            }

            module_map.Clear();
            foreach (XmlElement m in doc.SelectNodes("Config/Modules/Module"))
            {
                module_map[m.GetAttribute("Name")] = m.GetAttribute("Visible");
            }

            string langId = ((XmlElement)doc.SelectSingleNode("Config/Languages")).GetAttribute("Default");
            if (FileUtil.IsFileExist(LangTxt))
            {
                string saved = FileUtil.Read2Momery(LangTxt).Trim();
                if (LanguageConfig.ContainsKey(saved))
                {
                    langId = saved;
                }
            }
            CurrentLangVO = LanguageConfig[langId];
            LanguageMap.Clear();
            LoadLanguageXML(CurrentLangVO.LangXmlPath);
        }

        /// <summary>
        /// Adds every Item Key/Value of the language file to LanguageMap.
        /// </summary>
        public static void LoadLanguageXML(string xmlPath)
        {
            XmlDocument doc = new XmlDocument();
            doc.XmlResolver = null;
            doc.Load(xmlPath);
            foreach (XmlElement item in doc.SelectNodes("Language/Item"))
            {
                LanguageMap[item.GetAttribute("Key")] = item.GetAttribute("Value");
            }
        }

        /// <summary>
        /// Saves the current language id to Lang.txt for the next start.
        /// </summary>
        public static void WriteLangTxt()
        {
            FileUtil.Write2NewFile(CurrentLangVO.AppLangID, LangTxt);
        }

        /// <summary>
        /// The skin is a colour name for the form's background; an empty one keeps the default.
        /// </summary>
        public static void LoadSkin(Form f)
        {
            if (!StringUtil.IsStringEmpty(Skin))
            {
                f.BackColor = Color.FromName(Skin);
            }
        }
    }
}
