' Runs a table-driven sequence of reference values: each DgvAdi row holds a setpoint, a torque,
' four further values and a duration, and CheckAdiDataOk must accept every row before the start
' button is enabled. Starting flattens the grid into AdiDataList with seven entries per row, loads
' row 0 and arms AdiSequenceTimer. Each Elapsed calls NextAdiRow, which loads the next row and
' sets the timer to that row's duration. At the end of the list it stops in single mode, repeats
' up to a cycle count in cycle mode, or otherwise loops. As client or server it reports readiness
' and start/stop to the peer, and the server never arms its own row timer. Optional auto tracing
' is started before the sequence and exported when it stops.
Imports System.Windows
Imports System.Linq
Imports VisualControlls
Imports System.IO
Imports System.IO.MemoryMappedFiles
Imports System
Imports System.Threading
Imports AdiTrace
Imports [Shared]
Imports System.Threading.Timer
Imports System.Threading.Tasks
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports [Shared].Model
Imports System.Threading.Interlocked
Imports Portable.Licensing
Partial Public Class MainWindow
    Inherits Form

#Region "Adi-Reference"

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
    ''' <summary>
    ''' Enter clears ActiveControl, so the text box loses focus the same way tabbing out of it
    ''' would.
    ''' </summary>
    Private Sub tbAdiExp_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles tbAdiExp.PreviewKeyDown
