/*
 * Drives text transfer with a device over the serial port held in SerialTransData, using only
 * static state. On receive, ReceiveDataNTS310Handle reads one line, drops the 0x04 end marker and
 * closes the port when that marker appears, strips control characters and raises SendData2MainFrm.
 * On send, SendDataRTS writes each queued line, then spins until ReceiveBackDataNTS310Handle sees
 * a reply line starting with byte 0x11 and sets _SendNextDataFlag. After the last line it writes
 * 0x04 plus CR LF, closes the port and clears the receive handler. SendDataList must be set first,
 * and ReceiveBackDataNTS310Handle must be receiving the replies, or the send loop keeps waiting.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using PelroVia.Utils;
using System.IO.Ports;

namespace PelroVia.Communication.SerialComm
{
    public delegate void SendData2MainFrmHandler(string dataFromNTS310);
    public class NTS310SerialComm
    {
        /// <summary>
        /// The end-of-transfer mark is 0x04, the same byte ReceiveDataNTS310Handle treats as the
        /// end marker, followed by CR LF.
        /// </summary>
        static byte[] EndTransferSignalByte = new byte[] { 0x04, 0x0D, 0x0A };
        /// <summary>
        /// Written on the serial event thread and polled by the sending thread, hence volatile;
        /// SendDataRTS resets it after each acknowledged line, so one reply releases one line.
        /// </summary>
        static volatile bool _SendNextDataFlag = false;

        static SendData2MainFrmHandler sendData2MainFrmHandler;
        public static event SendData2MainFrmHandler SendData2MainFrm
        {
            add { sendData2MainFrmHandler += value; }
            remove { sendData2MainFrmHandler -= value; }
        }

        public static void ReceiveDataNTS310Handle(object sender,SerialDataReceivedEventArgs e)
        {
            string backResult = "";
            Encoding enc = Encoding.ASCII;
            string EOTString = enc.GetString(new byte[] { 0x04 });
            // If ReadLine fails, for example on a timeout or a closed port, the port is closed and
            // backResult stays empty, so nothing is forwarded.
            try
            {
                backResult = SerialTransData._SerialPort.ReadLine();
            }
            catch (Exception)
            {
                SerialTransData._SerialPort.Close();
            }
            // The line is read and consumed even when no subscriber is attached; it is then
            // dropped.
            if (sendData2MainFrmHandler != null)
            {
                if (!StringUtil.IsStringEmpty(backResult))
                {
                    // A line containing the 0x04 marker ends the session: the marker is removed
                    // and the port closed, but the rest of the line is still forwarded.
                    if (backResult.Contains(EOTString))
                    {
                        backResult = backResult.Replace(EOTString, "");
                        SerialTransData._SerialPort.Close();
                    }
                    backResult = SerialTransData.RemoveControlChar(backResult);
                    sendData2MainFrmHandler(backResult);
                }
            }
        }

        static List<string> sendDataList;

        public static List<string> SendDataList
        {
            set { sendDataList = value; }
        }

        /// <summary>
        /// Blocks the calling thread for the whole transfer: at least 200 ms per line plus the wait
        /// for its reply, then 450 ms before the end mark. Returns at once, without touching the
        /// port, if no list was set.
        /// </summary>
        public static void SendDataRTS()
        {
            if (sendDataList == null)
                return;
            foreach (string str in sendDataList)
            {
                SerialTransData._SerialPort.WriteLine(str);
                Thread.Sleep(200);
                // Spins until ReceiveBackDataNTS310Handle sets the flag for this line.
                while (!_SendNextDataFlag)
                {

                }
                _SendNextDataFlag = false;
            }
            Thread.Sleep(450);
            SerialTransData._SerialPort.Write(EndTransferSignalByte, 0, EndTransferSignalByte.Length);
            SerialTransData._SerialPort.Close();
            SerialTransData.SetReceiveDataHandle(null);
        }

        public static void ReceiveBackDataNTS310Handle(object sender, SerialDataReceivedEventArgs e)
        {
            // A line not starting with 0x11 is read and ignored; an empty line yields no bytes and
            // fails the length check.
            string backResult = SerialTransData._SerialPort.ReadLine();
            byte[] backResultByte = System.Text.Encoding.ASCII.GetBytes(backResult);
            if (backResultByte.Length > 0 && backResultByte[0] == 0x11)
            {
                _SendNextDataFlag = true;
            }
        }
    }
}
