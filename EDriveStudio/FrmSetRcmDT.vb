''' <summary>
''' Supplies a date and time to the owning form, taken either from the PC clock or from two text
''' boxes, and returns it in the public RcmDT field when SetDT is raised. While the PC option is
''' checked, a timer ticks RcmDT forward. When the option is unchecked, each edit reparses the boxes
''' into RcmDT and enables the set button only when parsing succeeds.
''' </summary>
Public Class FrmSetRcmDT
#Region "Property"
    Public Event SetDT As EventHandler
    Public RcmDT As Date
    Private FirstScan As Boolean
#End Region
#Region "Form"
    Private Sub FrmSetRcmDT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CbPc.Checked = True
        TbPcDate.Text = Now.ToString("dd.MM.yyyy")
        TbPcTime.Text = Now.ToString("HH:mm:ss")
        Timer1.Enabled = True
        FirstScan = True
    End Sub
#End Region
#Region "Timer"
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        TbPcDate.Text = Now.ToString("dd.MM.yyyy")
        TbPcTime.Text = Now.ToString("HH:mm:ss")
        If CbPc.Checked Then
            ' Advances the stored value by one second each tick instead of rereading Now.
            RcmDT = RcmDT.AddSeconds(1)
            TbRmcDate.Text = RcmDT.ToString("dd.MM.yyyy")
            TbRcmTime.Text = RcmDT.ToString("HH:mm:ss")
        End If

    End Sub
#End Region
#Region "CbPc"
    Private Sub CbPc_CheckedChanged(sender As Object, e As EventArgs) Handles CbPc.CheckedChanged
        If CbPc.Checked Then
            TbRmcDate.Enabled = False
            TbRcmTime.Enabled = False
            RcmDT = Now
            ' The PC time is always valid, whatever the boxes held.
            BtnSet.Enabled = True

        Else
            TbRmcDate.Enabled = True
            TbRcmTime.Enabled = True
        End If


    End Sub
#End Region
#Region "SetDT"
    Private Sub BtnSet_Click(sender As Object, e As EventArgs) Handles BtnSet.Click
        If CbPc.Checked Then
            ' Rereads the clock so the value raised is the time of the click, not the
            ' tick-advanced copy.
            RcmDT = Now
        End If
        RaiseEvent SetDT(Me, e)
    End Sub
#End Region
#Region "TextBox"
    Private Sub TbRmcDate_TextChanged(sender As Object, e As EventArgs) Handles TbRmcDate.TextChanged, TbRcmTime.TextChanged
        If CbPc.Checked = False Then
            ' Turns dd.MM.yyyy text into dd/MM/yyyy before parsing with the current culture.
            Dim RcmDatum As String = TbRmcDate.Text.Replace(".", "/") & " " & TbRcmTime.Text
            ' If parsing fails, the button is disabled, so the reset RcmDT cannot be sent.
            If DateTime.TryParse(RcmDatum, RcmDT) Then
                BtnSet.Enabled = True
            Else
                BtnSet.Enabled = False

            End If
        End If

    End Sub
#End Region

End Class
