' Handles three serial-workflow buttons on the main form: loading a parameter workbook, sending
' the selected parameter set, and saving the serial output as CSV. Each handler awaits its
' blocking work in Task.Run, so the UI stays responsive and updates its controls only after the
' work completes. The Execute button toggles between starting a send and aborting it, guarded by
' serialSendInProgress.
Imports System.Security.Cryptography
Imports BmsTrace
Imports MotorController
Imports System.Net.NetworkInformation
Imports AdiTrace
Imports System.IO.Ports
Imports VisualControlls


Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form

    Public Delegate Sub AdiDvgScroll(ByVal Index As Integer)
    Public Delegate Sub AdiComPortStatusChanged()
    Public Delegate Sub AdiComPortStatusChanged2()
    Public Delegate Sub AdiResetView()

    Public Delegate Sub AComClosed()
    Public Delegate Sub AComClosed2()

#Region "Send Serial"
    Private Async Sub btnLoadXls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadXls.Click

        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.Filter = "Parameterfile (*.xlsx)|*xlsx"
        If OpenFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Controls are refreshed only after the load completes, so the combo box and other
            ' controls show the newly loaded parameter sets.
            Await Task.Run(Sub() serialDataAccess.LoadXls(OpenFileDialog.FileName))
            FillPi300CB()
            UpdateControls()
        End If

        tbSendCommand.Focus()
    End Sub
    Private Async Sub btnExecute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExecute.Click

        If Not serialSendInProgress Then
            serialSendInProgress = True
            ' The send uses its own received-text timeout, and the menu timeout is restored once
            ' the send returns.
            SerialMonitor.TimeOutReceivedText = TimeOutReceivedTextSendPara
            pbSerialSend.Value = 0
            pbSerialSend.Visible = True
            btnExecute.Text = "Abort"

            ' The dictionary lookup with selectedDataSet runs inside the task, so it uses the
            ' key's value when the task starts.
            Await Task.Run(Sub() sendSerialData.SendData(serialDataAccess.ParameterDict(selectedDataSet)))

            pbSerialSend.Visible = False
            btnExecute.Text = "Execute"
            serialSendInProgress = False
            SerialMonitor.TimeOutReceivedText = TimeOutReceivedTextMenu

        Else
            ' The flag stays set until the send has returned, so no second send starts meanwhile.
            sendSerialData.Abort = True
        End If
        tbSendCommand.Focus()
    End Sub
    Private Async Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click


        Dim saveFileDialog As New SaveFileDialog
        saveFileDialog.Filter = "Screenshot-File (*.csv)|*csv"
        saveFileDialog.DefaultExt = "csv"
        saveFileDialog.AddExtension = True
        If saveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Disabling the button stops a second save from starting while the file is still being
            ' written.
            btnSave.Enabled = False
            ' The text is read here on the UI thread; the worker only writes it.
            Dim text As String = tbSerialOutput.Text
            Await Task.Run(Sub() serialDataAccess.SaveAsCsv(text, saveFileDialog.FileName))
            btnSave.Enabled = True
        End If

    End Sub

#End Region



End Class
