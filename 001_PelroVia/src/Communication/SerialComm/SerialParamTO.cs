/*
 * Plain property bag for one serial port setup; every setter keeps the value as given, with no
 * range or name checks.
 */
namespace PelroVia.Communication.SerialComm
{
    /// <summary>
    /// Serial settings chosen in SerialCommFrm.
    /// </summary>
    public class SerialParamTO
    {
        public string PortName { get; set; }
        public int Baudrates { get; set; }
        public byte Databit { get; set; }
        public byte Parity { get; set; }
        public byte Stopbit { get; set; }
    }
}
