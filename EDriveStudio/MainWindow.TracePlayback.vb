' Plays back a loaded trace on the form and prepares the form when it loads. A timer or the
' trackbar moves the shared CurrentTraceViewPosition, and the matching update routine loads the
' record at that index into shared model fields. TraceType picks the ADI path (two motor channels)
' or the BMS path, and TraceExists picks between showing data and resetting the view. Each update
' then redraws through synchronous Me.Invoke calls on the UI thread. On load, saved settings are
' copied into the serial links and display limits, with defaults for unset values, and the ADI
' sequence grid is rebuilt from a flat list. Depending on the server or client role, the form then
' changes which controls are visible and starts a pipe endpoint.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading
Imports AdiTrace
Imports BmsTrace
Imports [Shared]
Imports [Shared].Model
Imports [Shared].Pipes
Imports VisualControlls
Imports AdiTraceData = AdiTrace.AdiTraceData
Imports AdiChannelData = AdiTrace.AdiChannelData

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

#Region "EventHandler"

    ''' <summary>
    ''' Advances playback by one sample per tick and redraws that sample. At the last index it stops
    ''' the timer, rewinds to index 0 and redraws the first sample. Example: with 100 ADI samples
    ''' TraceSize is 99, so a tick at position 98 moves to 99, and the next tick stops playback.
    ''' </summary>
    Private Sub TimerViewTrace_Tick() Handles TimerViewTrace.Tick

        If TraceType = TraceTypes.ADI Then

            ' Highest valid index. The position is only incremented while it is below this value,
            ' so GetData is never asked for an index past the end.
            Dim TraceSize As Integer = AdiTraceData.Count - 1
            If CurrentTraceViewPosition < TraceSize Then
                LastTraceViewPosition = CurrentTraceViewPosition
                CurrentTraceViewPosition += 1
                UpdateAdiTraceView(CurrentTraceViewPosition, LastTraceViewPosition)
            Else
                ' Clearing TracePlaying before the redraw makes UpdateTraceControl set the button
                ' text back to "Start".
                TracePlaying = False
                TimerViewTrace.Enabled = False
                CurrentTraceViewPosition = 0
                LastTraceViewPosition = 0
                UpdateAdiTraceView(CurrentTraceViewPosition, LastTraceViewPosition)
            End If
        ElseIf TraceType = TraceTypes.BMS Then
            ' Same stepping rule as the ADI branch, but the bound comes from the BMS record list,
            ' and only the current index is passed on.
            Dim TraceSize As Integer = BmsTraceData.bmsData.Count - 1
            If CurrentTraceViewPosition < TraceSize Then
                LastTraceViewPosition = CurrentTraceViewPosition
                CurrentTraceViewPosition += 1
                UpdateBmsTraceView(CurrentTraceViewPosition)
            Else
                TracePlaying = False
                TimerViewTrace.Enabled = False
                CurrentTraceViewPosition = 0
                LastTraceViewPosition = 0
                UpdateBmsTraceView(CurrentTraceViewPosition)
            End If
        End If


    End Sub

    Private Sub nudTraceView_ValueChanged(sender As Object, e As EventArgs) Handles nudTraceView.ValueChanged
        ' The numeric value is the timer period in milliseconds. A Windows Forms Timer rejects an
        ' Interval below 1, so the control's minimum must stay at 1 or more.
        TimerViewTrace.Interval = nudTraceView.Value
    End Sub

    ''' <summary>
    ''' Jumps straight to the dragged trackbar position instead of stepping. The trackbar range must
    ''' therefore match the trace length, because the value is used directly as a record index.
    ''' </summary>
    Private Sub tbTraceView_Scroll(sender As Object, e As EventArgs) Handles tbTraceView.Scroll
        LastTraceViewPosition = CurrentTraceViewPosition
        CurrentTraceViewPosition = tbTraceView.Value
        If TraceType = TraceTypes.ADI Then
            UpdateAdiTraceView(CurrentTraceViewPosition, LastTraceViewPosition)
        ElseIf TraceType = TraceTypes.BMS Then
            UpdateBmsTraceView(CurrentTraceViewPosition)
        End If
    End Sub

    ''' <summary>
    ''' Loads both motor channels for one trace index into the shared model fields, then redraws on
    ''' the UI thread. GetData returns an array in which element 0 feeds motor 1 and element 1 feeds
    ''' motor 2. A Nothing element is replaced with fresh, empty model objects, so the display shows
    ''' defaults instead of stale values. When no trace is loaded, the ADI view is reset instead.
    ''' </summary>
    Private Sub UpdateAdiTraceView(ByVal CurrentTraceViewIndex As Integer, ByVal LastTraceviewIndex As Integer)
        ' Check wether Trace is loaded
        Dim CanDraw As Boolean
        Dim CanDraw2 As Boolean

        If TraceExists = True Then
            'set motor 1 datas
            Dim AdiTraceDatas(2) As AdiChannelData
            ' The array returned by GetData replaces the one declared on the line above, so only
            ' its contents matter.
            AdiTraceDatas = AdiTraceData.GetData(CurrentTraceViewIndex)
            If AdiTraceDatas(1) IsNot Nothing Then
                CurrentTraceTimeStamp2 = AdiTraceDatas(1).AdiData.Timestamp
                CurrentTraceTimeStamp2 = AdiTraceDatas(1).AdiData.Timestamp
            End If
            If AdiTraceDatas(0) IsNot Nothing Then
                AdiData = AdiTraceDatas(0).AdiData
                AddData = AdiTraceDatas(0).AddData
                AdiGpsData = AdiTraceDatas(0).GpsData
                CData = AdiTraceDatas(0).CData
                CurrentTraceTimeStamp1 = AdiTraceDatas(0).AdiData.Timestamp
            Else
                ' This motor has no record at this index. Fresh objects keep the display routines
                ' from reading Nothing, and the timestamp falls back to its type's default value.
                AdiData = New AdiData
                AddData = New AdditionalData
                AdiGpsData = New AdiGpsData
                CData = New ControlData
                CurrentTraceTimeStamp1 = Nothing
            End If


            ' Daten anzeigen
            CanDraw = True

            'set motor 2 datas
            If AdiTraceDatas(1) IsNot Nothing Then
                AdiData2 = AdiTraceDatas(1).AdiData
                AddData2 = AdiTraceDatas(1).AddData
                AdiGpsData2 = AdiTraceDatas(1).GpsData
                CData2 = AdiTraceDatas(1).CData
                CurrentTraceTimeStamp2 = AdiTraceDatas(1).AdiData.Timestamp
            Else
                AdiData2 = New AdiData
                AddData2 = New AdditionalData
                AdiGpsData2 = New AdiGpsData
                CData2 = New ControlData
                CurrentTraceTimeStamp2 = Nothing
            End If

            ' Daten anzeigen
            CanDraw2 = True


            ' The efficiency values are calculated for both motors before the UI invoke, so the
            ' redraw that follows sees the values for this index and not the previous one.
            If VisSettings.EnableEfficiency Then
                Dim EffData As EfficiencyData
                EffData = CalcEfficiencyValues(CurrentTraceViewIndex, Converter.DriveId.Motor1)
                EffValueEff = EffData.Efficiency
                EffValuePf = EffData.PowerFactor
                EffValueMepp = EffData.MEPP
                EffData = CalcEfficiencyValues(CurrentTraceViewIndex, Converter.DriveId.Motor2)
                EffValueEff2 = EffData.Efficiency
                EffValuePf2 = EffData.PowerFactor
                EffValueMepp2 = EffData.MEPP
            End If

            ' Update UI
            Dim InvokeUpdateTrace As New UpdateTraceControlCallback(AddressOf UpdateTraceControl)
            Try
                ' Invoke blocks until the delegate has run on the UI thread. The trackbar and
                ' labels are therefore updated first, followed by the motor 1 view and then the
                ' motor 2 view.
                Me.Invoke(InvokeUpdateTrace)
                If CanDraw = True Then
                    Dim InvokeAdiTraceUpdate As New ViewDataCallback(AddressOf UpdateADI)
                    Me.Invoke(InvokeAdiTraceUpdate)
                    CanDraw = False
                End If
                If CanDraw2 = True Then
                    Dim InvokeAdiTraceUpdate2 As New ViewDataCallback(AddressOf UpdateADI2)
                    Me.Invoke(InvokeAdiTraceUpdate2)
                    CanDraw2 = False
                End If
            Catch ex As Exception
                ' The form can be disposed while a redraw is still pending, for example during
                ' shutdown. That case ends the update silently, and any other failure is shown to
                ' the user.
                If TypeOf ex Is ObjectDisposedException Then
                    ' Object disposed Mostly after Window XX closing 
                    Exit Sub
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        Else
            Try

                ' Überprüfen, ob das Formular besteht und die Rückruffunktion aufrufen
                Dim InvokedUpdateAdi As New ViewDataCallback(AddressOf ResetAdiView)
                ' No trace is loaded, so the ADI displays are cleared through the UI thread
                ' instead of being filled.
                Me.Invoke(InvokedUpdateAdi)
            Catch ex As Exception
                If TypeOf ex Is ObjectDisposedException Then
                    ' Object disposed Mostly after Window XX closing 
                    Exit Sub
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' BMS version of the update: one record per index, no second channel and no efficiency step.
    ''' Item throws for an index outside the list, so callers must keep the index within 0 to Count
    ''' - 1, as the timer and trackbar do.
    ''' </summary>
    Private Sub UpdateBmsTraceView(ByVal CurrentTraceViewIndex As Integer)
        ' Check wether Trace is loaded
        If TraceExists = True Then
            'Get data for current timeline position
            BmsData = BmsTraceData.bmsData.Item(CurrentTraceViewIndex)
            ' Only the first timestamp label is fed here. UpdateTraceControl still reads the
            ' second timestamp whenever DualChannel is set.
            CurrentTraceTimeStamp1 = BmsData.Timestamp
            ' Update UI
            Dim InvokeUpdate As New UpdateTraceControlCallback(AddressOf UpdateTraceControl)
            Try
                Me.Invoke(InvokeUpdate)
                'refresh text boxes
                Dim InvokedShowBmsView As New ViewDataCallback(AddressOf BMSShowViewData)
                Me.Invoke(InvokedShowBmsView)
            Catch ex As Exception
                If TypeOf ex Is ObjectDisposedException Then
                    ' Object disposed Mostly after Window XX closing 
                    Exit Sub
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        Else
            Try
                ' Überprüfen, ob das Formular besteht und die Rückruffunktion aufrufen
                Dim InvokedUpdateBms As New ViewDataCallback(AddressOf ResetBmsView)
                Me.Invoke(InvokedUpdateBms)
            Catch ex As Exception
                If TypeOf ex Is ObjectDisposedException Then
                    ' Object disposed Mostly after Window XX closing 
                    Exit Sub
                Else
                    MessageBox.Show(ex.Message)
                End If
            End Try
        End If
    End Sub

