/*
 * Serial port parameters with defaults of COM1, 115200 baud, 8 data bits, one stop bit and no
 * parity, using the System.IO.Ports enums.
 */
using System.IO.Ports;

namespace Shared.Model
{

    public class ComSettings
    {
        public string ComPort { get; set; } = "COM1";
        public int Baudrate { get; set; } = 115200;
        public int Databits { get; set; } = 8;
        public StopBits Stopbits { get; set; } = StopBits.One;
        public Parity Parity { get; set; } = Parity.None;
    }

}