#Enable Warning BC42105
#Enable Warning BC42105
        If e.KeyCode = Keys.Enter Then
            ActiveControl = Nothing
        End If
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
    ''' <summary>
    ''' Validates on focus loss rather than on every keystroke. A bad entry keeps the old AdiOffset,
    ''' shows an ErrorProvider message and pulls focus back to the box. Parsing uses the current
    ''' culture's number format.
    ''' </summary>
    Private Sub tbAdiOffset_Leave(sender As Object, e As EventArgs) Handles tbAdiOffset.Leave
#Enable Warning BC42105
#Enable Warning BC42105
        Dim tempOffset As Double
        If Double.TryParse(tbAdiOffset.Text, tempOffset) Then
            ' Both bounds are inclusive: "100" and "-100" are accepted, while "100.5" parses but
            ' fails here and the old offset stays in force.
            If tempOffset >= -100.0 And tempOffset <= 100.0 Then
                AdiOffset = tempOffset
                ErrorProvider1.SetError(tbAdiOffset, "")
                ' Recalculation runs only after a value has passed both checks, so the reference
                ' is never computed from a rejected offset.
                SetAdiReferenceCalc()
            Else
                ' Returning focus and selecting the text lets the user overwrite the bad value
                ' directly.
                ActiveControl = tbAdiOffset
                ErrorProvider1.SetError(tbAdiOffset, "Value must be >=-100.0 and <=100.0")
                tbAdiOffset.SelectAll()
            End If
        Else
            ActiveControl = tbAdiOffset
            ErrorProvider1.SetError(tbAdiOffset, "Value not a number")
            tbAdiOffset.SelectAll()
        End If
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
    ''' <summary>
    ''' Selecting everything on click lets a new value be typed over the old one without deleting it
    ''' first.
    ''' </summary>
    Private Sub tbAdiOffset_MouseClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles tbAdiOffset.MouseClick
#Enable Warning BC42105
#Enable Warning BC42105
        tbAdiOffset.SelectAll()
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
    ''' <summary>
    ''' Enter drops focus, which raises tbAdiOffset.Leave and so runs the range check and
    ''' recalculation above.
    ''' </summary>
    Private Sub tbAdiOffset_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles tbAdiOffset.PreviewKeyDown
#Enable Warning BC42105
#Enable Warning BC42105
        If e.KeyCode = Keys.Enter Then
            ActiveControl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Gate for starting a sequence. Only a real change has side effects: the start button is
    ''' re-evaluated and the new state is sent to the connected peer.
    ''' </summary>
    Public Property StartAdiSequenceEnabled As Boolean
        Get
            Return startAdiSequenceEnabledValue
        End Get
        Set(value As Boolean)
            ' Without this guard, repeated calls from CheckAdiDataOk would resend the same
            ' readiness message on every grid edit.
            If startAdiSequenceEnabledValue = value Then Return
            startAdiSequenceEnabledValue = value
            CheckEnableAdiStartButton()
            ' SendAsync is not awaited, so the setter returns at once and does not wait for the
            ' message to go out.
            If _server IsNot Nothing AndAlso _isServer Then
                _server.SendAsync($"Server ready: {value}", _cts.Token)
            End If
            If _client IsNot Nothing AndAlso _isClient Then
                _client.SendAsync($"Client ready: {value}", _cts.Token)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decides the start button from local readiness plus the network role. A client needs a live
    ''' connection and the server's readiness. A server needs a connected client and clientReady.
    ''' With neither role, local readiness alone is enough.
    ''' </summary>
    Private Sub CheckEnableAdiStartButton()
        If StartAdiSequenceEnabled Then
            If _isClient Then
                ' The non-short-circuit And is harmless here because the parenthesised AndAlso
                ' already protects against a null _client.
                If (_client IsNot Nothing AndAlso _client.IsConnected) And serverReady Then
                    btnAdiStart.Enabled = True
                Else
                    btnAdiStart.Enabled = False
                End If
            End If
            If _isServer Then
                If (_server IsNot Nothing AndAlso _server.IsClientConnected) And clientReady Then
                    btnAdiStart.Enabled = True
                Else
                    btnAdiStart.Enabled = False
                End If
                ' The server marks itself ready whenever local data is valid, even if the button
                ' stays off because no ready client is connected yet.
                serverReady = True
                IdServerReady.Status = Indikator.EStatus.Ok
            End If
            If Not _isClient And Not _isServer Then
                btnAdiStart.Enabled = True
            End If
        Else
            ' Losing local readiness always disables the button, and on the server it also
            ' withdraws serverReady and turns the indicator off.
            btnAdiStart.Enabled = False
            If _isServer Then
                serverReady = False
                IdServerReady.Status = Indikator.EStatus.Off
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both branches zero all six manual sliders and their text boxes. Enabling or disabling
    ''' control therefore never carries over a previous manual reference.
    ''' </summary>
    Private Sub cbEnableAdiControl_CheckedChanged(sender As Object, e As EventArgs) Handles cbEnableAdiControl.CheckedChanged
        If cbEnableAdiControl.Checked = True Then
            tcAdiControl.Enabled = True
            ' Forcing False first means a later True from CheckAdiDataOk is a real change, so the
            ' peer receives a fresh "ready: True" message.
            StartAdiSequenceEnabled = False
            tboxAdiRpm.Text = 0
            tbAdiRpm.Value = 0
            tboxAdiTorque.Text = 0
            tbAdiTorque.Value = 0
            tBoxAdiValue1.Text = 0
            tbAdiValue1.Value = 0
            tBoxAdiValue2.Text = 0
            tbAdiValue2.Value = 0
            tBoxAdiValue3.Text = 0
            tbAdiValue3.Value = 0
            tBoxAdiValue4.Text = 0
            tbAdiValue4.Value = 0
            AdiCom.EnableControl = True
            AdiCom2.EnableControl = True

            CheckAdiDataOk()
        Else
            tboxAdiRpm.Text = 0
            tbAdiRpm.Value = 0
            tboxAdiTorque.Text = 0
            tbAdiTorque.Value = 0
            tBoxAdiValue1.Text = 0
            tbAdiValue1.Value = 0
            tBoxAdiValue2.Text = 0
            tbAdiValue2.Value = 0
            tBoxAdiValue3.Text = 0
            tbAdiValue3.Value = 0
            tBoxAdiValue4.Text = 0
            tbAdiValue4.Value = 0
            tcAdiControl.Enabled = False
            AdiCom.EnableControl = False
            AdiCom2.EnableControl = False

        End If
        P22_Label.Visible = cbEnableAdiControl.Checked
        MD_P22.Visible = cbEnableAdiControl.Checked
        ' The second-channel field is shown only when dual-channel mode is on as well.
        MD_P22_1.Visible = DualChannel And cbEnableAdiControl.Checked
        MD_P22_Unit.Visible = cbEnableAdiControl.Checked
        ' Runs after every toggle, so the manual reference is refreshed with the zeroed inputs in
        ' both branches.
        SetAdiReferenceManual()
    End Sub

    ''' <summary>
    ''' Sets StartAdiSequenceEnabled from the grid contents. A single bad row disables starting,
    ''' because dataOk is never set back to True inside the loop. Auto tracing must also have a
    ''' valid path if it is selected.
    ''' </summary>
    Public Sub CheckAdiDataOk()
        Dim setpoint, torque, value1, value2, value3, value4 As Integer
        Dim duration As Double
        Dim setpointOk, torqueOk, value1Ok, value2Ok, value3Ok, value4Ok, durationOk As Boolean
        Dim dataOk As Boolean = True
        ' The loop stops at Count - 2 because the grid's last row is treated as the empty new-row
        ' line. A grid holding only that line counts as having no data.
        If DgvAdi.Rows.Count > 1 Then
            For i As Integer = 0 To DgvAdi.Rows.Count - 2
                setpointOk = False
                torqueOk = False
                value1Ok = False
                value2Ok = False
                value3Ok = False
                value4Ok = False
                durationOk = False
                ' Chained Xor is True when an odd number of the seven cells are DBNull. Such a row
                ' is rejected outright; an even count falls through to parsing, where an empty
                ' cell still fails its TryParse flag.
                If IsDBNull(DgvAdi(0, i).Value) Xor IsDBNull(DgvAdi(1, i).Value) Xor
                   IsDBNull(DgvAdi(2, i).Value) Xor IsDBNull(DgvAdi(3, i).Value) Xor
                   IsDBNull(DgvAdi(4, i).Value) Xor IsDBNull(DgvAdi(5, i).Value) Xor
                   IsDBNull(DgvAdi(6, i).Value) Then
                    dataOk = False
                Else
                    ' Each flag stays False for DBNull or Nothing cells. The parsed numbers
                    ' themselves are not reset between rows, but the flags are, so stale numbers
                    ' are never accepted.
                    If Not IsDBNull(DgvAdi(0, i).Value) AndAlso DgvAdi(0, i).Value IsNot Nothing Then
                        setpointOk = Integer.TryParse(CStr(DgvAdi(0, i).Value), setpoint)
                    End If
                    If Not IsDBNull(DgvAdi(1, i).Value) AndAlso DgvAdi(1, i).Value IsNot Nothing Then
                        torqueOk = Integer.TryParse(CStr(DgvAdi(1, i).Value), torque)
                    End If
                    If Not IsDBNull(DgvAdi(2, i).Value) AndAlso DgvAdi(2, i).Value IsNot Nothing Then
                        value1Ok = Integer.TryParse(CStr(DgvAdi(2, i).Value), value1)
                    End If
                    If Not IsDBNull(DgvAdi(3, i).Value) AndAlso DgvAdi(3, i).Value IsNot Nothing Then
                        value2Ok = Integer.TryParse(CStr(DgvAdi(3, i).Value), value2)
                    End If
                    If Not IsDBNull(DgvAdi(4, i).Value) AndAlso DgvAdi(4, i).Value IsNot Nothing Then
                        value3Ok = Integer.TryParse(CStr(DgvAdi(4, i).Value), value3)
                    End If
                    If Not IsDBNull(DgvAdi(5, i).Value) AndAlso DgvAdi(5, i).Value IsNot Nothing Then
                        value4Ok = Integer.TryParse(CStr(DgvAdi(5, i).Value), value4)
                    End If
                    If Not IsDBNull(DgvAdi(6, i).Value) AndAlso DgvAdi(6, i).Value IsNot Nothing Then
                        durationOk = Double.TryParse(CStr(DgvAdi(6, i).Value), duration)
                    End If
                    ' And binds tighter than OrElse, so the duration test is evaluated only when
                    ' not acting as server. The server accepts any duration but still range-checks
                    ' the six values: setpoint 0..AdiSetpointMax and the others 0..100.
                    If Not (setpointOk AndAlso setpoint >= 0 AndAlso setpoint <= AdiSetpointMax AndAlso
                            torqueOk AndAlso torque >= 0 AndAlso torque <= 100 AndAlso
                            value1Ok AndAlso value1 >= 0 AndAlso value1 <= 100 AndAlso
                            value2Ok AndAlso value2 >= 0 AndAlso value2 <= 100 AndAlso
                            value3Ok AndAlso value3 >= 0 AndAlso value3 <= 100 AndAlso
                            value4Ok AndAlso value4 >= 0 AndAlso value4 <= 100) OrElse
                       (Not (durationOk AndAlso duration >= AdiDurationMin) OrElse duration > AdiDurationMax) And Not _isServer Then
                        dataOk = False
                    End If
                End If
            Next
        Else
            StartAdiSequenceEnabled = False
            Return
        End If
        ' Example: valid rows with auto trace checked but autoTracePathOk False still disable
        ' starting. With auto trace unchecked, valid rows alone are enough.
        If dataOk And (cbAutoTrace.Checked And autoTracePathOk Or Not cbAutoTrace.Checked) Then
            StartAdiSequenceEnabled = True
        Else
            StartAdiSequenceEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Counts the digits after the decimal separator. The number is converted to text and reversed,
    ''' so the separator's index equals the digit count.
    ''' </summary>
    Public Function NachkommastellenAnzahl(Zahl As Double) As Integer
        Dim reversedNumber As String
        Dim position As Integer
        ' The separator comes from the application culture, so "." and "," cultures are both
        ' handled.
        Dim separator As String = My.Application.Culture.NumberFormat.NumberDecimalSeparator.ToString()
        reversedNumber = Convert.ToString(Zahl)
        reversedNumber = StrReverse(reversedNumber)
        position = reversedNumber.IndexOf(separator)
        ' Example: 12.345 becomes "12.345", reversed "543.21", and the separator is at index 3,
        ' giving 3. Whole numbers have no separator, IndexOf returns -1, and the result is clamped
        ' to 0.
        If position < 0 Then position = 0
        Return position
    End Function

    ''' <summary>
    ''' Flattens the grid into AdiDataList as consecutive groups of seven raw cell values in column
    ''' order. Row r's setpoint therefore sits at r*7, its torque at r*7+1, and its duration at
    ''' r*7+6, the layout NextAdiRow and StartAdiSequence index into.
    ''' </summary>
    Private Sub GetDataFromDGV()
        AdiDataList.Clear()
        For i As Integer = 0 To DgvAdi.Rows.Count - 2
            ' The comparison is True when the total number of DBNull cells among the seven is
            ' even, zero included.
            If (IsDBNull(DgvAdi(0, i).Value) Xor IsDBNull(DgvAdi(1, i).Value) Xor
                IsDBNull(DgvAdi(2, i).Value) Xor IsDBNull(DgvAdi(3, i).Value) Xor
                IsDBNull(DgvAdi(4, i).Value) Xor IsDBNull(DgvAdi(5, i).Value)) = IsDBNull(DgvAdi(6, i).Value) Then
                ' A row whose cells are Nothing adds no entries at all, so the list then holds
                ' fewer than seven entries per grid row. On the server the duration cell may be
                ' Nothing.
                If DgvAdi(0, i).Value IsNot Nothing AndAlso DgvAdi(1, i).Value IsNot Nothing AndAlso
                   DgvAdi(2, i).Value IsNot Nothing AndAlso DgvAdi(3, i).Value IsNot Nothing AndAlso
                   DgvAdi(4, i).Value IsNot Nothing AndAlso DgvAdi(5, i).Value IsNot Nothing AndAlso
                   (DgvAdi(6, i).Value IsNot Nothing Or _isServer) Then
                    ' Cell objects are stored unconverted; conversion with CInt happens only when
                    ' a row is loaded.
                    AdiDataList.Add(DgvAdi(0, i).Value)
                    AdiDataList.Add(DgvAdi(1, i).Value)
                    AdiDataList.Add(DgvAdi(2, i).Value)
                    AdiDataList.Add(DgvAdi(3, i).Value)
                    AdiDataList.Add(DgvAdi(4, i).Value)
                    AdiDataList.Add(DgvAdi(5, i).Value)
                    AdiDataList.Add(DgvAdi(6, i).Value)
                End If
            Else
                ' Rows with an odd number of DBNull cells become seven zeros, keeping the
                ' seven-per-row layout.
                AdiDataList.Add(0)
                AdiDataList.Add(0)
                AdiDataList.Add(0)
                AdiDataList.Add(0)
                AdiDataList.Add(0)
                AdiDataList.Add(0)
                AdiDataList.Add(0)
            End If
        Next
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
    ''' <summary>
    ''' Paints a 1-based row number, centred in gray, into the row header of each painted row.
    ''' </summary>
    Private Sub DgvAdi_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DgvAdi.RowPostPaint
#Enable Warning BC42105
#Enable Warning BC42105
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        Dim rowNumber As String = (e.RowIndex + 1).ToString()
        ' Font, StringFormat and brush are created and disposed on every paint, so no GDI objects
        ' outlive the call.
        Dim centerFormat As New Font("Tahoma", 7, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Dim format = New StringFormat()
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        Dim headerBrush As New SolidBrush(Color.Gray)
        Dim rect As New Rectangle(e.RowBounds.Left, e.RowBounds.Top, grid.RowHeadersWidth, e.RowBounds.Height)
        e.Graphics.DrawString(rowNumber, centerFormat, headerBrush, rect, format)
        centerFormat.Dispose()
        format.Dispose()
        headerBrush.Dispose()
    End Sub


    ''' <summary>
    ''' Parameterless wrapper that the AdiStop delegate points to, so NextAdiRow can run
    ''' StopAdiSequence through Invoke.
    ''' </summary>
    Private Sub AdiStopSequence()
        StopAdiSequence()
    End Sub
    ''' <summary>
    ''' Target of the AdiDvgScroll delegate: makes the given row the first visible grid row.
    ''' </summary>
    Private Sub AdiDvgScrollDelegate(Index As Integer)
        DgvAdi.FirstDisplayedScrollingRowIndex = Index
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42019 ' In Inline-Lambdaausdruck ist der Delegaterückgabetyp "Sub" nicht mit dem Rückgabetyp "Task" kompatibel.
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42108 ' Funktion gibt auf nicht alle Codepfade einen Wert zurück
    ''' <summary>
    ''' Fires when the current row's duration has elapsed. All row switching happens in NextAdiRow.
    ''' </summary>
    Private Sub AdiSequenceTick() Handles AdiSequenceTimer.Elapsed
#Enable Warning BC42105
#Enable Warning BC42019
#Enable Warning BC42105
#Enable Warning BC42108
        NextAdiRow()
    End Sub


    ''' <summary>
    ''' Advances the running sequence. AdiSequenceIndex always points at the next row to load,
    ''' because every load increments it afterwards, so the row being left is AdiSequenceIndex - 1.
    ''' </summary>
    Private Sub NextAdiRow()
        Dim AdiDvgScroll As New AdiDvgScroll(AddressOf AdiDvgScrollDelegate)
        ' Index of the last row at least partly visible; for example, first displayed row 0 with
        ' 10 rows visible gives 9.
        Dim RowCount As Integer = DgvAdi.FirstDisplayedScrollingRowIndex + DgvAdi.DisplayedRowCount(True) - 1
        ' The timer is stopped and the stopwatch cleared before switching, so no second Elapsed
        ' can arrive while the new row and interval are being set.
        AdiSequenceTimer.Enabled = False
        AdiStopWatch.Reset()
        ' Count / 7 is the number of flattened rows; with 21 entries, indices 0..2 are still
        ' loadable.
        If AdiSequenceIndex < (AdiDataList.Count / 7) Then

            AdiMCSetpoint = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 0))
            AdiMCTorque = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 1))
            AdiValue1 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 2))
            AdiValue2 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 3))
            AdiValue3 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 4))
            AdiValue4 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 5))
            If _isServer = False Then
                ' The interval is the row's duration multiplied by AdiSetpointMax; for example, a
                ' duration of 2 gives 2 × AdiSetpointMax. The server keeps its interval unchanged.
                AdiSequenceTimer.Interval = AdiDataList.Item(AdiSequenceIndex * 7 + 6) * AdiSetpointMax
                Debug.WriteLine("Timer active: " & AdiSequenceTimer.Interval.ToString)
            End If


            SetAdiReferenceSequence()
            ' Deselecting the previous row keeps exactly one row highlighted as the active one.
            DgvAdi.Rows(AdiSequenceIndex - 1).Selected = False

            ' Scrolls when the new row is at or beyond either edge of the visible area. With rows
            ' 0..9 visible, loading row 9 satisfies 9 > 8, so row 9 becomes the first visible row.
            If AdiSequenceIndex < (DgvAdi.FirstDisplayedScrollingRowIndex + 1) Or AdiSequenceIndex > (RowCount - 1) Then
                Invoke(AdiDvgScroll, AdiSequenceIndex)
            End If

            DgvAdi.Rows(AdiSequenceIndex).Selected = True
            AdiSequenceIndex += 1
            ' Only a non-server instance restarts its own timer and countdown.
            If _isServer = False Then
                AdiSequenceTimer.Enabled = True
                AdiStopWatch.Start()
                Invoke(AdiURT)
            End If
        Else
            ' End of the list in single mode: auto trace is asked to stop and the sequence is shut
            ' down through StopAdiSequence on the form's thread.
            If adiSequenceMode = AdiSequenceMode.SingleMode Then
                If cbAutoTrace.Checked Then
                    autoTraceStopRequest = True
                End If
                AdiSequenceActive = False
                AdiStopWatch.Reset()
                TimerRemainingAdiTime.Enabled = False
                Dim AdiStopSub As New AdiStop(AddressOf AdiStopSequence)
                Invoke(AdiStopSub)
            ElseIf adiSequenceMode = AdiSequenceMode.CycleMode Then
                ' The cycle counter starts at 1 in StartAdiSequence. With nrOfAdiSequenceCycles =
                ' 3, passes 1, 2 and 3 run, and the counter then reaches 4 > 3 and stops.
                currentAdiSequenceCycle += 1
                If currentAdiSequenceCycle > nrOfAdiSequenceCycles Then
                    If cbAutoTrace.Checked Then
                        autoTraceStopRequest = True
                    End If
                    AdiSequenceActive = False
                    AdiStopWatch.Reset()
                    TimerRemainingAdiTime.Enabled = False
                    Dim AdiStopSub As New AdiStop(AddressOf AdiStopSequence)
                    Invoke(AdiStopSub)
                Else
                    ' A further cycle restarts at row 0 with the same loading steps as
                    ' StartAdiSequence. The index ends at 1 again, so the next tick loads row 1.
                    DgvAdi.Rows(AdiSequenceIndex - 1).Selected = False
                    AdiSequenceIndex = 0
                    AdiMCSetpoint = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 0))
                    AdiMCTorque = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 1))
                    AdiValue1 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 2))
                    AdiValue2 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 3))
                    AdiValue3 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 4))
                    AdiValue4 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 5))

                    If _isServer = False Then
                        AdiSequenceTimer.Interval = AdiDataList.Item(AdiSequenceIndex * 7 + 6) * AdiSetpointMax
                    End If

                    ' Only in cycle mode does a client tell the peer that the list restarted.
                    If _isClient Then
                        _client.SendAsync("next Row", _cts.Token)
                    End If
                    SetAdiReferenceSequence()

                    Invoke(AdiDvgScroll, AdiSequenceIndex)
                    DgvAdi.Rows(AdiSequenceIndex).Selected = True
                    AdiSequenceIndex += 1
                    Invoke(AdiURC)
                    If _isServer = False Then
                        AdiSequenceTimer.Enabled = True
                        AdiStopWatch.Start()
                    End If
                End If

            Else
                ' In continuous mode the list restarts at row 0 with no end condition; only
                ' StopAdiSequence ends it.
                DgvAdi.Rows(AdiSequenceIndex - 1).Selected = False
                AdiSequenceIndex = 0
                AdiMCSetpoint = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 0))
                AdiMCTorque = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 1))
                AdiValue1 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 2))
                AdiValue2 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 3))
                AdiValue3 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 4))
                AdiValue4 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 5))

                If _isServer = False Then
                    AdiSequenceTimer.Interval = AdiDataList.Item(AdiSequenceIndex * 7 + 6) * AdiSetpointMax
                End If

                SetAdiReferenceSequence()

                Invoke(AdiDvgScroll, AdiSequenceIndex)

                DgvAdi.Rows(AdiSequenceIndex).Selected = True
                AdiSequenceIndex += 1

                If _isServer = False Then
                    AdiSequenceTimer.Enabled = True
                    AdiStopWatch.Start()
                End If
            End If

        End If
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42019 ' In Inline-Lambdaausdruck ist der Delegaterückgabetyp "Sub" nicht mit dem Rückgabetyp "Task" kompatibel.
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42108 ' Funktion gibt auf nicht alle Codepfade einen Wert zurück
    ''' <summary>
    ''' Periodic tick while a sequence runs; it only triggers the remaining-time display through
    ''' Invoke.
    ''' </summary>
    Private Sub RemainingAdiTimeTick() Handles TimerRemainingAdiTime.Tick
#Enable Warning BC42105
#Enable Warning BC42019
#Enable Warning BC42105
#Enable Warning BC42108
        If Me Is Nothing Then Return
        Invoke(AdiURT)
    End Sub

    ''' <summary>
    ''' The remaining time is the row interval minus the stopwatch time, divided by AdiDurationMax.
    ''' It can go below zero if the stopwatch runs past the interval.
    ''' </summary>
    Private Sub AdiUpdateRemainingTimeSub()
        Dim RemainingTime_ms As Integer = CInt(AdiSequenceTimer.Interval - AdiStopWatch.ElapsedMilliseconds)
        ' CInt rounds to the nearest integer, with halves going to the even number, so the label
        ' shows a rounded value rather than a truncated one.
        Dim RemainingTime_s As Integer = CInt(RemainingTime_ms / AdiDurationMax)
        lblRemainingTime.Text = RemainingTime_s
    End Sub

    ''' <summary>
    ''' Shows progress as "current / total", for example "2 / 5".
    ''' </summary>
    Private Sub AdiUpdateCyclesSub()
        lblAdiCycles.Text = $"{ currentAdiSequenceCycle } / { nrOfAdiSequenceCycles }"
    End Sub

