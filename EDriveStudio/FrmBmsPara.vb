' Lists parameters in a two-column grid and edits a value through a modal FrmEditValue. The
' constructor adds the name rows, and WriteBmsPara fills the value column. A double-click passes
' scaled limits, the type and the format to the dialog. On OK the typed text is shown in the grid
' and stored in EditValue, and Current is left untouched.
Imports System.Windows.Forms
Imports System.ComponentModel


Public Class FrmBmsPara
    Public Parameter As BMS_Para
    Private DlgEditValue As FrmEditValue
    Public Delegate Sub x()
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Parameter = New BMS_Para
        DGV_BMS.Columns.Add("Parameter", "Parameter")
        DGV_BMS.Columns.Add("Wert", "Wert")
        DGV_BMS.Columns(0).Width = 130
        DGV_BMS.Columns(1).Width = 50

        ' One row per entry of the parameter table, which WriteBmsPara fills.
        For i As Integer = 0 To Parameter.Para.Count - 1
            DGV_BMS.Rows.Add()
            DGV_BMS(0, i).Value = Parameter.Para(i).Name
        Next
    End Sub

    Public Sub WriteBmsPara(ByVal Para As BMS_Para)
        Me.Parameter = Para
        For i As Integer = 0 To Parameter.Para.Count - 1
            ' Shows Current times ViewScale in each entry's own format, e.g. 3.7 × 1000 with
            ' format "0" gives "3700". It fills the rows the constructor added, one per entry.
            Me.DGV_BMS(1, i).Value = (Parameter.Para(i).Current * Parameter.Para(i).ViewScale).ToString(Parameter.Para(i).ViewFormatString)
        Next
    End Sub

    Private Sub DGV_BMS_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV_BMS.MouseDoubleClick
        ' Only the value column opens the editor, and the current row index selects the matching
        ' table entry.
        If Me.DGV_BMS.CurrentCell.ColumnIndex = 1 Then
            DlgEditValue = New FrmEditValue()
            ' Limits are scaled into display units so the dialog checks exactly what the user
            ' types, e.g. Max 4.2 with ViewScale 1000 becomes 4200.
            DlgEditValue.minValue = Me.Parameter.Para(Me.DGV_BMS.CurrentRow.Index).Min * Parameter.Para(Me.DGV_BMS.CurrentRow.Index).ViewScale
            DlgEditValue.maxValue = Me.Parameter.Para(Me.DGV_BMS.CurrentRow.Index).Max * Parameter.Para(Me.DGV_BMS.CurrentRow.Index).ViewScale
            DlgEditValue.DataType = Me.Parameter.Para(Me.DGV_BMS.CurrentRow.Index).DataType
            DlgEditValue.FormatString = Parameter.Para(Me.DGV_BMS.CurrentRow.Index).ViewFormatString
            DlgEditValue.LblParaName.Text = Me.DGV_BMS(0, Me.DGV_BMS.CurrentRow.Index).Value
            DlgEditValue.TbValue.Text = Me.DGV_BMS(1, Me.DGV_BMS.CurrentRow.Index).Value
            If DlgEditValue.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.DGV_BMS(1, Me.DGV_BMS.CurrentRow.Index).Value = DlgEditValue.TbValue.Text
                If TypeOf (Parameter.Para(Me.DGV_BMS.CurrentRow.Index).DataType) Is Integer Then
                    ' Converts the entry back to stored units, e.g. 3650 / 1000 gives 3.65. The
                    ' runtime type boxed in DataType decides which branch runs.
                    Me.Parameter.Para(Me.DGV_BMS.CurrentRow.Index).EditValue = CInt(DlgEditValue.TbValue.Text) / Parameter.Para(Me.DGV_BMS.CurrentRow.Index).ViewScale
                ElseIf TypeOf (Parameter.Para(Me.DGV_BMS.CurrentRow.Index).DataType) Is Double Then
                    Me.Parameter.Para(Me.DGV_BMS.CurrentRow.Index).EditValue = CDbl(DlgEditValue.TbValue.Text.Replace(".", ",")) / Parameter.Para(Me.DGV_BMS.CurrentRow.Index).ViewScale
                End If
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            DlgEditValue.Dispose()

        End If
    End Sub

End Class
