using System;
using System.IO.Ports;
using System.Linq;
using System.Text;
using System.Threading;

using PelroVia.Assist;

namespace PelroVia.Communication.SerialComm
{
    /// <summary>
    /// 串口相关操作
    /// </summary>
    public class SerialTransData
    {
        # region COM Const Define
        /// <summary>
        /// One port shared by the whole process. Each InitSerialPort call closes it and replaces
        /// it with a new instance.
        /// </summary>
        public static SerialPort _SerialPort = null;
        #endregion COM Const Define

        private static System.IO.Ports.SerialDataReceivedEventHandler _ReceiveDataHandle;

        /// <summary>
        /// Must be set before InitSerialPort, because the handler is attached only when the port
        /// object is created.
        /// </summary>
        public static void SetReceiveDataHandle(System.IO.Ports.SerialDataReceivedEventHandler ReceiveDataHandle)
        {
            _ReceiveDataHandle = ReceiveDataHandle;
        }

        /// <summary>
        /// Open throws if the named port does not exist or is already in use.
        /// </summary>
        public static void InitSerialPort(SerialParamTO comParam)
        {
            InitSerial(comParam);

            if (_SerialPort.IsOpen)
            {
                _SerialPort.Close();
                _SerialPort.Open();
            }
            else
            {
                _SerialPort.Open();
            }

            // Mono never raises DataReceived: there a background poll raises the same handler
            // while bytes wait, until the port closes.
            if (_ReceiveDataHandle != null && Type.GetType("Mono.Runtime") != null)
            {
                SerialPort port = _SerialPort;
                SerialDataReceivedEventHandler handle = _ReceiveDataHandle;
                new Thread(() =>
                {
                    try
                    {
                        while (port.IsOpen)
                        {
                            if (port.BytesToRead > 0) handle(port, null); else Thread.Sleep(20);
                        }
                    }
                    catch (InvalidOperationException)
                    {
                        // The port was closed between the check and the read.
                    }
                }) { IsBackground = true }.Start();
            }
        }

        #region Init COM Args
        /// <summary>
        /// Only the port name, baud rate and data bits come from comParam. Parity is always None
        /// and stop bits are always One. Reads time out after 500 ms.
        /// </summary>
        private static void InitSerial(SerialParamTO comParam)
        {
            if (_SerialPort != null)
            {
                _SerialPort.Close();
            }
            _SerialPort = new SerialPort();

            _SerialPort.PortName = comParam.PortName;
            _SerialPort.BaudRate = comParam.Baudrates;
            _SerialPort.DataBits = comParam.Databit;

            _SerialPort.Parity = Parity.None;
            _SerialPort.StopBits = StopBits.One;
            _SerialPort.ReadTimeout = 500;

            if (_ReceiveDataHandle != null)
            {
                _SerialPort.DataReceived += _ReceiveDataHandle;
            }
        }
        #endregion Init COM Args       

        /// <summary>
        /// Remove control characters in [0,31] scope from the string,
        /// but return(13) and newline(10) characters will not be removed
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public static string RemoveControlChar(string str)
        {
            // Drops codes 0 to 31 except CR and LF, so "A\tB\r\n" becomes "AB\r\n". Convert.ToByte
            // throws for a char above 255, so the input must stay within that range.
            StringBuilder sbuilder = new StringBuilder();

            char[] chars = str.ToCharArray();
            foreach (char ch in chars)
            {
                byte code = Convert.ToByte(ch);

                switch (code)
                {
                    case 13:
                        break;
                    case 10:
                        break;
                    default:
                        if (code <= 31)
                        {
                            continue;
                        }
                        break;
                }

                sbuilder.Append(Convert.ToChar(code));
            }

            return sbuilder.ToString();
        }
    }
}
