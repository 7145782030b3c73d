' Manages the ADI step table, a DataGridView whose seven columns hold a setpoint, a torque, four
' values and a duration. Cell edits are range-checked. The table is saved to and loaded from a
' semicolon CSV file through two BackgroundWorkers. The current reference values are copied into
' AdiCom, and into AdiCom2 when dual channel is on, in one of three ways: from the controls, from
' the sequence fields, or from a speed-dependent torque formula. Saving and loading share the form
' fields for the file name, sbAdiCSV and AdiSequenceData, and the click handlers fill these before
' RunWorkerAsync starts the worker. The same form part also validates the auto-trace CSV path,
' switches the language menu, shows trace errors, throttles recording by elapsed time and drives
' the serial monitor console.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.ComponentModel
Imports System.Windows.Forms

Imports AdiTrace
Imports [Shared]
Imports MotorController
Imports System.Math

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts the auto-trace target only if it names a .csv file inside a directory that already
    ''' exists. For example, "C:\logs\run.csv" passes when C:\logs exists, while "run.csv" fails
    ''' because it has no directory part. The file itself need not exist yet.
    ''' </summary>
    Private Function CheckAutoTracePath() As Boolean
        Dim fullPath As String = tbAutoTracePathAndFilename.Text
        Dim invalidPathChars As Char() = Path.GetInvalidPathChars()
        Dim invalidFileChars As Char() = Path.GetInvalidFileNameChars()

        ' Prüfen auf null oder leere oder Whitespace
        If String.IsNullOrWhiteSpace(fullPath) Then
            Return False
        End If

        Try
            ' Prüfen auf illegale Zeichen
            Dim dir As String = Path.GetDirectoryName(fullPath)            ' Path → Verzeichnis extrahieren
            Dim file As String = Path.GetFileName(fullPath)                ' Path → Filename extrahieren
            Dim extension = Path.GetExtension(file)                        ' Path → Dateiname → Extension extrahieren

            ' Verzeichnis oder Pfad leer?
            If String.IsNullOrEmpty(dir) OrElse String.IsNullOrEmpty(file) Then
                Return False
            End If

            ' Dateinamen auf gültige Zeichen prüfen
            If file.IndexOfAny(invalidFileChars) >= 0 Then
                Return False
            End If

            ' Pfad auf gültige Zeichen prüfen
            If dir.IndexOfAny(invalidPathChars) >= 0 Then
                Return False
            End If

            ' Dateiendung prüfen
            If extension <> ".csv" Then
                Return False
            End If

            ' Existentes Verzeichnis prüfen
            If Not Directory.Exists(dir) Then
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub tbAutoTracePathAndFilename_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAutoTracePathAndFilename.TextChanged
        ' Runs on every keystroke, so the stored flag always matches the current text before
        ' CheckAdiDataOk re-evaluates the overall ADI readiness.
        autoTracePathOk = CheckAutoTracePath()
        CheckAdiDataOk()
    End Sub

#Region "ADI"

    ''' <summary>
    ''' Starting the sequence is blocked as soon as any cell enters edit mode. It can only come back
    ''' through CheckAdiDataOk, which runs after a cell has been validated.
    ''' </summary>
    Private Sub DgvAdi_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DgvAdi.CellBeginEdit
        StartAdiSequenceEnabled = False
    End Sub

    Private Sub DgvAdi_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles DgvAdi.CellValidated
        CheckAdiDataOk()
    End Sub

    ''' <summary>
    ''' Range-checks each committed cell by column index. Setting e.Cancel keeps the user in the
    ''' cell until the value is valid, and lblAdiInfo shows the reason or is cleared on success.
    ''' </summary>
    Private Sub DgvAdi_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DgvAdi.CellValidating
        If DgvAdi.Rows(e.RowIndex).IsNewRow Then Return ' Spalten bei eienr neuen Zeile nicht auf e.Cancle checken!!

        Dim IntValue As Integer
        Dim IntDoubleValue As Double


        ' Column 0 is the setpoint (0 to AdiSetpointMax), columns 1 to 5 are integers from 0 to
        ' 100, and column 6 is the duration. A value such as "12.0" fails Integer.TryParse and is
        ' rejected in the integer columns.
        Select Case e.ColumnIndex
            Case 0
                If Integer.TryParse(e.FormattedValue.ToString(), IntValue) Then
                    If IntValue < 0 Then
                        lblAdiInfo.Text = "MC-Setpoint < " & 0.ToString
                        e.Cancel = True
                    ElseIf IntValue > AdiSetpointMax Then
                        lblAdiInfo.Text = "MC-Setpoint > " & AdiSetpointMax.ToString
                        e.Cancel = True
                    Else
                        lblAdiInfo.Text = ""
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
            Case 1
                If Integer.TryParse(e.FormattedValue.ToString(), IntValue) Then
                    If IntValue < 0 Then
                        lblAdiInfo.Text = "MC-Tourque < " & 0.ToString
                        e.Cancel = True
                    ElseIf IntValue > 100 Then
                        lblAdiInfo.Text = "MC-Tourque > " & (CInt(100)).ToString
                        e.Cancel = True
                    Else
                        lblAdiInfo.Text = ""
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
            Case 2
                If Integer.TryParse(e.FormattedValue.ToString(), IntValue) Then
                    If IntValue < 0 Then
                        lblAdiInfo.Text = "Value1 < " & 0.ToString
                        e.Cancel = True
                    ElseIf IntValue > 100 Then
                        lblAdiInfo.Text = "Value1 > " & (CInt(100)).ToString
                        e.Cancel = True
                    Else
                        lblAdiInfo.Text = ""
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
            Case 3
                If Integer.TryParse(e.FormattedValue.ToString(), IntValue) Then
                    If IntValue < 0 Then
                        lblAdiInfo.Text = "Value2 < " & 0.ToString
                        e.Cancel = True
                    ElseIf IntValue > 100 Then
                        lblAdiInfo.Text = "Value2 > " & (CInt(100)).ToString
                        e.Cancel = True
                    Else
                        lblAdiInfo.Text = ""
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
            Case 4
                If Integer.TryParse(e.FormattedValue.ToString(), IntValue) Then
                    If IntValue < 0 Then
                        lblAdiInfo.Text = "Value3 < " & 0.ToString
                        e.Cancel = True
                    ElseIf IntValue > 100 Then
                        lblAdiInfo.Text = "Value3 > " & (CInt(100)).ToString
                        e.Cancel = True
                    Else
                        lblAdiInfo.Text = ""
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
            Case 5
                If Integer.TryParse(e.FormattedValue.ToString(), IntValue) Then
                    If IntValue < 0 Then
                        lblAdiInfo.Text = "Value4 < " & 0.ToString
                        e.Cancel = True
                    ElseIf IntValue > 100 Then
                        lblAdiInfo.Text = "Value4 > " & (CInt(100)).ToString
                        e.Cancel = True
                    Else
                        lblAdiInfo.Text = ""
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
            Case 6
                ' Double.TryParse uses the current culture, so the decimal separator the user must
                ' type depends on the system locale.
                If Double.TryParse(e.FormattedValue.ToString(), IntDoubleValue) Then
                    ' A duration whose decimal-place count, as reported by NachkommastellenAnzahl,
                    ' is above one is refused before the min/max test. Only values that pass it
                    ' are compared with AdiDurationMin and AdiDurationMax.
                    If NachkommastellenAnzahl(IntDoubleValue) > 1 Then
                        If Not LanguageUS Then lblAdiInfo.Text = CStr("Anzahl der Nachkommastellen ist auf eine begrenzt") Else lblAdiInfo.Text = CStr("Number of decimal place must be only one")
                        e.Cancel = True
                    Else
                        If IntDoubleValue < AdiDurationMin Then
                            lblAdiInfo.Text = "Duration < " & AdiDurationMin.ToString
                            e.Cancel = True
                        ElseIf IntDoubleValue > AdiDurationMax Then
                            lblAdiInfo.Text = "Duration > " & (AdiDurationMax).ToString
                            e.Cancel = True
                        Else
                            lblAdiInfo.Text = ""
                        End If
                    End If
                Else
                    e.Cancel = True
                    If Not LanguageUS Then lblAdiInfo.Text = CStr("kein gültiger Wert") Else lblAdiInfo.Text = CStr("no valid Data")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Copies the six manual control values into AdiCom. Nothing is written unless the first
    ''' channel's communication is active, and AdiCom2 gets identical values only when DualChannel
    ''' is set.
    ''' </summary>
    Private Sub SetAdiReferenceManual()
        Dim ModeString As String
        If AdiCom.ComActive Then
            ' CUShort and CByte throw OverflowException for values outside 0..65535 and 0..255, so
            ' the controls' ranges must stay within these limits.
            AdiCom.SpeedReference = CUShort(tbAdiRpm.Value)
            AdiCom.TorqueReference = CByte(tbAdiTorque.Value)
            AdiCom.Value1 = CByte(tbAdiValue1.Value)
            AdiCom.Value2 = CByte(tbAdiValue2.Value)
            AdiCom.Value3 = CByte(tbAdiValue3.Value)
            AdiCom.Value4 = CByte(tbAdiValue4.Value)
            ModeString = ">Manual;" & AdiCom.SpeedReference & ";" & AdiCom.TorqueReference & ";" & AdiCom.Value1 & ";" & AdiCom.Value2 & ";" & AdiCom.Value3 & ";" & AdiCom.Value4

            ' The second channel is only updated inside the AdiCom.ComActive branch, so it depends
            ' on the first channel being active.
            If DualChannel Then
                AdiCom2.SpeedReference = CUShort(tbAdiRpm.Value)
                AdiCom2.TorqueReference = CByte(tbAdiTorque.Value)
                AdiCom2.Value1 = CByte(tbAdiValue1.Value)
                AdiCom2.Value2 = CByte(tbAdiValue2.Value)
                AdiCom2.Value3 = CByte(tbAdiValue3.Value)
                AdiCom2.Value4 = CByte(tbAdiValue4.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same copy as the manual mode, but the values come from the AdiMC* and AdiValue* fields
    ''' instead of the controls.
    ''' </summary>
    Private Sub SetAdiReferenceSequence()
        Dim ModeString As String
        If AdiCom.ComActive Then
            ' CByte and CUShort round a fractional Double to the nearest integer, with .5 going to
            ' the even neighbour. A torque of 42.5 becomes 42.
            AdiCom.SpeedReference = CUShort(AdiMCSetpoint)
            AdiCom.TorqueReference = CByte(AdiMCTorque)
            AdiCom.Value1 = CByte(AdiValue1)
            AdiCom.Value2 = CByte(AdiValue2)
            AdiCom.Value3 = CByte(AdiValue3)
            AdiCom.Value4 = CByte(AdiValue4)
            ModeString = ">Sequence;" & AdiCom.SpeedReference & ";" & AdiCom.TorqueReference & ";" & AdiCom.Value1 & ";" & AdiCom.Value2 & ";" & AdiCom.Value3 & ";" & AdiCom.Value4

            If DualChannel Then
                AdiCom2.SpeedReference = CUShort(AdiMCSetpoint)
                AdiCom2.TorqueReference = CByte(AdiMCTorque)
                AdiCom2.Value1 = CByte(AdiValue1)
                AdiCom2.Value2 = CByte(AdiValue2)
                AdiCom2.Value3 = CByte(AdiValue3)
                AdiCom2.Value4 = CByte(AdiValue4)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Speed and the four values come from the controls, while torque is computed separately for
    ''' each channel from that channel's measured motor speed. This lets the two channels get
    ''' different torque references.
    ''' </summary>
    Private Sub SetAdiReferenceCalc()
        Dim ModeString, Channel2String As String
        If AdiCom.ComActive Then
            Dim Mi, n As Double
            AdiCom.SpeedReference = CUShort(tbAdiRpm.Value)
            ' Torque in percent is (rpm / AdiNenndrehzahl) ^ AdiExponent * 100 + AdiOffset. For
            ' example, with rpm 1500, AdiNenndrehzahl 3000, exponent 2 and offset 5 the result is
            ' 0.25 * 100 + 5 = 30.
            Mi = (AdiData.P09_MotorRpm / AdiNenndrehzahl) ^ AdiExponent * 100 + AdiOffset
            ' Clamping to 0..100 keeps CByte below from overflowing and limits the torque
            ' reference to a percentage. The label is set after the clamp, so it shows the value
            ' actually sent.
            If Mi < 0 Then Mi = 0
            If Mi > 100 Then Mi = 100
            lblAdiTorque.Text = Mi.ToString("0")
            AdiCom.TorqueReference = CByte(Mi)
            AdiCom.Value1 = CByte(tbAdiValue1.Value)
            AdiCom.Value2 = CByte(tbAdiValue2.Value)
            AdiCom.Value3 = CByte(tbAdiValue3.Value)
            AdiCom.Value4 = CByte(tbAdiValue4.Value)
            ModeString = ">Calc;" & AdiCom.SpeedReference & ";" & AdiCom.TorqueReference & ";" & AdiCom.Value1 & ";" & AdiCom.Value2 & ";" & AdiCom.Value3 & ";" & AdiCom.Value4

            If DualChannel Then
                ' Uses AdiData2's speed, so channel 2 follows its own motor but with the same
                ' rated speed, exponent and offset as channel 1.
                n = (AdiData2.P09_MotorRpm / AdiNenndrehzahl) ^ AdiExponent * 100 + AdiOffset
                If n < 0 Then n = 0
                If n > 100 Then n = 100
                AdiCom2.SpeedReference = CUShort(tbAdiRpm.Value)
                AdiCom2.TorqueReference = CByte(n)
                AdiCom2.Value1 = CByte(tbAdiValue1.Value)
                AdiCom2.Value2 = CByte(tbAdiValue2.Value)
                AdiCom2.Value3 = CByte(tbAdiValue3.Value)
                AdiCom2.Value4 = CByte(tbAdiValue4.Value)
                Channel2String = ">Calc2;" & AdiCom2.SpeedReference & ";" & AdiCom2.TorqueReference & ";" & AdiCom2.Value1 & ";" & AdiCom2.Value2 & ";" & AdiCom2.Value3 & ";" & AdiCom2.Value4
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new worker is created for each save or load. WithEvents re-attaches the Handles routines
    ''' each time the field is assigned.
    ''' </summary>
    Private WithEvents bwSaveAdiSequenceData As BackgroundWorker

    Private WithEvents bwLoadAdiSequenceData As BackgroundWorker

    Private Sub DgvAdi_MouseDown(sender As Object, e As MouseEventArgs) Handles DgvAdi.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(CType(sender, Control), e.Location)
        End If
    End Sub

    ''' <summary>
    ''' The chosen path and a fresh StringBuilder are set before the worker starts, because DoWork
    ''' reads both fields. Each save therefore starts with an empty buffer.
    ''' </summary>
    Private Sub SaveDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Dim sfd As New SaveFileDialog
        sfd.DefaultExt = "csv"
        sfd.AddExtension = True
        sfd.Filter = CStr("MotorControler SequenceData|*.csv")
        If sfd.ShowDialog = DialogResult.OK Then
            SaveAdiSequenceDataFileName = sfd.FileName
            sbAdiCSV = New System.Text.StringBuilder
            bwSaveAdiSequenceData = New BackgroundWorker
            bwSaveAdiSequenceData.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole CSV in memory, with a header line and then one line per grid row, and
    ''' writes it in a single call at the end. A write error is passed to IoErrorHandler and nothing
    ''' else happens.
    ''' </summary>
    Private Sub bwSaveAdiData_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSaveAdiSequenceData.DoWork
        sbAdiCSV.Append(CStr("McSetpoint"))
        sbAdiCSV.Append(CStr(";"))
        sbAdiCSV.Append(CStr("McTorque"))
        sbAdiCSV.Append(CStr(";"))
        sbAdiCSV.Append(CStr("Value1"))
        sbAdiCSV.Append(CStr(";"))
        sbAdiCSV.Append(CStr("Value2"))
        sbAdiCSV.Append(CStr(";"))
        sbAdiCSV.Append(CStr("Value3"))
        sbAdiCSV.Append(CStr(";"))
        sbAdiCSV.Append(CStr("Value4"))
        sbAdiCSV.Append(CStr(";"))
        sbAdiCSV.Append(CStr("Duration"))
        sbAdiCSV.Append(CStr(vbCrLf))
        ' The loop stops one short of the last grid row, so the final row is never written.
        For SequenceRows As Integer = 0 To DgvAdi.Rows.Count - 1 - 1
            ' The six column-null flags are XORed together and compared with the seventh flag.
            ' Only rows where that parity holds reach the output branch.
            If ((IsDBNull(DgvAdi.Item(0, SequenceRows).Value) Xor IsDBNull(DgvAdi.Item(1, SequenceRows).Value) Xor IsDBNull(DgvAdi.Item(2, SequenceRows).Value) Xor IsDBNull(DgvAdi.Item(3, SequenceRows).Value) Xor IsDBNull(DgvAdi.Item(4, SequenceRows).Value) Xor IsDBNull(DgvAdi.Item(5, SequenceRows).Value)) = IsDBNull(DgvAdi.Item(6, SequenceRows).Value)) Then
                ' A row is written only when all seven cells hold a value. A row with any Nothing
                ' cell is silently dropped.
                If Not (DgvAdi.Item(0, SequenceRows).Value Is Nothing) AndAlso Not (DgvAdi.Item(1, SequenceRows).Value Is Nothing) AndAlso Not (DgvAdi.Item(2, SequenceRows).Value Is Nothing) AndAlso Not (DgvAdi.Item(3, SequenceRows).Value Is Nothing) AndAlso Not (DgvAdi.Item(4, SequenceRows).Value Is Nothing) AndAlso Not (DgvAdi.Item(5, SequenceRows).Value Is Nothing) AndAlso Not (DgvAdi.Item(6, SequenceRows).Value Is Nothing) Then
                    sbAdiCSV.Append(DgvAdi.Item(0, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(";"))
                    sbAdiCSV.Append(DgvAdi.Item(1, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(";"))
                    sbAdiCSV.Append(DgvAdi.Item(2, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(";"))
                    sbAdiCSV.Append(DgvAdi.Item(3, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(";"))
                    sbAdiCSV.Append(DgvAdi.Item(4, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(";"))
                    sbAdiCSV.Append(DgvAdi.Item(5, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(";"))
                    sbAdiCSV.Append(DgvAdi.Item(6, SequenceRows).Value.ToString)
                    sbAdiCSV.Append(CStr(vbCrLf))
                End If
            Else
                ' Rows that fail the parity test are written as a line of zero values instead of
                ' being dropped.
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(";"))
                sbAdiCSV.Append(CStr("0"))
                sbAdiCSV.Append(CStr(vbCrLf))
            End If
        Next
        Try
            ' Overwrites any existing file (append = False). Encoding.UTF8 makes StreamWriter emit
            ' a byte order mark, which StreamReader detects and strips when the file is loaded
            ' again.
            swAdiCSV = New IO.StreamWriter(SaveAdiSequenceDataFileName, False, System.Text.Encoding.UTF8)
            swAdiCSV.Write(sbAdiCSV.ToString)
        Catch ex As Exception
            IoErrorHandler(ex, SaveAdiSequenceDataFileName)
            Exit Sub
        Finally
            ' The Finally block runs even after the Exit Sub in the Catch, so the writer is closed
            ' on both success and failure. The ?. operator covers a writer that was never created.
            swAdiCSV?.Close()
            swAdiCSV?.Dispose()
        End Try
    End Sub

    Private Sub bwSaveAdiData_Completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSaveAdiSequenceData.RunWorkerCompleted
    End Sub

    ''' <summary>
    ''' Stores the path for DoWork. The grid is only changed later, in the Completed handler, and
    ''' only if DoWork did not cancel.
    ''' </summary>
    Private Sub LoadDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog
        ofd.DefaultExt = "csv"
        ofd.AddExtension = True
        ofd.Filter = CStr("MotorControler SequenceData|*.csv")
        If ofd.ShowDialog = DialogResult.OK Then
            LoadAdiSequenceDataFileName = ofd.FileName
            bwLoadAdiSequenceData = New BackgroundWorker
            bwLoadAdiSequenceData.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Reads the file, checks the header and flattens every seven-field line into AdiSequenceData,
    ''' in column order. Cancelling on a read error or a wrong header tells the Completed handler to
    ''' leave the grid alone.
    ''' </summary>
    Private Sub bwLoadAdiSequenceData_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwLoadAdiSequenceData.DoWork
        Dim crlf(1) As Char
        Dim strArray() As String
        Dim strArray2() As String
        Dim row, column As Integer
        Dim sr As StreamReader
        Dim sFile As String
        'Dateistream öffnen und einlesen, Fehler abfangen

        Try
            ' ReadToEnd loads the whole file at once. The reader is closed straight away, so the
            ' file is not held open while the text is parsed.
            sr = New IO.StreamReader(LoadAdiSequenceDataFileName)
            sFile = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            IoErrorHandler(ex, LoadAdiSequenceDataFileName)
            e.Cancel = True
            Exit Sub
        End Try
        crlf(0) = vbCr
        crlf(1) = vbLf
        ' Splitting on both CR and LF with RemoveEmptyEntries handles CRLF or LF line ends and
        ' drops blank lines.
        strArray = sFile.Split(crlf, StringSplitOptions.RemoveEmptyEntries)
        ' The header must match exactly, including case and field order, and it equals the line
        ' the save routine writes. Any other first line rejects the whole file.
        If strArray.Length > 0 AndAlso strArray(0) = "McSetpoint;McTorque;Value1;Value2;Value3;Value4;Duration" Then
            AdiSequenceData = New ArrayList
            For row = 1 To strArray.GetUpperBound(0)
                strArray2 = strArray(row).Split(";"c)

                ' An upper bound of 6 means exactly seven fields, and lines with more or fewer are
                ' skipped. Values are kept as raw strings and are not checked against the cell
                ' rules.
                If strArray2.GetUpperBound(0) = 6 Then
                    For column = 0 To strArray2.GetUpperBound(0)

                        AdiSequenceData.Add(strArray2(column))
                    Next
                End If
            Next
        Else
            MessageBox.Show("File: " & LoadAdiSequenceDataFileName & " not readable", "MotorControler SequenceData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' This runs on the UI thread, so the grid is filled here rather than in DoWork. A file that
    ''' was not loaded (DoWork cancelled) leaves the grid as it is.
    ''' </summary>
    Private Sub bwLoadAdiSequenceData_Completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwLoadAdiSequenceData.RunWorkerCompleted
        Dim rows, DataArrayIndex As Integer
        If e.Cancelled Then Exit Sub
        DgvAdi.Rows.Clear()
        If AdiSequenceData.Count > 0 Then
            ' Because DoWork only adds whole groups of seven, the count is a multiple of 7. For
            ' example, 21 items give rows 0 to 2.
            For rows = 0 To (AdiSequenceData.Count / 7) - 1
                DgvAdi.Rows.Add()
            Next
            For rows = 0 To (AdiSequenceData.Count / 7) - 1
                ' DataArrayIndex walks the flat list in steps of one, so item 7 * r + c lands in
                ' cell (c, r).
                DgvAdi(0, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
                DgvAdi(1, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
                DgvAdi(2, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
                DgvAdi(3, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
                DgvAdi(4, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
                DgvAdi(5, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
                DgvAdi(6, rows).Value = AdiSequenceData(DataArrayIndex)
                DataArrayIndex += 1
            Next
        End If
        ' Readiness is re-evaluated here because setting Value in code does not raise the cell
        ' validation events that normally trigger the check.
        CheckAdiDataOk()
    End Sub

#End Region

#Region "Language"

    ''' <summary>
    ''' Only the stored setting and the menu checkmarks change. Choosing the already-active language
    ''' does nothing and shows no notice.
    ''' </summary>
    Private Sub DeutschToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeutschToolStripMenuItem.Click
        If lang <> "de-DE" Then
            lang = "de-DE"
            DeutschToolStripMenuItem.Checked = True
            EnglischToolStripMenuItem.Checked = False
            ' The German item shows its notice in English, and the English item shows its notice
            ' in German.
            MessageBox.Show(CStr("Changing the language will only become active after the program has been restarted"), CStr("Change Language"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub EnglischToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnglischToolStripMenuItem.Click
        If lang <> "en-US" Then
            lang = "en-US"
            DeutschToolStripMenuItem.Checked = False
            EnglischToolStripMenuItem.Checked = True
            MessageBox.Show(CStr("Die Änderung der Sprache wird erst nach Neustart des Programms aktiv"), CStr("Sprache umschalten"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "Common"

    ''' <summary>
    ''' These two exception types, matched by exact type, get their own message. Any other error,
    ''' such as a trace file that cannot be written, shows its own text.
    ''' </summary>
    Public Sub ShowError(ByVal ex As Exception)
        If Not LanguageUS Then
            ' The two localized messages are shown without a caption or icon, unlike the generic
            ' error box below.
            If ex.GetType() Is GetType(Helper.TracefileNotReadableException) Then
                MessageBox.Show("Die Tracedatei" & vbCrLf & ex.Message & vbCrLf & "ist nicht lesbar!")
            End If

            If ex.GetType() Is GetType(Helper.TraceVersionUnsupportedException) Then
                MessageBox.Show("Die Version der Tracedatei" & vbCrLf & ex.Message & vbCrLf & "wird nicht unterstützt!")
            End If
        Else
            If ex.GetType() Is GetType(Helper.TracefileNotReadableException) Then
                MessageBox.Show("The Tracefile" & vbCrLf & ex.Message & vbCrLf & "is not readable!")
            End If

            If ex.GetType() Is GetType(Helper.TraceVersionUnsupportedException) Then
                MessageBox.Show("The Version of the Tracefile" & vbCrLf & ex.Message & vbCrLf & "is unsupported!")
            End If
        End If
        ' Exact type tests exclude these two types, so each exception produces exactly one message
        ' box.
        If ex.GetType() IsNot GetType(Helper.TracefileNotReadableException) AndAlso ex.GetType() IsNot GetType(Helper.TraceVersionUnsupportedException) Then
            MessageBox.Show(ex.Message, "Trace", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Throttles recording by wall-clock time. The first cycle always records and sets the
    ''' baseline, and later calls record only when more than RecordingInterval milliseconds have
    ''' passed.
    ''' </summary>
    Private Function CheckRecordingInterval(ByVal firstCycle As Boolean) As Boolean
        If firstCycle Then
            LastRecording = Date.Now
            Return True
        Else
            Dim CurRecording As DateTime
            Dim difference As Double
            CurRecording = DateTime.Now
            difference = CurRecording.Subtract(LastRecording).TotalMilliseconds
            ' The test is strictly greater than. With an interval of 100 and a baseline at 0 ms, a
            ' call at 80 returns False, and a call at 120 returns True and moves the baseline to
            ' 120.
            If difference > RecordingInterval Then
                LastRecording = CurRecording
                Return True
            Else
                Return False
            End If
        End If
    End Function

#End Region

#Region "SerialMonitor"

    ''' <summary>
    ''' Refuses to open when no ports exist or the configured port name is not among them. Otherwise
    ''' it passes the settings to SerialMonitor and opens the port.
    ''' </summary>
    Private Sub ConnectSerialMonitor()
        Dim myComPortNames() As String = SerialPort.GetPortNames()
        ' Or evaluates both sides, but Contains on an empty array simply returns False. The name
        ' comparison is case-sensitive.
        If myComPortNames.Length = 0 Or Not (myComPortNames.Contains(SerialComSettings.ComPort)) Then
            If Not LanguageUS Then
                MessageBox.Show(CStr("Die Com-Port Einstellungen sind nicht korrekt!"), CStr("Verbinden"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(CStr("The com port settings are not correct!"), CStr("Connection"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        SerialMonitor.ComSetting = SerialComSettings
        ' The connected flag takes OpenComport's result, so a failed open leaves the UI in the
        ' disconnected state after UpdateControls.
        SerialComActive = SerialMonitor.OpenComport()
        tbSerialOutput.Clear()
        UpdateControls()
    End Sub

    ''' <summary>
    ''' The flag is cleared regardless of what CloseComPort does, so the UI always returns to the
    ''' disconnected state.
    ''' </summary>
    Private Sub DisconnectSerialMonitor()
        SerialMonitor.CloseComPort()
        SerialComActive = False
        UpdateControls()
    End Sub

    ''' <summary>
    ''' Shows received serial-monitor text; clearScreen (the text came with a NUL) empties the box
    ''' first.
    ''' </summary>
    Private Sub tbSerialOutput_TextChanged(text As String, clearScreen As Boolean)
        If clearScreen Then tbSerialOutput.Clear()
        tbSerialOutput.AppendText(text)
    End Sub

    ''' <summary>
    ''' Entry point for text arriving off the UI thread. Empty or Nothing strings are ignored, and b
    ''' is passed on as the clear-screen flag.
    ''' </summary>
    Public Sub DisplayReceivedString(s As String, b As Boolean)
        Try
            If s Is Nothing OrElse s = "" Then Exit Sub
            ' Invoke runs the update on the control's thread and waits for it to finish. Any
            ' exception, such as a window that no longer exists while the form closes, is dropped.
            tbSerialOutput.Invoke(Sub() tbSerialOutput_TextChanged(s, b))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The typed command is sent trimmed and the box is emptied. Focus returns to the box after
    ''' every click, even when nothing was sent.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        If Not tbSendCommand.Text = "" Then
            SerialMonitor.SendCommand(tbSendCommand.Text.Trim)
            tbSendCommand.Text = ""
        End If
        tbSendCommand.Focus()
    End Sub

    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        SerialMonitor.SendCommand("menu")
        tbSendCommand.Focus()
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        SerialMonitor.SendCommand("exit")
        tbSendCommand.Focus()
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        SerialMonitor.SendCommand("quit")
        tbSendCommand.Focus()
    End Sub

    Private Sub btnReboot_Click(sender As Object, e As EventArgs) Handles btnReboot.Click
        SerialMonitor.SendCommand("reboot")
        tbSendCommand.Focus()
    End Sub

    ''' <summary>
    ''' Toggles on SerialComActive: a connected monitor is closed through Disconnect, otherwise a
    ''' connection attempt is made.
    ''' </summary>
    Private Sub btnConDiscon_Click(sender As Object, e As EventArgs) Handles btnConDiscon.Click
        If SerialComActive Then
            Disconnect()
        Else
            ConnectSerialMonitor()
        End If
    End Sub

    ''' <summary>
    ''' Escape sends the same "exit" command as the Exit button, but only while the port is
    ''' connected.
    ''' </summary>
    Private Sub TabControl1_KeyDown(sender As Object, e As KeyEventArgs) Handles TabControl1.KeyDown
        If SerialComActive Then
            If e.KeyCode = Keys.Escape Then
                SerialMonitor.SendCommand("exit")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the output box font size from the spinner. The Font constructor throws for a size of
    ''' zero or less, so the spinner's minimum has to stay above zero.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged_1(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Dim fnt = New Font("Courier New", Convert.ToSingle(NumericUpDown1.Value), FontStyle.Regular)
        tbSerialOutput.Font = fnt
    End Sub

#End Region

End Class
