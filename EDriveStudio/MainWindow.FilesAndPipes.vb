' Saves the window's settings when it closes and shuts down the serial links and the server/client
' message link. It also loads, saves, imports and exports trace files, and keeps the menus, status
' bar and indicators in step with the current state. Shared flags such as TraceExists, TraceSaved,
' TraceType, ImportActive, ExportActive and the com-active flags are set by the load, save, import
' and close paths and read by UpdateControls, so those paths call it after changing them. Closing
' while a serial link is open cancels the first close and shuts the ports on worker threads; the
' BMS port's closed event then calls Close again. The server and client handlers exchange ready
' flags and a cycle count as "Name: value" text lines, and each handler moves its work onto the UI
' thread.
Imports System.Threading.Thread
Imports System.Threading

Imports System.IO.Ports
Imports System.ComponentModel
Imports ES = EDriveStudio
Imports System.IO

Imports AdiTrace
Imports BmsTrace
Imports VisualControlls


Partial Public Class MainWindow


#Region "Form Close Handler"

    'Methode zum Sichern aller Einstellungen
    Private Sub MainWindow_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        TracePlaying = False    'weil TraceActive nur bool Eigenschaft, true wenn Trace noch in Wiedergabe ist oder Aufzeichung aktiv

        'Einstellungen sichern
        My.Settings.PortName = BCom.ComPort
        ' Both ports' settings are written on every close attempt, including the repeat call that
        ' follows a port close, so the values stored are those present at the last pass.
        My.Settings.Baudrate = BCom.BaudRate
        My.Settings.Datenbits = BCom.DataBits
        My.Settings.Stopbits = BCom.StopBits
        My.Settings.Paritaet = BCom.Parity

        My.Settings.PortName2 = AdiCom2.ComPort
        My.Settings.Baudrate2 = AdiCom2.BaudRate
        My.Settings.Datenbits2 = AdiCom2.DataBits
        My.Settings.Stopbits2 = AdiCom2.StopBits
        My.Settings.Paritaet2 = AdiCom2.Parity

        My.Settings.MaxComGapFault = BCom.MaxComGapFault
        My.Settings.LanguageStr = lang

        My.Settings.kt = kt

        ' Gauge ranges, scaling and efficiency options are copied from VisSettings, so changes
        ' made during the session are persisted on exit.
        My.Settings.AccuCurrentMin = VisSettings.AccuCurrentMin
        My.Settings.AccuCurrentMax = VisSettings.AccuCurrentMax
        My.Settings.MotorCurrentMin = VisSettings.MotorCurrentMin
        My.Settings.MotorCurrentMax = VisSettings.MotorCurrentMax
        My.Settings.TorqueMin = VisSettings.TorqueMin
        My.Settings.TorqueMax = VisSettings.TorqueMax
        My.Settings.PowerMin = VisSettings.PowerMin
        My.Settings.PowerMax = VisSettings.PowerMax
        My.Settings.SpeedMin = VisSettings.SpeedMin
        My.Settings.SpeedMax = VisSettings.SpeedMax
        My.Settings.TsOffset = VisSettings.TsOffset
        My.Settings.TsFactor = VisSettings.TsFactor
        My.Settings.TsUnit = VisSettings.TsUnit
        My.Settings.EnableEfficiency = VisSettings.EnableEfficiency
        My.Settings.MeppDivisor = VisSettings.MeppDivisor
        My.Settings.MeppMin = VisSettings.MeppMin
        My.Settings.MeppMax = VisSettings.MeppMax
        My.Settings.EffFilter = VisSettings.EffFilter
        My.Settings.TorqueSelect = VisSettings.TorqueSelect

        My.Settings.FastIntervall = BmsFastIntervall
        My.Settings.SlowRate = BmsSlowRate

        ' The grid is read back into AdiDataList first, so the list saved on the next line
        ' reflects the table contents at close.
        GetDataFromDGV()            'Variablen in Tabelle in list(of AdiTraveData) speichern
        My.Settings.Liste = AdiDataList     'List(of ADiData) in My.Settings speichern

        My.Settings.DualChannel = DualChannel

        My.Settings.RecordingInterval = RecordingInterval

        My.Settings.AdiNenndrehzahl = AdiNenndrehzahl       'Adi.Nenndrehzahl in settings speichern
        My.Settings.AdiExponent = AdiExponent
        My.Settings.AdiOffset = AdiOffset

        My.Settings.AdiSequenceMode = adiSequenceMode
        My.Settings.NrOfAdiSequenceCycles = nrOfAdiSequenceCycles


        'aktuellen Trace sichern
        If TraceExists Then     'wenn es einen Trace gibt
            ' Only an existing, unsaved trace triggers the prompt; a saved trace leaves e.Cancel
            ' unchanged here.
            If Not TraceSaved Then  'wenn nicht gespeichert
                Dim answer As DialogResult
                If Not LanguageUS Then
                    answer = MessageBox.Show("aktueller Trace wurde noch nicht gespeichert!" & vbNewLine & vbNewLine & "Jetzt speichern?", "Beenden", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                Else
                    answer = MessageBox.Show("current trace has not been saved!" & vbNewLine & vbNewLine & "Save now?", "Exit", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
                End If

                ' Yes saves, No discards the trace and clears TraceExists so a repeated close does
                ' not ask again, and Cancel (or closing the box) keeps the window open.
                Select Case answer
                    Case Windows.Forms.DialogResult.Yes
                        ' If the save dialog is confirmed, TraceSaved becomes True, so a rerun of
                        ' Close skips this prompt. A cancelled or failed save keeps the form open.
                        Speichern()
                        If Not TraceSaved Then e.Cancel = True
                    Case Windows.Forms.DialogResult.No
                        ' e.Cancel is only reset while the ADI link is down; with the link up it
                        ' keeps its incoming value, and the ADI block below cancels this pass
                        ' anyway.
                        If Not AdiCom.ComActive Then
                            e.Cancel = False
                        End If
                        TraceExists = False
                        TraceType = TraceTypes.NoTrace
                    Case Else
                        e.Cancel = True
                End Select
            End If
        Else
            e.Cancel = False
        End If
        ' A form that stays open keeps its ports and its pipe connection.
        If e.Cancel Then Exit Sub

        ' An open BMS link turns the close into two steps. This pass is cancelled and the port is
        ' shut on a worker thread, so the UI thread does not block. BCom's ComClosed event then
        ' reaches AppCloseBCom, which calls Close again. On that pass BmsComActive is False, so
        ' the close goes through.
        If BmsComActive Then
            BmsComActive = False     'com connected Variable ändern
            BmsComLoggedIn = False
            e.Cancel = True
            AppCloseRequestBCom = True      'PI300 Application close House Keeping
            Dim thread As New Threading.Thread(AddressOf CloseBmsCom)
            thread.Start()
        End If

        ' Same two-step pattern for the ADI link, with AppCloseRequestAdiCom in the role of
        ' AppCloseRequestBCom; channel 2 is shut on its own thread only in dual-channel mode.
        If AdiCom.ComActive Then
            e.Cancel = True
            AppCloseRequestAdiCom = True
            Dim thread As New Threading.Thread(AddressOf CloseAdiCom)
            thread.Start()
            If DualChannel Then
                Dim thread2 As New Threading.Thread(AddressOf CloseAdiCom2)
                thread2.Start()
            End If
        End If

        ' These steps run on every pass that is not cancelled by the trace prompt, including one
        ' just cancelled for a pending port close. The token is therefore already signalled, and
        ' the server and client already disposed, before the repeat Close arrives. The ?. calls
        ' skip whichever of the two was never created.
        StartAdiSequenceEnabled = False
        'App shutdown procedure
        _cts.Cancel()

        _server?.Dispose()
        _client?.Dispose()

    End Sub

    ''' <summary>
    ''' Runs on its own thread; BCom raises ComClosed once the port is shut, which continues either
    ''' the exit or a plain disconnect.
    ''' </summary>
    Private Sub CloseBmsCom()
        BCom.CloseComPort()
    End Sub

    'BCom ComClosed Event Handler
    Private Sub BCom_ComClosed() Handles BCom.ComClosed

        ' The port is closed from a worker thread, so the event may be raised there; Invoke runs
        ' the callback synchronously on the UI thread before it touches the form.
        Dim CLS As New BComClosed(AddressOf AppCloseBCom)
        Invoke(CLS)

    End Sub

    'Com closed Callback
    Private Sub AppCloseBCom()

        'Com closed completely, so go ahead with the close procedure
        If AppCloseRequestBCom Then Me.Close()
        ' Cleared on both the exit path and the plain disconnect path started by Disconnect.
        BComDisconnectRequest = False

    End Sub


    Private Sub Server_ConnectionStateChanged(ByVal sender As Object, ByVal connected As Boolean)

        ' The server raises this from its own thread. The IsDisposed check stops a late event from
        ' calling BeginInvoke on a form already torn down. BeginInvoke then re-enters this same
        ' method on the UI thread, where InvokeRequired is False.
        If IsDisposed = True Then
            Exit Sub
        End If

        If InvokeRequired Then
            BeginInvoke(New Action(Of Object, Boolean)(AddressOf Server_ConnectionStateChanged), sender, connected)
        Else
            ' On connect the server announces its ready flag, for example "Server ready: True",
            ' which the peer's Client_MessageReceived parses. On disconnect the client's ready
            ' state is reset, so the start-button check no longer counts the client as ready.
            If connected Then
                IdServerConnection.Status = Indikator.EStatus.Green
                CheckEnableAdiStartButton()
                _server.SendAsync(String.Format("Server ready: {0}", serverReady), _cts.Token)
            Else
                IdServerConnection.Status = Indikator.EStatus.Off
                clientReady = False
                IdClientReady.Status = Indikator.EStatus.Off
                CheckEnableAdiStartButton()
            End If
        End If

    End Sub

    Private Sub Server_MessageReceived(ByVal sender As Object, ByVal message As String)

        If IsDisposed = True Then
            Exit Sub
        End If

        If InvokeRequired Then
            BeginInvoke(New Action(Of Object, String)(AddressOf Server_MessageReceived), sender, message)
        Else
            ' Every received line is logged, but it is acted on only when this instance runs as
            ' server.
            LogLine("Server received: " & message)
            If _isServer Then
                ' The checks are independent Contains tests, so one line holding several keywords
                ' triggers each matching action in order. Example: "Client ready: True" splits
                ' into "Client ready" and " True", which trims and parses to True. Any text after
                ' the colon other than True or False makes Boolean.Parse throw.
                If message.Contains("Client ready") Then
                    Dim s() = message.Split(":")
                    clientReady = Boolean.Parse(s(1).Trim())
                    If clientReady = True Then
                        IdClientReady.Status = Indikator.EStatus.Green
                    Else
                        IdClientReady.Status = Indikator.EStatus.Off
                    End If
                    CheckEnableAdiStartButton()
                End If
                ' Example: "Number of Cycles: 12" yields 12 for the label; non-numeric text after
                ' the colon makes Integer.Parse throw.
                If message.Contains("Number of Cycles") Then
                    Dim s() = message.Split(":")
                    Dim NumOfCunc As Integer = Integer.Parse(s(1).Trim())
                    Debug.WriteLine($"noc: {NumOfCunc}")
                    lblPipe.Text = $"Server - Number of Client Cycles: {NumOfCunc}"
                End If


                ' Start, stop and row-advance commands received from the client drive this
                ' instance's sequence.
                If message.Contains("Start Sequence") Then

                    PreStartAdiSequence()

                End If

                If message.Contains("Stop Sequence") Then
                    PreStopAdiSequence()
                End If

                If message.Contains("next Row") Then
                    NextAdiRow()
                End If
            End If
        End If
    End Sub

    Private Sub Client_ConnectionStateChanged(ByVal sender As Object, ByVal connected As Boolean)

        If IsDisposed = True Then
            Exit Sub
        End If

        If InvokeRequired Then
            BeginInvoke(New Action(Of Object, Boolean)(AddressOf Client_ConnectionStateChanged), sender, connected)
        Else
            ' On connect the client reports its ready flag and its cycle count as two lines, which
            ' Server_MessageReceived parses on the other side; on disconnect the server's ready
            ' state is reset.
            If connected Then
                IdClientConnection.Status = Indikator.EStatus.Green
                CheckEnableAdiStartButton()
                _client.SendAsync(String.Format("Client ready: {0}", clientReady), _cts.Token)
                _client.SendAsync(String.Format("Number of Cycles: {0}", nrOfAdiSequenceCycles), _cts.Token)
            Else
                IdClientConnection.Status = Indikator.EStatus.Off
                serverReady = False
                IdServerReady.Status = Indikator.EStatus.Off
                CheckEnableAdiStartButton()
            End If
        End If

    End Sub

    Private Sub Client_MessageReceived(ByVal sender As Object, ByVal message As String)

        If IsDisposed = True Then
            Exit Sub
        End If

        If InvokeRequired Then
            BeginInvoke(New Action(Of Object, String)(AddressOf Client_MessageReceived), sender, message)
        Else
            ' Only the server-ready line is understood on the client side; other messages are
            ' ignored and, unlike on the server side, not logged.
            If _isClient Then
                If message.Contains("Server ready") Then
                    Dim s() = message.Split(":")
                    serverReady = Boolean.Parse(s(1).Trim())
                    If serverReady = True Then
                        IdServerReady.Status = Indikator.EStatus.Green
                    Else
                        IdServerReady.Status = Indikator.EStatus.Off
                    End If
                    CheckEnableAdiStartButton()
                End If

            End If
        End If
    End Sub


    Private Sub LogLine(ByVal text As String)

        If IsDisposed = True Then
            Exit Sub
        End If

        If InvokeRequired Then
            BeginInvoke(New Action(Of String)(AddressOf LogLine), text)
        Else
            ' Entries look like "[14:05:09] text". Debug.WriteLine already ends the line, so the
            ' extra NewLine leaves a blank line after each entry. Nothing is written in builds
            ' without the DEBUG symbol.
            Debug.WriteLine("[" & DateTime.Now.ToString("HH:mm:ss") & "] " & text & Environment.NewLine)
        End If

    End Sub

#End Region

#Region "File Handling"
    Private Sub Laden()
        ' The file is handled by its extension: .csv goes through the background import, while
        ' .mct and .bmt load directly. Any other extension matches no Case, so nothing is loaded.
        ' With CheckFileExists off, a typed name that does not exist still reaches the loaders.
        Dim FD As OpenFileDialog = New OpenFileDialog()

        FD.DefaultExt = "mct"
        FD.AddExtension = True
        FD.CheckFileExists = False
        FD.CheckPathExists = False
        If Not LanguageUS Then
            FD.Filter = "CSV Logdatei|*.csv|MotorControler Tracedatei|*.mct|BmsTracedatei|*.bmt"
        Else
            FD.Filter = "CSV Logfile|*.csv|MotorControler Tracefile|*.mct|BmsTraceFile|*.bmt"
        End If
        Dim Datei As String = ""

        ' In dual-channel mode the first dialog picks channel 1; a second dialog for channel 2
        ' follows only for CSV files.
        If DualChannel Then
            FD.Title = " select Channel 1"
        End If

        If FD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Ausgewählten Namen speichern
            Datei = FD.FileName

            Dim fi As FileInfo = New FileInfo(Datei)
            Dim ext As String = fi.Extension.ToLower()

            'je nach Dateityp unterschiedlich laden
            Select Case ext
                Case ".csv"
                    ' Dateiname(1) has two slots. If DualChannel is off or the second dialog is
                    ' cancelled, slot 1 stays Nothing. VB string comparison treats Nothing as
                    ' equal to "", so LadeCSV falls back to the single-file name.
                    Dim Dateiname(1) As String
                    Dateiname(0) = Datei

                    If DualChannel Then
                        FD.Title = " select Channel 2"
                        ' The second dialog reuses the same object, so it opens with the first
                        ' file's extension as default.
                        FD.DefaultExt = fi.Extension.ToLower()      'Dateityp beibehalten
                        If FD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            'Ausgewählten Namen speichern
                            Dateiname(1) = FD.FileName
                        End If
                    End If

                    LadeCSV(Dateiname)
                Case ".mct"
                    LadeMC(Datei)
                Case ".bmt"
                    LadeBms(Datei)
            End Select

        End If

    End Sub

    Private Sub ImportTraceCsv()
        ' Reads a CSV trace export back into a fresh AdiTraceData; the import runs in the
        ' background, and TraceCsvImportDone completes the state update.
        Dim FD As OpenFileDialog = New OpenFileDialog()
        FD.DefaultExt = "mct"
        FD.AddExtension = True
        FD.CheckFileExists = False
        FD.CheckPathExists = False
        If Not LanguageUS Then
            FD.Filter = "CSV Trace-Exportdatei|*.csv"
        Else
            FD.Filter = "CSV Trace-Exportfile|*.csv"
        End If
        Dim Filename As String = ""

        If FD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Ausgewählten Namen speichern
            Filename = FD.FileName
            Dim fi As FileInfo = New FileInfo(Filename)

            ' A new instance replaces any loaded ADI trace. Because the import-done handlers use
            ' Handles on this field, assigning it rewires CsvImportDone and TraceCsvImportDone to
            ' the new object.
            AdiTraceData = New AdiTraceData(AddressOf Me.ShowError)

            Try
                ' ImportActive is raised before the import starts, so UpdateControls shows the
                ' marquee and locks the file and connection menus until the completion handler
                ' clears it.
                ImportActive = True
                UpdateControls()
                AdiTraceData.ImportTraceCsv(Filename)
                ' The name is set here, not in the completion handler, which clears it again if
                ' the import produced no rows.
                SavedTraceName = fi.Name
            Catch ex As Exception
                IoErrorHandler(ex, Filename)
                Exit Sub
            End Try
        End If
    End Sub

    'lädt einen ADI-Trace 
    Private Sub LadeMC(Filename As String)

        AdiTraceData = New AdiTraceData(AddressOf Me.ShowError)
        ' Load runs synchronously, and the trace flags below are set only after it returns.
        AdiTraceData.Load(Filename)

        TraceType = TraceTypes.ADI

        Dim fi As FileInfo = New FileInfo(Filename)
        SavedTraceName = fi.Name

        TraceSaved = True
        TraceExists = True

        ' Maximum is Count - 1, so the slider's last position is the last sample index.
        tbTraceView.Maximum = AdiTraceData.Count - 1
        ' LargeChange is the ratio of AdiDurationMax to the trace's TimeSpan, for example 10 /
        ' 0.02 = 500 steps. The zero check avoids passing an infinite quotient to CInt, which
        ' would throw.
        If AdiTraceData.TimeSpan <> 0 Then
            tbTraceView.LargeChange = CInt(AdiDurationMax / AdiTraceData.TimeSpan)
        End If
        ' Current and last position both start at 0, so the first redraw shows the trace from its
        ' beginning.
        CurrentTraceViewPosition = 0
        LastTraceViewPosition = 0
        tbTraceView.Value = CurrentTraceViewPosition
        TracePlaying = False

        UpdateAdiTraceView(CurrentTraceViewPosition, LastTraceViewPosition)
        UpdateControls()

    End Sub

    'lädt einen BMS-Trace
    Private Sub LadeBms(Filename As String)

        BmsTraceData = New BmsTraceData(AddressOf Me.ShowError)
        BmsTraceData.Load(Filename)
        ' The cell count is taken from the loaded file, so the BMS view is built for the trace
        ' rather than for a previous one.
        NrOfCells = BmsTraceData.NrOfCells

        TraceType = TraceTypes.BMS

        Dim fi As FileInfo = New FileInfo(Filename)
        SavedTraceName = fi.Name

        TraceSaved = True
        TraceExists = True

        tbTraceView.Maximum = BmsTraceData.bmsData.Count - 1
        CurrentTraceViewPosition = 0
        LastTraceViewPosition = 0
        tbTraceView.Value = CurrentTraceViewPosition
        TracePlaying = False

        UpdateBmsTraceView(CurrentTraceViewPosition)
        ' A BMS trace is shown on its own tab, so the view switches there after the first redraw.
        TabControl1.SelectedTab = TabPageBSM
        UpdateControls()

    End Sub

    ' Lädt eine CSV-Datei mit Daten zur Visualisierung
    Private Sub LadeCSV(Dateiname() As String)

        ' Follows the same pattern as ImportTraceCsv but hands one or two channel files to
        ' ImportCsv; CsvImportDone completes it.
        AdiTraceData = New AdiTraceData(AddressOf Me.ShowError)

        Try
            ImportActive = True
            UpdateControls()
            AdiTraceData.ImportCsv(Dateiname)

            ' Example: "a.csv" and "b.csv" give the name "a.csv & b.csv"; if slot 1 is Nothing or
            ' empty, only "a.csv" is used.
            If Dateiname(0) <> "" AndAlso Dateiname(1) <> "" Then
                Dim fi As FileInfo = New FileInfo(Dateiname(0))
                Dim fi2 As FileInfo = New FileInfo(Dateiname(1))
                SavedTraceName = fi.Name & " & " & fi2.Name
            Else
                Dim fi As FileInfo = New FileInfo(Dateiname(0))
                SavedTraceName = fi.Name
            End If

        Catch ex As Exception
            ' The error is reported with the channel-1 name, whichever file caused it.
            IoErrorHandler(ex, Dateiname(0))
            Exit Sub
        End Try

    End Sub

    'ImportCsv - Background Worker Completed Callback
    Private Sub CsvImportDone() Handles AdiTraceData.CsvImportDone
        ' Runs when the background CSV import finishes. A non-empty result becomes an ADI trace
        ' marked as saved, so closing the window does not prompt for it. An empty result resets to
        ' no trace and clears the name LadeCSV set.
        If AdiTraceData.Count <> 0 Then
            TraceExists = True
            TraceSaved = True
            TraceType = TraceTypes.ADI
            tbTraceView.Maximum = AdiTraceData.Count - 1
            If AdiTraceData.TimeSpan <> 0 Then
                tbTraceView.LargeChange = CInt(AdiDurationMax / AdiTraceData.TimeSpan)
            End If
            CurrentTraceViewPosition = 0
            LastTraceViewPosition = 0
            tbTraceView.Value = CurrentTraceViewPosition
        Else
            TraceExists = False
            TraceSaved = False
            TraceType = TraceTypes.NoTrace
            SavedTraceName = ""
        End If

        ' Cleared in both branches, so the menus unlock even after an import that yields no rows.
        ImportActive = False
        TracePlaying = False

        ' In the empty branch the positions keep their earlier values.
        UpdateAdiTraceView(CurrentTraceViewPosition, LastTraceViewPosition)
        UpdateControls()

    End Sub

    'ImportTraceCsv - Background Worker Completed Callback
    Private Sub TraceCsvImportDone() Handles AdiTraceData.TraceCsvImportDone
        ' Completion for ImportTraceCsv, with the same outcome as CsvImportDone: a non-empty
        ' import becomes a saved ADI trace, and an empty one resets to no trace.
        If AdiTraceData.Count <> 0 Then
            TraceExists = True
            TraceSaved = True
            TraceType = TraceTypes.ADI
            tbTraceView.Maximum = AdiTraceData.Count - 1
            If AdiTraceData.TimeSpan <> 0 Then
                tbTraceView.LargeChange = CInt(AdiDurationMax / AdiTraceData.TimeSpan)
            End If
            CurrentTraceViewPosition = 0
            LastTraceViewPosition = 0
            tbTraceView.Value = CurrentTraceViewPosition
        Else
            TraceExists = False
            TraceSaved = False
            TraceType = TraceTypes.NoTrace
            SavedTraceName = ""
        End If

        ImportActive = False
        TracePlaying = False

        UpdateAdiTraceView(CurrentTraceViewPosition, LastTraceViewPosition)
        UpdateControls()

    End Sub

    ' Speichert einen ADI-Trace im MC-Dateiformat
    Private Sub Speichern()

        ' Only ADI and BMS traces have a save path; with NoTrace no dialog appears and only the
        ' controls are refreshed. FormClosing relies on TraceSaved becoming True here to let the
        ' close continue.
        Dim FD As SaveFileDialog = New SaveFileDialog()

        If TraceType = TraceTypes.ADI Then
            If TraceExists Then
                ' DefaultExt is only set while a trace exists; AddExtension then appends it to a
                ' name typed without an extension.
                FD.DefaultExt = "mct"
            End If
            FD.AddExtension = True
            FD.FileName = SavedTraceName

            ' A save that fails leaves the trace unsaved; AdiTraceData shows the error.
            If FD.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso AdiTraceData.Save(FD.FileName) Then
                SavedTraceName = FD.FileName
                TraceSaved = True
                TraceExists = True
            End If
        ElseIf TraceType = TraceTypes.BMS Then

            If TraceExists Then
                FD.DefaultExt = "bmt"
            End If
            FD.AddExtension = True
            FD.FileName = SavedTraceName

            ' Same rule as the ADI branch: a failed or cancelled save leaves TraceSaved unchanged.
            If FD.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso BmsTraceData.Save(FD.FileName) Then
                SavedTraceName = FD.FileName
                TraceSaved = True
                TraceExists = True
            End If

        End If

        UpdateControls()

    End Sub


    'Export auslagern
    Private WithEvents bwExport As BackgroundWorker

    Private Sub csvExport()
        ' A cancelled dialog leaves everything unchanged; otherwise TraceExport takes over with
        ' the chosen path.
        Dim FD As SaveFileDialog = New SaveFileDialog()
        FD.DefaultExt = "csv"
        FD.AddExtension = True
        If Not LanguageUS Then
            FD.Filter = "CSV Trace-Exportdatei|*.csv"
        Else
            FD.Filter = "CSV Trace-Exportfile|*.csv"
        End If
        If FD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TraceExport(FD.FileName)
        End If
    End Sub

    Private Sub TraceExport(ByVal filename As String)

        ' ExportActive locks the file, trace and connection menus through UpdateControls until
        ' bwExport_Completed clears it.
        ExportActive = True

        'aktuellen Trace exportieren
        csvExportFileName = filename

        'Wiedergabe , Timer stoppen
        If TraceExists Then

            ' Playback is stopped and the view rewound before the worker starts, so the timer does
            ' not step through the trace while another thread reads it.
            TracePlaying = False
            btnPlayTrace.Text = "Start"
            TimerViewTrace.Enabled = False      'stop-> bei start timer Trace weiterspielen wird Timer.enabled = true gesetzt
            CurrentTraceViewPosition = 0
            LastTraceViewPosition = 0
            tbTraceView.Value = CurrentTraceViewPosition
        End If


        ' Each export uses a new worker. Assigning the WithEvents field connects DoWork and
        ' RunWorkerCompleted. Because the worker is started from the UI thread, its completion
        ' event is raised back on that thread.
        bwExport = New System.ComponentModel.BackgroundWorker()
        bwExport.RunWorkerAsync()
        UpdateControls()


    End Sub

    Private Sub bwExport_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bwExport.DoWork
        ' Runs on a thread-pool thread. TraceType and the trace objects are read here while
        ' ExportActive keeps file open and import disabled.
        If TraceExists Then
            If TraceType = TraceTypes.ADI Then
                AdiTraceData.ExportToCsv(csvExportFileName)
            ElseIf TraceType = TraceTypes.BMS Then
                BmsTraceData.ExportToCsv(csvExportFileName)
            End If
        End If
    End Sub

    Private Sub bwExport_Completed(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwExport.RunWorkerCompleted

        ' Finally runs even after the Exit Sub in Catch, so ExportActive is cleared and the
        ' controls unlocked on both paths.
        Try
            TimerViewTrace.Enabled = False      'stop-> bei start timer Trace weiterspielen wird Timer.enabled = true gesetzt
            CurrentTraceViewPosition = 0
            LastTraceViewPosition = 0
            tbTraceView.Value = CurrentTraceViewPosition
        Catch ex As Exception
            IoErrorHandler(ex, csvExportFileName)
            Exit Sub
        Finally
            ExportActive = False
            UpdateControls()
        End Try

    End Sub

#End Region

#Region "Communication Control"

    Private Sub ConnectBMS()

        'Vorauschecken, ob ComPort verfügbar
        Dim ComPortNames() As String
        ComPortNames = System.IO.Ports.SerialPort.GetPortNames

        ' Or evaluates both sides. An empty port list or a saved port name that the system does
        ' not report shows the error, and OpenComPort is called only when the saved port is
        ' present.
        If ComPortNames.Length = 0 Or Not ComPortNames.Contains(BCom.ComPort) Then
            If Not LanguageUS Then
                MessageBox.Show("Die Com-Port Einstellungen sind nicht korrekt!", "Verbinden", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The com port settings are not correct!", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Else
            BCom.OpenComPort()
        End If

    End Sub

    Private Sub Disconnect()
        'verbindung zum Com-Port schließen

        If BmsComActive Then        'wenn BMS-Com-Port aktiv -> schließen
            BmsComActive = False

            'PI300 Application close House Keeping
            BComDisconnectRequest = True
            Dim thread As New Threading.Thread(AddressOf CloseBmsCom)
            thread.Start()
            ResetBmsView()

        ElseIf AdiCom.ComActive Then            'ADI-Com-Port schließen
            AdiComDisconnectRequest = True

            Dim thread As New Threading.Thread(AddressOf CloseAdiCom)
            ' Named threads make the thread visible in debug output and in the debugger's thread
            ' list.
            thread.Name = "tAdiClose"
            thread.Start()
            If DualChannel Then
                Dim thread2 As New Threading.Thread(AddressOf CloseAdiCom2)
                thread2.Name = "tAdiClose2"
                thread2.Start()
            End If
            ' ResetAdiView runs immediately on the calling thread, while the close threads started
            ' above may still be running.
            Debug.WriteLine("ResetAdiView? from: " & System.Threading.Thread.CurrentThread.Name)
            ResetAdiView()

        ElseIf SerialComActive Then

            DisconnectSerialMonitor()

        End If

        UpdateControls()

    End Sub

#End Region

#Region "Color Formular"

    Private Function SelectStatusColor(StatusBit As Boolean, Color As String) As Indikator.EStatus

        ' Example: (True, "Yellow") gives Yellow and (True, "Blue") gives Off. A False bit gives
        ' Off whatever the colour name.
        If StatusBit = True Then
            Select Case Color
                Case "Red"
                    Return Indikator.EStatus.Red
                Case "Green"
                    Return Indikator.EStatus.Green
                Case "Yellow"
                    Return Indikator.EStatus.Yellow
                Case Else
                    Return Indikator.EStatus.Off
            End Select
        Else
            Return Indikator.EStatus.Off
        End If

    End Function

#End Region

#Region "Updating"

    Private Sub UpdateControls()

        ' With nothing active the status shows disconnected. Otherwise the first active link in
        ' the order BMS, both ADI channels, one ADI channel, serial monitor sets the status text.
        ' If only an import or export is running, no branch matches and the text set below is the
        ' only status.
        If (BmsComActive = False AndAlso AdiCom.ComActive = False AndAlso AdiCom2.ComActive = False) AndAlso SerialComActive = False AndAlso ImportActive = False AndAlso ExportActive = False Then
            UpdateComStatusControls(False, "", "")
            MenuComClose.Enabled = False
        Else
            If BmsComActive Then
                UpdateComStatusControls(True, BCom.ComPort, "BMS")
                MenuComClose.Enabled = True
            ElseIf AdiCom.ComActive And AdiCom2.ComActive Then
                UpdateComStatusControls(True, AdiCom.ComPort & "/" & AdiCom2.ComPort, "MC")
                MenuComClose.Enabled = True
            ElseIf AdiCom.ComActive And Not AdiCom2.ComActive Then
                UpdateComStatusControls(True, AdiCom.ComPort, "MC")
                MenuComClose.Enabled = True
            ElseIf Not AdiCom.ComActive And AdiCom2.ComActive Then
                UpdateComStatusControls(True, AdiCom2.ComPort, "MC")
                MenuComClose.Enabled = True
            ElseIf SerialComActive Then
                UpdateComStatusControls(True, SerialComSettings.ComPort, "Serial Monitor")
                MenuComClose.Enabled = True
            End If
            ' A running import or export overrides the status text even while a link is connected
            ' and keeps the progress bar in marquee mode.
            If ImportActive Or ExportActive Then
                pbComWD.Style = ProgressBarStyle.Marquee
                pbComWD.Enabled = True
                pbComWD.MarqueeAnimationSpeed = 50
                If ImportActive Then
                    lblStatus.Text = ("import active...")
                Else
                    lblStatus.Text = ("export active...")
                End If
            End If
        End If

        ' File open and the adjust menu are blocked while a BMS, ADI-channel-1 or serial link, an
        ' import or an export is active.
        MenuComOpen.Enabled = (BmsComActive = False AndAlso AdiCom.ComActive = False) AndAlso SerialComActive = False AndAlso ImportActive = False AndAlso ExportActive = False

        MenuAdjust.Enabled = (BmsComActive = False AndAlso AdiCom.ComActive = False) AndAlso SerialComActive = False AndAlso ImportActive = False AndAlso ExportActive = False

        ' Trace start/stop needs an open ADI or BMS link and no import or export in progress.
        MenuTraceStartStop.Enabled = (AdiCom.ComActive = True OrElse BmsComActive = True) AndAlso ImportActive = False AndAlso ExportActive = False
        MenuFileOpen.Enabled = (BmsComActive = False AndAlso AdiCom.ComActive = False) AndAlso SerialComActive = False AndAlso TraceActive = False AndAlso ImportActive = False AndAlso ExportActive = False
        ' Saving is offered only for an existing, unsaved trace while no recording, import or
        ' export runs.
        MenuFileSave.Enabled = TraceActive = False AndAlso TraceExists = True AndAlso TraceSaved = False AndAlso ImportActive = False AndAlso ExportActive = False

        UpdateTraceViewControls()       'MraceView buttons

        ' Export and delete need an existing trace with no recording or import running and no
        ' export in progress. The gpTraceView value set here is replaced by the assignment a few
        ' lines down.
        If Not (TraceActive = False AndAlso TraceExists = True AndAlso ImportActive = False) OrElse ExportActive Then
            gpTraceView.Enabled = False
            MenuFileExport.Enabled = False
            MenuTraceDelete.Enabled = False
        Else
            'Visible wenn Trace existiert aber nicht momentan abgespielt wird
            MenuFileExport.Enabled = True
            MenuTraceDelete.Enabled = True

        End If

        Dim developerModeExt As String
        If DeveloperMode Then
            developerModeExt = " - <DeveloperMode>"
        Else
            developerModeExt = ""
        End If

        ' This assignment decides the trace-view group's final state: a trace must exist while no
        ' BMS or ADI-channel-1 link is open and TraceActive is False.
        gpTraceView.Enabled = TraceExists And Not BmsComActive And Not AdiCom.ComActive And Not TraceActive     'Enabled wenn Trace existiert und Aufzeichung nicht aktiv

        ' Example: "EDriveStudio V" & productVersion & " - run.mct*"; the asterisk marks unsaved
        ' changes, and the developer suffix is appended when DeveloperMode is on.
        If TraceExists Then
            If TraceSaved = False Then
                Me.Text = "EDriveStudio V" & productVersion & " - " & SavedTraceName & ("*") & developerModeExt
            Else
                Me.Text = "EDriveStudio V" & productVersion & " - " & SavedTraceName & developerModeExt
            End If
        Else
            Me.Text = "EDriveStudio V" & productVersion & " " & developerModeExt
        End If

        ' With no trace, the groups are enabled only when the ADI link is open and BMS is not. The
        ' variometer is enabled only while the ADI link is closed.
        If (BmsComActive OrElse AdiCom.ComActive = False) AndAlso TraceExists = False Then
            GroupBoxControl.Enabled = False
            GroupBoxError.Enabled = False
            GroupBoxData.Enabled = False
        Else
            If AdiCom.ComActive = False Then
                GroupBoxControl.Enabled = True
                GroupBoxError.Enabled = True
                GroupBoxData.Enabled = True
                MD_Variometer.Enabled = True
            Else
                GroupBoxControl.Enabled = True
                GroupBoxError.Enabled = True
                GroupBoxData.Enabled = True
                MD_Variometer.Enabled = False
            End If
        End If

        ' These are computed before the DeveloperMode override below, so they follow
        ' GroupBoxData's state from the branch above.
        MD_Eff.Enabled = GroupBoxData.Enabled AndAlso VisSettings.EnableEfficiency
        MD_Pf.Enabled = GroupBoxData.Enabled AndAlso VisSettings.EnableEfficiency
        MD_MEPP.Enabled = GroupBoxData.Enabled AndAlso VisSettings.EnableEfficiency

        ' Runs on each refresh; once the page is gone, later calls find nothing to remove.
        If Not DebugMode Then
            TabControl1.Controls.Remove(TabPage1)
        End If

        If DeveloperMode Then
            GroupBoxData.Enabled = True
        End If
        TraceimportierenToolStripMenuItem.Visible = DeveloperMode

        ' Motor control is available only when the license has the MotorControl attribute.
        cbEnableAdiControl.Enabled = Lic.ValidateLicenseAttibute("MotorControl")    'Motor Control invisible, wenn keine Lizenz

        btnMenu.Enabled = SerialComActive
        btnSend.Enabled = SerialComActive
        tbSendCommand.Enabled = SerialComActive
        ' Focus moves to the command box on every refresh while the serial monitor is connected.
        If tbSendCommand.Enabled Then
            tbSendCommand.Focus()
        End If
        btnExit.Enabled = SerialComActive
        btnQuit.Enabled = SerialComActive
        btnLoadXls.Enabled = SerialComActive
        btnReboot.Enabled = SerialComActive
        ' AndAlso checks ParameterDict for Nothing before reading Count, so the combo box is
        ' enabled only once a non-empty parameter set is loaded.
        cbPi300ParameterSet.Enabled = SerialComActive AndAlso serialDataAccess.ParameterDict IsNot Nothing AndAlso serialDataAccess.ParameterDict.Count > 0
        btnExecute.Enabled = SerialComActive AndAlso cbPi300ParameterSet.Enabled

    End Sub

    Private Sub UpdateComStatusControls(ComActive As Boolean, ComPortName As String, ModuleName As String)

        ' A connected link runs the progress bar as a marquee; disconnecting resets it to an
        ' empty, stopped bar and sets the button text back to Connect.
        If ComActive = True Then

            pbComWD.Style = ProgressBarStyle.Marquee
            pbComWD.Enabled = True
            pbComWD.MarqueeAnimationSpeed = 50
            If Not LanguageUS Then
                lblStatus.Text = "Verbunden über " & ComPortName & " mit " & ModuleName & "-Modul"
            Else
                lblStatus.Text = "Connected with " & ModuleName & "-Modul over " & ComPortName
            End If
            btnConDiscon.Text = "Disconnect"
        Else
            pbComWD.Style = ProgressBarStyle.Blocks
            pbComWD.Enabled = False
            pbComWD.MarqueeAnimationSpeed = 0
            pbComWD.Value = 0
            If Not LanguageUS Then
                lblStatus.Text = "Getrennt"
            Else
                lblStatus.Text = "Disconnected"
            End If
            btnConDiscon.Text = "Connect"
        End If


    End Sub

#End Region


End Class
