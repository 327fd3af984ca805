/*
 * Starts the application: it sets up visual styles, loads the configuration from
 * Config\Config.xml, creates the main form, applies the skin to it and runs it as the main window.
 */
using System;
using System.Windows.Forms;


using PelroVia.Assist;
using PelroVia.Utils;
namespace NTSApp
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            //初始化配置文件
            Config.AppInit("Config\\Config.xml");

            NTSAppMainFrm ntsApp = new NTSAppMainFrm();
            
            //加载皮肤
            Config.LoadSkin(ntsApp);

            Application.Run(ntsApp);
        }

    }
}
