' Drives a request–reply exchange with a battery management (BMS) module over a serial port.
' SendRequest writes one 32-byte telegram and marks the link busy, and requests made while busy
' wait in RequestQueue. Received bytes collect in ByteList until CheckData, chosen by
' RequestedCommand, accepts a complete reply, decodes it into Data or Para, clears the buffer and
' marks the link idle. SetEvents then sends the next queued request and raises StatusChanged when
' port or login state changes. OpenComPort must run first: it sends the serial-number query, and a
' successful answer sets SerialOk and lets RequestTimer start polling fast and slow live data. Two
' timers report a silent module, and CloseComPort resets all of this state.
Option Explicit On

Imports System.IO.Ports
Imports System.IO

Public Class BMS_Com

    ''' <summary>
    ''' Built by SetComPort only when the configured name is among the ports the system lists. It is
    ''' disposed in CloseComPort and when a write fails, so OpenComPort builds a new one each time.
    ''' </summary>
    Friend WithEvents myComPort As SerialPort
    ''' <summary>
    ''' Current and last-reported port state; SetEvents raises StatusChanged when they differ.
    ''' ComPortOK becomes True only on a serial-number reply, either OK or NOK, and becomes False on
    ''' close, a failed write or a closed port.
    ''' </summary>
    Private ComPortOK, OldComPortOK As Boolean
    ''' <summary>
    ''' The command whose reply is awaited. CheckData chooses its decoding by this value, not by the
    ''' received name, and noCommand means no reply is expected.
    ''' </summary>
    Private RequestedCommand As Command
    ''' <summary>
    ''' Requests made while a reply is pending. SetEvents sends one of them on each change from busy
    ''' to idle. Access is locked because serial, timer and UI threads all reach it.
    ''' </summary>
    Private RequestQueue As Queue(Of StackCommand)

    ''' <summary>
    ''' True from a successful write until the reply is handled or times out. iOldBusy lets
    ''' SetEvents act only on the change to idle.
    ''' </summary>
    Private iBusy, iOldBusy As Boolean

    ''' <summary>
    ''' Poll counter for RequestTimer_Tick: values 1 to FastToSlowRate request fast data, and any
    ''' other value requests slow data.
    ''' </summary>
    Private CReadData As UInt16

    ''' <summary>
    ''' Login state and its last-reported copy. Login and logout replies set it, and while polling,
    ''' status bit 14 of each fast data reply sets it again.
    ''' </summary>
    Private iLoggedIn, oldLoggedIn As Boolean
    ''' <summary>
    ''' True once the module reports or accepts a serial number. Until then polling stays off, and
    ''' SetEvents drops queued commands other than BMS_WR_SERNR.
    ''' </summary>
    Private SerialOk As Boolean

    Public Event ComPortFault()
    Public Event ViewDataChanged()
    Public Event ReadParaOk()
    Public Event StatusChanged()
    Public Event NoSerialOnBMS()
    Public Event ResetView()
    Public Event ComClosed()


    ''' <summary>
    ''' Live values, filled in place by ExtractFast and ExtractSlow and announced by
    ''' ViewDataChanged.
    ''' </summary>
    Private iData As New [Shared].Model.BmsData
    ''' <summary>
    ''' Parameter table filled by CheckParameter from the BMS_RD_PARAMETER reply; ReadParaOk is
    ''' raised when the list's end marker arrives.
    ''' </summary>
    Private iPara As New BMS_Para

    Private iComReady As Boolean

    ''' <summary>
    ''' TimeOutFirstCom guards the first serial-number reply and TimeOutCom guards every other
    ''' reply. Both are System.Timers timers, so their Elapsed handlers run on pool threads.
    ''' </summary>
    Private WithEvents TimeOutFirstCom, TimeOutCom As New Timers.Timer
    ''' <summary>
    ''' Drives periodic data polling. CheckData enables it once the link is idle with SerialOk, and
    ''' CloseComPort disables it.
    ''' </summary>
    Private WithEvents RequestTimer As New CorrectedTimer

    ''' <summary>
    ''' Counts checks of a reply that was still incomplete; ClearComPortGapCounter resets it after
    ''' each finished reply.
    ''' </summary>
    Private ComGapFaultCounter As UInt32
    ''' <summary>
    ''' Receive buffer for the current reply. DataReceived appends to it, and only a new send or
    ''' ClearComPortGapCounter empties it, so fragments accumulate until a reply is complete.
    ''' </summary>
    Private ByteList As List(Of Byte)

    ''' <summary>
    ''' Poll period in milliseconds. It reaches RequestTimer only through the FastRequestIntervall
    ''' setter.
    ''' </summary>
    Private _FastRequestIntervall As Integer = 500

    ''' <summary>
    ''' Sets the no-answer limits: 4 s for the first serial-number reply and 2 s for any other
    ''' reply. Both timers start off; OpenComPort and SendRequest enable them.
    ''' </summary>
    Public Sub New()
        TimeOutFirstCom.Enabled = False
        TimeOutCom.Enabled = False

        TimeOutFirstCom.Interval = 4000
        TimeOutCom.Interval = 2000

        ComGapFaultCounter = 0

        ByteList = New List(Of Byte)
        RequestQueue = New Queue(Of StackCommand)

        SerialOk = False

    End Sub

#Region "Properties"
    Public Property ComPort As String = "COM1"
    Public Property BaudRate As Integer = 115200
    Public Property DataBits As Integer = 8
    Public Property StopBits As StopBits = StopBits.One
    Public Property Parity As Parity = Parity.None
    ''' <summary>
    ''' Number of incomplete-reply checks tolerated before the link is closed. It is the limit for
    ''' live data replies and is doubled for the parameter list.
    ''' </summary>
    Public Property MaxComGapFault As UInteger = 10
    Public ReadOnly Property ComStatusOK As Boolean
        Get
            Return ComPortOK
        End Get
    End Property

    Public ReadOnly Property Busy As Boolean
        Get
            Return iBusy
        End Get
    End Property

    Public ReadOnly Property ComReady As Boolean
        Get
            Return iComReady
        End Get
    End Property

    Public ReadOnly Property Data As [Shared].Model.BmsData
        Get
            Return iData
        End Get
    End Property

    Public ReadOnly Property Para As BMS_Para
        Get
            Return iPara
        End Get
    End Property

    Public ReadOnly Property LoggedIn As Boolean
        Get
            Return iLoggedIn
        End Get
    End Property

    Public Property LanguageUS As Boolean
    ''' <summary>
    ''' Number of fast-data polls between two slow-data polls; see RequestTimer_Tick.
    ''' </summary>
    Public Property FastToSlowRate As Integer = 25

    ''' <summary>
    ''' Milliseconds between polls; setting it also changes RequestTimer's interval at once.
    ''' </summary>
    Public Property FastRequestIntervall As Integer
        Get
            Return _FastRequestIntervall
        End Get
        Set(value As Integer)
            _FastRequestIntervall = value
            RequestTimer.Interval = CUInt(_FastRequestIntervall)
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Creates myComPort for PortName with the current line settings, but only if the system lists
    ''' that port. Otherwise it shows a localised message and leaves myComPort as it was.
    ''' </summary>
    Private Sub SetComPort(ByVal PortName As String)
        Dim Str As String
        Dim Ports() As String

        Ports = SerialPort.GetPortNames

        If Ports.Length = 0 Then
            If LanguageUS = False Then
                MessageBox.Show("kein verfügbarer Com-Port gefunden!", "Kommunikations-Port einstellen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("no available com port found!", "Set communication port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Else
            For Each Str In Ports
                If Str = PortName Then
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
            'angegebener COM-Port nicht gefunden
            If LanguageUS = False Then
                MessageBox.Show("angegebender Com-Port " & PortName & " ist auf diesem Rechner nicht vorhanden!", "Kommunikations-Port einstellen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("specified Com-Port " & PortName & " is not available on this computer!", "Set communication port", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds and opens the port, then sends BMS_RD_SERNR at once. BMS_RD_PARAMETER is queued
    ''' behind it because the first send has set the link busy. The function returns True as soon as
    ''' the port is open, before any reply; the outcome arrives later through CheckData,
    ''' NoSerialOnBMS or ComPortFault. On failure the link is left idle and not OK.
    ''' </summary>
    Public Function OpenComPort() As Boolean
        Try

            SetComPort(ComPort)
            Debug.WriteLine(Now & vbTab & "! OpenComPort to BMS" & " " & myComPort.PortName & vbTab & myComPort.BaudRate)
            ' Started before Open so that a module that never answers the serial-number query is
            ' reported after 4 s.
            TimeOutFirstCom.Enabled = True
            SerialOk = False
            myComPort.Open()
            SerialPortEvents.MonoDataReceived.Watch(myComPort)
            SendRequest(Command.BMS_RD_SERNR, 0)
            SendRequest(Command.BMS_RD_PARAMETER, 0)

            Return True

        Catch ex As Exception

            TimeOutFirstCom.Enabled = False

            ' SerialPort.Open throws this exception when access to the port is denied or another
            ' process holds it.
            If TypeOf ex Is UnauthorizedAccessException Then
                If LanguageUS = False Then
                    MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Access to the com port was denied", "Open Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port öffnen BMS" & ex.Message)
                ComPortOK = False
                iBusy = False
                SetEvents()
                Return False
            Else
                If LanguageUS = False Then
                    MessageBox.Show("Fehler beim Öffnen des Com-Ports" & vbCrLf & ex.Message, "Com-Port öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Error while opening com-port" & vbCrLf & ex.Message, "Open Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Fehler beim Öffnen des Com-Ports" & vbTab & "Com-Port öffnen BMS" & ex.Message)
                ComPortOK = False
                iBusy = False
                SetEvents()
                Return False
            End If
        End Try

    End Function

    ''' <summary>
    ''' Stops polling first so that no request starts during the close, then closes the port and
    ''' resets login, busy and serial state. The queue is emptied so commands from this session are
    ''' not sent after the next open. If Close throws, the Catch leaves early, which skips the
    ''' resets that follow Close and the ComClosed and ResetView events.
    ''' </summary>
    Public Sub CloseComPort()

        Try

            RequestTimer.Enabled = False

            ComPortOK = False
            Debug.WriteLine(Now & vbTab & "! CloseComPort")
            myComPort.Close()

            TimeOutCom.Enabled = False
            ' The first-contact timer starts afresh at the next open.
            TimeOutFirstCom.Enabled = False
            iLoggedIn = False

            SerialOk = False
            iBusy = False
            SyncLock RequestQueue
                RequestQueue.Clear()
            End SyncLock

            Try
                myComPort.Dispose()
            Catch ex1 As Exception
            End Try

        Catch ex As Exception
            If TypeOf ex Is IOException Then
                If LanguageUS = False Then
                    MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port schliessen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Access to the com port was denied", "Close Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port schliessen BMS" & ex.Message)
                Exit Sub
            Else
                If LanguageUS = False Then
                    MessageBox.Show("Fehler beim Schliessen des Com-Ports", "Com-Port schliessen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Error close Com-Port", "Close Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port schliessen BMS" & ex.Message)
                Exit Sub
            End If
        End Try

        SetEvents()
        RaiseEvent ComClosed()
        RaiseEvent ResetView()

    End Sub

    ''' <summary>
    ''' Sends Command with a four-byte Value if the link is idle, and otherwise queues it for
    ''' SetEvents. A send makes the link busy, clears the receive buffer and starts the 2 s reply
    ''' timeout. If the port is closed, nothing is sent and ComPortOK becomes False. Example:
    ''' BMS_RD_SERNR with Value 0 becomes the 12-character name, four spaces, zero bytes 16 to 30
    ''' and the CRC in byte 31.
    ''' </summary>
    Public Sub SendRequest(ByVal Command As Command, ByVal Value As Integer)
        Dim CommandByte() As Byte
        Dim Padding As String
        Dim i As Short
        Dim DataBytes() As Byte

        If iBusy Then
            'Den Befehl auf den Stack legen
            Dim SC As New StackCommand With {.Command = Command, .Value = Value}
            SyncLock RequestQueue
                RequestQueue.Enqueue(SC)
            End SyncLock
            Debug.WriteLine("Command Enqueue to Queue - Command: " & Command.ToString & vbTab & "Value: " & Value)
        Else
            ' Set before the write so that a reply arriving at once on the serial thread is
            ' matched to this command.
            RequestedCommand = Command

            'Zusammensetzen des Telegramms
            'das Command muss exakt 16 Byte lang sein (es wird ausgefüllt)
            Padding = " "
            ' Pads the name to 16 characters. Padding starts with one space and the loop adds 15
            ' minus the name length, e.g. "BMS_LOGIN" (9) gets 7. A 16-character name such as
            ' BMS_RD_DATA_FAST still gets one space; it lands in byte 16 and is overwritten by the
            ' value.
            For i = 0 To 16 - Command.ToString.Length - 2
                Padding = Padding & " "
            Next

            ' BitConverter uses the machine's byte order; on a little-endian machine 1000 becomes
            ' E8 03 00 00.
            DataBytes = BitConverter.GetBytes(Value)

            If myComPort.IsOpen Then

                Try

                    CommandByte = System.Text.Encoding.GetEncoding(1252).GetBytes(Command.ToString & Padding)
                    ' Every request is 32 bytes: bytes 0–15 the padded name, 16–19 Value in
                    ' BitConverter byte order, 20–30 zero, 31 the CRC8 of bytes 0–30.
                    ReDim Preserve CommandByte(31)
                    CommandByte(16) = DataBytes(0)
                    CommandByte(17) = DataBytes(1)
                    CommandByte(18) = DataBytes(2)
                    CommandByte(19) = DataBytes(3)
                    CommandByte(31) = CRC8(CommandByte, 31)

                    myComPort.Write(CommandByte, 0, 32)

                    Debug.WriteLine(Now & vbTab & ">Command: " & Command.ToString & " " & "Value: " & Value.ToString)

                    ' Set only after the write succeeded. The SetEvents call below records the
                    ' busy state, so the later change to idle is seen as an edge.
                    iBusy = True

                    iComReady = False
                    ' ClearComPortGapCounter stops this timeout again when the reply is complete.
                    TimeOutCom.Enabled = True
                    ' Bytes left from an earlier exchange are dropped so that the new reply starts
                    ' at byte 0.
                    SyncLock ByteList
                        ByteList.Clear()
                    End SyncLock
                    SetEvents()


                Catch ex As Exception
                    ' A failed write disposes the port and marks it faulty; the user sees the
                    ' exception's message.
                    ComPortOK = False
                    Try
                        myComPort.Dispose()
                    Catch ex1 As Exception
                        iBusy = False
                        iLoggedIn = False
                        SetEvents()
                    End Try

                    If LanguageUS = False Then
                        MessageBox.Show("Die Verbindung zum Com-Port ist gestört " & vbCrLf & ex.Message, "serielle Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("The connection to the com port is disturbed " & vbCrLf & ex.Message, "serial connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    SetEvents()
                    GC.Collect()
                    Exit Sub
                End Try
            Else
                ComPortOK = False
                SetEvents()

            End If
        End If
    End Sub


    ''' <summary>
    ''' Runs on the serial port's event thread. It appends everything available to ByteList and,
    ''' once at least one telegram's worth is there, passes a copy of the whole buffer to CheckData.
    ''' The buffer is not cleared here, so each later event hands over the reply again with the new
    ''' bytes added, until CheckData accepts it.
    ''' </summary>
    Private Sub myComPort_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles myComPort.DataReceived

        Dim ReadByte() As Byte
        Dim ExtractByte As Short
        Dim ByteCount As Short

        If (myComPort.IsOpen) Then
            ByteCount = CShort(myComPort.BytesToRead)
            ReDim ReadByte(ByteCount - 0)

            If ByteCount Then
                ' ByteList and RequestQueue are also changed by the timeout on a pool thread and by
                ' requests from the UI thread, so each access takes their lock.
                SyncLock ByteList
                    For ExtractByte = 0 To ByteCount - 1
                        ' A timeout on another thread can close the port while bytes are being
                        ' read.
                        If (myComPort.IsOpen) Then
                            ByteList.Add(CByte(myComPort.ReadByte))
                        Else
                            ComPortOK = False
                            Exit Sub
                        End If
                    Next
                End SyncLock

                ' Fewer than 32 bytes cannot hold even one telegram, so shorter fragments wait for
                ' more.
                If ByteList.Count >= 32 Then
                    Dim CheckBytes() As Byte
                    SyncLock ByteList
                        CheckBytes = ByteList.ToArray()
                    End SyncLock
                    Debug.WriteLine("Bytelist Count:" & CheckBytes.Length & vbTab & "CheckData")
                    CheckData(CheckBytes)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Interprets the buffered reply as the answer to RequestedCommand. Most replies carry a
    ''' 16-byte name, read as Windows-1252 text and trimmed, followed by an Int32 value at byte 16.
    ''' A finished reply clears the buffer and the timeout, sets RequestedCommand to noCommand and
    ''' iBusy to False, and SetEvents then sends the next queued request. A reply that is still too
    ''' short stays in the buffer and is counted, and a wrong name mostly closes the port. At the
    ''' end, polling starts if nothing is pending or queued and SerialOk holds.
    ''' </summary>
    Private Sub CheckData(ByVal ReadByte() As Byte)
        Dim ReceivedCommand As String
        Dim Value, Min, Max As Int32

        ' Holds one 32-byte parameter telegram at a time while the list is walked.
        Dim ResultArray(32) As Byte

        Dim Text As String
        ' Localised suffix for messages that close the link.
        If LanguageUS = False Then
            Text = "Die Verbindung wird getrennt!"
        Else
            Text = "The connection will be closed!"
        End If


        Select Case RequestedCommand

            Case Command.BMS_RD_SERNR

                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                Value = BitConverter.ToInt32(ReadByte, 16)
                Debug.WriteLine("<Data requested BMS Command: " & ReceivedCommand & " Value: " & Value.ToString)

                ' On success the SetEvents below sends the BMS_RD_PARAMETER queued by OpenComPort,
                ' since SerialOk is now True.
                If ReceivedCommand.Trim = "BMS_RD_SERNR_OK" Then
                    ComPortOK = True
                    SerialOk = True
                    RequestedCommand = Command.noCommand
                    ClearComPortGapCounter()

                ElseIf ReceivedCommand.Trim = "BMS_RD_SERNR_NOK" Then
                    ' Without a serial number SerialOk stays False. SetEvents therefore drops the
                    ' queued BMS_RD_PARAMETER, and polling stays off until BMS_WR_SERNR succeeds.
                    ComPortOK = True
                    SerialOk = False

                    TimeOutFirstCom.Enabled = False
                    RequestedCommand = Command.noCommand
                    ClearComPortGapCounter()

                    ' The link is idle before the prompt runs, so the BMS_WR_SERNR it sends goes out
                    ' at once instead of waiting in the queue.
                    iBusy = False
                    SetEvents()
                    RaiseEvent NoSerialOnBMS()
                    Exit Sub

                Else
                    ' An unexpected answer is reported and the link is freed for the next request,
                    ' while RequestedCommand stays BMS_RD_SERNR.
                    MsgBox("Error RequestedCommand <> Command - BMS_RD_SERNR")
                End If
                iBusy = False
                SetEvents()

            Case Command.BMS_WR_SERNR
                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                Value = BitConverter.ToInt32(ReadByte, 16)
                Debug.WriteLine("<Data requested BMS Command: " & ReceivedCommand & " Value: " & Value.ToString)

                If ReceivedCommand.Trim = "BMS_WR_SERNR_OK" Then
                    SerialOk = True
                    RequestedCommand = Command.noCommand
                    ClearComPortGapCounter()
                    MsgBox("Seriennummer erfolgreich geschrieben")
                    ' iBusy is still True at this point, so this request is queued. It goes out
                    ' from the SetEvents below, now that SerialOk allows it.
                    SendRequest(Command.BMS_RD_PARAMETER, 0)
                ElseIf ReceivedCommand.Trim = "BMS_WR_SERNR_NOK" Then
                    RequestedCommand = Command.noCommand
                    ClearComPortGapCounter()
                    MsgBox("schreiben der Seriennummer fehlgeschlagen")
                    ' A refused serial number ends the session.
                    CloseComPort()
                Else
                    ClearComPortGapCounter()
                    CloseComPort()
                    MsgBox("Error RequestedCommand <> Command - BMS_WR_SERNR" & vbCrLf & "Recieved Command: " & ReceivedCommand.ToString & vbCrLf & Text)
                End If
                iBusy = False
                SetEvents()

            Case Command.BMS_LOGIN

                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                Value = BitConverter.ToInt32(ReadByte, 16)
                Debug.WriteLine("<Data requested BMS Command: " & ReceivedCommand & " Value: " & Value.ToString)

                If ReceivedCommand.Trim = "BMS_LOGIN_OK" Then
                    'BMS will die Verbindung nicht zerlegen
                    RequestedCommand = Command.noCommand
                    ' Polling later overwrites this value with status bit 14 of each fast data
                    ' reply.
                    iLoggedIn = True
                    ClearComPortGapCounter()

                ElseIf ReceivedCommand.Trim = "BMS_LOGIN_NOK" Then
                    ' Verbindung kann bestehen bleiben
                    RequestedCommand = Command.noCommand
                    iLoggedIn = False
                    ClearComPortGapCounter()

                    If LanguageUS = False Then
                        MsgBox("Login fehlgeschlagen - falsche PIN")
                    Else
                        MsgBox("Login failed - wrong PIN")
                    End If
                Else
                    ClearComPortGapCounter()
                    CloseComPort()
                    MsgBox("Error RequestedCommand <> Command - BMS_LOGIN" & vbCrLf & "Recieved Command: " & ReceivedCommand.ToString & vbCrLf & Text)
                End If
                iBusy = False
                SetEvents()


            Case Command.BMS_LOGOUT
                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                Value = BitConverter.ToInt32(ReadByte, 16)
                Debug.WriteLine("<Data requested BMS Command: " & ReceivedCommand & " Value: " & Value.ToString)
                If ReceivedCommand.Trim = "BMS_LOGOUT_OK" Then
                    RequestedCommand = Command.noCommand

                    iLoggedIn = False


                    ClearComPortGapCounter()

                ElseIf ReceivedCommand.Trim = "BMS_LOGOUT_NOK" Then
                    RequestedCommand = Command.noCommand

                    iLoggedIn = True

                    ClearComPortGapCounter()

                    If LanguageUS = False Then
                        MsgBox("Logout fehlgeschlagen")
                    Else
                        MsgBox("Logout failed")
                    End If
                Else
                    ClearComPortGapCounter()
                    CloseComPort()
                    MsgBox("Error RequestedCommand <> Command - BMS_LOGOUT" & vbCrLf & "Recieved Command: " & ReceivedCommand.ToString & vbCrLf & Text)
                End If
                iBusy = False
                SetEvents()


            Case Command.BMS_RD_PARAMETER

                Dim CountEnd As Integer

                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                ' Only the first 16 bytes are checked for the not-logged-in answer; any other
                ' reply is treated as the parameter list.
                If ReceivedCommand.Trim = "BMS_NO_LOGIN" Then
                    If LanguageUS = False Then
                        MsgBox("zum Lesen der Parameter zuerst Login durchführen!")
                    Else
                        MsgBox("to read the parameters, first log in!")
                    End If
                    RequestedCommand = Command.noCommand
                    iBusy = False
                    ClearComPortGapCounter()
                    SetEvents()
                Else
                    ' The list arrives as 32-byte telegrams, each holding a name, the value at
                    ' byte 16, the minimum at 20 and the maximum at 24, and it ends with
                    ' BMS_RD_P_END. Whenever the buffer holds a whole number of telegrams, they
                    ' are decoded and then dropped by ClearComPortGapCounter, which also stops the
                    ' reply timeout. The request stays busy until a batch contains the end marker.
                    ' Example: 96 bytes give three telegrams, while 80 bytes are counted as a gap
                    ' and wait for more.
                    If ReadByte.Length Mod 32 = 0 Then
                        For CountEnd = 0 To ReadByte.Length - 1 Step 32
                            Array.Copy(ReadByte, CountEnd, ResultArray, 0, 32)

                            ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ResultArray), 16)
                            Value = BitConverter.ToInt32(ResultArray, 16)
                            Min = BitConverter.ToInt32(ResultArray, 20)
                            Max = BitConverter.ToInt32(ResultArray, 24)
                            CheckParameter(ReceivedCommand, Value, Min, Max)
                            Debug.WriteLine(" <Data requested BMS Command: " & ReceivedCommand & " Value: " & Value.ToString & vbTab & " MinValue: " & Min.ToString & vbTab & " MaxValue: " & Max.ToString)

                            If ReceivedCommand.Trim = "BMS_RD_P_END" Then
                                RequestedCommand = Command.noCommand
                                iBusy = False
                                ClearComPortGapCounter()
                                ' Raised inside the loop; any telegrams after the marker in the
                                ' same batch are still decoded.
                                RaiseEvent ReadParaOk()
                            End If
                        Next
                        ClearComPortGapCounter()

                        SetEvents()

                    Else
                        ' With the default MaxComGapFault of 10, the 21st incomplete check of the
                        ' list closes the link.
                        ComGapFaultCounter += 1
                        If ComGapFaultCounter > (MaxComGapFault * 2) Then
                            ClearComPortGapCounter()
                            CloseComPort()
                            If LanguageUS = False Then
                                MsgBox("Read Parameter - Die Parameter konnten mit der doppelten maximalen Telegrammstückelung von " & MaxComGapFault.ToString & " nicht vollständige gelesen werden!" & vbCrLf & "Byteanzahl: " & ReadByte.Length & vbCrLf & "Die Verbindung wird getrennt!")
                            Else
                                MsgBox("Read Parameter - Parameters not readable - telegram fraggmenting" & vbCrLf & "number of bytes: " & ReadByte.Length & vbCrLf & "The connection will be closed!")
                            End If
                        End If

                    End If
                End If

            Case Command.BMS_RD_DATA_FAST

                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)

                If ReceivedCommand.Trim = "BMS_RD_DATA_FAST" Then

                    ' The fast reply is 128 bytes, four telegrams long, and any other length is
                    ' kept and counted. With the default limit of 10, the 11th wrong-length check
                    ' closes the link. Example: fragments of 64 and 64 bytes give one count, then
                    ' the decode.
                    If ReadByte.Length = 128 Then
                        ExtractFast(ReadByte, 15)

                        ClearComPortGapCounter()

                        RaiseEvent ViewDataChanged()

                        RequestedCommand = Command.noCommand
                        ' Login state follows status bit 14 of the data just decoded.
                        iLoggedIn = iData.StatusBits(14)
                        iBusy = False
                        SetEvents()
                    Else
                        ComGapFaultCounter += 1
                        If ComGapFaultCounter > MaxComGapFault Then
                            ClearComPortGapCounter()
                            CloseComPort()
                            If LanguageUS = False Then
                                MsgBox("Byteanzahl nicht korrekt - BMS_RD_DATA_FAST" & vbCrLf & "Byteanzahl: " & ReadByte.Length & vbCrLf & "Die Verbindung wird getrennt!")
                            Else
                                MsgBox("Number of Bytes incorrect - BMS_RD_DATA_FAST" & vbCrLf & "number of bytes: " & ReadByte.Length & vbCrLf & "The connection will be closed!")
                            End If
                            RequestedCommand = Command.noCommand
                            iLoggedIn = iData.StatusBits(14)
                            iBusy = False
                            SetEvents()
                        End If
                    End If
                Else
                    ' A reply with another name closes the link at once, without counting.
                    ClearComPortGapCounter()
                    CloseComPort()
                    MsgBox("Error RequestedCommand <> Command - BMS_RD_DATA_FAST" & vbCrLf & "Recieved Command: " & ReceivedCommand.ToString & vbCrLf & Text)
                    RequestedCommand = Command.noCommand
                    iLoggedIn = iData.StatusBits(14)
                    iBusy = False
                    SetEvents()
                End If

            Case Command.BMS_RD_DATA_SLOW

                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)

                If ReceivedCommand.Trim = "BMS_RD_DATA_SLOW" Then

                    ' The slow reply is 64 bytes, two telegrams long, and is counted the same way
                    ' as the fast reply.
                    If ReadByte.Length = 64 Then
                        ExtractSlow(ReadByte, 15)

                        ClearComPortGapCounter()

                        RaiseEvent ViewDataChanged()

                        RequestedCommand = Command.noCommand

                        iBusy = False
                        SetEvents()
                    Else
                        ComGapFaultCounter += 1
                        If ComGapFaultCounter > MaxComGapFault Then
                            ClearComPortGapCounter()
                            CloseComPort()
                            If LanguageUS = False Then
                                MsgBox("Byteanzahl nicht korrekt - BMS_RD_DATA_SLOW" & vbCrLf & "Byteanzahl: " & ReadByte.Length & vbCrLf & "Die Verbindung wird getrennt!")
                            Else
                                MsgBox("Number of Bytes incorrect - BMS_RD_DATA_SLOW" & vbCrLf & "number of bytes: " & ReadByte.Length & vbCrLf & "The connection will be closed!")
                            End If
                            RequestedCommand = Command.noCommand
                            iBusy = False
                            SetEvents()
                        End If
                    End If
                Else
                    ClearComPortGapCounter()
                    CloseComPort()
                    MsgBox("Error RequestedCommand <> Command - BMS_RD_DATA_FAST" & vbCrLf & "Recieved Command: " & ReceivedCommand.ToString & vbCrLf & Text)
                    RequestedCommand = Command.noCommand
                    iBusy = False
                    SetEvents()
                End If

            ' Replies to BMS_WR_P_01 through BMS_WR_P_35 end the request without checking the
            ' echoed name or value.
            Case 101 To 135
                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                Value = BitConverter.ToInt32(ReadByte, 16)
                ClearComPortGapCounter()
                Debug.WriteLine(" <Data requested BMS Command: " & ReceivedCommand & " Value: " & Value.ToString)
                RequestedCommand = Command.noCommand
                iBusy = False
                SetEvents()

            Case Command.BMS_WR_P_DEFAULT
                ReceivedCommand = Left(System.Text.Encoding.GetEncoding(1252).GetString(ReadByte), 16)
                Value = BitConverter.ToInt32(ReadByte, 16)
                ' The echoed name must match; the value is read but not checked.
                If ReceivedCommand.Trim = "BMS_WR_P_DEFAULT" Then
                    RequestedCommand = Command.noCommand
                    ClearComPortGapCounter()
                Else
                    RequestedCommand = Command.noCommand
                    ClearComPortGapCounter()
                    CloseComPort()
                    MsgBox("Error RequestedCommand <> Command - BMS_WR_P_DEFAULT" & vbCrLf & "Recieved Command: " & ReceivedCommand.ToString & vbCrLf & Text)
                End If
                iBusy = False
                SetEvents()

            ' Bytes that arrive while no request is pending are discarded.
            Case Command.noCommand
                ClearComPortGapCounter()
                MsgBox("no Requested Command")

        End Select

        ' Polling starts only after an exchange leaves nothing pending or queued. Once enabled,
        ' RequestTimer_Tick keeps it going until CloseComPort stops it.
        If (RequestedCommand = Command.noCommand) AndAlso (RequestQueue.Count = 0) AndAlso SerialOk Then
            If RequestTimer.Enabled = False Then RequestTimer.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Sends one data poll when the link is idle, no request is queued and a serial number is
    ''' known; otherwise the tick is skipped, so queued requests go first. With FastToSlowRate 25, a
    ''' slow poll goes out at 0, fast polls at 1 to 25 and a slow poll at 26. The counter then
    ''' resets to 0 and is raised to 1, so one slow poll follows every 25 fast ones.
    ''' </summary>
    Private Sub RequestTimer_Tick() Handles RequestTimer.Tick ' Sub aufgrund von Event RequestTimer.Tick über das Handles des Subnamens
        If (RequestedCommand = Command.noCommand) AndAlso (RequestQueue.Count = 0) AndAlso SerialOk AndAlso ComPortOK Then

            If CReadData <= FastToSlowRate AndAlso CReadData <> 0 Then
                SendRequest(Command.BMS_RD_DATA_FAST, 0)
            Else
                SendRequest(Command.BMS_RD_DATA_SLOW, 0)
            End If

            If CReadData > FastToSlowRate Then
                CReadData = 0
            End If

            CReadData += CShort(1)
        End If
    End Sub

    ''' <summary>
    ''' Ends the current reply: it drops the buffered bytes, resets the gap count and stops the
    ''' reply timeout. It is called on every accepted reply, so the next reply starts from an empty
    ''' buffer.
    ''' </summary>
    Private Sub ClearComPortGapCounter()
        SyncLock ByteList
            ByteList.Clear()
        End SyncLock
        If ComGapFaultCounter > 0 Then
            Debug.WriteLine("ComGapFaultConter:" & ComGapFaultCounter.ToString)
        End If
        ComGapFaultCounter = 0
        TimeOutCom.Enabled = False

    End Sub


    ''' <summary>
    ''' Runs CheckData on bytes supplied by the caller, as if they were the reply to Command,
    ''' without using the port. All of CheckData's effects apply, including closing the port on a
    ''' name mismatch.
    ''' </summary>
    Public Sub CheckDataExternal(ByVal TraceByte() As Byte, ByVal Command As Command)
        RequestedCommand = Command
        CheckData(TraceByte)
    End Sub


    ''' <summary>
    ''' Moves the counter past FastToSlowRate so that the next idle tick sends BMS_RD_DATA_SLOW and
    ''' the counter restarts; with 25 the counter becomes 26.
    ''' </summary>
    Public Sub SetNextReadDataSlow()
        CReadData = CUShort(FastToSlowRate + 1)
    End Sub

    ''' <summary>
    ''' Stores one parameter telegram in the table slot given by the last two characters of its
    ''' trimmed name, counted from 1; a name ending in 07 fills Para(6). Names whose last two
    ''' characters are not a number, such as BMS_RD_P_END, are ignored.
    ''' </summary>
    Private Sub CheckParameter(ByVal Name As String, ByVal Value As Integer, ByVal Min As Integer, ByVal Max As Integer)
        Dim LastText As String

        Dim NameNo As Integer

        LastText = Right(Name.Trim, 2)

        If Integer.TryParse(LastText, NameNo) Then
            iPara.Para((NameNo - 1)).Min = Min
            iPara.Para((NameNo - 1)).Max = Max
            iPara.Para((NameNo - 1)).Current = Value
            iPara.Para((NameNo - 1)).EditValue = Value
        End If

    End Sub


    ''' <summary>
    ''' Must be called after every change to iBusy, ComPortOK or iLoggedIn. On the change from busy
    ''' to idle it takes one queued request and sends it. If no serial number is known and the
    ''' request is not BMS_WR_SERNR, the request is dropped, and the next one waits for the next
    ''' change to idle. It also raises StatusChanged when port or login state differs from the
    ''' previous call.
    ''' </summary>
    Private Sub SetEvents()
        Dim SC As StackCommand

        If iBusy <> iOldBusy Then
            iOldBusy = iBusy
            If Not iBusy Then
                SyncLock RequestQueue
                    If RequestQueue.Count <> 0 Then SC = RequestQueue.Dequeue
                End SyncLock
                ' When the queue was empty, SC keeps its default, whose Command is noCommand, so
                ' nothing is sent.
                If SC.Command <> Command.noCommand Then
                    If (SerialOk) Or (SC.Command = Command.BMS_WR_SERNR) Then
                        Debug.WriteLine("Command Dequeue from Queue - Command: " & SC.Command.ToString & vbTab & "Value: " & SC.Value)
                        ' Sending makes the link busy again, and the nested SetEvents records that
                        ' in iOldBusy before this call returns.
                        SendRequest(SC.Command, SC.Value)
                    Else
                        Debug.WriteLine("Command Dequeue from Queue - Command: " & SC.Command.ToString & vbTab & "Value: " & SC.Value & vbTab & "Command skipped while Serialnumer = 0")
                    End If
                End If
            End If
        End If

        If (OldComPortOK <> ComPortOK) OrElse (iLoggedIn <> oldLoggedIn) Then
            RaiseEvent StatusChanged()
        End If
        OldComPortOK = ComPortOK
        oldLoggedIn = iLoggedIn

    End Sub

    ''' <summary>
    ''' Reports a silent module when the serial-number reply has not arrived 4 s after OpenComPort.
    ''' The timer repeats while enabled, but later ticks do nothing once RequestedCommand has moved
    ''' on. The port is not closed here.
    ''' </summary>
    Private Sub TimeOutComFirst_Tick() Handles TimeOutFirstCom.Elapsed
        If RequestedCommand = Command.BMS_RD_SERNR Then
            TimeOutFirstCom.Enabled = False
            iBusy = False
            If LanguageUS = False Then
                MessageBox.Show("Das BMS-Modul antwortet nicht", "Kommunikation mit BMS-Modul", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The BMS module does not answer", "Communication with BMS module", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            RaiseEvent ComPortFault()
        End If
    End Sub

    ''' <summary>
    ''' Fires 2 s after a send that has no finished reply. It disables itself first because the
    ''' timer would otherwise repeat, then closes the link and raises ComPortFault. While the
    ''' serial-number query is pending it does nothing, leaving that case to TimeOutFirstCom's
    ''' longer limit.
    ''' </summary>
    Private Sub TimeOutCom_Tick() Handles TimeOutCom.Elapsed
        TimeOutCom.Enabled = False
        If RequestedCommand <> Command.BMS_RD_SERNR Then 'Kann nur beim App-Start sein
            iBusy = False
            ClearComPortGapCounter()
            CloseComPort()
            If LanguageUS = False Then
                MessageBox.Show("Das BMS-Modul antwortet nicht", "Kommunikation mit BMS-Modul", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The BMS module does not answer", "Communication with BMS module", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            RaiseEvent ComPortFault()
        End If
    End Sub

#Region "Extract Data"

#Region "ExtractData"


    ''' <summary>
    ''' Bitwise CRC-8 over the whole array, least significant bit first, with the reflected
    ''' polynomial 8C hex, initial value 0 and no final XOR. Example: the single byte 01 gives 5E.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte) As Byte
        Dim Result As Byte
        Dim Bit As Byte
        Dim DataByte As Byte
        Dim Counter As Byte
        Dim WalkthroughData As Short

        Result = 0
        For WalkthroughData = 0 To Data.GetUpperBound(0)
            DataByte = Data(WalkthroughData)
            Counter = 0
            Do
                Bit = (DataByte Xor Result) And &H1
                Result = Result \ 2
                DataByte = DataByte \ 2
                If (Bit) Then
                    Result = Result Xor &H8C
                End If
                Counter += 1
            Loop Until Counter = 8
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Same CRC over the first ByteAnzahl bytes; SendRequest passes 31 to cover every byte except
    ''' the CRC byte. If ByteAnzahl exceeds the array length, it shows a message and returns 0.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte, ByVal ByteAnzahl As Int16) As Byte
        Dim Result As Byte
        Dim Bit As Byte
        Dim DataByte As Byte
        Dim Counter As Byte
        Dim WalkthroughData As Int16
        Dim ArraySize As Int16

        ArraySize = Data.GetUpperBound(0) + 1

        Result = 0
        If ByteAnzahl <= ArraySize Then
            For WalkthroughData = 0 To ByteAnzahl - 1
                DataByte = Data(WalkthroughData)
                Counter = 0
                Do
                    Bit = (DataByte Xor Result) And &H1
                    Result = Result \ 2
                    DataByte = DataByte \ 2
                    If (Bit) Then
                        Result = Result Xor &H8C
                    End If
                    Counter += 1
                Loop Until Counter = 8
            Next
            CRC8 = Result
        Else
            If LanguageUS = False Then
                MessageBox.Show("Die angegebene Byteanzahl ist größer als die übergebene Menge an Bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The specified number of bytes is greater than the transferred amount of bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End If
    End Function

    ''' <summary>
    ''' Same CRC over ByteAnzahl bytes starting at the 1-based position StartByte; StartByte 1 with
    ''' ByteAnzahl 31 covers indexes 0 to 30. If the range runs past the end, it shows a message and
    ''' returns 0.
    ''' </summary>
    Private Function CRC8(ByVal Data() As Byte, ByVal StartByte As Int16, ByVal ByteAnzahl As Int16) As Byte
        Dim Result As Byte
        Dim Bit As Byte
        Dim DataByte As Byte
        Dim Counter As Byte
        Dim WalkthroughData As Int16
        Dim ArraySize As Int16

        ArraySize = Data.GetUpperBound(0) + 1

        Result = 0
        If (StartByte + ByteAnzahl - 1) <= ArraySize Then
            For WalkthroughData = StartByte - 1 To StartByte - 1 + ByteAnzahl - 1
                DataByte = Data(WalkthroughData)
                Counter = 0
                Do
                    Bit = (DataByte Xor Result) And &H1
                    Result = Result \ 2
                    DataByte = DataByte \ 2
                    If (Bit) Then
                        Result = Result Xor &H8C
                    End If
                    Counter += 1
                Loop Until Counter = 8
            Next
            CRC8 = Result
        Else
            If LanguageUS = False Then
                MessageBox.Show("Die angegebene Byteanzahl ist größer als die übergebene Menge an Bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The specified number of bytes is greater than the transferred amount of bytes", "CRC8-Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        End If
    End Function

    ''' <summary>
    ''' Formats bytes as two-digit uppercase hex separated by spaces; bytes 0A and FF give "0A FF".
    ''' The string is sized at three characters per byte minus the final space.
    ''' </summary>
    Private Function ByteArrayToHexStr(ByVal ByteArray() As Byte) As String
        Dim Result As String
        Dim Count1, Count2 As Long
        Result = Space((UBound(ByteArray) - LBound(ByteArray)) * 3 + 2)
        Count2 = 1
        For Count1 = LBound(ByteArray) To UBound(ByteArray)
            Mid(Result, Count2, 2) = Right("00" & Hex(ByteArray(Count1)), 2)
            Count2 = Count2 + 3
        Next
        ByteArrayToHexStr = Result
    End Function

    ''' <summary>
    ''' Returns Laenge + 1 bytes: Adresse in byte 0, zeros after it, and in the last byte a CRC of
    ''' the first Laenge − 1 bytes. With Laenge 4, byte 4 holds the CRC of bytes 0 to 2.
    ''' </summary>
    Private Function CreateEmptyDataBytes(ByVal Adresse As Byte, ByVal Laenge As Integer) As Byte()

        Dim RValue() As Byte

        ReDim RValue(Laenge)

        RValue(0) = Adresse
        RValue(Laenge) = CRC8(RValue, Laenge - 1)

        Return RValue

    End Function


    ''' <summary>
    ''' Copies the fast data reply into Data, each field at a fixed offset from StartByte; CheckData
    ''' passes 15 with a 128-byte reply. Fields are packed without alignment, so a one-byte field
    ''' shifts all later ones: the one-byte U_LowCellIdx at +46 puts U_HighCell at the odd offset
    ''' +47. Timestamp records when the values were decoded.
    ''' </summary>
    Public Sub ExtractFast(ByVal RawBytes() As Byte, ByVal StartByte As Short)

        iData.Timestamp = Now

        iData.U_AccuPack = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 0)

        iData.U_Cell_01 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 4)
        iData.U_Cell_02 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 6)
        iData.U_Cell_03 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 8)
        iData.U_Cell_04 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 10)
        iData.U_Cell_05 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 12)
        iData.U_Cell_06 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 14)
        iData.U_Cell_07 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 16)
        iData.U_Cell_08 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 18)
        iData.U_Cell_09 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 20)
        iData.U_Cell_10 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 22)
        iData.U_Cell_11 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 24)
        iData.U_Cell_12 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 26)
        iData.U_Cell_13 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 28)
        iData.U_Cell_14 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 30)
        iData.U_Cell_15 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 32)
        iData.U_Cell_16 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 34)
        iData.U_Cell_17 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 36)
        iData.U_Cell_18 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 38)

        iData.Balancer = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 40)

        iData.U_LowCell = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 44)
        iData.U_LowCellIdx = [Shared].Helper.OwnConvert.ConvertToInt8(RawBytes, StartByte + 46)
        iData.U_HighCell = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 47)
        iData.U_HighCellIdx = [Shared].Helper.OwnConvert.ConvertToInt8(RawBytes, StartByte + 49)
        iData.Ud_LowHigh = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 50)

        iData.U_PreLoad = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 52)

        iData.I_Load = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 56)
        iData.I_Unload = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 60)

        iData.T_Accu_01 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 64)
        iData.T_Accu_02 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 66)
        iData.T_Accu_03 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 68)
        iData.T_Accu_04 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 70)
        iData.T_Accu_05 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 72)
        iData.T_Charger = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 74)
        iData.T_Powerswitch = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 76)

        iData.T_LTC1 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 78)
        iData.T_LTC2 = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 80)

        iData.c_ist_derated = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 82)
        iData.c_prom_derated = CUShort([Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 86))
        iData.e_ist_derated = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 88)
        iData.e_ist_unrated = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 92)
        iData.c_ist_unrated = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 96)
        iData.c_prom_unrated = CUShort([Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 100))

        iData.sk_betriebsart = [Shared].Helper.OwnConvert.ConvertToByte(RawBytes, StartByte + 102)
        iData.sk_entladen = [Shared].Helper.OwnConvert.ConvertToByte(RawBytes, StartByte + 103)
        iData.sk_laden = [Shared].Helper.OwnConvert.ConvertToByte(RawBytes, StartByte + 104)

        ' After the three single-byte fields, ErrorDword starts at +105, and Statusword at +109 is
        ' the last field.
        iData.ErrorDword = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 105)
        iData.Statusword = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 109)

    End Sub

    ''' <summary>
    ''' Same packing rule as ExtractFast. CheckData passes 15 with a 64-byte reply. Firmwareversion
    ''' takes 10 bytes from offset 30, with the same one-byte shift as the numbers.
    ''' </summary>
    Public Sub ExtractSlow(ByVal RawBytes() As Byte, ByVal StartByte As Short)

        iData.Serialnumber = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 0)

        iData.C_Nenn = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 4)
        ' Read without sign: a pack of more than 32.767 V sets the top bit.
        iData.U_Nenn = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 8) And &HFFFF

        ' After the two-byte U_Nenn, the 32-bit counters run back to back from +10 to +29.
        iData.NrOfLoadCycles = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 10)
        iData.C_SumLoad = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 14)
        iData.C_SumUnload = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 18)
        iData.E_SumLoad = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 22)
        iData.E_SumUnload = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 26)

        iData.Firmwareversion = [Shared].Helper.OwnConvert.ConvertToString(RawBytes, StartByte + 31, 9)

        ' The fields after the firmware text end with the single byte at +46, inside the 64-byte
        ' reply.
        iData.slow_spare_dint = [Shared].Helper.OwnConvert.ConvertToInt32(RawBytes, StartByte + 40)
        iData.slow_soh = [Shared].Helper.OwnConvert.ConvertToInt16(RawBytes, StartByte + 44)
        iData.slow_spare_byte = [Shared].Helper.OwnConvert.ConvertToInt8(RawBytes, StartByte + 46)

    End Sub

