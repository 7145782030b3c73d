' Drives the ADI controls of the main form by turning controls on and off as the options change
' and storing the chosen values in shared form fields. FillPi300CB loads the parameter set names
' and selects the first, and the combo box handler stores that name in selectedDataSet. Auto trace
' and continuous sequence mode exclude each other: checking auto trace disables the continuous
' option, and choosing continuous disables auto trace. Changes to auto trace and the tab trigger
' CheckAdiDataOk, and a new cycle count is also sent to a connected pipe client.
Imports System.CodeDom
Imports System.IO
Imports [Shared].Helper
Imports [Shared].Pipes
Imports [Shared].Model
Imports MotorController


Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by RadioButtonAdiSequence_CheckedChanged, which reads the checked state of all
    ''' three sequence buttons.
    ''' </summary>
    Private adiSequenceMode As [Shared].Model.AdiSequenceMode

    'Wird vom Windows Form-Designer benötigt.

    Private Sub FillPi300CB()
        ' With a null or empty dictionary the combo box keeps whatever items it already had.
        If serialDataAccess.ParameterDict IsNot Nothing AndAlso serialDataAccess.ParameterDict.Count > 0 Then
            cbPi300ParameterSet.Items.Clear()
            For Each datasetName As String In serialDataAccess.ParameterDict.Keys
                cbPi300ParameterSet.Items.Add(datasetName)
            Next

            ' Index 0 always exists here because Count > 0, and selecting it raises
            ' SelectedValueChanged, so selectedDataSet becomes the first key.
            cbPi300ParameterSet.SelectedIndex = 0
        End If
    End Sub

    Private Sub cbPi300ParameterSet_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbPi300ParameterSet.SelectedValueChanged
        selectedDataSet = CStr(cbPi300ParameterSet.SelectedItem)
    End Sub

    Private Sub cbAutoTrace_CheckedChanged(sender As Object, e As EventArgs) Handles cbAutoTrace.CheckedChanged
        If cbAutoTrace.Checked Then
            tbAutoTracePathAndFilename.Enabled = True
            btnSelectAutoTracePath.Enabled = True

            ' Continuous mode cannot be combined with auto trace, and the sequence handler applies
            ' the same rule from the other side.
            rbAdiSequenceModeContinous.Enabled = False
        Else
            tbAutoTracePathAndFilename.Enabled = False
            rbAdiSequenceModeContinous.Enabled = True

            btnSelectAutoTracePath.Enabled = False
        End If

        ' The ADI data check runs again after every auto trace change, just as it does on a tab
        ' switch.
        CheckAdiDataOk()
    End Sub

    Private Sub tcAdiControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcAdiControl.SelectedIndexChanged
        CheckAdiDataOk()
    End Sub

    Private Sub RadioButtonAdiSequence_CheckedChanged(sender As Object, e As EventArgs) Handles rbAdiSequenceModeSingle.CheckedChanged, rbAdiSequenceModeCycle.CheckedChanged, rbAdiSequenceModeContinous.CheckedChanged
        ' The handler fires for both the button being unchecked and the one being checked, but it
        ' reads all buttons rather than the sender, so both calls give the same mode. Single mode
        ' is the fallback when neither cycle nor continuous is checked.
        If rbAdiSequenceModeCycle.Checked Then
            adiSequenceMode = [Shared].Model.AdiSequenceMode.CycleMode
        ElseIf rbAdiSequenceModeContinous.Checked Then
            adiSequenceMode = [Shared].Model.AdiSequenceMode.ContinuousMode
        Else
            adiSequenceMode = [Shared].Model.AdiSequenceMode.SingleMode
        End If

        ' The cycle count can only be edited in cycle mode.
        Select Case adiSequenceMode
            Case [Shared].Model.AdiSequenceMode.SingleMode
                nudNrOfAdiCycles.Enabled = False
                lblNrOfAdiCycles.Enabled = False

                cbAutoTrace.Enabled = True

            Case [Shared].Model.AdiSequenceMode.CycleMode
                nudNrOfAdiCycles.Enabled = True
                lblNrOfAdiCycles.Enabled = True

                cbAutoTrace.Enabled = True

            Case [Shared].Model.AdiSequenceMode.ContinuousMode
                nudNrOfAdiCycles.Enabled = False
                lblNrOfAdiCycles.Enabled = False

                cbAutoTrace.Enabled = False
        End Select
    End Sub

    Private Sub nudNrOfAdiCycles_ValueChanged(sender As Object, e As EventArgs) Handles nudNrOfAdiCycles.ValueChanged

        ' Convert.ToInt32 rounds the Decimal to the nearest even value, so 2.5 becomes 2.
        nrOfAdiSequenceCycles = Convert.ToInt32(nudNrOfAdiCycles.Value)

        ' The cycle count is only sent when this instance acts as a client and the pipe is
        ' connected.
        If _isClient And Not _client Is Nothing Then
            If _client.IsConnected Then
                ' The send is not awaited, so the handler returns at once. For 5 cycles the text
                ' is "Number of Cycles: 5".
                _client.SendAsync($"Number of Cycles: {nrOfAdiSequenceCycles}", _cts.Token)
            End If
        End If
    End Sub

    Private Sub btnSelectAutoTracePath_Click(sender As Object, e As EventArgs) Handles btnSelectAutoTracePath.Click
        Dim folderDialog As New FolderBrowserDialog()
        folderDialog.Description = "Ornder für automatischen Trace auswählen"
        If folderDialog.ShowDialog() = DialogResult.OK Then
            ' Only a folder is chosen, so AutoTracePathAndFilename holds a folder path at this
            ' point.
            AutoTracePathAndFilename = folderDialog.SelectedPath

            tbAutoTracePathAndFilename.Text = AutoTracePathAndFilename
        Else
            ' Cancelling leaves the earlier path and text box unchanged.
            Exit Sub
        End If
    End Sub

    Private Sub HilfeAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HilfeAnzeigenToolStripMenuItem.Click

        Try
            ' The relative path resolves against the current working directory. A failure to open
            ' the file is shown.
            Process.Start(".\EDriveStudioHelp.pdf")
        Catch ex As Exception
            IoErrorHandler(ex, ".\EDriveStudioHelp.pdf")
        End Try
    End Sub

    Private Sub rbFix_CheckedChanged(sender As Object, e As EventArgs) Handles rbFix.CheckedChanged
        ' Fixed mode takes the torque from direct input and disables the tbAdiNenn, tbAdiExp and
        ' tbAdiOffset inputs and the formula picture.
        tboxAdiTorque.Enabled = True
        tbAdiTorque.Enabled = True
        lblAdiTorque.Visible = False
        tbAdiNenn.Enabled = False
        tbAdiExp.Enabled = False
        tbAdiOffset.Enabled = False
        pbFormel.Enabled = False
    End Sub

    Private Sub rbCalc_CheckedChanged(sender As Object, e As EventArgs) Handles rbCalc.CheckedChanged
        ' Calculated mode reverses the fixed mode settings.
        tboxAdiTorque.Enabled = False
        tbAdiTorque.Enabled = False
        lblAdiTorque.Visible = True
        tbAdiNenn.Enabled = True
        tbAdiExp.Enabled = True
        tbAdiOffset.Enabled = True
        pbFormel.Enabled = True
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Catch ex As Exception
            If TypeOf (ex) Is IO.IOException Then
                MessageBox.Show("ja")
            End If
        Finally
            ' Any exception from disposing components is caught above, so base disposal here still
            ' runs.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
