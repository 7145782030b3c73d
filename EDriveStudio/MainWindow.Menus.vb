' Menu handling for the main window. The constructor picks the UI culture from the saved language
' setting, builds the BMS link, two ADI links and the serial monitor, and wires them to callbacks
' that update the form. The menu handlers then share the TraceExists, TraceSaved, TraceActive and
' TraceType flags. Loading and importing check them before asking about an unsaved trace. Deleting
' resets them. Start and stop recording set them. Connecting depends on the selected tab. The
' options dialog copies the port and display settings out to the form and writes them back only
' when the user confirms with OK.
Imports System.IO                                       ' Streams
Imports System.Text.RegularExpressions                  ' für parsing von Strings
Imports System.Threading                                ' nötig für Threading
Imports System.Globalization
Imports System.ComponentModel

Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports System.Environment
Imports System.Timers
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Text
Imports System.IO.Ports

Imports AdiTrace
Imports BmsTrace


Imports [Shared]
Imports [Shared].Model
Imports [Shared].Helper

Imports Portable.Licensing
Imports MotorController
Imports VisualControlls
Imports System.IO.Pipes

''' <summary>
''' Hauptfenster der Anwendung EDriveStudio
''' </summary>
Partial Public Class MainWindow
    Inherits Form

    ''' <summary>
    ''' Declared WithEvents so that handlers with a Handles clause on these objects stay attached,
    ''' even when a new instance is assigned later.
    ''' </summary>
    Private WithEvents TimerViewTrace As New CorrectedTimer
    Private WithEvents TimerRemainingAdiTime As New CorrectedTimer
    ''' <summary>
    ''' Replaced by StartTrace with a fresh instance each time a BMS recording begins while no trace
    ''' exists.
    ''' </summary>
    Private WithEvents BmsTraceData As BmsTrace.BmsTraceData
    Private WithEvents BCom As BMS_Com
    Private WithEvents AdiCom As ADI_Com
    Private WithEvents AdiCom2 As ADI_Com
    ''' <summary>
    ''' Replaced by StartTrace with a fresh instance each time an ADI recording begins while no
    ''' trace exists. TraceStop reads its Count.
    ''' </summary>
    Private WithEvents AdiTraceData As AdiTrace.AdiTraceData

    Dim VisSettings As New VisuSettings
    Dim CheckImage As Image = My.Resources.check2
    Dim AdiNenndrehzahl As Double = 10
    Dim AdiExponent As Double = 0.5
    Dim AdiOffset As Double = 0
    Dim TimeSpanFrequency1 As New TimeSpanFrequency
    Dim TimeSpanFrequency2 As New TimeSpanFrequency
    Dim AdiDataList As New ArrayList
    Private WithEvents AdiSequenceTimer As New System.Timers.Timer
    Dim AdiStopWatch As New Stopwatch
    ''' <summary>
    ''' The delegates are bound once, here, to the subs that refresh the remaining time and the
    ''' cycle display.
    ''' </summary>
    Dim AdiURT As AdiUpdateRemainingTime = New AdiUpdateRemainingTime(AddressOf AdiUpdateRemainingTimeSub)
    Dim AdiURC As AdiUpdateCycles = New AdiUpdateCycles(AddressOf AdiUpdateCyclesSub)
    Dim Lic As New License
    Dim _pipeName As String = "EDriveStudioPipe"
    ''' <summary>
    ''' Delegate to ShowError. The same method is passed directly to the trace data constructors in
    ''' StartTrace.
    ''' </summary>
    Dim CallBack As ShowErrorMessage = New ShowErrorMessage(AddressOf ShowError)

    Public Sub New()

        ' The product version is read from EDriveStudio.exe in the folder of the executing
        ' assembly. If that file is absent, FileVersionInfo.GetVersionInfo throws
        ' FileNotFoundException.
        Dim ImagePath = Reflection.Assembly.GetExecutingAssembly.Location
        Dim Image As String = IO.Path.Combine(IO.Path.GetDirectoryName(ImagePath), "EDriveStudio.exe")
        productVersion = FileVersionInfo.GetVersionInfo(Image).ProductVersion

        ' An empty setting or "de-DE" selects German, and every other stored value selects
        ' English. This runs before InitializeComponent, so the designer's localized resources
        ' load in the chosen UI culture.
        If My.Settings.LanguageStr = "" Or My.Settings.LanguageStr = "de-DE" Then
            LanguageUS = False
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("de-DE")
            lang = "de-DE"
        Else
            LanguageUS = True
            Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
            lang = "en-US"
        End If


        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Each communication object receives the language flag once, at construction.
        BCom = New BMS_Com
        BCom.LanguageUS = LanguageUS

        AdiCom = New ADI_Com
        AdiCom.LanguageUS = LanguageUS

        AdiCom2 = New ADI_Com
        AdiCom2.LanguageUS = LanguageUS

        ' Lambda that forwards text received by the serial monitor to DisplayReceivedString.
        ReceivedString = Sub(s As String, b As Boolean) DisplayReceivedString(s, b)

        ' Error callback for the serial monitor and DataAccess. It first copies the monitor's
        ' ComActive into SerialComActive, so that UpdateControls sees the new state.
        ' UpdateControls is marshalled through Me.Invoke, so the controls are touched on the UI
        ' thread even when the callback is raised elsewhere.
        myErrorAction = Sub(s As String)
                            SerialComActive = SerialMonitor.ComActive
                            MessageBox.Show(s, "SerialMonitor", MessageBoxButtons.OK, MessageBoxIcon.Error)

                            Me.Invoke(New MethodInvoker(Sub() UpdateControls()))
                        End Sub

        ' Progress(Of T) captures the current synchronization context when it is constructed.
        ' Reports from SendParameterSet are therefore posted through that context to set the
        ' progress bar.
        progress = New Progress(Of Integer)(Sub(p As Integer) pbSerialSend.Value = p)

        SerialMonitor = New Global.SerialMonitor.SerialMonitorCom(myErrorAction, ReceivedString)
        SerialMonitor.TimeOutReceivedText = TimeOutReceivedTextMenu
        SerialComSettings = New ComSettings()

        serialDataAccess = New DataAccess(myErrorAction)
        sendSerialData = New SendParameterSet(progress)
        sendSerialData.ISerialSend = SerialMonitor


        ' Tick interval in milliseconds.
        TimerRemainingAdiTime.Interval = 1000 '1sec

        MeanCalcEff = New MovingAverage()
        MeanCalcPf = New MovingAverage()
        ' Both averages are reset with a seed of 0 and the EffFilter value. The same reset is
        ' repeated after the options dialog is accepted, so a changed filter takes effect.
        MeanCalcEff.ClearAndPushNextValue(0, VisSettings.EffFilter)
        MeanCalcPf.ClearAndPushNextValue(0, VisSettings.EffFilter)

        ' The user profile folder with a trailing backslash, which also fills the auto-trace text
        ' box.
        AutoTracePathAndFilename = GetFolderPath(SpecialFolder.UserProfile) & "\"
        tbAutoTracePathAndFilename.Text = AutoTracePathAndFilename

        _cts = New CancellationTokenSource

    End Sub

    ''' <summary>
    ''' A prompt appears only when a trace exists and is unsaved. Yes saves, clears TraceExists and
    ''' TraceType, then calls Laden. No calls Laden without saving. Cancel, or closing the box,
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub MenuFileOpen_Click(sender As Object, e As EventArgs) Handles MenuFileOpen.Click
        If TraceExists Then
            If TraceSaved = False Then
                Dim result As DialogResult
                If Not LanguageUS Then
                    result = MessageBox.Show("aktueller Trace wurde noch nicht gespeichert!" & vbCrLf &
                                                        vbCrLf &
                                                        "Jetzt speichern?", "Trace laden",
                                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                Else
                    result = MessageBox.Show("current trace has not been saved!" & vbCrLf &
                                                        vbCrLf &
                                                        "Save now?", "Load Trace",
                                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                End If
                Select Case result
                    Case DialogResult.Yes
                        Speichern()
                        TraceExists = False
                        TraceType = TraceTypes.NoTrace
                        Laden()
                    Case DialogResult.No
                        Laden()
                    Case DialogResult.Cancel
                        Exit Sub
                End Select
            Else
                Laden()
            End If
        Else
            Laden()
        End If
    End Sub

    ''' <summary>
    ''' Same decision flow as MenuFileOpen_Click, but it ends in ImportTraceCsv instead of Laden.
    ''' </summary>
    Private Sub TraceimportierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TraceimportierenToolStripMenuItem.Click

        If TraceExists Then
            If TraceSaved = False Then
                Dim result As DialogResult
                If Not LanguageUS Then
                    result = MessageBox.Show("aktueller Trace wurde noch nicht gespeichert!" & vbCrLf &
                                                        vbCrLf &
                                                        "Jetzt speichern?", "Trace laden",
                                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                Else
                    result = MessageBox.Show("current trace has not been saved!" & vbCrLf &
                                                        vbCrLf &
                                                        "Save now?", "Load Trace",
                                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                End If
                Select Case result
                    Case DialogResult.Yes
                        Speichern()
                        TraceExists = False
                        TraceType = TraceTypes.NoTrace
                        ImportTraceCsv()

                    Case DialogResult.No
                        ImportTraceCsv()
                    Case DialogResult.Cancel
                        Exit Sub
                End Select

            Else
                ImportTraceCsv()
            End If
        Else
            ImportTraceCsv()
        End If
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub MenuFileSave_Click(sender As Object, e As EventArgs) Handles MenuFileSave.Click
        Speichern()
    End Sub

    Private Sub MenuFileExport_Click(sender As Object, e As EventArgs) Handles MenuFileExport.Click
        csvExport()
    End Sub


    ''' <summary>
    ''' Deleting is possible only when a trace exists and no recording is running, and only Yes
    ''' proceeds. It clears the name, the type and all four counters, then refreshes the controls.
    ''' </summary>
    Private Sub MenuTraceDelete_Click(sender As Object, e As EventArgs) Handles MenuTraceDelete.Click
        If TraceExists = True Then
            If TraceActive = False Then
                Dim rs As DialogResult
                If LanguageUS = False Then
                    rs = MessageBox.Show("Sind Sie sicher?", "Trace löschen", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                Else
                    rs = MessageBox.Show("Are you shure?", "Delete trace", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                End If

                If rs = DialogResult.Yes Then
                    TraceExists = False
                    TraceType = TraceTypes.NoTrace
                    SavedTraceName = ""
                    TraceCounter = 0
                    AdiTraceCounter1 = 0
                    AdiTraceCounter2 = 0
                    BmsTraceCounter = 0
                    UpdateControls()
                End If
            End If
        End If
    End Sub

    Private Sub MenuAdjust_Click(sender As Object, e As EventArgs) Handles MenuAdjust.Click
        Dim OptionsFrm As New FrmEinstellungen
        ' These integer literals are stored as strings. The SelectedItem assignments below then
        ' compare them with BaudRate.ToString(): for example, 9600 matches the item "9600".
        Dim bauds As String() = {110, 300, 1200, 2400, 4800, 9600, 14400, 19200, 38400, 57600, 115200, 230400, 460800, 921600}
        Dim daten As String() = {5, 6, 7, 8}
        Dim stop1 As StopBits
        Dim paritaet As Parity
        Dim AvailableComPorts As String()

        AvailableComPorts = IO.Ports.SerialPort.GetPortNames()
        ' When no port exists, a message is shown but the dialog still opens, with empty port
        ' lists.
        If AvailableComPorts.Length = 0 Then
            If LanguageUS = False Then
                MessageBox.Show("kein verfügbarer Com-Port gefunden!", "Optionen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("no available com port found!", "Options", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        ' Array.Sort compares the names as strings, so "COM10" sorts before "COM2".
        Array.Sort(AvailableComPorts)
        OptionsFrm.cbPort.Items.AddRange(AvailableComPorts)
        OptionsFrm.cbPort2.Items.AddRange(AvailableComPorts)

        ' The first port panel is filled from BCom, and the second panel, further down, from
        ' AdiCom2.
        OptionsFrm.cbPort.SelectedItem = BCom.ComPort
        OptionsFrm.cbBaudrate.Items.AddRange(bauds)
        OptionsFrm.cbBaudrate.SelectedItem = BCom.BaudRate.ToString()
        OptionsFrm.cbDatenbits.Items.AddRange(daten)
        OptionsFrm.cbDatenbits.SelectedItem = BCom.DataBits.ToString()
        ' stop1 and paritaet hold default values. They only supply the enum types, whose names
        ' fill the lists.
        OptionsFrm.cbStopbits.Items.AddRange(System.Enum.GetNames(stop1.GetType()))
        OptionsFrm.cbStopbits.SelectedItem = System.Enum.GetName(stop1.GetType(), BCom.StopBits)
        OptionsFrm.cbParitaet.Items.AddRange(System.Enum.GetNames(paritaet.GetType()))
        OptionsFrm.cbParitaet.SelectedItem = System.Enum.GetName(paritaet.GetType(), BCom.Parity)
        OptionsFrm.nudMaxComGapFault.Value = BCom.MaxComGapFault

        OptionsFrm.cbPort2.SelectedItem = AdiCom2.ComPort
        OptionsFrm.cbBaudrate2.Items.AddRange(bauds)
        OptionsFrm.cbBaudrate2.SelectedItem = AdiCom2.BaudRate.ToString()
        OptionsFrm.cbDatenbits2.Items.AddRange(daten)
        OptionsFrm.cbDatenbits2.SelectedItem = AdiCom2.DataBits.ToString()
        OptionsFrm.cbStopbits2.Items.AddRange(System.Enum.GetNames(stop1.GetType()))
        OptionsFrm.cbStopbits2.SelectedItem = System.Enum.GetName(stop1.GetType(), AdiCom2.StopBits)
        OptionsFrm.cbParitaet2.Items.AddRange(System.Enum.GetNames(paritaet.GetType()))
        OptionsFrm.cbParitaet2.SelectedItem = System.Enum.GetName(paritaet.GetType(), AdiCom2.Parity)

        OptionsFrm.tbAdiKt.Text = kt.ToString()

        ' The dual-channel option can be changed only when the license has the
        ' "DoubleDriveControl" attribute. Its checked state always shows the current DualChannel.
        OptionsFrm.cbDualChannel.Enabled = Lic.ValidateLicenseAttibute("DoubleDriveControl")
        OptionsFrm.cbDualChannel.Checked = DualChannel

        OptionsFrm.VisSettings = VisSettings

        OptionsFrm.nudBmsFastIntervall.Value = BmsFastIntervall
        OptionsFrm.nudBmsFastSlow.Value = BmsSlowRate
        OptionsFrm.nudRecordingInterval.Value = RecordingInterval


        ' Nothing is written back unless the dialog returns OK.
        If OptionsFrm.ShowDialog = DialogResult.OK Then
            If OptionsFrm.cbPort.SelectedItem IsNot Nothing Then
                BCom.ComPort = OptionsFrm.cbPort.SelectedItem.ToString()
            Else
                BCom.ComPort = ""
            End If
            ' CInt on the selected string converts the text back to a number, for example "115200"
            ' to 115200.
            BCom.BaudRate = CInt(OptionsFrm.cbBaudrate.SelectedItem)
            BCom.DataBits = CInt(OptionsFrm.cbDatenbits.SelectedItem)
            BCom.StopBits = System.Enum.Parse(stop1.GetType(), OptionsFrm.cbStopbits.SelectedItem.ToString())
            BCom.Parity = System.Enum.Parse(paritaet.GetType(), OptionsFrm.cbParitaet.SelectedItem.ToString())
            BCom.MaxComGapFault = OptionsFrm.nudMaxComGapFault.Value

            ' AdiCom takes the same first-panel values as BCom. Only AdiCom2 uses the second
            ' panel.
            If OptionsFrm.cbPort.SelectedItem IsNot Nothing Then
                AdiCom.ComPort = OptionsFrm.cbPort.SelectedItem.ToString()
            Else
                AdiCom.ComPort = ""
            End If
            AdiCom.BaudRate = CInt(OptionsFrm.cbBaudrate.SelectedItem)
            AdiCom.DataBits = CInt(OptionsFrm.cbDatenbits.SelectedItem)
            AdiCom.StopBits = System.Enum.Parse(stop1.GetType(), OptionsFrm.cbStopbits.SelectedItem.ToString())
            AdiCom.Parity = System.Enum.Parse(paritaet.GetType(), OptionsFrm.cbParitaet.SelectedItem.ToString())
            AdiCom.MaxComGapFault = OptionsFrm.nudMaxComGapFault.Value

            If OptionsFrm.cbPort2.SelectedItem IsNot Nothing Then
                AdiCom2.ComPort = OptionsFrm.cbPort2.SelectedItem.ToString()
            Else
                AdiCom2.ComPort = ""
            End If
            AdiCom2.BaudRate = CInt(OptionsFrm.cbBaudrate2.SelectedItem)
            AdiCom2.DataBits = CInt(OptionsFrm.cbDatenbits2.SelectedItem)
            AdiCom2.StopBits = System.Enum.Parse(stop1.GetType(), OptionsFrm.cbStopbits2.SelectedItem.ToString())
            AdiCom2.Parity = System.Enum.Parse(paritaet.GetType(), OptionsFrm.cbParitaet2.SelectedItem.ToString())
            AdiCom2.MaxComGapFault = OptionsFrm.nudMaxComGapFault.Value

            ' The serial monitor settings also come from the first panel. MaxComGapFault is not
            ' part of them.
            If OptionsFrm.cbPort.SelectedItem IsNot Nothing Then
                SerialComSettings.ComPort = OptionsFrm.cbPort.SelectedItem.ToString()
            Else
                SerialComSettings.ComPort = ""
            End If
            SerialComSettings.Baudrate = CInt(OptionsFrm.cbBaudrate.SelectedItem)
            SerialComSettings.Databits = CInt(OptionsFrm.cbDatenbits.SelectedItem)
            SerialComSettings.Stopbits = System.Enum.Parse(stop1.GetType(), OptionsFrm.cbStopbits.SelectedItem.ToString())
            SerialComSettings.Parity = System.Enum.Parse(paritaet.GetType(), OptionsFrm.cbParitaet.SelectedItem.ToString())

            ' Parsing uses the same CurrentCulture as kt.ToString() above, so an unedited value
            ' reads back unchanged. A text that does not parse keeps the old kt.
            Dim ktEntered As Double
            If Double.TryParse(OptionsFrm.tbAdiKt.Text, ktEntered) Then kt = ktEntered

            DualChannel = OptionsFrm.cbDualChannel.Checked

            RecordingInterval = OptionsFrm.nudRecordingInterval.Value

            MD_P22_Unit.Text = "[" & VisSettings.TsUnit & "]"

            VisSettings = OptionsFrm.VisSettings

            ' The averages are re-seeded with the EffFilter from the settings just returned by the
            ' dialog.
            MeanCalcPf.ClearAndPushNextValue(0, VisSettings.EffFilter)
            MeanCalcEff.ClearAndPushNextValue(0, VisSettings.EffFilter)

            ' Applies the new gauge limits before SetDualMode and UpdateControls refresh the
            ' layout.
            SetVisMinMax()

            SetDualMode(DualChannel)
            UpdateControls()

            ' The BMS intervals are stored in the form's fields and then pushed to BCom.
            BmsFastIntervall = OptionsFrm.nudBmsFastIntervall.Value
            BmsSlowRate = OptionsFrm.nudBmsFastSlow.Value
            BCom.FastRequestIntervall = BmsFastIntervall
            BCom.FastToSlowRate = BmsSlowRate
        End If

        ' The dialog is disposed on both the OK and the cancel paths.
        OptionsFrm.Dispose()
        OptionsFrm = Nothing


    End Sub

    ''' <summary>
    ''' Copies six minimum/maximum pairs from VisSettings onto the display controls. These are
    ''' accumulator current, motor current, torque, power, speed and MEPP.
    ''' </summary>
    Private Sub SetVisMinMax()
        MD_Strom.MinLevel = VisSettings.AccuCurrentMin
        MD_Strom.MaxLevel = VisSettings.AccuCurrentMax

        MD_StromM.MinLevel = VisSettings.MotorCurrentMin
        MD_StromM.MaxLevel = VisSettings.MotorCurrentMax

        MD_Moment1.MinLevel = VisSettings.TorqueMin
        MD_Moment1.MaxLevel = VisSettings.TorqueMax

        MD_Leistung.MinLevel = VisSettings.PowerMin
        MD_Leistung.MaxLevel = VisSettings.PowerMax

        MD_Drehzahl.MinLevel = VisSettings.SpeedMin
        MD_Drehzahl.MaxLevel = VisSettings.SpeedMax

        MD_MEPP.MinLevel = VisSettings.MeppMin
        MD_MEPP.MaxLevel = VisSettings.MeppMax

    End Sub

    ''' <summary>
    ''' Acts as a toggle. An active BMS or first-ADI link is disconnected. Otherwise trace playback
    ''' and its timer are stopped first, and the selected tab decides which link is opened.
    ''' </summary>
    Private Sub MenuComOpen_Click(sender As Object, e As EventArgs) Handles MenuComOpen.Click
        If BmsComActive Or AdiCom.ComActive Then
            Disconnect()

        Else
            TracePlaying = False
            btnPlayTrace.Text = "Start"
            TimerViewTrace.Enabled = False

            If TabControl1.SelectedTab Is TabPageMotorData Then
                ConnectADI()

            ElseIf TabControl1.SelectedTab Is TabPageBSM Then
                ConnectBMS()

            ElseIf TabControl1.SelectedTab Is TabPageSerialMonitor Then
                ConnectSerialMonitor()

            ElseIf Not LanguageUS Then
                MsgBox("Verbingung herstellen - TabControl Index wrong")
            Else
                MsgBox("Establish connection - TabControl Index wrong")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A running recording is stopped before disconnecting, so TraceStop can set the view range
    ''' from the data collected so far.
    ''' </summary>
    Private Sub MenuComClose_Click(sender As Object, e As EventArgs) Handles MenuComClose.Click

        If TraceActive Then
            TraceStop()
            TraceActive = False
        End If
        Disconnect()

    End Sub

    Private Sub MenuTraceStartStop_Click(sender As Object, e As EventArgs) Handles MenuTraceStartStop.Click

        ' Recording can be toggled only while an ADI or BMS link is open. Otherwise the click does
        ' nothing.
        If AdiCom.ComActive OrElse BmsComActive Then

            If TraceActive Then
                TraceStop()
            Else
                StartTrace()
            End If

            UpdateControls()
        End If

    End Sub


    ''' <summary>
    ''' New trace data is created only when no trace exists; otherwise the recording continues into
    ''' the existing data. When both links are active, the BMS branch runs last, so TraceType ends
    ''' up as BMS.
    ''' </summary>
    Private Sub StartTrace()

        If AdiCom.ComActive Then
            If TraceExists = False Then
                AdiTraceData = New AdiTrace.AdiTraceData(AddressOf ShowError)
                TraceType = TraceTypes.ADI
            End If
            RecordingAdi2Request = False
        End If

        If BmsComActive Then
            If TraceExists = False Then
                BmsTraceData = New BmsTrace.BmsTraceData(AddressOf ShowError)
                ' The cell count must be set on the new BMS trace before samples arrive. It is
                ' read from BCom's parameter list.
                BmsTraceData.NrOfCells = CInt(BCom.Para.Para(21).Current)
                TraceType = TraceTypes.BMS
            End If
        End If

        TraceActive = True
        TraceSaved = False

        ' Checks the recording interval, passing True, before the session begins.
        CheckRecordingInterval(True)

        If Not LanguageUS Then
            ' Placeholder name until the trace is saved, chosen by UI language.
            SavedTraceName = "unbenannt"
        Else
            SavedTraceName = "unknown"
        End If
    End Sub


    ''' <summary>
    ''' Ends the recording and resets the viewer to the first sample. The slider maximum becomes the
    ''' last sample index: for example, 250 samples give Maximum 249, and an empty trace gives 0.
    ''' With TraceTypes.NoTrace, the maximum is left as it was.
    ''' </summary>
    Private Sub TraceStop()

        TraceActive = False
        CurrentTraceViewPosition = 0
        LastTraceViewPosition = 0
        ' The value 0 is set before Maximum changes, so the position never lies above a smaller
        ' new maximum.
        tbTraceView.Value = CurrentTraceViewPosition
        If TraceType = TraceTypes.ADI Then
            If AdiTraceData.Count > 0 Then
                tbTraceView.Maximum = AdiTraceData.Count - 1
            Else
                tbTraceView.Maximum = 0
            End If

        ElseIf TraceType = TraceTypes.BMS Then
            If BmsTraceData.bmsData.Count > 0 Then
                tbTraceView.Maximum = BmsTraceData.bmsData.Count - 1
            Else
                tbTraceView.Maximum = 0
            End If
        End If

    End Sub

    Private Sub MenuInfo_Click(sender As Object, e As EventArgs) Handles MenuInfo.Click
        AboutBox1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills the license form from Lic before showing it modally.
    ''' </summary>
    Private Sub LizenzinformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LizenzinformationToolStripMenuItem.Click
        FrmLicenseInfo.lblName.Text = Lic.Name
        FrmLicenseInfo.lblMail.Text = Lic.EMail
        FrmLicenseInfo.lblType.Text = Lic.Type
        FrmLicenseInfo.lblInfo.Text = Lic.ErrorTxt
        ' Each attribute is listed as "key - value"; when there are no attributes the list box is
        ' left empty.
        FrmLicenseInfo.lbAttributes.Items.Clear()
        If Lic.Attributes IsNot Nothing Then
            For Each s As String In Lic.Attributes.Keys
                FrmLicenseInfo.lbAttributes.Items.Add(s & " - " & Lic.Attributes(s))
            Next
        End If

        FrmLicenseInfo.ShowDialog()
    End Sub

#Region "View Trace"

    ''' <summary>
    ''' Toggles playback. The TracePlaying flag and the view timer switch together, and the button
    ''' text names the next action.
    ''' </summary>
    Private Sub btnPlayTrace_Click(sender As Object, e As EventArgs) Handles btnPlayTrace.Click
        If TracePlaying = False Then
            TracePlaying = True
            btnPlayTrace.Text = "Stop"
            TimerViewTrace.Enabled = True
        Else
            TracePlaying = False
            btnPlayTrace.Text = "Start"
            TimerViewTrace.Enabled = False
        End If


    End Sub
#End Region

End Class
