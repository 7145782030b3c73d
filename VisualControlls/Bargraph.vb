''' <summary>
''' Draws a horizontal bar between minValue and maxValue with the formatted value printed over it.
''' When the range spans zero, the bar grows left from the zero point in one colour for negative
''' values and right in another for positive ones; otherwise it fills from the left edge. The Value
''' setter stores both the raw number for the text and a clamped copy for the bar, and the value and
''' limit setters repaint. The Resize and Layout handlers hold a minimum size of 75 by 15.
''' </summary>
Public Class Bargraph

#Region "Constructor"
    ''' <summary>
    ''' Starts at 100 by 20 with a range of 0 to 100 and one decimal in the text.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.DoubleBuffered = True
        Me.Height = 20
        Me.Width = 100
        iminValue = 0
        imaxValue = 100
        iValue = 0
        iTextFormatString = "0.0"
    End Sub
#End Region

#Region "Eigenschaften"
    ''' <summary>
    ''' Bar value, clamped into the range by the Value setter.
    ''' </summary>
    Private iValue As Single
    ''' <summary>
    ''' Value exactly as set, returned by the getter and printed.
    ''' </summary>
    Private iValueDisplay As Single
    Private iminValue As Single
    Private imaxValue As Single
    Private iTextFormatString As String

    <ComponentModel.DefaultValue(0.0)> <ComponentModel.Description("Bargraph-Wert")> _
    Public Property Value() As Single
        Get
            Return iValueDisplay
        End Get
        Set(ByVal Wert As Single)
            ' The raw value is kept for the text. An out-of-range value still shows as a number,
            ' while the bar stops at the limit. A new raw value repaints even when the clamped bar
            ' stays the same.
            If Wert <> iValueDisplay Then
                iValueDisplay = Wert
                If Wert > imaxValue Then
                    iValue = imaxValue
                ElseIf Wert < iminValue Then
                    iValue = iminValue
                Else
                    iValue = Wert
                End If
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(0.0)> <ComponentModel.Description("Grenzwert min")> _
    Public Property minValue() As Single
        Get
            Return iminValue
        End Get
        Set(ByVal GrenzwertMin As Single)
            ' A new minimum is ignored unless it is below the current maximum, so moving the range
            ' from 0..100 to 200..300 needs maxValue set first; setting minValue to 200 first is
            ' dropped.
            If GrenzwertMin < imaxValue Then
                iminValue = GrenzwertMin
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(100.0)> <ComponentModel.Description("Grenzwert max")> _
    Public Property maxValue() As Single
        Get
            Return imaxValue
        End Get
        Set(ByVal GrenzwertMax As Single)
            ' Rejected unless above the current minimum; together with the minValue check and the
            ' constructor's 0 and 100 this keeps minValue below maxValue.
            If GrenzwertMax > iminValue Then
                imaxValue = GrenzwertMax
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue("0.0")> <ComponentModel.Description("Formatierungsstring Value")> _
    Public Property TextFormatString() As String
        Get
            Return iTextFormatString
        End Get
        Set(ByVal value As String)
            iTextFormatString = value
        End Set
    End Property
#End Region

#Region "Funktionen"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim AktiveFarbe, VordergrundFarbe, HintergrundFarbe As Color

        ' Disabled, the outline, the text and both bar colours all turn DarkGray.
        If Me.Enabled Then
            AktiveFarbe = Color.Black
            VordergrundFarbe = Color.Blue
            HintergrundFarbe = Color.LimeGreen
        Else
            AktiveFarbe = Color.DarkGray
            VordergrundFarbe = Color.DarkGray
            HintergrundFarbe = Color.DarkGray
        End If

        Dim g As Graphics
        g = e.Graphics

        Dim x As Integer
        Dim y As Integer

        ' The outline is drawn one pixel inside the width and height so its right and bottom edges
        ' stay visible.
        x = Width - 1
        y = Height - 1

        Dim PosX As Integer

        Dim ValueToDisplay As Integer 'neue Variable, damit Wert immer Positiv ist
        If Me.iminValue < 0 AndAlso Me.imaxValue >= 0 Then

            Dim PixelProProzent = Me.Width / 100
            Dim Bezugsposition As Integer
            ' The zero position is the negative part's share of the width from the left: with Width
            ' 100, minValue -20 and maxValue 80 it is 100 / 100 * 20 = 20, so the reference sits at
            ' x = 20.
            Bezugsposition = CInt(PixelProProzent * Math.Round(100 / (Me.imaxValue - Me.iminValue) * -Me.iminValue))
            PosX = Bezugsposition
            ' Dividing by the limit of the same sign keeps the percentage positive. For -25 with
            ' minValue -50 it is 100 / -50 * -25 = 50. Zero takes the negative limit, which is
            ' never 0 here, while maxValue may be.
            If Me.iValue <= 0 Then
                ValueToDisplay = (100 / Me.iminValue * Me.iValue)
            Else
                ValueToDisplay = (100 / Me.imaxValue * Me.iValue)
            End If

        Else
            ' Without a zero point the bar is the value's percentage of the range from the left:
            ' with min 0, max 200 and value 50 that is 100 / 200 * 50 = 25. A range wholly below
            ' zero also lands here, so -60 in -100..-20 gives 50.
            ValueToDisplay = 100 / (Me.imaxValue - Me.iminValue) * (Me.iValue - Me.iminValue)
        End If

        ' The side's percentage is scaled by that side's share of the range to get pixels: with
        ' Width 100, min -20, max 80 and value -10 it is 50 * 1 * 0.2 = 10, filled from x = 10 up
        ' to the zero point at 20.
        If Me.iminValue < 0 AndAlso Me.imaxValue >= 0 Then
            If Me.iValue < 0 Then
                Dim Bereichsanteil As Single
                Bereichsanteil = Math.Abs(Me.iminValue) / (Math.Abs(Me.iminValue) + Math.Abs(Me.imaxValue))
                Dim PixelProProzent As Double = Me.Width / 100

                g.FillRectangle(New SolidBrush(VordergrundFarbe), PosX - CInt(ValueToDisplay * PixelProProzent * Bereichsanteil), 0, CInt(ValueToDisplay * PixelProProzent * Bereichsanteil), Me.Height)
            Else
                ' For value 40 in the same range: 50 * 1 * 0.8 = 40 pixels, filled from 20 to 60.
                Dim Bereichsanteil As Single
                Bereichsanteil = Math.Abs(Me.imaxValue) / (Math.Abs(Me.iminValue) + Math.Abs(Me.imaxValue))
                Dim PixelProProzent As Double = Me.Width / 100
                g.FillRectangle(New SolidBrush(HintergrundFarbe), PosX, 0, CInt(ValueToDisplay * PixelProProzent * Bereichsanteil), Me.Height)
            End If

        Else
            g.FillRectangle(New SolidBrush(HintergrundFarbe), 0, 0, CInt(ValueToDisplay * (Me.Width / 100)), Me.Height)

        End If
        g.DrawRectangle(New Pen(AktiveFarbe), 0, 0, x, y)

        Dim TextFont As Font
        Dim Schriftgroesse As Single
        ' Font size follows height: a 20-pixel bar gives 8 points.
        Schriftgroesse = 7 + (Me.Size.Height / 20)
        TextFont = New Font("Arial", Schriftgroesse)

        Dim MaxSize As SizeF
        ' Centring uses the size of the formatted maximum rather than the current text, so the
        ' text's left edge stays fixed while its digits change.
        MaxSize = g.MeasureString(Me.imaxValue.ToString(Me.iTextFormatString), TextFont)

        g.DrawString((Me.iValueDisplay).ToString(Me.iTextFormatString), TextFont, New SolidBrush(AktiveFarbe), ((Me.Width - MaxSize.Width) / 2), ((Me.Height - MaxSize.Height) / 2))
    End Sub
#End Region

#Region "Größenänderung"

    ''' <summary>
    ''' Enforces a minimum of 75 by 15; larger sizes pass through in any proportion.
    ''' </summary>
    Private Sub Bargraph_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Me.Width < 75 Then
            Me.Width = 75
        End If
        If Me.Height < 15 Then
            Me.Height = 15
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Applies the same minimum when layout reports changed bounds, without asking for a repaint.
    ''' </summary>
    Private Sub Bargraph_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Select Case e.AffectedProperty
            Case "Bounds"
                If Me.Width < 75 Then
                    Me.Width = 75
                End If
                If Me.Height < 15 Then
                    Me.Height = 15
                End If

        End Select

    End Sub
#End Region

#Region "Anzeigefunktion"
    Private Sub DrawValueBox(ByVal g As Graphics, ByVal TextFont As Font, ByVal ValueString As String, ByVal PosX As Single, ByVal PosY As Single, ByVal MaxSize As SizeF)

        Dim ValueHeight, ValueWidth As Single

        Dim HW_Farbe, Rand_Farbe, Text_Farbe As Color

        If Me.Enabled Then
            HW_Farbe = Color.Yellow
            Rand_Farbe = Color.Black
            Text_Farbe = Color.Black
        Else
            HW_Farbe = Me.BackColor
            Rand_Farbe = Color.DarkGray
            Text_Farbe = Color.DarkGray
        End If

        ValueHeight = g.MeasureString(ValueString, TextFont, Me.Height).Height
        ValueWidth = g.MeasureString(ValueString, TextFont, Me.Width).Width

        g.FillRectangle(New SolidBrush(HW_Farbe), PosX, PosY, MaxSize.Width + 2, MaxSize.Height + 2)
        g.DrawRectangle(New Pen(Rand_Farbe), PosX + 1, PosY, MaxSize.Width + 1, MaxSize.Height + 1)
        g.DrawString(ValueString, TextFont, New SolidBrush(Text_Farbe), (PosX + MaxSize.Width - ValueWidth + 1), (PosY + 1))
    End Sub
#End Region

End Class
