Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports EDriveStudio
Imports [Shared].Helper

Public Class BmsComTests

    ''' <summary>
    ''' Builds one reply block: the name as 16 space-padded ASCII characters, then value, min and
    ''' max as 32-bit integers at offsets 16, 20 and 24. Any remaining length stays zero.
    ''' </summary>
    Friend Shared Function Block(name As String, Optional value As Integer = 0, Optional min As Integer = 0, Optional max As Integer = 0, Optional length As Integer = 32) As Byte()
        Dim b(length - 1) As Byte
        Encoding.ASCII.GetBytes(name.PadRight(16)).CopyTo(b, 0)
        BitConverter.GetBytes(value).CopyTo(b, 16)
        BitConverter.GetBytes(min).CopyTo(b, 20)
        BitConverter.GetBytes(max).CopyTo(b, 24)
        Return b
    End Function

    Friend Shared Function FastFrame() As Byte()
        ' A 128-byte fast block whose value field carries the pack voltage 51800. The writes below
        ' reuse the min and max offsets for other fields.
        Dim f = Block("BMS_RD_DATA_FAST", 51800, length:=128)
        BitConverter.GetBytes(CShort(3701)).CopyTo(f, 20)     ' cell 1
        BitConverter.GetBytes(CShort(3690)).CopyTo(f, 46)     ' cell 14
        f(62) = 14                                            ' lowest cell
        BitConverter.GetBytes(123).CopyTo(f, 76)              ' unload current 0.1 A
        BitConverter.GetBytes(CShort(-5)).CopyTo(f, 88)       ' battery temperature 5
        ' &H4001 sets bits 0 and 14 only. The test checks both against ErrorBits and uses bit 1 as
        ' the clear case.
        BitConverter.GetBytes(&H4001).CopyTo(f, 121)          ' error dword
        BitConverter.GetBytes(CShort(&H4000)).CopyTo(f, 125)  ' status: logged in
        Return f
    End Function

    Friend Shared Function SlowFrame() As Byte()
        Dim slow = Block("BMS_RD_DATA_SLOW", 4711, length:=64)
        BitConverter.GetBytes(CUShort(51800)).CopyTo(slow, 24)   ' nominal voltage 51.8 V
        ' Written little-endian, &H1000000 puts 1 into byte 45 and leaves bytes 42 to 44 at zero.
        BitConverter.GetBytes(&H1000000).CopyTo(slow, 42)         ' E_SumUnload, its top byte 1
        Encoding.ASCII.GetBytes("BMS 2.1.10").CopyTo(slow, 46)    ' ten characters
        BitConverter.GetBytes(CShort(950)).CopyTo(slow, 60)
        Return slow
    End Function

    <Fact>
    Public Sub FastAndSlowData_AreDecoded()
        Dim com As New BMS_Com
        Dim views = 0
        AddHandler com.ViewDataChanged, Sub() views += 1
        ' CheckDataExternal decodes a block as the reply to the given command, with no port open.
        ' Each call raises ViewDataChanged once, which makes views 2.
        com.CheckDataExternal(FastFrame(), BMS_Com.Command.BMS_RD_DATA_FAST)
        com.CheckDataExternal(SlowFrame(), BMS_Com.Command.BMS_RD_DATA_SLOW)

        Dim d = com.Data
        Assert.Equal(2, views)
        Assert.Equal(51800UI, d.U_AccuPack)
        Assert.Equal(3701UI, d.U_Cell_01)
        Assert.Equal(3690UI, d.U_Cell_14)
        Assert.Equal(14UI, d.U_LowCellIdx)
        Assert.Equal(123, d.I_Unload)
        Assert.Equal(-5, d.T_Accu_05)
        Assert.True(d.ErrorBits(0) AndAlso d.ErrorBits(14) AndAlso Not d.ErrorBits(1))
        ' LoggedIn follows from the status word &H4000 in the fast block.
        Assert.True(com.LoggedIn)
        Assert.Equal(4711, d.Serialnumber)
        Assert.Equal(51800UI, d.U_Nenn)
        Assert.Equal(&H1000000UI, d.E_SumUnload)
        Assert.Equal("BMS 2.1.10", d.Firmwareversion)
        Assert.Equal(950, d.slow_soh)
    End Sub

    <Fact>
    Public Sub BmsDataOfTheOtherVersion_ReadsTheSameBlocks()
        ' BMS_Data parses the same blocks directly, without going through BMS_Com.
        Dim data As New BMS_Data
        Dim fast = FastFrame()
        ' Sets bit 31 as well as bits 0 and 14, so the top bit of the dword has to survive
        ' extraction.
        BitConverter.GetBytes(&H80004001).CopyTo(fast, 121)     ' error bit 31 set
        data.ExtractFast(fast, 15)
        data.ExtractSlow(SlowFrame(), 15)
        Assert.Equal(&H80004001, data.ErrorDword)
        Assert.True(data.ErrorBits(31))
        Assert.Equal(51800UI, data.U_Nenn)
        Assert.Equal("BMS 2.1.10", data.Firmwareversion)
    End Sub

    <Fact>
    Public Sub OpenComPort_WithTheDefaultSettingsAsksForTheSerialNumber()
        Using pair As New PortPair()
            Dim com As New BMS_Com With {.ComPort = pair.PortName}
            Assert.True(com.OpenComPort())
            ' Opening sends one 32-byte request without waiting for a reply. Only its 16-byte name
            ' field is checked, once the padding is trimmed.
            Dim request = pair.Read(32)
            com.CloseComPort()
            Assert.Equal("BMS_RD_SERNR", Encoding.ASCII.GetString(request, 0, 16).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub ParameterBlocks_FillTheTableAndEndWithReadParaOk()
        Dim com As New BMS_Com
        Dim done = 0
        AddHandler com.ReadParaOk, Sub() done += 1
        ' Thirty-five blocks, BMS_RD_P_01 to BMS_RD_P_35, where block n holds value n*10, min n
        ' and max n*100. An end block follows, giving 36 blocks of 32 bytes, or 1152 bytes.
        Dim reply = Enumerable.Range(1, 35).SelectMany(Function(n) Block($"BMS_RD_P_{n:00}", n * 10, n, n * 100)).Concat(Block("BMS_RD_P_END")).ToArray()
        ' Blocks that are not all there yet do not end the read.
        com.CheckDataExternal(reply.Take(100).ToArray(), BMS_Com.Command.BMS_RD_PARAMETER)
        Assert.Equal(0, done)
        ' The full reply, end block included, raises ReadParaOk exactly once.
        com.CheckDataExternal(reply, BMS_Com.Command.BMS_RD_PARAMETER)
        Assert.Equal(1, done)
        ' Block nn fills Para(nn - 1): the number of cells, Para(21), comes in block 22.
        Assert.Equal(220, CInt(com.Para.Para(21).Current))
        ' Block 35 lands in Para(34): its value is 35 * 10 = 350 and its max is 35 * 100 = 3500.
        Assert.Equal(350, CInt(com.Para.Para(34).Current))
        Assert.Equal(3500, CInt(com.Para.Para(34).Max))
    End Sub
End Class
