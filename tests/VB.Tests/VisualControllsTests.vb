Imports VisualControlls

Public Class VisualControllsTests

    Private Shared Function Paint(c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    Private Shared Function IsColor(bmp As Bitmap, x As Integer, y As Integer, col As Color) As Boolean
        Return bmp.GetPixel(x, y).ToArgb() = col.ToArgb()
    End Function

    <Fact>
    Public Sub VerticalLevel_BarStaysWithinLimits()
        Dim lvl As New VerticalLevel With {.Width = 80, .Height = 150, .ShowLimits = False, .LevelIndikatorWidth = 30,
                                           .MinLevel = 0, .MaxLevel = 10, .FillColorPositive = Color.LimeGreen, .BackColor = Color.White}
        ' Above the maximum: the bar is full to its top, and nothing is filled above it.
        lvl.Level = 25
        Dim bmp = Paint(lvl)
        Assert.True(IsColor(bmp, 40, 30, Color.LimeGreen))
        Assert.True(IsColor(bmp, 40, 120, Color.LimeGreen))
        Assert.False(IsColor(bmp, 40, 5, Color.LimeGreen))
        ' Half way: the lower half only.
        lvl.Level = 5
        bmp = Paint(lvl)
        Assert.False(IsColor(bmp, 40, 30, Color.LimeGreen))
        Assert.True(IsColor(bmp, 40, 110, Color.LimeGreen))
        ' Below the minimum: empty.
        lvl.Level = -3
        bmp = Paint(lvl)
        Assert.False(IsColor(bmp, 40, 110, Color.LimeGreen))
        Assert.False(IsColor(bmp, 40, 110, lvl.FillColorNegative))
    End Sub

    <Fact>
    Public Sub VerticalLevel_MiddleModeFillsFromZero()
        Dim lvl As New VerticalLevel With {.Width = 80, .Height = 150, .ShowLimits = False, .MinLevel = -10, .MaxLevel = 10,
                                           .FillColorNegative = Color.Blue, .BackColor = Color.White, .Level = -10}
        Dim bmp = Paint(lvl)
        ' Negative values fill downwards from the zero line in the negative colour.
        Dim y = Enumerable.Range(0, 150).Where(Function(i) IsColor(bmp, 40, i, Color.Blue)).ToList()
        Assert.NotEmpty(y)
        Assert.True(y.First() > 55)
        lvl.MiddleMode = False
        bmp = Paint(lvl)
        ' Without MiddleMode the bar is filled from the bottom: at the minimum it is empty.
        Assert.DoesNotContain(Enumerable.Range(0, 150), Function(i) IsColor(bmp, 40, i, Color.Blue))
    End Sub

    <Fact>
    Public Sub VerticalLevel_SecondBarOnlyInDoubleLevel()
        Dim lvl As New VerticalLevel With {.Width = 80, .Height = 150, .ShowLimits = False, .LevelIndikatorWidth = 30,
                                           .MinLevel = 0, .MaxLevel = 10, .BackColor = Color.White, .Level = 0, .Level2 = 10}
        Assert.False(IsColor(Paint(lvl), 50, 100, Color.LimeGreen))
        lvl.DoubleLevel = True
        Dim bmp = Paint(lvl)
        ' The right half shows Level2, the left half Level.
        Assert.True(IsColor(bmp, 50, 100, Color.LimeGreen))
        Assert.False(IsColor(bmp, 30, 100, Color.LimeGreen))
    End Sub

    <Fact>
    Public Sub Bargraph_FillsFromTheZeroOfARangeAcrossZero()
        Dim bar As New Bargraph With {.Width = 200, .Height = 20, .maxValue = 80, .minValue = -20, .Value = 10}
        Dim bmp = Paint(bar)
        ' Zero sits at 20 % of the width: the bar for 10 runs from x 40 to about 60.
        Assert.True(IsColor(bmp, 50, 3, Color.LimeGreen))
        Assert.False(IsColor(bmp, 170, 3, Color.LimeGreen))
        ' A range that ends at zero paints its zero.
        Dim toZero As New Bargraph With {.Width = 200, .Height = 20, .minValue = -10, .maxValue = 0, .Value = 0}
        Paint(toZero)
    End Sub

    <Theory>
    <InlineData(Indikator.EStatus.White, "White")>
    <InlineData(Indikator.EStatus.Red, "Red")>
    <InlineData(Indikator.EStatus.Green, "LimeGreen")>
    <InlineData(Indikator.EStatus.Yellow, "Yellow")>
    <InlineData(Indikator.EStatus.Aus, "Gainsboro")>
    <InlineData(Indikator.EStatus.Off, "Gainsboro")>
    <InlineData(Indikator.EStatus.hellrot, "LightCoral")>
    <InlineData(Indikator.EStatus.Reset, "White")>
    <InlineData(Indikator.EStatus.Ok, "LimeGreen")>
    Public Sub Indikator_PaintsEachStatusInItsColour(status As Indikator.EStatus, colour As String)
        Dim ind As New Indikator With {.Width = 100, .Bezeichnung = "Lamp", .DoubleStatus = True, .Status2 = Indikator.EStatus.Red}
        ind.Status = status
        Dim bmp = Paint(ind)
        Assert.True(IsColor(bmp, 7, 7, Color.FromName(colour)))
        Assert.True(IsColor(bmp, 24, 7, Color.Red))
    End Sub
End Class
