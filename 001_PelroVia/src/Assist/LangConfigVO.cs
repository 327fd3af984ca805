/*
 * Plain holder for one language entry: Config.LanguageConfig maps each language name to one of
 * these, LanguageFrm loads strings from LangXmlPath, and AppLangID is handed to LanguageFrm to
 * preselect the matching name.
 */
namespace PelroVia.Assist
{
    /// <summary>
    /// 系统里语言配置
    /// </summary>
    public class LangConfigVO
    {
        #region Construct
        /// <summary>
        /// 定义应用程序的语言标识
        /// </summary>        
        private string appLangID;
        /// <summary>
        /// 定义与应用程序关联的语言ID
        /// </summary>
        private string sysLangID;
        /// <summary>
        /// 定义应用程序语言对应的xml路径
        /// </summary>
        private string langXmlPath;
        /// <summary>
        /// 定义应用程序语言对应的help文件
        /// </summary>
        private string langHelpPath;
        #endregion Construct

        #region Operator
        /// <summary>
        /// Compared with the Config.LanguageConfig keys when LanguageFrm preselects an entry.
        /// </summary>
        public string AppLangID
        {
            get { return appLangID; }
            set { appLangID = value; }
        }

        public string SysLangID
        {
            get { return sysLangID; }
            set { sysLangID = value; }
        }

        public string LangXmlPath
        {
            get { return langXmlPath; }
            set { langXmlPath = value; }
        }

        public string LangHelpPath
        {
            get { return langHelpPath; }
            set { langHelpPath = value; }
        }
        #endregion Operator


        public LangConfigVO()
        {

        }

        /// <summary>
        /// Stores the four values as given, without checks; the parameterless constructor leaves
        /// all of them null for the setters to fill.
        /// </summary>
        public LangConfigVO(string _appId, string _sysLangID, string _langXmlPath, string _langHelpPath)
        {
            appLangID = _appId;
            sysLangID = _sysLangID;
            langXmlPath = _langXmlPath;
            langHelpPath = _langHelpPath;
        }
    }
}
