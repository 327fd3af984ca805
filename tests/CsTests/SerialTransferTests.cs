/*
 * Runs the serial transfer code over a socat pseudo-terminal pair: SerialTransData opens the app
 * end, and the test reads and writes the dev end as the instrument would. The constructor starts
 * socat and waits for both links, and Dispose kills it. Download uses ReceiveDataNTS310Handle and
 * collects lines through the static SendData2MainFrm event. Upload encodes text with the main
 * form's private helpers, sets ReceiveBackDataNTS310Handle, and runs SendDataRTS while a thread
 * acknowledges each line. Each test sets the receive handler before it opens the port.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;
using NTSApp;
using PelroVia.Assist;
using PelroVia.Communication.SerialComm;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// Transfers over a pseudo-terminal pair from socat; the test plays the instrument on the far
    /// end. The test host runs with the stand-in's LD_PRELOAD library (see README).
    /// </summary>
    [Collection("Config")]
    public class SerialTransferTests : IDisposable
    {
        private readonly Process socat;
        private readonly string app, dev;

        public SerialTransferTests()
        {
            // A new folder for each test keeps the link names apart from those of other runs.
            string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            app = Path.Combine(dir, "app");
            dev = Path.Combine(dir, "dev");
            // raw,echo=0 on both ends passes bytes unchanged and without echo, so the port reads
            // exactly what the test writes.
            socat = Process.Start(new ProcessStartInfo("socat", "pty,raw,echo=0,link=" + app + " pty,raw,echo=0,link=" + dev) { UseShellExecute = false });
            // Polls up to 50 times at 100 ms for socat to create both links; the constructor
            // continues even if they have not appeared.
            for (int i = 0; i < 50 && !(File.Exists(app) && File.Exists(dev)); i++)
            {
                Thread.Sleep(100);
            }
        }

        public void Dispose()
        {
            socat.Kill();
        }

        private SerialParamTO Param()
        {
            // Only the port name, baud rate and data bits are set; the other fields keep whatever
            // SerialParamTO gives them.
            return new SerialParamTO { PortName = app, Baudrates = 9600, Databit = 8 };
        }

        [Fact]
        public void DownloadDeliversEachLineAndEOTClosesThePort()
        {
            List<string> lines = new List<string>();
            // Lines may be delivered on another thread, so adding to the list is locked.
            SendData2MainFrmHandler collect = s => { lock (lines) lines.Add(s); };
            NTS310SerialComm.SendData2MainFrm += collect;
            try
            {
                // Two rounds show that the port can be opened again after the EOT has closed it;
                // the second round also opens it twice.
                for (int round = 0; round < 2; round++)
                {
                    lines.Clear();
                    SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveDataNTS310Handle);
                    SerialTransData.InitSerialPort(Param());
                    if (round == 1)
                    {
                        // Starting again while the port is open closes the first port.
                        System.IO.Ports.SerialPort first = SerialTransData._SerialPort;
                        SerialTransData.InitSerialPort(Param());
                        Assert.False(first.IsOpen);
                    }
                    using (FileStream device = new FileStream(dev, FileMode.Open, FileAccess.ReadWrite))
                    {
                        // Two records followed by EOT (0x04), each ending in \r\n.
                        byte[] data = Encoding.ASCII.GetBytes("P1,100,200,5,TREE\r\nP2,110,210,6,WALL\r\n\x04\r\n");
                        device.Write(data, 0, data.Length);
                        device.Flush();
                        // Waits up to five seconds for the EOT to close the port.
                        for (int i = 0; i < 50 && SerialTransData._SerialPort.IsOpen; i++)
                        {
                            Thread.Sleep(100);
                        }
                    }
                    Assert.False(SerialTransData._SerialPort.IsOpen);
                    // The \r of each \r\n stays on the delivered line, and the EOT line is
                    // delivered as a lone \r.
                    Assert.Equal(new[] { "P1,100,200,5,TREE\r", "P2,110,210,6,WALL\r", "\r" }, lines);
                }
            }
            finally
            {
                NTS310SerialComm.SendData2MainFrm -= collect;
            }
        }

        [Fact]
        public void UploadSendsEncodedLinesEachAcknowledgedThenEOT()
        {
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory);
            Config.AppInit("Config/Config.xml");
            List<string> encoded;
            using (NTSAppMainFrm frm = new NTSAppMainFrm())
            {
                MethodInfo coords = typeof(NTSAppMainFrm).GetMethod("CoordStringHandle", BindingFlags.Instance | BindingFlags.NonPublic);
                MethodInfo codes = typeof(NTSAppMainFrm).GetMethod("CodeHandle", BindingFlags.Instance | BindingFlags.NonPublic);
                // Example: "P1,100,200,5,TREE" gets its name and code padded to 10 characters and
                // a trailing \r, while "short,1" is dropped and gives no line.
                encoded = (List<string>)coords.Invoke(frm, new object[] { new List<string> { "P1,100,200,5,TREE", "short,1" } });
                Assert.Equal(new[] { "P1        ,100,200,5,TREE      \r" }, encoded);
                // Codes are numbered from 1, the empty one is skipped, and each code is padded to
                // 10 characters.
                Assert.Equal(new[] { "1,A         \r", "2,B         \r" }, (List<string>)codes.Invoke(frm, new object[] { new List<string> { "A", "", "B" } }));
            }
            StringBuilder received = new StringBuilder();
            Thread instrument = new Thread(() =>
            {
                using (FileStream device = new FileStream(dev, FileMode.Open, FileAccess.ReadWrite))
                {
                    byte[] buffer = new byte[256];
                    // Keeps reading until an EOT appears anywhere in what has been received.
                    while (!received.ToString().Contains("\x04"))
                    {
                        int n = device.Read(buffer, 0, buffer.Length);
                        string chunk = Encoding.ASCII.GetString(buffer, 0, n);
                        received.Append(chunk);
                        // A chunk with a line end and no EOT counts as one sent line and is
                        // acknowledged.
                        if (chunk.Contains("\n") && !chunk.Contains("\x04"))
                        {
                            // An empty line before the acknowledgement is skipped.
                            device.Write(new byte[] { 0x0A, 0x11, 0x0D, 0x0A }, 0, 4);
                            device.Flush();
                        }
                    }
                }
            }) { IsBackground = true };
            instrument.Start();
            // The acknowledgements read by ReceiveBackDataNTS310Handle are what let SendDataRTS go
            // on after each line.
            SerialTransData.SetReceiveDataHandle(NTS310SerialComm.ReceiveBackDataNTS310Handle);
            SerialTransData.InitSerialPort(Param());
            NTS310SerialComm.SendDataList = encoded;
            // SendDataRTS runs on a task so that a hang fails after five seconds instead of
            // blocking the test.
            Assert.True(System.Threading.Tasks.Task.Run(() => NTS310SerialComm.SendDataRTS()).Wait(5000));
            Assert.True(instrument.Join(5000));
            // The single encoded line arrives with \n after its \r, followed by EOT and \r\n, and
            // the port is then closed.
            Assert.Equal("P1        ,100,200,5,TREE      \r\n\x04\r\n", received.ToString());
            Assert.False(SerialTransData._SerialPort.IsOpen);
        }
    }
}
