using System;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using PelroVia.Assist;
using PelroVia.Communication.USBComm;

namespace PelroViaExample
{
    /// <summary>
    /// One short use of each PelroVia call that NTSApp's menus do not reach: the waiting form, the
    /// DL2003 level read over USB, the logs, and the USB driver setup of BasicMainForm.
    /// </summary>
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Config.AppInit("Config/Config.xml");
            LogHelper.WriteInfoLog("PelroVia example started");

            foreach (string hint in new[] { "Reading the DL2003 level...", null })
            {
                using (WaittingFrm wait = new WaittingFrm(hint))
                {
                    wait.Show();
                    Application.DoEvents();
                    Console.WriteLine("WaittingFrm: " + wait.Controls.OfType<Label>().First().Text);
                    Thread.Sleep(1000);
                }
            }

            DL2003USBComm level = new DL2003USBComm();
            level.SendData += reading => Console.WriteLine("DL2003: " + reading);
            level.ReadDataFromUSB();
            LogHelper.WriteInfoLog("DL2003 reading ended");
            LogHelper.WriteErrorLog("PelroVia example error line", new InvalidOperationException("sample error"));

            Application.Run(new ExampleForm());
        }
    }

    /// <summary>
    /// A main window built on BasicMainForm that offers the USB driver setup once it is shown.
    /// </summary>
    class ExampleForm : BasicMainForm
    {
        public ExampleForm()
        {
            Shown += (s, e) => SetupUSBDriver();
        }
    }
}
