// Stand-in for a part of the serial port that Mono lacks: Mono's SerialPort declares DataReceived
// but never raises it on Linux. Watch raises it for one open port while bytes are waiting to be
// read (every handler of this program reads all of them); on the .NET Framework it does nothing.
// An exception thrown by a handler ends the watch and is written to standard error.
using System;
using System.IO.Ports;
using System.Reflection;
using System.Threading;

namespace SerialPortEvents
{
    public static class MonoDataReceived
    {
        private static readonly MethodInfo onDataReceived = typeof(SerialPort).GetMethod(
            "OnDataReceived", BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { typeof(SerialDataReceivedEventArgs) }, null);

        /// <summary>
        /// Starts raising DataReceived for port until it is closed. Call it after Open.
        /// </summary>
        public static void Watch(SerialPort port)
        {
            if (Type.GetType("Mono.Runtime") == null || onDataReceived == null)
                return;

            var args = (SerialDataReceivedEventArgs)Activator.CreateInstance(typeof(SerialDataReceivedEventArgs),
                BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public, null, new object[] { SerialData.Chars }, null);
            var thread = new Thread(() =>
            {
                try
                {
                    while (port.IsOpen)
                    {
                        if (port.BytesToRead > 0)
                            onDataReceived.Invoke(port, new object[] { args });
                        else
                            Thread.Sleep(1);
                    }
                }
                catch (TargetInvocationException e) when (port.IsOpen)
                {
                    // A handler failed on an open port: the watch ends, as the program would.
                    Console.Error.WriteLine("DataReceived handler of " + port.PortName + " failed: " + e.InnerException);
                }
                catch (Exception)
                {
                    // The port was closed or disposed while it was read: the watch ends with it.
                }
            });
            thread.IsBackground = true;
            thread.Start();
        }
    }
}
