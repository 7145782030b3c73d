Imports System.Threading
Imports EDriveStudio
Imports VisualControlls

''' <summary>
''' The main window's jobs, run through MainWindow as the program creates it. Jobs that the
''' licence locks begin behind the check in the test's own setup.
''' </summary>
<Collection("Program")>
Public Class MainWindowTests

    ''' <summary>
    ''' Show raises Load, and DoEvents then works off the messages that showing queued, so the form
    ''' has settled before the test reads its fields.
    ''' </summary>
    Private Shared Function Started() As MainWindow
        Dim form As New MainWindow()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub Settings_AreAppliedSavedAndReadAtTheNextStart()
        Using pair As New PortPair()
            Dim first = Started()
            ' Closing the dialog without OK keeps every value.
            Dim fastInterval = GetField(Of Integer)(first, "BmsFastIntervall")
            ' The callback is hooked to the next FrmEinstellungen before MenuAdjust opens it
            ' modally. It changes the interval and closes the dialog without OK.
            WhenShown(Of FrmEinstellungen)(Sub(dialog)
                                               dialog.nudBmsFastIntervall.Value = fastInterval + 100
                                               dialog.Close()
                                           End Sub)
            first.MenuAdjust.PerformClick()
            Assert.Equal(fastInterval, GetField(Of Integer)(first, "BmsFastIntervall"))
            ' The BMS link keeps the old interval too, so a dialog closed without OK changes
            ' neither the form nor BCom.
            Assert.Equal(fastInterval, GetField(Of BMS_Com)(first, "BCom").FastRequestIntervall)

            Dim okWithBadEntry As Boolean = True
            WhenShown(Of FrmEinstellungen)(Sub(dialog)
                                               dialog.cbPort.SelectedItem = pair.PortName
                                               dialog.nudRecordingInterval.Value = 1234
                                               dialog.tbAdiKt.Text = "0.35"
                                               ' A non-numeric minimum disables OK. Its state is
                                               ' captured here and asserted only after the modal
                                               ' call has returned.
                                               dialog.tbAccuCurrentMin.Text = "x"
                                               okWithBadEntry = dialog.btnOk.Enabled
                                               ' Entering -100 makes the input valid again, so OK
                                               ' can be clicked.
                                               dialog.tbAccuCurrentMin.Text = "-100"
                                               dialog.btnOk.PerformClick()
                                           End Sub)
            first.MenuAdjust.PerformClick()
            Assert.False(okWithBadEntry)
            Assert.Equal(1234, GetField(Of Integer)(first, "RecordingInterval"))
            ' The field is set directly, not through the dialog, to check that closing saves it as
            ' well.
            SetField(first, "AdiOffset", 12.5)
            first.Close()

            ' A new MainWindow has to pick up the values that the first one saved on close.
            Dim second = Started()
            Assert.Equal(1234, GetField(Of Integer)(second, "RecordingInterval"))
            Assert.Equal(0.35, GetField(Of Double)(second, "kt"))
            Assert.Equal(-100, GetField(Of [Shared].Model.VisuSettings)(second, "VisSettings").AccuCurrentMin)
            Assert.Equal(pair.PortName, GetField(Of ADI_Com)(second, "AdiCom").ComPort)
            ' Formatting 12.5 the same way in the test keeps the check independent of the
            ' culture's decimal separator.
            Assert.Equal(12.5.ToString("0.0"), second.tbAdiOffset.Text)
            second.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SecondDrive_ValuesReachTheirOwnFields()
        Using pair As New PortPair()
            Dim form = Started()
            ' Behind the licence check (DoubleDriveControl): the second channel is opened here.
            Dim com2 = GetField(Of ADI_Com)(form, "AdiCom2")
            com2.ComPort = pair.PortName
            com2.StopBits = IO.Ports.StopBits.One
            Assert.True(com2.OpenComPort())
            pair.Write(AdiComTests.Frame(1800))
            ' PumpUntil processes window messages until the condition holds. The 1800 RPM reaches
            ' Level2, while Level, which belongs to the first drive, stays 0.
            PumpUntil(Function() form.MD_Drehzahl.Level2 = 1800)
            Assert.Equal(0.0F, form.MD_Drehzahl.Level)
            ' The 4820 in the telegram shows as 48.2 V on the second voltage reading, compared to
            ' two decimals.
            Assert.Equal(48.2F, form.MD_Spannung.Level2, 2)
            com2.CloseComPort()
            ' Waits for the link to report itself inactive before the form is closed.
            PumpUntil(Function() Not com2.ComActive)
            form.Close()
        End Using
    End Sub

    Private Shared Sub FillSteps(form As MainWindow, ParamArray rows As Object()())
        form.DgvAdi.Rows.Clear()
        For Each row In rows
            form.DgvAdi.Rows.Add(row)
        Next
        ' CheckAdiDataOk checks every row and sets StartAdiSequenceEnabled, which each case below
        ' reads.
        form.CheckAdiDataOk()
    End Sub

    <Fact>
    Public Sub StepTable_IsValidatedRowByRow()
        Dim form = Started()
        FillSteps(form, {100, 50, 0, 0, 0, 0, 1.5})
        Assert.True(form.StartAdiSequenceEnabled)
        ' A single bad row, with 1001 in the first column, disables the start, even though the
        ' first row on its own passed.
        FillSteps(form, {100, 50, 0, 0, 0, 0, 1.5}, {1001, 50, 0, 0, 0, 0, 1.5})
        Assert.False(form.StartAdiSequenceEnabled)
        ' 101 in the second column makes the row invalid.
        FillSteps(form, {100, 101, 0, 0, 0, 0, 1.5})
        Assert.False(form.StartAdiSequenceEnabled)
        ' 0.05 in the last column is rejected, while 1.5 passes.
        FillSteps(form, {100, 50, 0, 0, 0, 0, 0.05})
        Assert.False(form.StartAdiSequenceEnabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub CycleRun_StopsAfterItsCycles()
        Dim form = Started()
        FillSteps(form, {100, 10, 1, 2, 3, 4, 0.1}, {200, 20, 5, 6, 7, 8, 0.1})
        form.rbAdiSequenceModeCycle.Checked = True
        form.nudNrOfAdiCycles.Value = 2
        ' As after the user's edit, the grid has a current cell.
        form.DgvAdi.CurrentCell = form.DgvAdi(0, 0)
        ' Behind the licence check (MotorControl): the start button is pressed from here.
        CallPrivate(form, "btnAdiStart_Click", form.btnAdiStart, EventArgs.Empty)
        Assert.True(GetField(Of Boolean)(form, "AdiSequenceActive"))
        ' The run stops by itself: StopAdiSequence sets the button back.
        PumpUntil(Function() form.btnAdiStart.Text = "Start")
        ' Two cycles of two steps: the counter passed 2.
        Assert.Equal(3, GetField(Of Integer)(form, "currentAdiSequenceCycle"))
        Assert.False(GetField(Of Boolean)(form, "AdiSequenceActive"))
        form.Close()
    End Sub

    <Fact>
    Public Sub StepTable_IsSavedAndLoaded()
        Dim form = Started()
        Dim file = Path.GetTempFileName()
        FillSteps(form, {100, 10, 1, 2, 3, 4, 0.5}, {200, 20, 5, 6, 7, 8, 2})
        ' The save worker's DoWork body runs directly on the test thread, with the target file and
        ' an empty CSV buffer.
        SetField(form, "SaveAdiSequenceDataFileName", file)
        SetField(form, "sbAdiCSV", New Text.StringBuilder())
        CallPrivate(form, "bwSaveAdiData_DoWork", Nothing, Nothing)
        form.DgvAdi.Rows.Clear()
        LoadSteps(form, file)
        ' Cells come back as text: the second saved row yields 200 in column 0 and 2 in column 6.
        Assert.Equal("200", form.DgvAdi(0, 1).Value.ToString())
        Assert.Equal("2", form.DgvAdi(6, 1).Value.ToString())
        Assert.True(form.StartAdiSequenceEnabled)
        ' A file that is no step table is reported and leaves the table as it is, edits included.
        form.DgvAdi(0, 1).Value = "300"
        IO.File.WriteAllText(file, "something else")
        ' The message box for the bad file is expected and answered with OK.
        ClickWhenShown("OK")
        LoadSteps(form, file)
        Assert.Equal("300", form.DgvAdi(0, 1).Value.ToString())
        form.Close()
    End Sub

    ''' <summary>
    ''' Loads a step table through a worker made as the context menu makes it.
    ''' </summary>
    Private Shared Sub LoadSteps(form As MainWindow, file As String)
        Dim done As Boolean = False
        Dim worker As New ComponentModel.BackgroundWorker()
        AddHandler worker.RunWorkerCompleted, Sub() done = True
        SetField(form, "LoadAdiSequenceDataFileName", file)
        ' The new worker replaces bwLoadAdiSequenceData through the form's non-public property, so
        ' the form's handling of that worker applies to it. The test adds only a completion flag.
        form.GetType().GetProperty("bwLoadAdiSequenceData", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(form, worker)
        ' The worker starts under a UI synchronization context, so RunWorkerCompleted is posted
        ' back to that context, and the message pumping in PumpUntil lets it run and set done.
        OnUiContext(Sub()
                        worker.RunWorkerAsync()
                        PumpUntil(Function() done)
                    End Sub)
    End Sub

    <Fact>
    Public Sub LicenceDialog_ShowsThatNoFileWasFound()
        ' An empty, freshly made directory as the current directory leaves no licence file to
        ' find. The Finally block restores the old directory even when an assertion fails.
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim old = Environment.CurrentDirectory
        Environment.CurrentDirectory = dir
        Try
            Dim form = Started()
            Dim info As String = Nothing
            WhenShown(Of FrmLicenseInfo)(Sub(dialog)
                                             info = dialog.lblInfo.Text
                                             dialog.Close()
                                         End Sub)
            form.LizenzinformationToolStripMenuItem.PerformClick()
            Assert.Equal("License-File not found", info)
            ' Dual channel and motor control stay locked.
            Assert.False(form.cbEnableAdiControl.Enabled)
            form.Close()
        Finally
            Environment.CurrentDirectory = old
        End Try
    End Sub

    <Fact>
    Public Sub ParameterDialog_WritesBackOnlyChangedValues()
        Using pair As New PortPair()
            Dim form = Started()
            Dim bms = GetField(Of BMS_Com)(form, "BCom")
            bms.ComPort = pair.PortName
            bms.StopBits = IO.Ports.StopBits.One
            ' Behind the login check: a fast data frame reports the BMS logged in.
            bms.CheckDataExternal(BmsComTests.FastFrame(), BMS_Com.Command.BMS_RD_DATA_FAST)
            Dim dialog = GetField(Of FrmBmsPara)(form, "dlgBmsPara")
            ' On Shown, the handler edits two parameters and sets DialogResult, which closes the
            ' modal dialog with OK.
            AddHandler dialog.Shown, Sub()
                                         dialog.Parameter.Para(4).EditValue = 77
                                         dialog.Parameter.Para(30).EditValue = 5
                                         dialog.DialogResult = DialogResult.OK
                                     End Sub
            Dim requests As New List(Of String)
            ' The device side runs on its own task. For each expected exchange it reads one
            ' 32-byte request, records it as name=value with the Int32 from offset 16, and then
            ' writes the matching reply.
            Dim device = Tasks.Task.Run(
                Sub()
                    ' Replies in order: the serial number, the 36-block parameter table, then one
                    ' acknowledgement per write. Para(4) goes out as BMS_WR_P_05 and Para(30) as
                    ' BMS_WR_P_31.
                    For Each reply In {BmsComTests.Block("BMS_RD_SERNR_OK", 4711),
                                       Enumerable.Range(1, 35).SelectMany(Function(n) BmsComTests.Block($"BMS_RD_P_{n:00}", n, 0, 1000)).Concat(BmsComTests.Block("BMS_RD_P_END")).ToArray(),
                                       BmsComTests.Block("BMS_WR_P_05", 77), BmsComTests.Block("BMS_WR_P_31", 5)}
                        Dim request = pair.Read(32)
                        requests.Add(Text.Encoding.ASCII.GetString(request, 0, 16).Trim() & "=" & BitConverter.ToInt32(request, 16))
                        If reply IsNot Nothing Then pair.Write(reply)
                    Next
                End Sub)
            ' Opening sends the serial number request first. The rest of the exchange relies on
            ' the message loop, so messages are pumped for up to 10 seconds.
            Assert.True(bms.OpenComPort())
            PumpUntil(Function() device.IsCompleted, 10000)
            ' Wait rethrows any assertion failure from the device task.
            device.Wait()
            ' Only the two edited parameters are written, each with its new value, and unchanged
            ' parameters produce no request.
            Assert.Equal({"BMS_RD_SERNR=0", "BMS_RD_PARAMETER=0", "BMS_WR_P_05=77", "BMS_WR_P_31=5"}, requests)
            ' The reply to the last write ends the request like the others.
            PumpUntil(Function() Not bms.Busy)
            bms.CloseComPort()
            PumpUntil(Function() Not bms.ComStatusOK)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Closing_WithAnUnsavedTraceStaysOpenUntilItIsSavedOrDropped()
        Using pair As New PortPair()
            Dim form = Started()
            Dim com = GetField(Of ADI_Com)(form, "AdiCom")
            com.ComPort = pair.PortName
            Assert.True(com.OpenComPort())
            ' A trace with one sample, marked as existing but not saved, is what makes closing the
            ' form prompt.
            Dim trace As New AdiTrace.AdiTraceData(AddressOf form.ShowError)
            trace.AddData(1, New [Shared].Model.AdiData With {.Timestamp = Now})
            SetField(form, "AdiTraceData", trace)
            SetField(form, "TraceType", MainWindow.TraceTypes.ADI)
            SetField(form, "TraceExists", True)
            SetField(form, "TraceSaved", False)

            ' Cancel on the prompt: the window, its link and its pipe token stay.
            ClickWhenShown("Cancel")
            form.Close()
            Application.DoEvents()
            Assert.False(form.IsDisposed)
            Assert.True(com.ComActive)
            Assert.False(GetField(Of CancellationTokenSource)(form, "_cts").IsCancellationRequested)

            ' Yes, then the save dialog cancelled: nothing was saved, so the window stays.
            ClickWhenShown("Yes", Sub() ClickWhenShown("Cancel"))
            form.Close()
            Application.DoEvents()
            Assert.False(form.IsDisposed)
            Assert.True(com.ComActive)

            ' No drops the trace: the link is closed and the window closes.
            ClickWhenShown("No")
            form.Close()
            PumpUntil(Function() form.IsDisposed)
            Assert.False(com.ComActive)
        End Using
    End Sub

    <Fact>
    Public Sub TracePlayback_ShowsTheFirstDrivesReferences()
        Dim form = Started()
        Dim file = Path.GetTempFileName()
        Dim trace As New AdiTrace.AdiTraceData(AddressOf form.ShowError)
        Dim start = New Date(2026, 1, 2, 10, 0, 0)
        For i = 0 To 2
            ' Three samples per drive, 100 ms apart, with the second drive 10 ms behind. The
            ' setpoints 100 and 900 let the shown value tell which drive it came from.
            trace.AddData(1, New [Shared].Model.AdiData With {.Timestamp = start.AddMilliseconds(100 * i)}, New [Shared].Model.ControlData With {.McSetpoint = 100})
            trace.AddData(2, New [Shared].Model.AdiData With {.Timestamp = start.AddMilliseconds(100 * i + 10)}, New [Shared].Model.ControlData With {.McSetpoint = 900})
        Next
        Assert.True(trace.Save(file))
        CallPrivate(form, "LadeMC", file)
        Application.DoEvents()
        ' The RPM box and slider show 100, the first drive's setpoint, not 900.
        Assert.Equal("100", form.tboxAdiRpm.Text)
        Assert.Equal(100, form.tbAdiRpm.Value)
        form.Close()
    End Sub

    ''' <summary>
    ''' Takes the commands a parameter set sends, in place of the serial monitor.
    ''' </summary>
    Private Class RecordingSend
        Implements [Shared].ISerialSend
        Public ReadOnly Commands As New List(Of String)
        Public Sub SendCommand(Command As String) Implements [Shared].ISerialSend.SendCommand
            ' Locking on the list keeps adds from concurrent sends from interleaving.
            SyncLock Commands
                Commands.Add(Command)
            End SyncLock
        End Sub
    End Class

    <Fact>
    Public Sub ParameterSet_AbortStopsTheSendAndNoSecondOneStartsMeanwhile()
        Dim form = Started()
        Dim sent As New RecordingSend()
        ' The recorder replaces the sender's ISerialSend, so commands are captured instead of
        ' written to a port.
        GetField(Of MotorController.SendParameterSet)(form, "sendSerialData").ISerialSend = sent
        Dim parameters As New [Shared].Model.ParameterSet()
        For i = 0 To 1
            ' Two items, 00 and 01, each followed by a 300 ms wait. Item 00 goes out as "00" & ","
            ' & "1" & CR.
            parameters.ParameterList.Add(New [Shared].Model.ParameterItem With {.Index = "0" & i, .Separator = ",", .Value = "1", .EndChar = vbCr, .WaitTime = 300})
        Next
        ' The set is registered under Set_A and selected, so the execute button sends it.
        GetField(Of MotorController.DataAccess)(form, "serialDataAccess").ParameterDict("Set_A") = parameters
        SetField(form, "selectedDataSet", "Set_A")

        ' Execute, Abort, and Execute again while the first send is still waiting.
        OnUiContext(Sub()
                        For click = 1 To 3
                            ' Three clicks: the first starts the send, the second aborts it, and
                            ' the third comes while the aborted send is still in its wait.
                            CallPrivate(form, "btnExecute_Click", form.btnExecute, EventArgs.Empty)
                        Next
                        PumpUntil(Function() form.btnExecute.Text = "Execute")
                        ' 700 ms is more than both 300 ms waits together, so a continued or second
                        ' send would have recorded more commands by now.
                        Thread.Sleep(700)
                        Application.DoEvents()
                    End Sub)
        ' Only the first item of the first send went out: index 00, the separator, value 1 and CR.
        Assert.Equal({"00,1" & vbCr}, sent.Commands)
        form.Close()
    End Sub
End Class
