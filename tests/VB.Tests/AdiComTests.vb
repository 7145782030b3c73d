Imports System.Reflection
Imports System.Threading
Imports EDriveStudio
Imports [Shared].Helper

Public Class AdiComTests

    ''' <summary>
    ''' An 87-byte telegram as the controller streams it.
    ''' </summary>
    Friend Shared Function Frame(rpm As UShort, Optional wrongCrc As Boolean = False) As Byte()
        ' Every byte not set below stays zero; only the RPM at offsets 11 and 12 and the checksum
        ' byte change between calls.
        Dim f(86) As Byte
        f(0) = 85 : f(1) = 1 : f(2) = 87
        BitConverter.GetBytes(CUShort(1450)).CopyTo(f, 5)     ' PWM
        BitConverter.GetBytes(CUShort(4820)).CopyTo(f, 7)     ' 48.2 V
        BitConverter.GetBytes(CShort(612)).CopyTo(f, 9)       ' (612 - 512) * 0.7815 A
        BitConverter.GetBytes(rpm).CopyTo(f, 11)
        f(13) = 25
        BitConverter.GetBytes(CShort(-40)).CopyTo(f, 18)      ' motor current
        BitConverter.GetBytes(CUShort(125)).CopyTo(f, 20)     ' 12.5 Ah
        BitConverter.GetBytes(CUShort(&H11)).CopyTo(f, 24)    ' enable, live bit
        BitConverter.GetBytes(&H80000001UI).CopyTo(f, 63)     ' error word BMS 08
        f(85) = 7
        ' The checksum covers bytes 0 to 85. XOR with 1 flips its lowest bit, so a wrongCrc frame
        ' still has the full length but fails the check.
        f(86) = CRC8.GetChecksum(f, 86) Xor CByte(If(wrongCrc, 1, 0))
        Return f
    End Function

    Private Shared Function OpenOn(pair As PortPair, decoded As CountdownEvent) As ADI_Com
        ' The other port settings keep their defaults (115200 8N1).
        Dim com As New ADI_Com With {.ComPort = pair.PortName}
        ' Each decoded telegram signals the countdown. With an initial count of 1, Wait returns
        ' after the first decode, and any further Signal would throw InvalidOperationException.
        AddHandler com.ViewDataChanged, Sub() decoded.Signal()
        Assert.True(com.OpenComPort())
        Return com
    End Function

    <Fact>
    Public Sub Telegram_IsDecodedWithItsScaling()
        Using pair As New PortPair(), decoded As New CountdownEvent(1)
            Dim com = OpenOn(pair, decoded)
            ' Exactly one telegram: it is decoded on its 87th byte.
            pair.Write(Frame(1500))
            Assert.True(decoded.Wait(3000))
            Dim d = com.RequestData
            com.CloseComPort()
            Assert.Equal(500, d.P06_PwmValue)
            ' Scaling: 4820 / 100 = 48.2 V, (612 - 512) * 0.7815 = 78.15 A and 125 / 10 = 12.5 Ah,
            ' each compared to three decimals.
            Assert.Equal(48.2, d.P07_McLinkVoltage, 3)
            Assert.Equal(78.15, d.P08_BatteryCurrent, 3)
            Assert.Equal(1500, d.P09_MotorRpm)
            Assert.Equal(-40.0, d.P14_MotorCurrent)
            Assert.Equal(12.5, d.P15_BatteryCapacity, 3)
            Assert.Equal(&H80000001UI, d.ErrorwordBms08)
            Assert.Equal(7, d.FrgDelay)
        End Using
    End Sub

    <Fact>
    Public Sub Telegram_WithWrongCrcIsSkipped()
        Using pair As New PortPair(), decoded As New CountdownEvent(1)
            Dim com = OpenOn(pair, decoded)
            ' A frame with a broken checksum and a good frame arrive in one write, so the decoder
            ' has to reject the first 87 bytes and still find the telegram right behind them.
            pair.Write(Frame(999, wrongCrc:=True).Concat(Frame(1200)).ToArray())
            Assert.True(decoded.Wait(3000))
            ' Leaves time for any late decode to show. An RPM of 1200 rather than 999 shows that
            ' only the good frame was taken.
            Thread.Sleep(300)
            com.CloseComPort()
            Assert.Equal(1200, com.RequestData.P09_MotorRpm)
            Assert.Equal(0, decoded.CurrentCount)
        End Using
    End Sub

    <Fact>
    Public Sub ControlTelegram_CarriesTheReferences()
        Using pair As New PortPair(), decoded As New CountdownEvent(1)
            Dim com = OpenOn(pair, decoded)
            ' Behind the licence check: the program sets EnableControl only with MotorControl.
            com.EnableControl = True
            com.SpeedReference = 1000
            com.TorqueReference = 50
            com.Value1 = 1 : com.Value2 = 2 : com.Value3 = 3 : com.Value4 = 4
            ' An incoming telegram is what makes the program answer with its control telegram,
            ' whose 32 bytes are read from the device end.
            pair.Write(Frame(0))
            Dim t = pair.Read(32)
            com.CloseComPort()
            ' Layout checked: header bytes 1, 85 and 32; the speed reference as UInt16 at offsets
            ' 7 and 8; torque and Value1 to Value4 as single bytes at offsets 9 to 13; and a CRC
            ' over bytes 0 to 30 in byte 31.
            Assert.Equal({1, 85, 32}, t.Take(3).Select(Function(b) CInt(b)))
            Assert.Equal(1000, BitConverter.ToUInt16(t, 7))
            Assert.Equal({50, 1, 2, 3, 4}, t.Skip(9).Take(5).Select(Function(b) CInt(b)))
            Assert.Equal(CRC8.GetChecksum(t, 31), t(31))
        End Using
    End Sub
End Class
