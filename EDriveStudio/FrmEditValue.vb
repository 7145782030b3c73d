' Modal editor for one value. The caller sets the limit, DataType and format fields before
' ShowDialog, and Load shows the formatted limits. Each text change re-validates the entry, so OK
' is enabled only for a value that parses and lies inside the inclusive range.
Imports System
Imports System.Windows.Forms
Public Class FrmEditValue

    Public minValue As Double
    Public maxValue As Double
    Public DataType As Object
    Public FormatString As String

    Private Sub FrmEditValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblMin.Text = minValue.ToString(FormatString)
        LblMax.Text = maxValue.ToString(FormatString)
    End Sub


    Private Sub TbValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TbValue.TextChanged
        ' The runtime type boxed in DataType picks the parser; for any other type the OK button
        ' keeps its current state.
        If TypeOf (DataType) Is Integer Then
            Dim Value As Integer
            If Integer.TryParse(TbValue.Text, Value) Then
                If Value > maxValue Then
                    BtnOK.Enabled = False
                ElseIf Value < minValue Then
                    BtnOK.Enabled = False
                Else
                    BtnOK.Enabled = True
                End If
            Else
                BtnOK.Enabled = False
            End If
        ElseIf TypeOf (DataType) Is Double Then
            Dim Value As Double
            Dim text As String
            text = TbValue.Text
            ' Points become commas before parsing with the current culture, matching the
            ' conversion FrmBmsPara applies on OK.
            If Double.TryParse(text.Replace(".", ","), Value) Then
                If Value > maxValue Then
                    BtnOK.Enabled = False
                ElseIf Value < minValue Then
                    BtnOK.Enabled = False
                Else
                    BtnOK.Enabled = True
                End If
            Else
                BtnOK.Enabled = False
            End If
        End If
    End Sub
End Class