#Region "UpdateControls"

    ''' <summary>
    ''' Runs on the UI thread through Invoke. It mirrors the playback state in the button text, the
    ''' trackbar and the timestamp labels. Setting tbTraceView.Value throws if the position is
    ''' outside the trackbar's Minimum to Maximum range.
    ''' </summary>
    Private Sub UpdateTraceControl()

        If TracePlaying = True Then
            btnPlayTrace.Text = "Stop"
        Else
            btnPlayTrace.Text = "Start"
        End If
        tbTraceView.Value = CurrentTraceViewPosition
        ' Timestamps are shown as time of day with milliseconds, for example 14:03:07.250.
        lblTraceView1.Text = CurrentTraceTimeStamp1.ToString("HH:mm:ss.fff")
        If DualChannel = True Then
            lblTraceView2.Text = CurrentTraceTimeStamp2.ToString("HH:mm:ss.fff")
        Else
            ' In single channel mode the second label shows a fixed placeholder instead of a time.
            lblTraceView2.Text = "00:00.0"
        End If
    End Sub

#End Region

#Region "UpdateView"

    ''' <summary>
    ''' Turns a millisecond count into minutes, seconds and one digit of 100 ms units. Example:
    ''' 125432 gives min = 2, sek = 5432 / 1000 truncated = 5 and last digit = 432 / 100 truncated =
    ''' 4, so the result is "02:05.4". Fix truncates toward zero, and minutes above 99 simply print
    ''' more digits.
    ''' </summary>
    Private Function ConvertTimeString(ByVal Value As Integer) As String

        Dim min As Integer
        Dim sek As Integer
        Dim hundertstelsek As Integer

        min = CInt(Fix(Value / 60000))
        sek = CInt(Fix((Value - (min * 60000)) / 1000))
        hundertstelsek = CInt(Fix((Value - ((min * 60000) + (sek * 1000))) / 100))

        Dim TimeString As String

        TimeString = min.ToString("00") + ":" + sek.ToString("00") + "." + hundertstelsek.ToString

        Return TimeString
    End Function

#End Region

    ''' <summary>
    ''' Load order matters here. The license must be loaded before DualChannel is worked out, and
    ''' every setting must be read before SetVisMinMax, SetDualMode and the pipe setup use it.
    ''' </summary>
    Private Sub MainWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Read in commandline arguments
        GetCommandLineArgs()

        ' Load License
        Lic.LoadLicFile()
        ' Dual channel mode needs both the saved setting and the license attribute, so a missing
        ' license turns it off even if the setting is on.
        DualChannel = My.Settings.DualChannel AndAlso Lic.ValidateLicenseAttibute("DoubleDriveControl")


        If LanguageUS = True Then
            DeutschToolStripMenuItem.Checked = False
            EnglischToolStripMenuItem.Checked = True
        Else
            DeutschToolStripMenuItem.Checked = True
            EnglischToolStripMenuItem.Checked = False
        End If

        'set port to preset or default port name
        If My.Settings.PortName <> "" Then
            ' One port name is shared by the BMS link, the first ADI link and the serial settings
            ' object. An empty setting falls back to COM1.
            BCom.ComPort = My.Settings.PortName
            AdiCom.ComPort = My.Settings.PortName
            SerialComSettings.ComPort = My.Settings.PortName
        Else
            BCom.ComPort = "COM1"
            AdiCom.ComPort = "COM1"
            SerialComSettings.ComPort = "COM1"
        End If

        'set form to preset or default baudrate
        If My.Settings.Baudrate <> Nothing Then
            ' For a numeric setting, "<> Nothing" compares against 0, so a stored 0 counts as
            ' unset and is replaced by the default of 115200.
            BCom.BaudRate = My.Settings.Baudrate
            AdiCom.BaudRate = My.Settings.Baudrate
            SerialComSettings.Baudrate = My.Settings.Baudrate
        Else
            BCom.BaudRate = 115200
            AdiCom.BaudRate = 115200
            SerialComSettings.Baudrate = 115200
        End If

        'set form to preset or default databits
        If My.Settings.Datenbits <> Nothing Then
            BCom.DataBits = My.Settings.Datenbits
            AdiCom.DataBits = My.Settings.Datenbits
            SerialComSettings.Databits = My.Settings.Datenbits
        Else
            BCom.DataBits = 8
            AdiCom.DataBits = 8
            SerialComSettings.Databits = 8
        End If

        'set form to preset or default stopbits
        If My.Settings.Stopbits <> Nothing Then
            ' The stop bits are stored as a number and cast to the enum. Because StopBits.None is
            ' 0, it counts as unset and becomes StopBits.One.
            BCom.StopBits = CType(My.Settings.Stopbits, StopBits)
            AdiCom.StopBits = CType(My.Settings.Stopbits, StopBits)
            SerialComSettings.Stopbits = CType(My.Settings.Stopbits, StopBits)
        Else
            BCom.StopBits = StopBits.One
            AdiCom.StopBits = StopBits.One
            SerialComSettings.Stopbits = StopBits.One
        End If

        'set form to preset or default parity
        If My.Settings.Paritaet <> Nothing Then
            ' Parity.None is 0, so an explicit None and an unset value both end up as Parity.None.
            BCom.Parity = CType(My.Settings.Paritaet, Parity)
            AdiCom.Parity = CType(My.Settings.Paritaet, Parity)
            SerialComSettings.Parity = CType(My.Settings.Paritaet, Parity)
        Else
            BCom.Parity = Parity.None
            AdiCom.Parity = Parity.None
            SerialComSettings.Parity = Parity.None
        End If

        'second Adi Communication Settings
        If My.Settings.PortName2 <> "" Then
            ' The second ADI link has its own set of settings, with the same defaults as the first
            ' link.
            AdiCom2.ComPort = My.Settings.PortName2
        Else
            AdiCom2.ComPort = "COM1"
        End If

        'set form to preset or default baudrate
        If My.Settings.Baudrate2 <> Nothing Then
            AdiCom2.BaudRate = My.Settings.Baudrate2
        Else
            AdiCom2.BaudRate = 115200
        End If

        'set form to preset or default databits
        If My.Settings.Datenbits2 <> Nothing Then
            AdiCom2.DataBits = My.Settings.Datenbits2
        Else
            AdiCom2.DataBits = 8
        End If

        'set form to preset or default stopbits
        If My.Settings.Stopbits2 <> Nothing Then
            AdiCom2.StopBits = CType(My.Settings.Stopbits2, StopBits)
        Else
            AdiCom2.StopBits = StopBits.One
        End If

        'set form to preset or default parity
        If My.Settings.Paritaet2 <> Nothing Then
            AdiCom2.Parity = CType(My.Settings.Paritaet2, Parity)
        Else
            AdiCom2.Parity = Parity.None
        End If

        'Read in MaxComGap Fault
        If My.Settings.MaxComGapFault <> Nothing Then
            ' The same communication gap fault limit is applied to all three links, with a default
            ' of 10 when the setting is 0.
            BCom.MaxComGapFault = My.Settings.MaxComGapFault
            AdiCom.MaxComGapFault = My.Settings.MaxComGapFault
            AdiCom2.MaxComGapFault = My.Settings.MaxComGapFault
        Else
            BCom.MaxComGapFault = 10
            AdiCom.MaxComGapFault = 10
            AdiCom2.MaxComGapFault = 10
        End If


        'Read in kt value
        If My.Settings.kt = Nothing Then
            ' A stored kt of 0 is treated as unset and becomes 0.2.
            kt = 0.2 'defualt value
        Else
            kt = My.Settings.kt
        End If

        ' Read VisuSetting 
        If Not My.Settings.AccuCurrentMin = Nothing Then VisSettings.AccuCurrentMin = My.Settings.AccuCurrentMin
        ' Each display limit is copied only when it is nonzero. A saved 0 leaves the current value
        ' in VisSettings unchanged.
        If Not My.Settings.AccuCurrentMax = Nothing Then VisSettings.AccuCurrentMax = My.Settings.AccuCurrentMax
        If Not My.Settings.MotorCurrentMin = Nothing Then VisSettings.MotorCurrentMin = My.Settings.MotorCurrentMin
        If Not My.Settings.MotorCurrentMax = Nothing Then VisSettings.MotorCurrentMax = My.Settings.MotorCurrentMax
        If Not My.Settings.TorqueMin = Nothing Then VisSettings.TorqueMin = My.Settings.TorqueMin
        If Not My.Settings.TorqueMax = Nothing Then VisSettings.TorqueMax = My.Settings.TorqueMax
        If Not My.Settings.PowerMin = Nothing Then VisSettings.PowerMin = My.Settings.PowerMin
        If Not My.Settings.PowerMax = Nothing Then VisSettings.PowerMax = My.Settings.PowerMax
        If Not My.Settings.SpeedMin = Nothing Then VisSettings.SpeedMin = My.Settings.SpeedMin
        If Not My.Settings.SpeedMax = Nothing Then VisSettings.SpeedMax = My.Settings.SpeedMax

        If Not My.Settings.TsOffset = Nothing Then VisSettings.TsOffset = My.Settings.TsOffset
        If Not My.Settings.TsFactor = Nothing Then VisSettings.TsFactor = My.Settings.TsFactor
        If Not My.Settings.TsUnit = Nothing Then VisSettings.TsUnit = My.Settings.TsUnit

        ' The flag is copied only when True, so a saved False keeps whatever VisSettings already
        ' holds.
        If My.Settings.EnableEfficiency Then VisSettings.EnableEfficiency = My.Settings.EnableEfficiency
        If Not My.Settings.MeppDivisor = Nothing Then VisSettings.MeppDivisor = My.Settings.MeppDivisor
        If Not My.Settings.MeppMin = Nothing Then VisSettings.MeppMin = My.Settings.MeppMin
        If Not My.Settings.MeppMax = Nothing Then VisSettings.MeppMax = My.Settings.MeppMax
        ' A filter setting of zero or less falls back to 5.
        If My.Settings.EffFilter > 0 Then VisSettings.EffFilter = My.Settings.EffFilter Else VisSettings.EffFilter = 5

        ' Read in Torqe Select 
        If Not My.Settings.TorqueSelect = Nothing Then VisSettings.TorqueSelect = My.Settings.TorqueSelect Else VisSettings.TorqueSelect = "Torque_c"

        'Openor create  ADIDataList
        If Not My.Settings.Liste Is Nothing Then AdiDataList = My.Settings.Liste

        'load setings Bms FastIntervall in milliseconds
        If My.Settings.FastIntervall <> Nothing Then
            ' The fast BMS request interval in milliseconds goes to both the local field and the
            ' BMS link, with a default of 500.
            BmsFastIntervall = My.Settings.FastIntervall
            BCom.FastRequestIntervall = My.Settings.FastIntervall
        Else
            BmsFastIntervall = 500
            BCom.FastRequestIntervall = 500
        End If

        'load setings Bms values Request Request slow rate
        If My.Settings.SlowRate <> Nothing Then
            ' The fast to slow request ratio defaults to 25 when the setting is 0.
            BmsSlowRate = My.Settings.SlowRate
            BCom.FastToSlowRate = My.Settings.SlowRate
        Else
            BmsSlowRate = 25
            BCom.FastToSlowRate = 25
        End If

        ' Read Recording interval
        If My.Settings.RecordingInterval <> Nothing Then
            ' The recording interval defaults to 250 when the setting is 0.
            RecordingInterval = My.Settings.RecordingInterval
        Else
            RecordingInterval = 250
        End If

        ' Read Adi settings
        If My.Settings.AdiNenndrehzahl > 10 Then AdiNenndrehzahl = My.Settings.AdiNenndrehzahl Else AdiNenndrehzahl = 2500
        ' An exponent of 0 counts as unset and becomes 0.5.
        If My.Settings.AdiExponent <> Nothing Then AdiExponent = My.Settings.AdiExponent Else AdiExponent = 0.5
        ' The offset has no default, so 0 is accepted as a real value.
        AdiOffset = My.Settings.AdiOffset

        ' Write Adi Settings to View
        tbAdiNenn.Text = AdiNenndrehzahl.ToString("0")
        ' The text boxes show the loaded ADI values: speed with no decimals, exponent with two
        ' decimals and offset with one.
        tbAdiExp.Text = AdiExponent.ToString("0.00")
        tbAdiOffset.Text = AdiOffset.ToString("0.0")

        ' VisSettings
        SetVisMinMax()

        ' Applied after the limits have been set, using the license-checked DualChannel value.
        SetDualMode(DualChannel)

        ' Init Trace Controll
        TraceExists = False
        ' Starting with no trace sends the update routines down their reset branches until a trace
        ' is loaded.
        TraceType = TraceTypes.NoTrace

        '###### ADI TAB ############
        DgvAdi.Columns.Add("McSetpoint", "MC-Setpoint")
        ' The seven columns match the seven values stored per row in AdiDataList, in the same
        ' order.
        DgvAdi.Columns.Add("McTorque", "MC-Torque [%]")
        DgvAdi.Columns.Add("Value1", "Value1 [%]")
        DgvAdi.Columns.Add("Value2", "Value2 [%]")
        DgvAdi.Columns.Add("Value3", "Value3 [%]")
        DgvAdi.Columns.Add("Value4", "Value4 [%]")
        DgvAdi.Columns.Add("Duration", "Duration [s]")

        ' Sorting is turned off so the row order stays the same as the order of the flat list.
        For Each au As DataGridViewColumn In DgvAdi.Columns
            au.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        DgvAdi.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

        Dim k As Integer

        ' Count = Nothing compares against 0, so an empty list leaves the grid with no rows. The
        ' list holds seven values per row, for example 21 entries make 3 rows.
        If Not AdiDataList.Count = Nothing Then
            For j As Integer = 0 To (AdiDataList.Count / 7 - 1)

                ' All rows are created first so that every Item(column, row) assignment below has
                ' a cell to write to.
                DgvAdi.Rows.Add()

            Next

            For j As Integer = 0 To (AdiDataList.Count / 7 - 1)

                ' k runs through the whole list without resetting, so row j receives entries 7j to
                ' 7j+6. For example, row 2 reads entries 14 to 20.
                DgvAdi.Item(0, j).Value = AdiDataList(k)
                k = k + 1
                DgvAdi.Item(1, j).Value = AdiDataList(k)
                k = k + 1
                DgvAdi.Item(2, j).Value = AdiDataList(k)
                k = k + 1
                DgvAdi.Item(3, j).Value = AdiDataList(k)
                k = k + 1
                DgvAdi.Item(4, j).Value = AdiDataList(k)
                k = k + 1
                DgvAdi.Item(5, j).Value = AdiDataList(k)
                k = k + 1
                DgvAdi.Item(6, j).Value = AdiDataList(k)
                k = k + 1
            Next

        End If


        ' Fixed widths that fit the short headers, since header wrapping is turned off above.
        DgvAdi.RowHeadersWidth = 50
        DgvAdi.Columns(0).Width = 40
        DgvAdi.Columns(1).Width = 60
        DgvAdi.Columns(2).Width = 60
        DgvAdi.Columns(3).Width = 60
        DgvAdi.Columns(4).Width = 60
        DgvAdi.Columns(5).Width = 60
        DgvAdi.Columns(6).Width = 60


        ' initialize Trace view label
        lblTraceView2.Text = "00:00.0"

        'Init Adi Sequence
        adiSequenceMode = My.Settings.AdiSequenceMode
        ' A cycle count of 0 counts as unset and becomes 2.
        If Not My.Settings.NrOfAdiSequenceCycles = Nothing Then nrOfAdiSequenceCycles = My.Settings.NrOfAdiSequenceCycles Else nrOfAdiSequenceCycles = 2
        nudNrOfAdiCycles.Value = nrOfAdiSequenceCycles

        ' Any mode other than single or cycle selects the continuous radio button.
        If adiSequenceMode = AdiSequenceMode.SingleMode Then
            rbAdiSequenceModeSingle.Checked = True
        ElseIf adiSequenceMode = AdiSequenceMode.CycleMode Then
            rbAdiSequenceModeCycle.Checked = True
        Else
            rbAdiSequenceModeContinous.Checked = True
        End If

        'init control buttons
        UpdateControls()

        'Init Shared Model Objects first run
        AdiData = New AdiData()
        ' Empty model objects ensure the display routines have non-null data before any trace is
        ' loaded or any device data arrives.
        AdiData2 = New AdiData()
        AddData = New AdditionalData()
        AddData2 = New AdditionalData()
        CData = New ControlData()
        BmsData = New BmsData()

        ' initialize Bms graphical display
        ResetBmsView()

        'Init Indicators
        IdServerConnection.Status = Indikator.EStatus.Reset
        ' All role indicators start in the reset state until a pipe connection reports otherwise.
        IdClientConnection.Status = Indikator.EStatus.Reset
        IdServerReady.Status = Indikator.EStatus.Reset
        IdClientReady.Status = Indikator.EStatus.Reset

        ' A server shows its connection indicator and the client ready indicator, a client shows
        ' its own connection indicator, and both roles show the server ready indicator.
        IdServerConnection.Visible = _isServer
        IdServerReady.Visible = _isClient Or _isServer

        IdClientConnection.Visible = _isClient
        IdClientReady.Visible = _isServer

        ' In the server role, the local sequence start, cycle and auto trace controls are hidden.
        rbAdiSequenceModeSingle.Visible = Not _isServer
        rbAdiSequenceModeCycle.Visible = Not _isServer
        rbAdiSequenceModeContinous.Visible = Not _isServer
        nudNrOfAdiCycles.Visible = Not _isServer
        lblNrOfAdiCycles.Visible = Not _isServer
        btnAdiStart.Visible = Not _isServer
        cbAutoTrace.Visible = Not _isServer
        tbAutoTracePathAndFilename.Visible = Not _isServer
        btnSelectAutoTracePath.Visible = Not _isServer


        If _isServer Then
            ' In the server role, the ADI control tab at index 1 is opened.
            tcAdiControl.SelectedIndex = 1
        End If

        If _isClient Then
            ' A client moves its connection indicator down 35 pixels. It also forces cycle mode
            ' and disables the other two modes, so a client always runs the sequence in cycle
            ' mode.
            IdClientConnection.Location = New Point(IdClientConnection.Location.X, IdClientConnection.Location.Y + 35)
            rbAdiSequenceModeSingle.Enabled = False
            rbAdiSequenceModeCycle.Checked = True
            rbAdiSequenceModeContinous.Enabled = False
        End If

        ' Cleared first, so the label stays blank when the form is neither server nor client.
        lblPipe.Text = ""
        If _isServer Then
            ' The handlers are attached before RunAsync starts, so no connection or message event
            ' is missed. RunAsync is not awaited and keeps running until _cts is cancelled.
            _server = New PipeServer(_pipeName, AddressOf LogLine)
            AddHandler _server.ConnectionStateChanged, AddressOf Server_ConnectionStateChanged
            AddHandler _server.MessageReceived, AddressOf Server_MessageReceived

            _server.RunAsync(_cts.Token)
            LogLine("Server gestartet, wartet auf Clients...")
            lblPipe.Text = "Server"

        End If

        If _isClient Then
            ' The client follows the same pattern: handlers first, then a receive loop that is not
            ' awaited and stops when _cts is cancelled.
            _client = New PipeClient(_pipeName, AddressOf LogLine)
            AddHandler _client.ConnectionStateChanged, AddressOf Client_ConnectionStateChanged
            AddHandler _client.MessageReceived, AddressOf Client_MessageReceived

            _client.RunReceiveLoopAsync(_cts.Token)
            LogLine("Client startet, versucht Verbindung...")
            lblPipe.Text = "Client"
        End If

        If _isServer Then

            ' The server hides the Duration column of the sequence grid.
            DgvAdi.Columns(6).Visible = False
        End If


    End Sub

#End Region

End Class
