/*
 * Runs SerialMonitorCom against a pseudo-terminal pair made by socat, with the test playing the
 * device at the far end through a FileStream. PortPair creates the pair, checks that SerialPort
 * lists the port and that LD_PRELOAD names ptyioctl, and on disposal stops socat and removes both
 * links. The tests check the CRC-8 byte on outgoing commands, how incoming text is split into
 * blocks and flagged for clearing, and how a port that does not exist is reported.
 */
using SerialMonitor;
using Shared.Helper;
using Shared.Model;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Xunit;

namespace CSharp.Tests
{
    /// <summary>
    /// A serial cable for tests: socat joins /dev/ttyUSBn, which the program opens, to
    /// /tmp/edtestn, where the test plays the device (LD_PRELOAD with stubs/ptyioctl, as the
    /// README's test command sets it, lets Mono open the pseudo-terminal).
    /// </summary>
    public sealed class PortPair : IDisposable
    {
        /// <summary>
        /// The first pair gets 41. Interlocked gives each pair its own number, so pairs built in
        /// parallel never share a path.
        /// </summary>
        private static int nextNumber = 40;
        private readonly Process socat;
        private readonly string devicePath;
        public readonly string PortName;
        public readonly FileStream Device;

        public PortPair()
        {
            int n = Interlocked.Increment(ref nextNumber);
            PortName = "/dev/ttyUSB" + n;
            devicePath = "/tmp/edtest" + n;
            // Links left over from an earlier run are removed, so the wait below only sees the
            // links socat makes now.
            File.Delete(PortName);
            File.Delete(devicePath);
            // With raw and echo=0, bytes pass through unchanged and nothing is echoed back, so
            // Read sees only what the program wrote.
            socat = Process.Start(new ProcessStartInfo("socat", $"pty,raw,echo=0,link={PortName} pty,raw,echo=0,link={devicePath}") { UseShellExecute = false });
            var waited = Stopwatch.StartNew();
            // Polls every 20 ms, and fails after 5 s if socat has not made both links.
            while (!(File.Exists(PortName) && File.Exists(devicePath)))
            {
                Assert.True(waited.ElapsedMilliseconds < 5000, "socat made no port pair");
                Thread.Sleep(20);
            }
            Thread.Sleep(50);
            Assert.Contains(PortName, SerialPort.GetPortNames());
            Assert.Contains("ptyioctl", Environment.GetEnvironmentVariable("LD_PRELOAD") ?? "");
            // A buffer size of 1, together with Flush in Write, sends the test's bytes to the
            // terminal at once.
            Device = new FileStream(devicePath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1);
        }

        public void Write(string text)
        {
            var bytes = Encoding.GetEncoding(1252).GetBytes(text);
            Device.Write(bytes, 0, bytes.Length);
            Device.Flush();
        }

        public byte[] Read(int count)
        {
            var buffer = new byte[count];
            // A terminal read can return fewer bytes than asked for, so the loop keeps reading
            // until count bytes have arrived. After 3 s the assert fails instead of the test
            // hanging.
            var task = Task.Run(() => { int got = 0; while (got < count) got += Device.Read(buffer, got, count - got); });
            Assert.True(task.Wait(3000), "the device end received too little");
            return buffer;
        }

        public void Dispose()
        {
            Device.Dispose();
            if (!socat.HasExited) socat.Kill();
            // socat is waited for before the links are deleted.
            socat.WaitForExit();
            File.Delete(PortName);
            File.Delete(devicePath);
        }
    }

    public class SerialMonitorComTests
    {
        /// <summary>
        /// Appends one CRC8 byte over all the ASCII bytes. "menu" gives 4 + 1 = 5 bytes and
        /// "07,1500\r" gives 8 + 1 = 9, which match the Read counts below.
        /// </summary>
        private static byte[] WithCrc(string command)
        {
            var bytes = Encoding.ASCII.GetBytes(command).ToList();
            bytes.Add(CRC8.GetChecksum(bytes.ToArray(), bytes.Count));
            return bytes.ToArray();
        }

        [Fact]
        public void Commands_GoOutWithTheirCrc8_AndTextComesBackWithTheClearFlag()
        {
            using (var pair = new PortPair())
            {
                var received = new List<Tuple<string, bool>>();
                var errors = new List<string>();
                var got = new SemaphoreSlim(0);
                // The first block's handler takes a while, as a busy window does.
                var com = new SerialMonitorCom(errors.Add, (text, clear) =>
                {
                    lock (received) received.Add(Tuple.Create(text, clear));
                    got.Release();
                    // Only the first block's handler sleeps, for 1000 ms.
                    if (received.Count == 1) Thread.Sleep(1000);
                })
                {
                    ComSetting = new ComSettings { ComPort = pair.PortName, Baudrate = 115200, Databits = 8, Stopbits = StopBits.One, Parity = Parity.None }
                };

                // A successful open returns true and sends "menu" with its CRC straight away.
                Assert.True(com.OpenComport());
                // Opening asks for the menu.
                Assert.Equal(WithCrc("menu"), pair.Read(5));
                com.SendCommand("07,1500\r");
                Assert.Equal(WithCrc("07,1500\r"), pair.Read(9));

                // A block is handed over after a pause; a NUL in it asks to clear the screen.
                pair.Write("\0main menu\r\n");
                // got is released once per block that is handed over.
                Assert.True(got.Wait(3000));
                // Text that comes while that block is still being handed over, after a second
                // pause has passed, is kept for the next block.
                Thread.Sleep(800);
                // Written 800 ms after the first block arrived, while its handler is still inside
                // its 1000 ms sleep. The second block must still arrive as its own entry.
                pair.Write("parameter 07 = 1500\r\n");
                Assert.True(got.Wait(3000));
                com.CloseComPort();

                Assert.Empty(errors);
                // The NUL is removed from the text and shows up as the clear flag; the second
                // block has no NUL, so its flag is false.
                Assert.Equal(Tuple.Create("main menu\r\n", true), received[0]);
                Assert.Equal(Tuple.Create("parameter 07 = 1500\r\n", false), received[1]);
            }
        }

        [Fact]
        public void OpenComport_ReportsAPortThatIsNotThere()
        {
            var errors = new List<string>();
            var com = new SerialMonitorCom(errors.Add, (text, clear) => { })
            {
                // PortPair's counter would reach 99 only at its 59th pair.
                ComSetting = new ComSettings { ComPort = "/dev/ttyUSB99", Baudrate = 115200, Databits = 8, Stopbits = StopBits.One, Parity = Parity.None }
            };

            // A missing port gives false and exactly one error naming the port, not an exception.
            Assert.False(com.OpenComport());
            Assert.Contains("/dev/ttyUSB99", Assert.Single(errors));
        }
    }
}