#End Region

    ''' <summary>
    ''' Member names are sent as the request text padded to 16 bytes, so renaming a member changes
    ''' the telegram, and no name may exceed 16 characters. BMS_WR_P_01 to BMS_WR_P_35 are 101 to
    ''' 135, the range CheckData matches, and the three members after them take 136 to 138.
    ''' </summary>
    Public Enum Command
        noCommand
        BMS_RD_SERNR
        BMS_RD_SERNR_OK
        BMS_RD_SERNR_NOK
        BMS_WR_SERNR
        BMS_LOGIN
        BMS_LOGIN_OK
        BMS_LOGIN_NOK
        BMS_LOGOUT
        BMS_LOGOUT_OK
        BMS_LOGOUT_NOK
        BMS_RD_PARAMETER
        ''' <summary>
        ''' Fixed at 101 so that BMS_WR_P_nn equals 100 + nn.
        ''' </summary>
        BMS_WR_P_01 = 101
        BMS_WR_P_02
        BMS_WR_P_03
        BMS_WR_P_04
        BMS_WR_P_05
        BMS_WR_P_06
        BMS_WR_P_07
        BMS_WR_P_08
        BMS_WR_P_09
        BMS_WR_P_10
        BMS_WR_P_11
        BMS_WR_P_12
        BMS_WR_P_13
        BMS_WR_P_14
        BMS_WR_P_15
        BMS_WR_P_16
        BMS_WR_P_17
        BMS_WR_P_18
        BMS_WR_P_19
        BMS_WR_P_20
        BMS_WR_P_21
        BMS_WR_P_22
        BMS_WR_P_23
        BMS_WR_P_24
        BMS_WR_P_25
        BMS_WR_P_26
        BMS_WR_P_27
        BMS_WR_P_28
        BMS_WR_P_29
        BMS_WR_P_30
        BMS_WR_P_31
        BMS_WR_P_32
        BMS_WR_P_33
        BMS_WR_P_34
        BMS_WR_P_35
        BMS_WR_P_DEFAULT
        BMS_RD_DATA_FAST
        BMS_RD_DATA_SLOW
    End Enum

    ''' <summary>
    ''' One queued request; its default value has Command noCommand, which SetEvents treats as an
    ''' empty queue.
    ''' </summary>
    Private Structure StackCommand
        Public Command As BMS_Com.Command
        Public Value As Integer
    End Structure

#End Region

End Class
