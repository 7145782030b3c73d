''' <summary>
''' Describes one parameter: name, index, limits, current and edited values, a display scale and
''' format, and a DataType object whose runtime type the editing forms test. The constructor zeroes
''' the limits and values so they can be assigned later.
''' </summary>
<Serializable> Public Class BMS_SubPara
    Public Property Name As String
    Public Property Index As UInt16
    Public Property Min As Double
    Public Property Max As Double
    Public Property Current As Double
    Public Property EditValue As Double
    Public Property ViewScale As Double
    Public Property ViewFormatString As String
    Public Property DataType As Object

    Public Sub New(ByVal ParaName As String, ByVal ParaIndex As UInt16, ByVal DataType As Object, ByVal ViewScale As Double, ByVal FormatString As String)
        Me.Name = ParaName
        Me.Index = ParaIndex
        Me.Min = 0
        Me.Max = 0
        Me.Current = 0
        Me.EditValue = 0
        Me.ViewScale = ViewScale
        Me.ViewFormatString = FormatString
        Me.DataType = DataType
    End Sub
End Class
