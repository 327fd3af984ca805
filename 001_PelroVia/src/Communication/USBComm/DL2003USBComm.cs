/*
 * Polls a USB device through one of two native libraries, chosen on each call from the processor
 * address width reported by CommonUtil.DetectOS32Or64. ReadDataFromUSB loops: it writes the
 * command string "11" to pipe 3, waits 200 ms, reads up to 256 characters from pipe 2 and passes
 * each non-empty reply to SendData subscribers. The loop ends after a reply starting with "W", or
 * with an error message box when the read returns -1 or nothing. On each of these exits
 * CloseUSBComm writes "10" to pipe 3. The method blocks its thread until then.
 */
using System;
using System.Text;
using System.Threading;
using PelroVia.Assist;
using PelroVia.Utils;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace PelroVia.Communication.USBComm
{
    public delegate void SendData2MainFrm(string dataFromDL2003);
    public class DL2003USBComm
    {
        private byte[] GetOneData = new byte[] { 0x01, 0x01 };
        private byte[] EndUSBComm = new byte[] { 0x10, 0x00 };

        /// <summary>
        /// Each native export exists in a 64-bit and a 32-bit library; the private wrappers below
        /// choose between the pair.
        /// </summary>
        [DllImport("zyUSBDevAdv.dll", EntryPoint = "zyUSBAdv_WriteData")]
        public extern static int WriteData2USB_64( int pipenum, string sendbuffer, int len, int waittime = -1);//送数据到USB

        [DllImport("EasyUSB214x.dll", EntryPoint = "WriteData214x")]
        public extern static int WriteData2USB_32( int pipenum, string sendbuffer, int len, int waittime = -1);//送数据到USB

        [DllImport("zyUSBDevAdv.dll", EntryPoint = "zyUSBAdv_ReadData")]
        public extern static int ReadDataFromUSB_64(int pipenum, StringBuilder recebuffer, int len, int waittime = -1);

        [DllImport("EasyUSB214x.dll", EntryPoint = "ReadData214x")]
        public extern static int ReadDataFromUSB_32(int pipenum, StringBuilder recebuffer, int len, int waittime = -1);

        /// <summary>
        /// Maximum number of characters read per poll; the receive StringBuilder is created with
        /// one extra slot of capacity.
        /// </summary>
        private int bufferNum = 256;

        /// <summary>
        /// Returns 0 without any native call when the width is neither "32" nor "64"; in
        /// ReadDataFromUSB that leaves the buffer empty and takes the error branch.
        /// </summary>
        private static int ReadDataFromUSB(int pipenum, StringBuilder recebuffer, int len, int waittime = -1)
        {
            string osType = CommonUtil.DetectOS32Or64();
            if(osType.Equals("32"))
            {
                return ReadDataFromUSB_32(pipenum,recebuffer,len,waittime);
            }
            if (osType.Equals("64"))
            {
                return ReadDataFromUSB_64(pipenum, recebuffer, len, waittime);
            }
            return 0;
        }

        private static int WriteData2USB(int pipenum, string sendbuffer, int len, int waittime = -1)
        {
            string osType = CommonUtil.DetectOS32Or64();
            if (osType.Equals("32"))
            {
                return WriteData2USB_32(pipenum, sendbuffer, len, waittime);
            }
            if (osType.Equals("64"))
            {
                return WriteData2USB_64(pipenum, sendbuffer, len, waittime);
            }
            return 0;
        }

        /// <summary>
        /// Sends "10" on pipe 3 with a 1000 ms wait and ignores the result. It calls the native
        /// functions directly rather than the wrappers, so an unrecognized width sends nothing.
        /// </summary>
        private void CloseUSBComm()
        {
            string closeStr = "10";
            string osType = CommonUtil.DetectOS32Or64();
            if (osType.Equals("32"))
            {
                WriteData2USB_32(3, closeStr, closeStr.Length, 1000);
            }
            if (osType.Equals("64"))
            {
                WriteData2USB_64(3, closeStr, closeStr.Length, 1000);
            }
        }

        public void ReadDataFromUSB()
        {
            while (true)
            {
                string sendStr = "11";//send command to DL2003
                WriteData2USB(3, sendStr, sendStr.Length, 1000);//send order to hardware
                Thread.Sleep(200);
                StringBuilder recedata = new StringBuilder(bufferNum + 1);//receive data
                // A return of -1 is the only value treated as a failure code; for other return
                // values the buffer length decides.
                int readResult = ReadDataFromUSB(2, recedata,bufferNum, -1);
                if(readResult==-1)
                {
                    MessageBox.Show(Config.LanguageMap["USBCommError"]);
                    this.CloseUSBComm();
                    break;
                }
                if (recedata.Length == 0)
                {
                    MessageBox.Show(Config.LanguageMap["USBCommError"]);
                    this.CloseUSBComm();
                    break;
                }
                string backResult = recedata.ToString();
                // Subscribers run synchronously on the thread running this loop, before the next
                // poll.
                if (sendDataHandler != null)
                {
                    sendDataHandler(backResult);
                }
                // The "W" reply has already been forwarded when it ends the loop.
                if (backResult.StartsWith("W"))
                {
                    break;
                }
                Thread.Sleep(200);
            }
            this.CloseUSBComm();
        }

        private SendData2MainFrm sendDataHandler;
        public event SendData2MainFrm SendData
        {
            add 
            { 
                sendDataHandler += value; 
            }
            remove { sendDataHandler -= value; }
        }
    }
}
