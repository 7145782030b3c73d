' Talks to a motor controller over a serial port. It opens the port with the configured settings,
' buffers incoming bytes, finds and CRC-checks 87-byte telegrams, and decodes them into an AdiData
' snapshot. When EnableControl is set, it answers each valid telegram with a 32-byte command frame
' carrying the speed, torque and four value bytes. OpenComPort must run before data flows; it also
' arms a 2-second timer that closes the port and reports a silent controller if fewer than 87
' bytes have arrived by then. DataReceived feeds the shared ByteList, CheckByteList consumes it,
' CheckData publishes RequestData and raises ViewDataChanged, and CheckSend triggers SendData.
Imports [Shared].Model
Imports System.IO.Ports
Public Class ADI_Com

    ''' <summary>
    ''' Raised after each decoded telegram and by SendTestData; handlers are expected to read
    ''' RequestData.
    ''' </summary>
    Public Event ViewDataChanged()
    Public Event ComClosed()
    Public Event StatusChanged()
    Public Event ResetView()

    ''' <summary>
    ''' SetComPort replaces this on each successful lookup, and CloseComPort disposes it; WithEvents
    ''' rewires myComPort_DataReceived to whichever instance is currently assigned.
    ''' </summary>
    Friend WithEvents myComPort As SerialPort
    Private _ComActive As Boolean
    Private OldComPortOK As Boolean
    Private CReadData As UInt16
    Private iRequestData As New AdiData
    Private iComReady As Boolean = False
    ''' <summary>
    ''' Watchdog for the first reply: OpenComPort arms it for 2000 ms. It is stopped once 87 bytes
    ''' are buffered, on open failure or on close; if it elapses, TimeOutCom_Tick shuts the port
    ''' down.
    ''' </summary>
    Private WithEvents TimeOutCom As New Timers.Timer
    Private ComGapFaultCounter As UInteger
    ''' <summary>
    ''' Receive buffer shared by DataReceived, which appends, and CheckByteList, which removes
    ''' consumed or discarded bytes; it is cleared on open, close and timeout.
    ''' </summary>
    Private ByteList As List(Of Byte)
    ''' <summary>
    ''' This and the following Com-suffixed fields hold the values CheckSend last handed to
    ''' SendData.
    ''' </summary>
    Private SpeedReferenceCom As UInt16
    Private TorqueReferenceCom As Byte
    Private Value1Com As Byte
    Private Value2Com As Byte
    Private Value3Com As Byte
    Private Value4Com As Byte

    ''' <summary>
    ''' Leaves the timer stopped and EnableControl off, so nothing is sent back until a caller
    ''' enables control.
    ''' </summary>
    Sub New()
        TimeOutCom.Enabled = False
        TimeOutCom.Interval = 2000
        ComGapFaultCounter = 0
        ByteList = New List(Of Byte)
        SpeedReference = 0
        SpeedReferenceCom = 0
        TorqueReference = 0
        TorqueReferenceCom = 0
        Value1Com = 0
        Value2Com = 0
        Value3Com = 0
        Value4Com = 0
        EnableControl = False
    End Sub

    Public Property ComPort As String = "COM1"
    Public Property BaudRate As Integer = 115200
    Public Property DataBits As Integer = 8
    Public Property StopBits As StopBits = IO.Ports.StopBits.One
    Public Property Parity As Parity = IO.Ports.Parity.None
    Public Property MaxComGapFault As UInteger = 10
    Public Property EnableControl As Boolean
    ''' <summary>
    ''' StatusChanged fires only when the value actually flips, so repeated closes raise it once.
    ''' </summary>
    Public Property ComActive As Boolean
        Set(value As Boolean)
            If (value <> _ComActive) Then
                _ComActive = value
                RaiseEvent StatusChanged()
            End If
            _ComActive = value
        End Set
        Get
            Return _ComActive
        End Get
    End Property
    Public ReadOnly Property ComReady As Boolean
        Get
            Return iComReady
        End Get
    End Property
    ''' <summary>
    ''' Most recent decoded telegram. CheckData assigns a new object instead of changing this one,
    ''' so a reference taken earlier keeps its old values.
    ''' </summary>
    Public ReadOnly Property RequestData As AdiData
        Get
            Return iRequestData
        End Get
    End Property
    Public Property LanguageUS As Boolean
    Public Property SpeedReference As UInt16
    Public Property TorqueReference As Byte
    Public Property Value1 As Byte
    Public Property Value2 As Byte
    Public Property Value3 As Byte
    Public Property Value4 As Byte

    ''' <summary>
    ''' Creates the SerialPort only when PortName is among the names the system reports. Otherwise
    ''' it shows a warning, in German unless LanguageUS is set, and leaves myComPort as it was.
    ''' </summary>
    Private Sub SetComPort(ByVal PortName As String)
        Dim mydevice As String
        Dim MyResult As Integer
        Dim PortNames() As String

        PortNames = SerialPort.GetPortNames
        If PortNames.Count = 0 Then
            If Not LanguageUS Then
                MessageBox.Show("kein verfügbarer Com-Port gefunden!", "Kommunikations-Port einstellen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("no available com port found!", "Set communication port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        For Each mydevice In PortNames
            If mydevice = PortName Then
                ComPort = PortName
                myComPort = New SerialPort(ComPort)
                With myComPort
                    .BaudRate = BaudRate
                    .DataBits = DataBits
                    .StopBits = StopBits
                    .Parity = Parity
                    ' ReceivedBytesThreshold keeps its default of 1: Mono's SerialPort throws
                    ' NotImplementedException when it is set.
                End With
                Exit Sub
            End If
        Next

        If Not LanguageUS Then
            MyResult = MessageBox.Show("angegebender Com-Port " & PortName & " ist auf diesem Rechner nicht vorhanden!", "Kommunikations-Port einstellen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MyResult = MessageBox.Show("specified Com-Port " & PortName & " is not available on this computer!", "Set communication port", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Returns True once the port is open and watched. On any exception it shows a message, stops
    ''' the watchdog, clears ComActive and returns False.
    ''' </summary>
    Public Function OpenComPort() As Boolean
        Try
            SetComPort(ComPort)
            Debug.WriteLine(Now & vbTab & "! OpenComPort to ADI " & myComPort.PortName & vbTab & myComPort.BaudRate)
            ' Armed before the port opens, so a controller that never answers is reported by
            ' TimeOutCom_Tick after 2000 ms.
            TimeOutCom.Enabled = True
            ' Drops bytes left over from an earlier session so the first scan starts clean.
            ByteList.Clear()
            myComPort.Open()
            SerialPortEvents.MonoDataReceived.Watch(myComPort)
            ComActive = True
            Return True
        Catch ex As System.UnauthorizedAccessException
            If Not LanguageUS Then
                MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Access to the com port was denied", "Open Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port öffnen MC" & ex.Message)
            TimeOutCom.Enabled = False
            ComActive = False
            Return False
        Catch ex As System.Exception
            If Not LanguageUS Then
                MessageBox.Show("Fehler beim Öffnen des Com-Ports" & vbNewLine & ex.Message, "Com-Port öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error while opening com-port" & vbNewLine & ex.Message, "Open Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Debug.WriteLine(Now & vbTab & "Fehler beim Öffnen des Com-Ports" & vbTab & "Com-Port öffnen MC" & ex.Message)
            TimeOutCom.Enabled = False
            ComActive = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ComActive is cleared first, so StatusChanged fires even if closing fails. ComClosed and
    ''' ResetView are raised only when Close succeeded, because both catch blocks exit early.
    ''' </summary>
    Public Sub CloseComPort()
        Try
            ComActive = False
            Debug.WriteLine(Now & vbTab & "! CloseComPort")
            myComPort.Close()
            TimeOutCom.Enabled = False
            ByteList.Clear()
            ' A failing Dispose is ignored; the next OpenComPort builds a new SerialPort through
            ' SetComPort.
            Try
                myComPort.Dispose()
            Catch ex As Exception
            End Try
        Catch ex As System.IO.IOException
            If Not LanguageUS Then
                MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port schliessen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Access to the com port was denied", "Close Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port schliessen MC" & ex.Message)
            Exit Sub
        Catch ex As System.Exception
            If Not LanguageUS Then
                MessageBox.Show("Fehler beim Schliessen des Com-Ports", "Com-Port schliessen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Error close Com-Port", "Close Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port schliessen MC" & ex.Message)
            Exit Sub
        End Try
        RaiseEvent ComClosed()
        RaiseEvent ResetView()
    End Sub

    Sub SendData()
        ' Declared with upper bound 32, so it has 33 elements; only the first 32 are written to
        ' the port.
        Dim SendBuffer(32) As Byte
        ' BitConverter yields the speed in the machine's byte order, and those two bytes go into
        ' frame bytes 7 and 8. Bytes 3 to 6 and 14 to 30 stay zero.
        Dim SendByte() As Byte = BitConverter.GetBytes(SpeedReference)
        SendBuffer(0) = 1       'MasterAdress
        SendBuffer(1) = 85      'SlaveAdress
        SendBuffer(2) = 32      'Länge 32
        SendBuffer(7) = SendByte(0)
        SendBuffer(8) = SendByte(1)
        SendBuffer(9) = TorqueReference
        SendBuffer(10) = Value1
        SendBuffer(11) = Value2
        SendBuffer(12) = Value3
        SendBuffer(13) = Value4
        ' The CRC covers indices 0 to 30, so the checksum byte itself is excluded.
        SendBuffer(31) = CRC8(SendBuffer, 31)
        ' Frames are dropped without notice when the port is not open.
        If myComPort.IsOpen Then
            myComPort.Write(SendBuffer, 0, 32)
        End If

    End Sub

    ''' <summary>
    ''' Drains whatever the port reports as available into ByteList one byte at a time and stops
    ''' early if the port closes mid-read. Parsing waits until at least 87 bytes are buffered.
    ''' </summary>
    Private Sub myComPort_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles myComPort.DataReceived
        If Not myComPort.IsOpen Then
            Exit Sub
        End If

        Dim Anzahl, i As Int16
        Anzahl = myComPort.BytesToRead

        Dim tempbytes(0 To Anzahl) As Byte
        If Anzahl <> 0 Then
            For i = 0 To Anzahl - 1
                If myComPort.IsOpen Then
                    ByteList.Add(myComPort.ReadByte)
                Else
                    Exit Sub
                End If
            Next i

            If ByteList.Count >= 87 Then
                ' Once 87 bytes have arrived, the watchdog stays off until the next OpenComPort.
                TimeOutCom.Enabled = False
                CheckByteList()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Searches for a telegram starting with 85, 1, 87, which CheckData reads back as source,
    ''' target and length, and whose byte 86 equals the CRC of bytes 0 to 85.
    ''' </summary>
    Private Sub CheckByteList()
        Dim ByteString, AnzahlBytes As Integer
        Dim Byte1, Byte2, Byte3 As Byte
        Dim Found As Boolean = False
#Region "checked"
        ' Runs as soon as one whole telegram (87 bytes) is buffered.
        If ByteList.Count >= 87 Then
            ' Only offsets that leave room for a whole telegram are tried: with 100 bytes
            ' buffered, AnzahlBytes is 13 and offsets 0 to 13 are checked.
            AnzahlBytes = ByteList.Count - 87
            For ByteString = 0 To AnzahlBytes
                Byte1 = ByteList(ByteString)
                Byte2 = ByteList(ByteString + 1)
                Byte3 = ByteList(ByteString + 2)
                If Byte1 = 85 AndAlso
                        Byte2 = 1 AndAlso
                        Byte3 = 87 Then
                    Dim ActualByte As Integer = ByteString
                    If ByteList.Count - ActualByte >= 87 Then
                        Dim ActualCRCBytes(0 To 86) As Byte
                        ByteList.CopyTo(ActualByte, ActualCRCBytes, 0, 87)
                        If ActualCRCBytes(86) = CRC8(ActualCRCBytes, 86) Then
                            ' Removes any leading bytes along with the telegram itself, so the
                            ' next scan starts right after it.
                            ByteList.RemoveRange(0, ActualByte + 87)
                            CheckData(ActualCRCBytes)
                            If EnableControl Then
                                CheckSend()
                            End If
                            Found = True
                            Exit For
                        End If
                    End If
                End If
            Next
            If Not Found Then
                ' Without a match, every tried offset is discarded and the last 86 bytes are kept,
                ' since they may hold the start of a telegram still arriving. In the 100-byte
                ' example, 14 bytes go and 86 remain.
                ByteList.RemoveRange(0, AnzahlBytes + 1)
                Debug.WriteLine(Now & vbTab & "kein gültiges Telegramm gefunden")
            End If
        End If
#End Region
    End Sub


    ''' <summary>
    ''' Maps the 87-byte telegram onto a fresh AdiData by fixed offsets, reading multi-byte fields
    ''' through BitConverter in the machine's byte order. It then publishes the result and raises
    ''' ViewDataChanged.
    ''' </summary>
    Private Sub CheckData(ByVal ReadByte() As Byte)
        Dim MyAdiData As New AdiData()
        MyAdiData.Timestamp = Now
        MyAdiData.P01_SourceAdress = ReadByte(0)
        MyAdiData.P02_TargetAdress = ReadByte(1)
        MyAdiData.P03_TelegramLength = ReadByte(2)
        MyAdiData.P04_TelegramId = ReadByte(3)
        MyAdiData.P05_Reserved = ReadByte(4)
        ' The raw PWM value is clamped to 1200–1700 and stretched to 0–1000. Raw 1450 gives
        ' (1450−1200)×2 = 500, raw 1000 gives 0 and raw 1800 gives 1000.
        MyAdiData.P06_PwmValue = CUShort(Scale(BitConverter.ToUInt16(ReadByte, 5), 1200, 1700, 0, 1000))
        ' Raw value in hundredths of a volt: 4800 becomes 48.0.
        MyAdiData.P07_McLinkVoltage = BitConverter.ToUInt16(ReadByte, 7) / 100
        ' Signed raw value, offset by 512 and then scaled: raw 640 gives 128×0.7815 = 100.032, and
        ' raw 512 gives 0.
        MyAdiData.P08_BatteryCurrent = (BitConverter.ToInt16(ReadByte, 9) - 512) * 0.7815
        MyAdiData.P09_MotorRpm = BitConverter.ToUInt16(ReadByte, 11)
        MyAdiData.P10_TempBattery = ReadByte(13)
        MyAdiData.P11_TempMotor = ReadByte(14)
        MyAdiData.P12_TempController = ReadByte(15)
        MyAdiData.P13_BmsStatusword = BitConverter.ToUInt16(ReadByte, 16)
        MyAdiData.P14_MotorCurrent = BitConverter.ToInt16(ReadByte, 18)
        ' Raw value in tenths: 250 becomes 25.0.
        MyAdiData.P15_BatteryCapacity = BitConverter.ToUInt16(ReadByte, 20) * 0.1
        MyAdiData.P16_OperationTime = BitConverter.ToUInt16(ReadByte, 22)
        MyAdiData.StatusWord = BitConverter.ToUInt16(ReadByte, 24)
        MyAdiData.P19_ErrorByte = ReadByte(26)
        MyAdiData.P20_Reserved = ReadByte(27)
        MyAdiData.P21_Throttle = ReadByte(28)
        MyAdiData.P22_TorqueSensor = BitConverter.ToUInt16(ReadByte, 29)
        MyAdiData.ErrorwordMC300 = BitConverter.ToUInt32(ReadByte, 31)
        MyAdiData.ErrorwordBms01 = BitConverter.ToUInt32(ReadByte, 35)
        MyAdiData.ErrorwordBms02 = BitConverter.ToUInt32(ReadByte, 39)
        MyAdiData.ErrorwordBms03 = BitConverter.ToUInt32(ReadByte, 43)
        MyAdiData.ErrorwordBms04 = BitConverter.ToUInt32(ReadByte, 47)
        MyAdiData.ErrorwordBms05 = BitConverter.ToUInt32(ReadByte, 51)
        MyAdiData.ErrorwordBms06 = BitConverter.ToUInt32(ReadByte, 55)
        MyAdiData.ErrorwordBms07 = BitConverter.ToUInt32(ReadByte, 59)
        MyAdiData.ErrorwordBms08 = BitConverter.ToUInt32(ReadByte, 63) 'UInt32
        MyAdiData.WarnwordMC300 = BitConverter.ToUInt32(ReadByte, 67)
        MyAdiData.AdiTxCnt = BitConverter.ToUInt16(ReadByte, 71)
        MyAdiData.AdiRxCnt = BitConverter.ToUInt16(ReadByte, 73)
        MyAdiData.BmsTxCnt = BitConverter.ToUInt16(ReadByte, 75)
        MyAdiData.BmsRxCnt = BitConverter.ToUInt16(ReadByte, 77)
        MyAdiData.TempMotorCalc = ReadByte(79)
        MyAdiData.Temp1Motor = ReadByte(80)
        MyAdiData.Temp2Motor = ReadByte(81)
        MyAdiData.TempSteller1 = ReadByte(82)
        MyAdiData.TempSteller2 = ReadByte(83)
        MyAdiData.TeachReq = ReadByte(84)
        MyAdiData.FrgDelay = ReadByte(85)
        iRequestData = MyAdiData
        RaiseEvent ViewDataChanged()
    End Sub


    ''' <summary>
    ''' The trailing OrElse True makes the test always pass. Every call, after each valid telegram
    ''' while EnableControl is set, copies the current values into the Com-suffixed fields and sends
    ''' a frame.
    ''' </summary>
    Private Sub CheckSend()
        If Not (SpeedReference = SpeedReferenceCom AndAlso
                TorqueReference = TorqueReferenceCom AndAlso
                Value1 = Value1Com AndAlso Value2 = Value2Com AndAlso
                Value3 = Value3Com AndAlso Value4 = Value4Com) OrElse True Then
            SpeedReferenceCom = SpeedReference
            TorqueReferenceCom = TorqueReference
            Value1Com = Value1
            Value2Com = Value2
            Value3Com = Value3
            Value4Com = Value4
            SendData()
        End If
    End Sub


    ''' <summary>
    ''' Empties the receive buffer, logs the gap counter only when it is non-zero, resets it and
    ''' stops the watchdog.
    ''' </summary>
    Private Sub ClearComPortGapCounter()
        ByteList.Clear()
        If ComGapFaultCounter > 0 Then Debug.WriteLine("ComGapFaultConter:" & ComGapFaultCounter.ToString)
        ComGapFaultCounter = 0
        TimeOutCom.Enabled = False
    End Sub


    ''' <summary>
    ''' The timer is stopped first because a Timers.Timer repeats by default. The port is then
    ''' closed, which raises ComClosed and ResetView on success, and the user is told the controller
    ''' does not answer.
    ''' </summary>
    Private Sub TimeOutCom_Tick() Handles TimeOutCom.Elapsed
        TimeOutCom.Enabled = False
        ClearComPortGapCounter()
        CloseComPort()
        If Not LanguageUS Then
            MessageBox.Show("MC antwortet nicht", "Kommunikation mit MC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("MC does not answer", "Communication with MC", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    ''' <summary>
    ''' Clamps Input to InMin..InMax and multiplies its distance from InMin by the range ratio. The
    ''' Double result is rounded when assigned to the Integer return value, and Input at or below
    ''' InMin gives 0.
    ''' </summary>
    Private Function Scale(ByVal Input As Integer, ByVal InMin As Integer, ByVal InMax As Integer, ByVal OutMin As Integer, ByVal OutMax As Integer) As Integer
        Dim InputCheck As Integer
        If Input >= InMin Then
            If Input <= InMax Then
                InputCheck = Input
            Else
                InputCheck = InMax
            End If
        Else
            InputCheck = InMin
        End If
        Scale = (InputCheck - InMin) * ((OutMax - OutMin) / (InMax - InMin))
        Return Scale
    End Function


    ''' <summary>
    ''' Bitwise CRC over the whole array, least significant bit first, starting from 0. Each step
    ''' shifts the register right and XORs in the polynomial when the bit shifted out of data XOR
    ''' register is 1. For the single byte 1, the result is 0x5E.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte) As Byte
        Dim Bit, Counter, Quersumme, DataByte As Byte
        Dim Index As Short
        Const Polynom As Byte = 140
        Quersumme = 0
        ' CRC-Prüfung
        For Index = 0 To CShort(Data.GetUpperBound(0))
            DataByte = Data(Index)
            For Counter = 0 To 7
                Bit = CByte(1 And (DataByte Xor Quersumme))
                Quersumme = CByte(Quersumme \ 2)
                DataByte = CByte(DataByte \ 2)
                If Bit <> 0 Then Quersumme = Quersumme Xor Polynom
            Next
        Next Index
        Return Quersumme
    End Function

    ''' <summary>
    ''' Same CRC over Data(0) to Data(ByteAnzahl−1); CheckByteList passes 86 and SendData 31. When
    ''' ByteAnzahl exceeds the array length, it shows a message and reaches End Function without
    ''' Return, so it yields 0.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte, ByVal ByteAnzahl As Short) As Byte
        Dim Bit, Counter, Quersumme, DataByte As Byte
        Dim Index As Short
        Dim LastByte As Short
        Const Polynom As Byte = 140 ' Konstante &H8C
        LastByte = CShort(Data.GetUpperBound(0) + 1)
        Quersumme = 0 ' Initialisierung
        ' CRC-Prüfung
        If ByteAnzahl <= LastByte Then
            For Index = 0 To CShort(ByteAnzahl - 1) ' von 0 bis letzte Byte
                DataByte = Data(Index)
                For Counter = 0 To 7
                    Bit = CByte(1 And (DataByte Xor Quersumme))
                    Quersumme = CByte(Quersumme \ 2)
                    DataByte = CByte(DataByte \ 2)
                    If Bit <> 0 Then Quersumme = Quersumme Xor Polynom
                Next
            Next Index
            Return Quersumme
        Else
            If Not LanguageUS Then
                MessageBox.Show("Die angegebene Byteanzahl ist größer als die übergebene Menge an Bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The specified number of bytes is greater than the transferred amount of bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Function

    ''' <summary>
    ''' StartByte is 1-based: the CRC covers Data(StartByte−1) through Data(StartByte+ByteAnzahl−2),
    ''' so StartByte 1 with ByteAnzahl 31 covers indices 0 to 30. An out-of-range request shows the
    ''' same message and yields 0.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte, ByVal StartByte As Short, ByVal ByteAnzahl As Short) As Byte
        Dim Bit, Counter, Quersumme, DataByte As Byte
        Dim Index As Short
        Dim LastByte As Short
        Const Polynom As Byte = 140 ' Konstante &H8C
        LastByte = CShort(Data.GetUpperBound(0) + 1)
        Quersumme = 0 ' Initialisierung
        ' CRC-Prüfung
        If (ByteAnzahl + StartByte) - 1 <= LastByte Then
            For Index = CShort(StartByte - 1) To StartByte - 1 + ByteAnzahl - 1
                DataByte = Data(Index)
                For Counter = 0 To 7
                    Bit = CByte(1 And (DataByte Xor Quersumme))
                    Quersumme = CByte(Quersumme \ 2)
                    DataByte = CByte(DataByte \ 2)
                    If Bit <> 0 Then Quersumme = Quersumme Xor Polynom
                Next
            Next Index
            Return Quersumme
        Else
            If Not LanguageUS Then
                MessageBox.Show("Die angegebene Byteanzahl ist größer als die übergebene Menge an Bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The specified number of bytes is greater than the transferred amount of bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes each byte as two uppercase hex digits, separated by single spaces, into a
    ''' preallocated string of 3×(n−1)+2 characters. For example, bytes 1 and 171 give "01 AB".
    ''' </summary>
    Private Function ByteArrayToHexStr(ByVal ByteArray() As Byte) As String
        Dim Bcount, BZ As Long
        ByteArrayToHexStr = Space(3 * (UBound(ByteArray) - LBound(ByteArray)) + 2)
        BZ = 1
        For Bcount = LBound(ByteArray) To UBound(ByteArray)
            Mid(ByteArrayToHexStr, BZ, 2) = Right("00" & Hex(ByteArray(Bcount)), 2)
            BZ = BZ + 3
        Next
    End Function

    ''' <summary>
    ''' Publishes a caller-supplied snapshot as RequestData and raises ViewDataChanged without any
    ''' serial traffic.
    ''' </summary>
    Public Sub SendTestData(ByVal data As AdiData)
        iRequestData = data
        RaiseEvent ViewDataChanged()
    End Sub

End Class
