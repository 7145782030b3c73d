''' <summary>
''' Keeps the OK button disabled from load until some line of the message text starts with the
''' fourteen characters "new offset Ic:"; after that it stays enabled, even if the text changes
''' again, and OK simply closes the form.
''' </summary>
Public Class FrmViewBmsMsg
    Private Sub TbMsg_TextChanged(sender As Object, e As EventArgs) Handles TbMsg.TextChanged
        Dim Line As String
        Dim Lines() As String
        Line = TbMsg.Text
        Line = Line.Trim()

        Lines = Line.Split(vbLf)

        For i = 0 To Lines.Length - 1
            If Strings.Left(Lines(i), 14) = "new offset Ic:" Then
                BtnOk.Enabled = True
            End If


        Next
    End Sub

    Private Sub FrmViewBmsMsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BtnOk.Enabled = False
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Close()
    End Sub
End Class
