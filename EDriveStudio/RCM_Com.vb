' Drives a serial link to an RCM module with a line-based text protocol. Each public Show, Set,
' Reset or SD method stores the reply it expects in RequestedCommand and writes the command
' through SendRequest; myComPort_DataReceived then reads the reply lines and chooses how to parse
' them from that stored command, filling Data, DefaultData or ViewData. RequestedCommand holds
' only one expected reply, so a request sent before the previous reply arrives overwrites it.
' iBusy is set on every send and cleared by the reply handler, after which SetEvents sends any
' queued showall or showdefault re-read, showall first. OpenComPort begins with "cm", and the
' timer resends it every 100 ms until a "$" line marks the port OK; owners follow progress through
' DataChanged, ViewDataChanged, ViewRcmMsg and ComPortFault.
Imports System.IO.Ports

Public Class RCM_Com
    Private iComPort As String
    Private iBaudRate As Integer
    Private iDataBits As Integer
    Private iStopBits As StopBits
    Private iParity As Parity
    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below attach to whatever SerialPort is assigned
    ''' here; when SetComPort assigns a new object, the handlers follow it.
    ''' </summary>
    Friend WithEvents myComPort As SerialPort
    ''' <summary>
    ''' Becomes True only when a reply line starting with "$" answers "cm" or the empty test
    ''' command. SetEvents sends queued re-reads only while it is True.
    ''' </summary>
    Private ComPortOK As Boolean
    ''' <summary>
    ''' The command whose reply is awaited. The receive handler dispatches on it and resets it to ""
    ''' once the reply has been consumed; an empty value falls through to Case Else.
    ''' </summary>
    Private RequestedCommand As String
    Private iBusy As Boolean
    ''' <summary>
    ''' The busy value last reported through DataChanged, so that event fires only when iBusy has
    ''' actually changed.
    ''' </summary>
    Private iOldBusy As Boolean
    Event ComPortFault(sender As Object)
    ''' <summary>
    ''' Raised from SetEvents whenever iBusy differs from the last reported value; ComReady carries
    ''' iComReady at that moment.
    ''' </summary>
    Event DataChanged(sender As Object, ComReady As Boolean)
    Event ViewDataChanged()
    Event ViewRcmMsg(Text As String)
    Private iData As RCM_Data
    Private iViewData As RCM_ViewData
    Private iDefaultData As RCM_Data
    ''' <summary>
    ''' Pending re-reads. SetEvents sends at most one per call, showall before showdefault, and only
    ''' when the module is not busy and the port is OK.
    ''' </summary>
    Private ShowAllRequest As Boolean
    Private ShowDefaultRequest As Boolean
    ''' <summary>
    ''' False from each send until SetEvents finds no re-read pending.
    ''' </summary>
    Private iComReady As Boolean
    ''' <summary>
    ''' A Windows Forms timer, so Tick runs on the UI thread; it drives the "cm" retries started by
    ''' OpenComPort.
    ''' </summary>
    Private WithEvents TimeOutCom As Timer
    ''' <summary>
    ''' Counts "cm" resends; ten resends without a "$" reply end the retries.
    ''' </summary>
    Private ErrorCounterComRcm As UInt16
    Public Sub New()
        ' The serial settings must be stored before SetComPort runs, because SetComPort copies
        ' them into the new SerialPort. The defaults are 115200 baud, 8 data bits, one stop bit
        ' and no parity.
        iBaudRate = 115200
        iDataBits = 8
        iStopBits = StopBits.One
        iParity = Parity.None
        ' LanguageUS cannot have been set yet at this point, so any message SetComPort shows
        ' during construction uses the German text.
        SetComPort("COM1")
        iData = New RCM_Data
        iViewData = New RCM_ViewData
        iDefaultData = New RCM_Data
        iBusy = False
        iComReady = False
        TimeOutCom = New System.Windows.Forms.Timer
        TimeOutCom.Enabled = False
        ' 100 ms per tick, so ten retries take roughly one second after the port opens.
        TimeOutCom.Interval = 100
        ErrorCounterComRcm = 0
    End Sub
    Public Sub New(ComPort As String, Baudrate As Integer, DataBits As Integer, StopBits As StopBits, Parity As Parity)
        ' Same order as the default constructor: the settings go in first so that SetComPort can
        ' apply them to the port it creates.
        iBaudRate = Baudrate
        iDataBits = DataBits
        iStopBits = StopBits
        iParity = Parity
        SetComPort(ComPort)
        iData = New RCM_Data
        iViewData = New RCM_ViewData
        iDefaultData = New RCM_Data
        iBusy = False
        iComReady = False
        TimeOutCom = New System.Windows.Forms.Timer
        TimeOutCom.Interval = 100
        ErrorCounterComRcm = 0
    End Sub
    Public ReadOnly Property ComPort As String
        Get
            Return iComPort
        End Get
    End Property
    ''' <summary>
    ''' True after the module has answered "cm" or Test with a "$" line. False after a close, a
    ''' failed open or write, or any serial error event.
    ''' </summary>
    Public ReadOnly Property ComStatusOK As Boolean
        Get
            Return ComPortOK
        End Get
    End Property
    ''' <summary>
    ''' True from the moment a command is written until its reply has been handled; callers can use
    ''' it to avoid overwriting RequestedCommand.
    ''' </summary>
    Public ReadOnly Property Busy As Boolean
        Get
            Return iBusy
        End Get
    End Property
    ''' <summary>
    ''' Becomes True once the connection handshake and both initial re-reads have been sent; every
    ''' new send sets it back to False.
    ''' </summary>
    Public ReadOnly Property ComReady As Boolean
        Get
            Return iComReady
        End Get
    End Property
    ''' <summary>
    ''' Filled by showall and by the single-value replies to commands "a" to "q".
    ''' </summary>
    Public ReadOnly Property Data As RCM_Data
        Get
            Return iData
        End Get
    End Property
    ''' <summary>
    ''' Filled only by the 17-line showdefault reply.
    ''' </summary>
    Public ReadOnly Property DefaultData As RCM_Data
        Get
            Return iDefaultData
        End Get
    End Property
    ''' <summary>
    ''' Filled by the "show" and "z" replies.
    ''' </summary>
    Public ReadOnly Property ViewData As RCM_ViewData
        Get
            Return iViewData
        End Get
    End Property
    ''' <summary>
    ''' Selects the English message texts; the default False gives the German ones.
    ''' </summary>
    Public Property LanguageUS As Boolean
    ''' <summary>
    ''' Setzt den Com-Port
    ''' </summary>
    ''' <param name="PortName">String, beispielsweise "COM9"</param>
    Private Sub SetComPort(ByVal PortName As String)
        ' The port must appear in the system's current list; a name that is not listed is rejected
        ' without any attempt to open it.
        Dim ports() As String = SerialPort.GetPortNames
        'prüfen ob gegebener Com-Port je existiert
        If ports.Length = 0 Then
            If Not LanguageUS Then
                MessageBox.Show("kein verfügbarer Com-Port gefunden!", "Kommunikations-Port einstellen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("no available com port found!", "Set communication port", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            For Each port As String In ports
                ' The first exact match with the listed name creates the port; the loop then
                ' exits, so nothing later in the method runs.
                If port = PortName Then
                    iComPort = PortName
                    myComPort = New SerialPort(iComPort)
                    With myComPort
                        .BaudRate = iBaudRate
                        .DataBits = iDataBits
                        .StopBits = iStopBits
                        .Parity = iParity
                        ' DataReceived fires as soon as one byte arrives, which is why the receive
                        ' handler has to block on ReadLine until each line is complete.
                        .ReceivedBytesThreshold = 1
                    End With
                    Exit Sub
                End If
            Next
            ' Reached only when no listed port matched. iComPort and myComPort keep their earlier
            ' values, which is Nothing in a new instance.
            If Not LanguageUS Then
                MessageBox.Show("angegebender Com-Port " & PortName & " ist auf diesem Rechner nicht vorhanden!", "Kommunikations-Port einstellen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("specified Com-Port " & PortName & " is not available on this computer!", "Set communication port", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Com-Port öffnen
    ''' </summary>
    ''' <returns>True, wenn Port erfolgreich geöffnet wurde</returns>
    Public Function OpenComPort() As Boolean
        Try
            ' If SetComPort found no port, myComPort is Nothing, so this line throws; the
            ' exception lands in the generic error branch below and the method returns False.
            Debug.WriteLine(Now & vbTab & "! OpenComPort to RCM " & myComPort.PortName & vbTab & myComPort.BaudRate)

            ' The timer is enabled before Open so that the "cm" retries are running by the time
            ' the first request has been sent.
            TimeOutCom.Enabled = True
            ' Resetting the counter gives each open a fresh set of ten retries.
            ErrorCounterComRcm = 0

            myComPort.Open()

            ' RequestedCommand and the re-read requests must be set before the write, because the
            ' reply can arrive as soon as the line is out and the handler dispatches on them.
            ' SendRequest sets iBusy before SetEvents runs, so showall does not start yet. When the
            ' "$" answer to "cm" arrives, SetEvents sends showall, then showdefault.
            RequestedCommand = "cm"
            ShowAllRequest = True
            ShowDefaultRequest = True
            SendRequest("cm")

            Return True
        Catch ex As Exception
            TimeOutCom.Enabled = False
            ' Open throws UnauthorizedAccessException when the port is already in use; that case
            ' gets the access-denied text, and every other exception gets the generic one.
            If TypeOf ex Is UnauthorizedAccessException Then
                If Not LanguageUS Then
                    MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Access to the com port was denied", "Open Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port öffnen RCM" & ex.Message)
                ComPortOK = False
                iBusy = False
                ShowAllRequest = False
                ShowDefaultRequest = False
                ' Both failure branches clear the queue and the busy flag first, so this SetEvents
                ' call sends nothing; it only reports a change of iBusy through DataChanged.
                SetEvents()
                Return False
            Else
                If Not LanguageUS Then
                    MessageBox.Show("Fehler beim Öffnen des Com-Ports" & vbNewLine & ex.Message, "Com-Port öffnen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Error while opening com-port" & vbNewLine & ex.Message, "Open Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Fehler beim Öffnen des Com-Ports" & vbTab & "Com-Port öffnen RCM" & ex.Message)
                ComPortOK = False
                iBusy = False
                ShowAllRequest = False
                ShowDefaultRequest = False
                SetEvents()
                Return False
            End If
        End Try
    End Function
    ''' <summary>
    ''' Com-Port schließen
    ''' </summary>
    Public Sub CloseComPort()
        Try
            Debug.WriteLine(Now & vbTab & "! CloseComPort")
            ' The re-read flags are cleared before the port closes, so that no reply handled later
            ' can queue another request.
            ShowAllRequest = False
            ShowDefaultRequest = False
            myComPort.Close()
            ' Reached only if Close succeeded; a throwing Close leaves ComPortOK unchanged.
            ComPortOK = False

            Try
                ' The port object is disposed here. A new one is created only by SetComPort, which
                ' only the constructors call.
                myComPort.Dispose()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            ' IOException from Close is reported with the access-denied text; every other
            ' exception gets the close-error text.
            If TypeOf ex Is IO.IOException Then
                If Not LanguageUS Then
                    MessageBox.Show("Der Zugriff auf den Com-Port wurde verweigert", "Com-Port schliessen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Access to the com port was denied", "Close Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port schliessen RCM" & ex.Message)
            Else
                If Not LanguageUS Then
                    MessageBox.Show("Fehler beim Schliessen des Com-Ports", "Com-Port schliessen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Error close Com-Port", "Close Com-Port", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Debug.WriteLine(Now & vbTab & "Der Zugriff auf den Com-Port wurde verweigert" & vbTab & "Com-Port schliessen RCM" & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Parameter im RCM-Modul anfordern
    ''' </summary>
    Public Sub ShowAll()
        ' The reply is 17 lines, parsed in a fixed order into Data; the receive loop keeps reading
        ' until all 17 lines have arrived.
        RequestedCommand = "showall"
        SendRequest("showall")
    End Sub
    Public Sub ShowDefault()
        ' Same 17-line layout as showall, but the values go into DefaultData.
        RequestedCommand = "showdefault"
        SendRequest("showdefault")
    End Sub
    Public Sub Show()
        ' The reply holds several lines of live readings: a line starting with a digit is a time,
        ' and a line starting with a letter is a tagged measurement.
        RequestedCommand = "show"
        SendRequest("show")
    End Sub
    Public Sub ShowInterval()
        ' The lowercase queries "a" to "q" each read back one parameter. Their reply must be
        ' exactly one line, and it is parsed into the matching Data member.
        RequestedCommand = "a"
        SendRequest("a")
    End Sub
    Public Sub ShowFiltShift1()
        RequestedCommand = "b"
        SendRequest("b")
    End Sub
    Public Sub ShowFiltShift2()
        RequestedCommand = "c"
        SendRequest("c")
    End Sub
    Public Sub ShowFiltShift3()
        RequestedCommand = "d"
        SendRequest("d")
    End Sub
    Public Sub ShowVarioFifoSize()
        RequestedCommand = "e"
        SendRequest("e")
    End Sub
    Public Sub ShowMaxClimbRate()
        ' The module answers in tenths, so the reply is divided by 10; a reply of 25 gives 2.5.
        RequestedCommand = "f"
        SendRequest("f")
    End Sub
    Public Sub ShowKpClimbing()
        RequestedCommand = "g"
        SendRequest("g")
    End Sub
    Public Sub ShowTnClimbing()
        RequestedCommand = "h"
        SendRequest("h")
    End Sub
    Public Sub ShowKpLevelflight()
        RequestedCommand = "i"
        SendRequest("i")
    End Sub
    Public Sub ShowTnLevelflight()
        RequestedCommand = "j"
        SendRequest("j")
    End Sub
    Public Sub ShowKpAttackangle()
        RequestedCommand = "k"
        SendRequest("k")
    End Sub
    Public Sub ShowReserve1()
        RequestedCommand = "l"
        SendRequest("l")
    End Sub
    Public Sub ShowReserve2()
        RequestedCommand = "m"
        SendRequest("m")
    End Sub
    Public Sub ShowReserve3()
        RequestedCommand = "n"
        SendRequest("n")
    End Sub
    Public Sub ShowReserve4()
        RequestedCommand = "o"
        SendRequest("o")
    End Sub
    Public Sub ShowReserve5()
        RequestedCommand = "p"
        SendRequest("p")
    End Sub
    Public Sub ShowReserve6()
        RequestedCommand = "q"
        SendRequest("q")
    End Sub
    Public Sub ShowRTC_Time()
        ' The reply is one line in ddMMyyHHmmss format, parsed into ViewData.RTC_Zeit.
        RequestedCommand = "z"
        SendRequest("z")
    End Sub
    Public Sub SD_Info()
        ' The reply is free text whose lines are forwarded through ViewRcmMsg; a line starting
        ' with "$" clears busy.
        RequestedCommand = "sdinfo"
        SendRequest("sdinfo")
    End Sub
    Public Sub SD_Test()
        RequestedCommand = "sdtest"
        SendRequest("sdtest")
    End Sub
    ''' <summary>
    ''' Reset RCM-Modul (WDT-Timer)
    ''' </summary>
    Public Sub Reset()
        ' The reply's first line must start with "RESET". ShowAllRequest makes the parameters
        ' re-read once the module answers.
        RequestedCommand = "rs"
        ShowAllRequest = True
        SendRequest("rs")
    End Sub
    ''' <summary>
    ''' Prüfen ob der Com-Port noch erreichbar ist.
    ''' </summary>
    Public Sub Test()
        ' An empty command is sent, so the line that goes out holds only the carriage return and
        ' the newline. The handler expects a reply starting with "$", and that reply sets
        ' ComPortOK to True again.
        RequestedCommand = "$"
        SendRequest("")
    End Sub
    ''' <summary>
    ''' Parameter im RCM-Modul setzen
    ''' </summary>
    Public Sub SetInterval(ByVal Value As Integer)
        RequestedCommand = "A"
        ' Set before the send, so the acknowledgment finds it even when it comes at once; the
        ' re-read starts only after the module's "$" acknowledgment clears iBusy.
        ShowAllRequest = True
        ' The uppercase setters send the letter followed directly by the decimal value, for
        ' example "A" and 20 give "A20". The module's "$" acknowledgment is checked in the receive
        ' handler.
        SendRequest("A" & Value.ToString)
    End Sub
    Public Sub SetFiltShift1(Value As Integer)
        RequestedCommand = "B"
        ShowAllRequest = True
        ' Same pattern as SetInterval; every uppercase setter queues a showall, so Data shows the
        ' value the module actually stored.
        SendRequest("B" & Value.ToString)
    End Sub
    Public Sub SetFiltShift2(Value As Integer)
        RequestedCommand = "C"
        ShowAllRequest = True
        SendRequest("C" & Value.ToString)
    End Sub
    Public Sub SetFiltShift3(Value As Integer)
        RequestedCommand = "D"
        ShowAllRequest = True
        SendRequest("D" & Value.ToString)
    End Sub
    Public Sub SetVarioFifoSize(Value As Integer)
        RequestedCommand = "E"
        ShowAllRequest = True
        SendRequest("E" & Value.ToString)
    End Sub
    Public Sub SetMaxClimbRate(Value As Double)
        RequestedCommand = "F"
        ShowAllRequest = True
        ' The value is scaled to tenths to match the "f" reply: 2.5 goes out as "F25". CInt rounds
        ' to the nearest integer, with halves rounded to even.
        SendRequest("F" & CInt(Value * 10))
    End Sub
    Public Sub SetKpClimbing(Value As Integer)
        RequestedCommand = "G"
        ShowAllRequest = True
        SendRequest("G" & Value.ToString)
    End Sub
    Public Sub SetTnClimbing(Value As Integer)
        RequestedCommand = "H"
        ShowAllRequest = True
        SendRequest("H" & Value.ToString)
    End Sub
    Public Sub SetKpLevelflight(Value As Integer)
        RequestedCommand = "I"
        ShowAllRequest = True
        SendRequest("I" & Value.ToString)
    End Sub
    Public Sub SetTnLevelflight(Value As Integer)
        RequestedCommand = "J"
        ShowAllRequest = True
        SendRequest("J" & Value.ToString)
    End Sub
    Public Sub SetKpAttackangle(Value As Integer)
        RequestedCommand = "K"
        ShowAllRequest = True
        SendRequest("K" & Value.ToString)
    End Sub
    Public Sub SetReserve1(Value As Integer)
        RequestedCommand = "L"
        ShowAllRequest = True
        SendRequest("L" & Value.ToString)
    End Sub
    Public Sub SetReserve2(Value As Integer)
        RequestedCommand = "M"
        ShowAllRequest = True
        SendRequest("M" & Value.ToString)
    End Sub
    Public Sub SetReserve3(Value As Integer)
        RequestedCommand = "N"
        ShowAllRequest = True
        SendRequest("N" & Value.ToString)
    End Sub
    Public Sub SetReserve4(Value As Integer)
        RequestedCommand = "O"
        ShowAllRequest = True
        SendRequest("O" & Value.ToString)
    End Sub
    Public Sub SetReserve5(Value As Integer)
        RequestedCommand = "P"
        ShowAllRequest = True
        SendRequest("P" & Value.ToString)
    End Sub
    Public Sub SetReserve6(Value As Integer)
        RequestedCommand = "Q"
        ShowAllRequest = True
        SendRequest("Q" & Value.ToString)
    End Sub
    Public Sub SetRTC_Time(Value As DateTime)
        Dim RTCTimeStamp As String
        ' The "dd.MM.yyyy HH:mm:ss" layout is fixed, whatever the culture. Stripping ":", "." and
        ' spaces gives ddMMyyyyHHmmss (14 digits). Remove(4, 2) then drops the first two year
        ' digits, leaving ddMMyyHHmmss, the same layout the "z" reply is parsed with.
        RTCTimeStamp = Value.ToString("dd.MM.yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        RTCTimeStamp = RTCTimeStamp.Replace(":", "")
        RTCTimeStamp = RTCTimeStamp.Replace(".", "")
        RTCTimeStamp = RTCTimeStamp.Replace(" ", "")
        RTCTimeStamp = RTCTimeStamp.Remove(4, 2)

        RequestedCommand = "Z"
        ShowAllRequest = True
        SendRequest("Z" & RTCTimeStamp)
    End Sub
    ''' <summary>
    ''' Datenabfrage oder Senden 
    ''' </summary>
    ''' <param name="Command">Eine Zeichenkette mit dem Befehl der über die serielle Schnittstelle gesendet wird</param>
    ''' <remarks>Sendet einen Befehl mit String als Parameter</remarks>
    Private Sub SendRequest(Command As String)
        ' When the port is closed, nothing is sent and neither the busy state nor
        ' RequestedCommand's handling changes, although callers have already set RequestedCommand.
        If myComPort.IsOpen Then
            Try
                Debug.WriteLine(Now & vbTab & ">Command: " & Command)
                ' Busy is set before the write, so a reply that comes at once clears it and it
                ' stays cleared.
                iBusy = True
                iComReady = False
                ' WriteLine appends the port's NewLine, which is "\n" by default, so each command
                ' goes out as its text, a carriage return and a line feed.
                myComPort.WriteLine(Command & vbCr)
                ' Reports the change to busy through DataChanged. No queued re-read is sent here,
                ' because iBusy is now True.
                SetEvents()
            Catch ex As Exception
                ' A failed write marks the port as not OK, which stops SetEvents from sending
                ' queued requests, and raises ComPortFault for the owner. Nothing is outstanding.
                ComPortOK = False
                iBusy = False
                Try
                    ' After Dispose, IsOpen is False on this object, so later SendRequest calls do
                    ' nothing until the port is reopened.
                    myComPort.Dispose()
                Catch ex2 As Exception
                    iBusy = False
                    SetEvents()
                End Try
                If Not LanguageUS Then
                    MessageBox.Show("Die Verbindung zum Com-Port ist gestört " & vbNewLine & ex.Message, "serielle Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("The connection to the com port is disturbed " & vbNewLine & ex.Message, "serial connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Raised after the message box closes. The receiver cannot reopen this port
                ' object, because it has just been disposed.
                RaiseEvent ComPortFault(Me)
                GC.Collect()
            End Try
        End If
    End Sub
    Private Sub myComPort_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles myComPort.DataReceived
        ' SerialPort raises DataReceived on a secondary thread, so the events raised from this
        ' handler reach their handlers on that thread, not on the UI thread.
        Dim RCMAnswer(200) As String
        Dim NoOfLines As Integer
        Dim X As Integer = 0

        If myComPort.IsOpen Then
            Debug.WriteLine(Now & vbTab & "<Data requested RCM")
            ' Reads whole lines until the input buffer is empty; for showall and showdefault it
            ' reads on until all 17 lines are in, even when the buffer runs empty between them.
            ' ReadLine blocks until a line end arrives, and other lines that arrive after the
            ' buffer ran empty come in a later DataReceived call. RCMAnswer holds at most 201 lines
            ' per call.
            Do
                ' ReadLine returns the text up to "\n" and leaves out that character. If the
                ' module ends its lines with a carriage return as well, the carriage return stays
                ' in the string; Integer.TryParse's default style and AllowWhiteSpaces both accept
                ' it as trailing white space.
                RCMAnswer(X) = myComPort.ReadLine
                Debug.WriteLine(Now & vbTab & "<" & vbTab & RCMAnswer(X))
                X += 1
            Loop Until myComPort.BytesToRead <= 0 AndAlso Not ((RequestedCommand = "showall" OrElse RequestedCommand = "showdefault") AndAlso X < 17)

            ' X is the number of lines read in this call only; a reply split across calls is
            ' counted separately in each call.
            NoOfLines = X

            Select Case RequestedCommand
                Case "a", "b", "c", "d", "e", "f", "g", "h", "i", "j", "k", "l", "m", "n", "o", "p", "q", "z",
                         "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q"
                    ' A single-value query or an acknowledgment that arrives as more or fewer than
                    ' one line is rejected whole, and nothing is stored. "Z" is missing from this
                    ' list, so its acknowledgment is judged only by its first line further down.
                    If NoOfLines <> 1 Then
                        MsgBox("NoOfLines are incorrect! " & vbCrLf & "Command: " & RequestedCommand & vbCrLf & "NoOfLines: " & NoOfLines.ToString)
                        RequestedCommand = ""
                        iBusy = False
                        SetEvents()
                        Exit Sub
                    End If
            End Select

            Select Case RequestedCommand
                Case "a" 'Cycle Interval Time
                    ' On a failed parse TryParse yields 0, so the Data member ends up 0 as well as
                    ' the message being shown.
                    If Not Integer.TryParse(RCMAnswer(0), iData.CycleInterval) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "b" 'Filtershift1
                    If Not Integer.TryParse(RCMAnswer(0), iData.Filtshift1) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "c" 'Filtershift2
                    If Not Integer.TryParse(RCMAnswer(0), iData.Filtshift2) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "d" 'Filtershift3
                    If Not Integer.TryParse(RCMAnswer(0), iData.Filtshift3) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "e" ' Vario Fifo Size
                    If Not Integer.TryParse(RCMAnswer(0), iData.Vario_fifo_size) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "f" ' Max_Climb_Rate
                    Dim IVal As Integer
                    If Not Integer.TryParse(RCMAnswer(0), IVal) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    ' Dividing with "/" gives a Double, so 25 becomes 2.5. When the parse fails,
                    ' IVal is 0 and the rate is set to 0.
                    iData.Max_climb_rate = IVal / 10
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "g" ' Kp Climbing
                    If Not Integer.TryParse(RCMAnswer(0), iData.Kp_climbing) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "h" ' Tn Climbing
                    If Not Integer.TryParse(RCMAnswer(0), iData.Tn_climbing) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "i" ' Kp Levelflight
                    If Not Integer.TryParse(RCMAnswer(0), iData.Kp_levelflight) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "j" ' Tn Levelflight
                    If Not Integer.TryParse(RCMAnswer(0), iData.Tn_levelflight) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "k" ' Kp Angleattack
                    If Not Integer.TryParse(RCMAnswer(0), iData.Kp_attackangle) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "l" ' Reserve1
                    If Not Integer.TryParse(RCMAnswer(0), iData.P_reserve_1) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "m" ' Reserve2
                    If Not Integer.TryParse(RCMAnswer(0), iData.P_reserve_2) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "n" ' Reserve3
                    If Not Integer.TryParse(RCMAnswer(0), iData.P_reserve_3) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "o" ' Reserve4
                    If Not Integer.TryParse(RCMAnswer(0), iData.P_reserve_4) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "p" ' Reserve5
                    If Not Integer.TryParse(RCMAnswer(0), iData.P_reserve_5) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "q" ' Reserve6
                    If Not Integer.TryParse(RCMAnswer(0), iData.P_reserve_6) Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "z" ' Uhrzeit
                    Try
                        ' ParseExact accepts only the ddMMyyHHmmss layout, which SetRTC_Time also
                        ' sends, with a two-digit year. A mismatch skips the update and shows the
                        ' message.
                        iViewData.RTC_Zeit = DateTime.ParseExact(RCMAnswer(0), "ddMMyyHHmmss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AllowWhiteSpaces)
                    Catch ex As Exception
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                        iBusy = False
                        RequestedCommand = ""
                        SetEvents()
                        Exit Sub
                    End Try
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "show"
                    Dim Z As Integer
                    Dim Befehl As Char
                    For Z = 0 To NoOfLines - 1
                        ' The first character selects how the line is read. An empty line has no
                        ' first character, so Substring throws here.
                        Befehl = RCMAnswer(Z).Substring(0, 1)
                        If Char.IsDigit(Befehl) Then
                            ' DateTime.TryParse uses the current culture, so the formats it
                            ' accepts follow the machine's settings.
                            DateTime.TryParse(RCMAnswer(Z), iViewData.RTC_Zeit)
                        ElseIf Char.IsLetter(Befehl) Then
                            Select Case Befehl
                                Case "N"c
                                    ' Remove(0, 2) drops the tag letter and the character after it
                                    ' before parsing, so a line like "N" plus separator plus 50
                                    ' yields 50. Double.TryParse uses the current culture's
                                    ' decimal separator.
                                    Integer.TryParse(RCMAnswer(Z).Remove(0, 2), iViewData.SamplingRatePressureSensor)
                                Case "T"c
                                    Double.TryParse(RCMAnswer(Z).Remove(0, 2), iViewData.TemperaturePressureSensor)
                                Case "P"c
                                    Double.TryParse(RCMAnswer(Z).Remove(0, 2), iViewData.AbsoluteAtmosphericPressure)
                                Case "H"c
                                    Double.TryParse(RCMAnswer(Z).Remove(0, 2), iViewData.AbsoluteAltitude)
                                Case "V"c
                                    Double.TryParse(RCMAnswer(Z).Remove(0, 2), iViewData.Variometer)
                            End Select
                            ' Raised once for every letter line, so a "show" reply of five tagged
                            ' lines raises ViewDataChanged five times. An unknown letter still
                            ' raises it.
                            RaiseEvent ViewDataChanged()
                        Else
                            MsgBox("Command " & RequestedCommand & " invallid Case")
                        End If

                    Next

                Case "showall"
                    ' Each line index maps to one fixed member. Any count other than 17 leaves all
                    ' of Data unchanged but still clears busy, so the queue continues.
                    If NoOfLines = 17 Then
                        Integer.TryParse(RCMAnswer(0), iData.CycleInterval)
                        Integer.TryParse(RCMAnswer(1), iData.Filtshift1)
                        Integer.TryParse(RCMAnswer(2), iData.Filtshift2)
                        Integer.TryParse(RCMAnswer(3), iData.Filtshift3)
                        Integer.TryParse(RCMAnswer(4), iData.Vario_fifo_size)
                        Dim myString As Integer
                        Integer.TryParse(RCMAnswer(5), myString)
                        iData.Max_climb_rate = myString / 10
                        Integer.TryParse(RCMAnswer(6), iData.Kp_climbing)
                        Integer.TryParse(RCMAnswer(7), iData.Tn_climbing)
                        Integer.TryParse(RCMAnswer(8), iData.Kp_levelflight)
                        Integer.TryParse(RCMAnswer(9), iData.Tn_levelflight)
                        Integer.TryParse(RCMAnswer(10), iData.Kp_attackangle)
                        Integer.TryParse(RCMAnswer(11), iData.P_reserve_1)
                        Integer.TryParse(RCMAnswer(12), iData.P_reserve_2)
                        Integer.TryParse(RCMAnswer(13), iData.P_reserve_3)
                        Integer.TryParse(RCMAnswer(14), iData.P_reserve_4)
                        Integer.TryParse(RCMAnswer(15), iData.P_reserve_5)
                        Integer.TryParse(RCMAnswer(16), iData.P_reserve_6)
                    Else
                        MsgBox("Command 'showall' - No of Lines incorrect")
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "showdefault"
                    ' Same layout and rules as showall, but the values go into DefaultData.
                    If NoOfLines = 17 Then
                        Integer.TryParse(RCMAnswer(0), iDefaultData.CycleInterval)
                        Integer.TryParse(RCMAnswer(1), iDefaultData.Filtshift1)
                        Integer.TryParse(RCMAnswer(2), iDefaultData.Filtshift2)
                        Integer.TryParse(RCMAnswer(3), iDefaultData.Filtshift3)
                        Integer.TryParse(RCMAnswer(4), iDefaultData.Vario_fifo_size)
                        Dim myString As Integer
                        Integer.TryParse(RCMAnswer(5), myString)
                        iDefaultData.Max_climb_rate = myString / 10
                        Integer.TryParse(RCMAnswer(6), iDefaultData.Kp_climbing)
                        Integer.TryParse(RCMAnswer(7), iDefaultData.Tn_climbing)
                        Integer.TryParse(RCMAnswer(8), iDefaultData.Kp_levelflight)
                        Integer.TryParse(RCMAnswer(9), iDefaultData.Tn_levelflight)
                        Integer.TryParse(RCMAnswer(10), iDefaultData.Kp_attackangle)
                        Integer.TryParse(RCMAnswer(11), iDefaultData.P_reserve_1)
                        Integer.TryParse(RCMAnswer(12), iDefaultData.P_reserve_2)
                        Integer.TryParse(RCMAnswer(13), iDefaultData.P_reserve_3)
                        Integer.TryParse(RCMAnswer(14), iDefaultData.P_reserve_4)
                        Integer.TryParse(RCMAnswer(15), iDefaultData.P_reserve_5)
                        Integer.TryParse(RCMAnswer(16), iDefaultData.P_reserve_6)
                    Else
                        MsgBox("Command 'showdefault' - No of Lines incorrect")
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "cm"
                    ' Echo or other lines before the "$" are skipped. Busy clears and ComPortOK is
                    ' set only when a "$" line arrives in this call; otherwise RequestedCommand
                    ' stays "cm" and the timer keeps resending.
                    For X = 0 To NoOfLines - 1
                        If RCMAnswer(X).StartsWith("$") Then
                            iBusy = False
                            ComPortOK = True
                            RequestedCommand = ""
                            SetEvents()
                        End If
                    Next
                Case "$" ' Com prüfen
                    ' Even when the first line does not start with "$", the flags below are still
                    ' set once the message has been dismissed.
                    If Not RCMAnswer(0).StartsWith("$") Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    ComPortOK = True
                    RequestedCommand = ""
                    SetEvents()
                Case "rs" ' Reset RCM-Modul
                    ' A wrong first line only shows a message; busy still clears, so the queued
                    ' showall then runs.
                    If Not RCMAnswer(0).StartsWith("RESET") Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case "sdinfo" ' SD-Karte Informationen
                    Debug.WriteLine("sdinfo")
                    For X = 0 To NoOfLines - 1
                        ' Busy clears at the "$" line, but RequestedCommand stays "sdinfo", so
                        ' lines arriving in later DataReceived calls are still forwarded through
                        ' ViewRcmMsg.
                        If RCMAnswer(X).StartsWith("$") Then
                            iBusy = False
                            SetEvents()
                        End If
                        Debug.Write(RCMAnswer(X))
                        RaiseEvent ViewRcmMsg(RCMAnswer(X) & vbCrLf)
                    Next
                Case "sdtest" ' SD-Karten Test
                    Debug.WriteLine("sdtest")
                    For X = 0 To NoOfLines - 1
                        ' Same as sdinfo: output keeps flowing to ViewRcmMsg after the "$" line,
                        ' because RequestedCommand is not reset.
                        If RCMAnswer(X).StartsWith("$") Then
                            iBusy = False
                            SetEvents()
                        End If
                        Debug.Write(RCMAnswer(X))
                        RaiseEvent ViewRcmMsg(RCMAnswer(X) & vbCrLf)
                    Next
                ' The setters' acknowledgment. Busy clears whether or not the reply starts with
                ' "$", so the showall queued by the setter then reads back what the module stored.
                Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "Z"
                    If Not RCMAnswer(0).StartsWith("$") Then
                        MsgBox("Command " & RequestedCommand & " invallid Data" & vbCrLf & "Data: " & RCMAnswer(0))
                    End If
                    iBusy = False
                    RequestedCommand = ""
                    SetEvents()
                Case Else
                    ' Covers replies that arrive while RequestedCommand is "" or a value not
                    ' handled above. A "$" line clears the command; any other line keeps it and
                    ' clears only busy.
                    If Not RCMAnswer(0).StartsWith("$") Then
                        If Not LanguageUS Then
                            MsgBox("nicht zugeordnet: " & RCMAnswer(0))
                        Else
                            MsgBox("not assigned: " & RCMAnswer(0))
                        End If
                        iBusy = False
                        SetEvents()
                    Else
                        iBusy = False
                        RequestedCommand = ""
                        SetEvents()
                    End If
            End Select
        End If
    End Sub
    Private Sub SetEvents()
        ' Queued re-reads go out only when no reply is pending and the module has confirmed the
        ' link with a "$" line.
        If Not iBusy AndAlso ComPortOK Then
            If ShowAllRequest Then
                ShowAllRequest = False
                ' ShowAll sets iBusy again and calls SetEvents recursively; that nested call sends
                ' nothing and reports the busy change, so showdefault waits for the showall reply.
                ShowAll()
            ElseIf ShowDefaultRequest Then
                ShowDefaultRequest = False
                ShowDefault()
            End If
            ' The worked order after opening: the "$" answer to "cm" sends showall, its reply
            ' sends showdefault, and once nothing is queued iComReady becomes True.
            If Not ShowAllRequest And Not ShowDefaultRequest Then
                iComReady = True
            End If
        End If
        ' DataChanged fires only when iBusy changes, so several SetEvents calls with the same busy
        ' state raise it once.
        If iBusy <> iOldBusy Then
            iOldBusy = iBusy
            RaiseEvent DataChanged(Me, iComReady)
        End If
    End Sub

    Private Sub TimeOutCom_Tick() Handles TimeOutCom.Tick
        ' Retries happen only while the handshake is still waiting. The first tick raises the
        ' counter to 1, the tenth tick raises it to 10, and the eleventh tick stops the timer and
        ' reports that the module does not answer.
        If RequestedCommand = "cm" AndAlso ErrorCounterComRcm >= 10 Then
            TimeOutCom.Enabled = False
            ErrorCounterComRcm = 10
            If Not LanguageUS Then
                MessageBox.Show("Das RCM-Modul antwortet nicht", "Kommunikation mit RCM-Modul", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The RCM module does not answer", "Communication with RCM module", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Debug.WriteLine(Now & vbTab & "Das RCM-Modul antwortet nicht" & vbTab & "Com-Port öffnen RCM")
        ElseIf RequestedCommand = "cm" AndAlso ErrorCounterComRcm < 10 Then
            ' The timer stays enabled after a successful handshake, but its ticks do nothing once
            ' RequestedCommand is no longer "cm".
            ErrorCounterComRcm += 1
            Debug.WriteLine(Now & vbTab & "Try to Connect wiht RCM" & vbTab & "ErrorCounterComRcm: " & ErrorCounterComRcm)
            ' RequestedCommand is still "cm", so a late "$" reply to any of these sends still
            ' completes the handshake. The empty command that follows is a bare carriage return.
            SendRequest("cm")
            SendRequest("")
        End If
    End Sub
    Private Sub myComPort_PinChanged(sender As Object, e As System.IO.Ports.SerialPinChangedEventArgs) Handles myComPort.PinChanged
        ' Changes of the control lines are only logged; they do not change any state.
        Select Case e.EventType
            Case SerialPinChange.Break
                Debug.WriteLine(Now & " Break-Signal erkannt")
            Case SerialPinChange.CDChanged
                Debug.WriteLine(Now & " Carrier Detect-Signal hat sich geändert")
            Case SerialPinChange.CtsChanged
                Debug.WriteLine(Now & " Clear to Send-Signal hat sich geändert")
            Case SerialPinChange.DsrChanged
                Debug.WriteLine(Now & " Data Set Ready-Signal hat sich geändert")
            Case SerialPinChange.Ring
                Debug.WriteLine(Now & " Ringindikator wurde erkannt")
        End Select
    End Sub

    Private Sub myComPort_ErrorReceived(sender As Object, e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles myComPort.ErrorReceived
        ' Every serial error type, including any type not listed here, ends with ComPortOK set to
        ' False and a message shown.
        Select Case e.EventType
            Case SerialError.Frame
                Debug.WriteLine(Now & " Rahmenfehler wurde erkannt")
            Case SerialError.Overrun
                Debug.WriteLine(Now & " Zeichenpufferüberlauf wurde erkannt")
            Case SerialError.RXOver
                Debug.WriteLine(Now & " Eingabepufferüberlauf ist aufgetreten")
            Case SerialError.RXParity
                Debug.WriteLine(Now & " Paritätsfehler ist aufgetreten")
            Case SerialError.TXFull
                Debug.WriteLine(Now & " Ausgabepuffers Overflow")
        End Select
        ' Queued re-reads stop until a "$" reply to "cm" or Test sets ComPortOK to True again.
        ' Busy and RequestedCommand are left as they are.
        ComPortOK = False
        If Not LanguageUS Then
            MessageBox.Show("Die Verbindung zum Com-Port ist gestört ", "serielle Verbindung", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("The connection to the com port is disturbed ", "serial connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
