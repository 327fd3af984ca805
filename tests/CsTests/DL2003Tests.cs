/*
 * Runs DL2003USBComm.ReadDataFromUSB on readings taken from a temporary file, named through the
 * DL2003_READINGS environment variable, and collects what SendData raises. While the read runs, a
 * Windows Forms timer closes any open form and records its type name, so the test can tell whether
 * an error dialog appeared.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using PelroVia.Assist;
using PelroVia.Communication.USBComm;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// DL2003USBComm against the level's stand-in library, fed from a readings file.
    /// </summary>
    [Collection("Config")]
    public class DL2003Tests
    {
        private static List<string> Read(string readings, List<string> dialogs)
        {
            string file = Path.GetTempFileName();
            File.WriteAllText(file, readings);
            Environment.SetEnvironmentVariable("DL2003_READINGS", file);
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory);
            Config.AppInit("Config/Config.xml");
            List<string> received = new List<string>();
            DL2003USBComm level = new DL2003USBComm();
            level.SendData += received.Add;
            // A Windows Forms timer ticks only while the UI thread pumps messages, for example
            // inside a modal dialog. In that case a dialog that would wait for a user is closed
            // within about 200 ms.
            using (Timer closer = new Timer { Interval = 200 })
            {
                closer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                    {
                        dialogs.Add(f.GetType().Name);
                        f.Close();
                    }
                };
                closer.Start();
                level.ReadDataFromUSB();
            }
            File.Delete(file);
            return received;
        }

        [Fact]
        public void ReadingStopsAtTheWReadingAndAFailedReadShowsTheError()
        {
            List<string> dialogs = new List<string>();
            // The W reading ends the read, so the later R 9 is not delivered. A file that ends
            // without W leaves one MessageBoxForm to be closed.
            Assert.Equal(new[] { "R 1.2345", "W 1.2348" }, Read("R 1.2345\nW 1.2348\nR 9\n", dialogs));
            Assert.Empty(dialogs);
            Assert.Equal(new[] { "R 1.2345" }, Read("R 1.2345\n", dialogs));
            Assert.Equal(new[] { "MessageBoxForm" }, dialogs);
        }
    }
}
