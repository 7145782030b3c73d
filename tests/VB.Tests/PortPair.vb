Imports System.Diagnostics
Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' A serial cable for tests: socat joins /dev/ttyUSBn, which the program opens, to /tmp/edtestn,
''' where the test plays the device. Opening the program's end under Mono needs the stand-in
''' stubs/ptyioctl in LD_PRELOAD (the README's test command sets it).
''' </summary>
Public NotInheritable Class PortPair
    Implements IDisposable

    Private Shared NextNumber As Integer = 10
    Private ReadOnly Socat As Process
    Public ReadOnly PortName As String
    Private ReadOnly DevicePath As String
    Public ReadOnly Device As FileStream

    Public Sub New()
        Dim n = Interlocked.Increment(NextNumber)
        PortName = "/dev/ttyUSB" & n
        DevicePath = "/tmp/edtest" & n
        File.Delete(PortName)
        File.Delete(DevicePath)
        Socat = Process.Start(New ProcessStartInfo("socat", $"pty,raw,echo=0,link={PortName} pty,raw,echo=0,link={DevicePath}") With {.UseShellExecute = False})
        Dim waited = Stopwatch.StartNew()
        Do Until File.Exists(PortName) AndAlso File.Exists(DevicePath)
            Assert.True(waited.ElapsedMilliseconds < 5000, "socat made no port pair")
            Thread.Sleep(20)
        Loop
        Thread.Sleep(50)
        Assert.Contains(PortName, SerialPort.GetPortNames())
        Assert.Contains("ptyioctl", If(Environment.GetEnvironmentVariable("LD_PRELOAD"), ""))
        Device = New FileStream(DevicePath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
    End Sub

    Public Sub Write(bytes As Byte())
        Device.Write(bytes, 0, bytes.Length)
        Device.Flush()
    End Sub

    ''' <summary>
    ''' Reads count bytes from the device end, or fails after the timeout.
    ''' </summary>
    Public Function Read(count As Integer, Optional timeoutMs As Integer = 3000) As Byte()
        Dim buffer(count - 1) As Byte
        Dim task = System.Threading.Tasks.Task.Run(Function()
                                                        Dim got = 0
                                                        While got < count
                                                            got += Device.Read(buffer, got, count - got)
                                                        End While
                                                        Return buffer
                                                    End Function)
        Assert.True(task.Wait(timeoutMs), "the device end received too little")
        Return task.Result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Device.Dispose()
        If Not Socat.HasExited Then Socat.Kill()
        Socat.WaitForExit()
        File.Delete(PortName)
        File.Delete(DevicePath)
    End Sub
End Class
