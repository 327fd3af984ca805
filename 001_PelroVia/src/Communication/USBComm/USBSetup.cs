using System.Diagnostics;
using PelroVia.Assist;

namespace PelroVia.Communication.USBComm
{
    /// <summary>
    /// Runs the USB driver setup program that Config.xml names and waits for it to end.
    /// </summary>
    public static class USBSetup
    {
        public static void Setup()
        {
            Process setup = Process.Start(new ProcessStartInfo(Config.AppPath + Config.USBSetupPath) { UseShellExecute = false });
            setup.WaitForExit();
        }
    }
}