#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
#Disable Warning BC42105 ' Funktion gibt auf nicht alle Pfade einen Wert zurück
    ''' <summary>
    ''' The same button starts or stops a sequence, depending on AdiSequenceActive.
    ''' </summary>
    Private Sub btnAdiStart_Click(sender As Object, e As EventArgs) Handles btnAdiStart.Click
#Enable Warning BC42105
#Enable Warning BC42105
        If Not AdiSequenceActive Then
            PreStartAdiSequence()
        Else
            PreStopAdiSequence()
        End If
    End Sub

    ''' <summary>
    ''' With auto trace on, a trace is always started before the sequence. An invalid path only
    ''' shows a message and nothing starts. Without auto trace the sequence starts directly.
    ''' </summary>
    Private Sub PreStartAdiSequence()
        If cbAutoTrace.Checked Then
            If autoTracePathOk Then
                ' For a new file, the trace counters and saved name are reset, so the trace starts
                ' empty.
                If Not File.Exists(tbAutoTracePathAndFilename.Text) Then
                    TraceExists = False
                    SavedTraceName = ""
                    TraceCounter = 0
                    AdiTraceCounter1 = 0
                    AdiTraceCounter2 = 0
                    BmsTraceCounter = 0
                    StartTrace()
                    StartAdiSequence()

                Else
                    If Not LanguageUS Then
                        DialogResult = MessageBox.Show("Soll das exsistierende Tracefile überschrieben werden?" & vbNewLine &
                                                   "Ja = Überschreiben, Nein = Daten anhängen", "Tracefile schon vorhanden",
                                              MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Else
                        DialogResult = MessageBox.Show("Should the existing trace file be overwritten?" & vbNewLine &
                                                       "Yes = Overwrite, No = Append data", "Tracefile already exists",
                                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    End If
                    ' "No" keeps the existing counters and starts tracing so data is appended.
                    ' "Yes" resets them as for a new file.
                    If DialogResult = DialogResult.No Then
                        StartTrace()
                        StartAdiSequence()
                    Else
                        TraceExists = False
                        SavedTraceName = ""
                        TraceCounter = 0
                        AdiTraceCounter1 = 0
                        AdiTraceCounter2 = 0
                        BmsTraceCounter = 0
                        StartTrace()
                        StartAdiSequence()

                    End If

                End If

            Else
                ' The message is shown in German unless LanguageUS is set; the sequence is not
                ' started.
                If Not LanguageUS Then
                    MessageBox.Show("Dateiname oder Pfad des Tracefiles nicht gültig!")
                Else
                    MessageBox.Show("File name or path of the trace file not valid!")
                End If
            End If
        Else
            StartAdiSequence()
        End If
    End Sub

    Private Sub PreStopAdiSequence()
        ' StopAdiSequence stops and exports the auto trace (AutoTraceStop).
        StopAdiSequence()
    End Sub


    ''' <summary>
    ''' Starts from row 0. It relies on CheckAdiDataOk having enabled the button, since at least
    ''' seven list entries must exist for the reads below.
    ''' </summary>
    Private Sub StartAdiSequence()
        If _isClient Then
            _client.SendAsync("Start Sequence", _cts.Token)
        End If

        ' The list is rebuilt from the grid at every start, so edits made while stopped take
        ' effect.
        GetDataFromDGV()

        AdiSequenceActive = True
        btnAdiStart.Text = "Stop"
        DgvAdi.Enabled = False
        currentAdiSequenceCycle = 1
        AdiSequenceIndex = 0

        ' Row 0 is scrolled into view directly, without Invoke, because this is reached from the
        ' button click.
        DgvAdi.FirstDisplayedScrollingRowIndex = AdiSequenceIndex

        AdiMCSetpoint = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 0))
        AdiMCTorque = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 1))
        AdiValue1 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 2))
        AdiValue2 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 3))
        AdiValue3 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 4))
        AdiValue4 = CInt(AdiDataList.Item(AdiSequenceIndex * 7 + 5))

        SetAdiReferenceSequence()

        ' Only a non-server instance arms its row timer and countdown; the server moves on only
        ' when NextAdiRow is called.
        If _isServer = False Then
            AdiSequenceTimer.Interval = AdiDataList.Item(AdiSequenceIndex * 7 + 6) * AdiSetpointMax
            AdiSequenceTimer.Enabled = True
            TimerRemainingAdiTime.Enabled = True
            ' Initial countdown text, computed from the row interval in the same way as
            ' AdiUpdateRemainingTimeSub.
            lblRemainingTime.Text = CInt(AdiSequenceTimer.Interval / AdiDurationMax)
            lblRemainingTime.Visible = Not _isServer
        End If

        ' Clears the grid's default cell selection so only the active row appears highlighted.
        DgvAdi.CurrentCell.Selected = False
        DgvAdi.Rows(AdiSequenceIndex).Selected = True
        ' Incremented here so the first timer tick loads row 1 and deselects row 0.
        AdiSequenceIndex += 1
        lblRT.Visible = Not _isServer
        lblAdiSequenceRunning.Visible = True
        If adiSequenceMode = AdiSequenceMode.CycleMode Then
            lblAdiC.Visible = Not _isServer
            lblAdiCycles.Visible = Not _isServer
        End If
        ' Trace and mode settings are locked so they cannot change during a run; StopAdiSequence
        ' unlocks them.
        cbAutoTrace.Enabled = False
        rbAdiSequenceModeContinous.Enabled = False
        rbAdiSequenceModeCycle.Enabled = False
        rbAdiSequenceModeSingle.Enabled = False
        nudNrOfAdiCycles.Enabled = False
        Invoke(AdiURC)
        AdiStopWatch.Start()

    End Sub

    ''' <summary>
    ''' Runs only when auto trace is selected: it stops tracing, exports to the chosen path and
    ''' records that file as the saved trace.
    ''' </summary>
    Private Sub AutoTraceStop()
        If cbAutoTrace.Checked Then
            TraceStop()
            TraceExport(tbAutoTracePathAndFilename.Text)
            SavedTraceName = tbAutoTracePathAndFilename.Text
            TraceSaved = True
        End If
    End Sub

    ''' <summary>
    ''' Single shutdown path, used both for the Stop button and for the natural end of a sequence.
    ''' The trace is exported before the reference is changed.
    ''' </summary>
    Private Sub StopAdiSequence()
        If _isClient Then
            _client.SendAsync("Stop Sequence", _cts.Token)
        End If
        AutoTraceStop()
        ' Only setpoint and torque are zeroed before the reference is sent again; the four other
        ' values keep their last row's contents.
        AdiMCSetpoint = 0
        AdiMCTorque = 0
        AdiSequenceTimer.Enabled = False
        TimerRemainingAdiTime.Enabled = False
        AdiStopWatch.Reset()
        SetAdiReferenceSequence()
        ' AdiSequenceIndex - 1 is the last row loaded, which is the one still highlighted.
        DgvAdi.Rows(AdiSequenceIndex - 1).Selected = False
        AdiSequenceActive = False
        btnAdiStart.Text = "Start"
        DgvAdi.Enabled = True
        lblAdiSequenceRunning.Visible = False
        lblRT.Visible = False
        lblRemainingTime.Visible = False
        lblAdiC.Visible = False
        lblAdiCycles.Visible = False
        cbAutoTrace.Enabled = True
        rbAdiSequenceModeContinous.Enabled = True
        rbAdiSequenceModeCycle.Enabled = True
        rbAdiSequenceModeSingle.Enabled = True
        ' The cycle-count field is unlocked only in cycle mode.
        If adiSequenceMode = AdiSequenceMode.CycleMode Then
            nudNrOfAdiCycles.Enabled = True
        End If
    End Sub

#End Region

End Class
