''' <summary>
''' Vertical level bar: the caption (Text) on top, the bar in the middle and the value with its
''' unit below. The bar stays within MinLevel..MaxLevel while the text shows the unclamped value.
''' With DoubleLevel a second bar and value show Level2, the second drive.
''' </summary>
Public Class VerticalLevel
    Inherits System.Windows.Forms.Control

#Region "Constructor"
    ''' <summary>
    ''' Double buffering keeps repaints from flickering. The 80 by 150 pixel default size is the
    ''' space that OnPaint divides into the caption line, the bar area and the value lines.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        Me.Width = 80
        Me.Height = 150
    End Sub
#End Region

#Region "Eigenschaften"
    ''' <summary>
    ''' iLevel and iLevel2 keep the values exactly as set. Only the drawn fill is clamped, in
    ''' FillBounds, so the value lines below the bar print these raw numbers.
    ''' </summary>
    Private iLevel As Single
    Private iLevel2 As Single
    ''' <summary>
    ''' Nothing keeps iMinLevel below iMaxLevel. If the range is zero or negative, FillBounds
    ''' returns an empty rectangle and each bar shows only its frame.
    ''' </summary>
    Private iMinLevel As Single = 0
    Private iMaxLevel As Single = 100
    Private iUnitText As String = ""
    Private iLevelFormatString As String = "##0.0"
    Private iFillColorPositive As Color = Color.LimeGreen
    Private iFillColorNegative As Color = Color.Blue
    Private iDoubleLevel As Boolean
    Private iMiddleMode As Boolean = True
    Private iShowLimits As Boolean = True
    Private iLevelIndikatorWidth As Integer = 30

    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Pegelwert")> _
    Public Property Level() As Single
        Get
            Return iLevel
        End Get
        Set(ByVal value As Single)
            ' An unchanged value skips Invalidate, so a caller that sets Level at a high rate only
            ' causes a repaint when the value really changes.
            If value <> iLevel Then
                iLevel = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Pegelwert des zweiten Antriebs")> _
    Public Property Level2() As Single
        Get
            Return iLevel2
        End Get
        Set(ByVal value As Single)
            If value <> iLevel2 Then
                iLevel2 = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Grenzwert min")> _
    Public Property MinLevel() As Single
        Get
            Return iMinLevel
        End Get
        Set(ByVal value As Single)
            ' Unlike Level and Level2, this setter and the later ones repaint on every set, even
            ' when the value is unchanged.
            iMinLevel = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue(100.0F)> <ComponentModel.Description("Grenzwert max")> _
    Public Property MaxLevel() As Single
        Get
            Return iMaxLevel
        End Get
        Set(ByVal value As Single)
            iMaxLevel = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue("")> <ComponentModel.Description("Einheit hinter dem Wert")> _
    Public Property UnitText() As String
        Get
            Return iUnitText
        End Get
        Set(ByVal value As String)
            iUnitText = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue("##0.0")> <ComponentModel.Description("Formatierungsstring Wert")> _
    Public Property LevelFormatString() As String
        Get
            Return iLevelFormatString
        End Get
        Set(ByVal value As String)
            iLevelFormatString = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.Description("Füllfarbe ab null aufwärts")> _
    Public Property FillColorPositive() As Color
        Get
            Return iFillColorPositive
        End Get
        Set(ByVal value As Color)
            iFillColorPositive = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.Description("Füllfarbe unter null")> _
    Public Property FillColorNegative() As Color
        Get
            Return iFillColorNegative
        End Get
        Set(ByVal value As Color)
            iFillColorNegative = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue(False)> <ComponentModel.Description("Zweiter Balken für Level2")> _
    Public Property DoubleLevel() As Boolean
        Get
            Return iDoubleLevel
        End Get
        Set(ByVal value As Boolean)
            iDoubleLevel = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue(True)> <ComponentModel.Description("Balken ab der Nulllinie, wenn der Bereich null enthält")> _
    Public Property MiddleMode() As Boolean
        Get
            Return iMiddleMode
        End Get
        Set(ByVal value As Boolean)
            iMiddleMode = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue(True)> <ComponentModel.Description("Grenzwerte neben dem Balken anzeigen")> _
    Public Property ShowLimits() As Boolean
        Get
            Return iShowLimits
        End Get
        Set(ByVal value As Boolean)
            iShowLimits = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' OnPaint limits the drawn width to Me.Width - 2, so a larger value here cannot push the bar
    ''' outside the control.
    ''' </summary>
    <ComponentModel.DefaultValue(30)> <ComponentModel.Description("Breite des Balkens in Pixel")> _
    Public Property LevelIndikatorWidth() As Integer
        Get
            Return iLevelIndikatorWidth
        End Get
        Set(ByVal value As Integer)
            iLevelIndikatorWidth = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "Funktionen"

    ''' <summary>
    ''' The filled part of a bar drawn in area for value, clamped to MinLevel..MaxLevel. In
    ''' MiddleMode a range that holds zero is filled from the zero line, otherwise from the bottom.
    ''' </summary>
    Private Function FillBounds(ByVal value As Single, ByVal area As Rectangle) As Rectangle
        ' Example with MinLevel -50, MaxLevel 50 and an area of height 100 whose bottom is 110:
        ' the range is 100, so each unit of value is one pixel.
        Dim range As Single = iMaxLevel - iMinLevel
        If range <= 0 Then Return Rectangle.Empty
        Dim clamped As Single = Math.Min(iMaxLevel, Math.Max(iMinLevel, value))
        Dim baseLevel As Single = iMinLevel
        ' The zero line becomes the base only when the range actually holds zero. For 0..100, or
        ' when MiddleMode is off, the fill starts at the bottom edge.
        If iMiddleMode AndAlso iMinLevel < 0 AndAlso iMaxLevel >= 0 Then baseLevel = 0
        ' Screen Y grows downward, so the offset is subtracted from Bottom. In the example, value
        ' 25 gives 110 - CInt(100 * 75 / 100) = 35, and the zero base gives 110 - 50 = 60.
        Dim yValue As Integer = area.Bottom - CInt(area.Height * (clamped - iMinLevel) / range)
        Dim yBase As Integer = area.Bottom - CInt(area.Height * (baseLevel - iMinLevel) / range)
        ' Min and Abs handle values below the base. Value 25 yields Y 35 with height 25, while
        ' value -25 yields yValue 85, so Y is 60 with height 25, hanging below the zero line.
        Return New Rectangle(area.X, Math.Min(yValue, yBase), area.Width, Math.Abs(yBase - yValue))
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim AktiveFarbe As Color = If(Me.Enabled, Color.Black, Color.DarkGray)
        Dim g As Graphics = e.Graphics
        Dim TextFont As New Font("Arial", 8)
        Dim TextBrush As New SolidBrush(AktiveFarbe)
        ' The height of one text line drives the whole vertical layout: caption, bar top and value
        ' lines.
        Dim LineHeight As Integer = CInt(g.MeasureString("0", TextFont).Height)
        Dim ValueLines As Integer = If(iDoubleLevel, 2, 1)

        g.DrawString(Me.Text, TextFont, TextBrush, 0, 0)

        ' The bar sits left when the limits are printed beside it, otherwise in the middle.
        Dim BarWidth As Integer = Math.Min(iLevelIndikatorWidth, Me.Width - 2)
        Dim BarX As Integer = If(iShowLimits, 1, (Me.Width - BarWidth) \ 2)
        ' The bar starts two pixels below the caption. Its height subtracts the caption line, one
        ' line per value and 6 pixels of gaps. Math.Max keeps the height at least 1 on very small
        ' controls.
        Dim Area As New Rectangle(BarX, LineHeight + 2, BarWidth, Math.Max(1, Me.Height - (ValueLines + 1) * LineHeight - 6))

        ' Each value is paired with its own rectangle so that one loop draws either the single bar
        ' or both bars.
        Dim Bars As New List(Of KeyValuePair(Of Single, Rectangle))
        If iDoubleLevel Then
            ' With the default width of 30, Half is 14. The left bar starts at Area.X and the
            ' right bar ends at Area.Right, leaving a 2-pixel gap between them.
            Dim Half As Integer = (Area.Width - 2) \ 2
            Bars.Add(New KeyValuePair(Of Single, Rectangle)(iLevel, New Rectangle(Area.X, Area.Y, Half, Area.Height)))
            Bars.Add(New KeyValuePair(Of Single, Rectangle)(iLevel2, New Rectangle(Area.Right - Half, Area.Y, Half, Area.Height)))
        Else
            Bars.Add(New KeyValuePair(Of Single, Rectangle)(iLevel, Area))
        End If

        For Each Bar In Bars
            ' The color follows the sign of the raw value, not the clamped one, so zero uses the
            ' positive color.
            Dim FillColor As Color = If(Bar.Key < 0, iFillColorNegative, iFillColorPositive)
            If Not Me.Enabled Then FillColor = Color.DarkGray
            ' The fill is drawn before the frame so the outline stays visible on top of the fill
            ' edges.
            g.FillRectangle(New SolidBrush(FillColor), FillBounds(Bar.Key, Bar.Value))
            g.DrawRectangle(New Pen(AktiveFarbe), Bar.Value)
        Next

        If iShowLimits Then
            ' The limits are printed just right of the bar, with the maximum at the top edge and
            ' the minimum one text line above the bottom edge.
            g.DrawString(iMaxLevel.ToString(iLevelFormatString), TextFont, TextBrush, Area.Right + 2, Area.Top)
            g.DrawString(iMinLevel.ToString(iLevelFormatString), TextFont, TextBrush, Area.Right + 2, Area.Bottom - LineHeight)
        End If

        ' The value lines start 3 pixels below the bar, and Level2 goes one LineHeight lower. This
        ' is why the Area height reserves ValueLines text lines.
        g.DrawString(iLevel.ToString(iLevelFormatString) & " " & iUnitText, TextFont, TextBrush, 0, Area.Bottom + 3)
        If iDoubleLevel Then
            g.DrawString(iLevel2.ToString(iLevelFormatString) & " " & iUnitText, TextFont, TextBrush, 0, Area.Bottom + 3 + LineHeight)
        End If
    End Sub

    ''' <summary>
    ''' Text and Enabled do not pass through the setters above, so these overrides trigger the
    ''' repaint for a new caption or for the disabled colors.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        Me.Invalidate()
    End Sub
#End Region

End Class
