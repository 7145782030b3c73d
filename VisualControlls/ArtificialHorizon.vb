' Draws a round attitude indicator whose lower and upper circle segments, filled in ground and sky
' colours, shift with the pitch angle and turn with the roll angle. The two angle properties store
' values clamped to ±180 and repaint on change, while OnPaint limits both again to ±90 for
' drawing. The Resize and Layout handlers keep the control square with a 25-pixel minimum and
' rebuild ZeichenbereichAH, the inner disc that OnPaint, DrawScaleFrame and DrawScale all size
' themselves from. OnPaint creates the shared TextFont first and then calls the frame, pitch scale
' and value box helpers, so DrawCurrentAngle relies on the font set earlier in the same paint
' pass.
Imports System
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Public Class ArtificialHorizon

    ''' <summary>
    ''' Angles in degrees behind Rollwinkel and Nickwinkel; each setter keeps them within -180 to
    ''' 180.
    ''' </summary>
    Private iRollwinkel, iNickwinkel As Single
    ''' <summary>
    ''' Pixel width of the coloured ring around the disc; it is both the pen width of that ring and
    ''' the inset used for ZeichenbereichAH.
    ''' </summary>
    Private Const Rahmenbreite As Single = 10
    ''' <summary>
    ''' Inner disc rectangle, rebuilt on every resize or bounds layout; for a 100-pixel control it
    ''' is 9, 9, 82, 82 (inset Rahmenbreite - 1, size Width - 18).
    ''' </summary>
    Private ZeichenbereichAH As Rectangle

    Private Schriftgroesse As Single
    ''' <summary>
    ''' Font for the value boxes and the unit label, replaced at the start of each paint and read by
    ''' DrawCurrentAngle.
    ''' </summary>
    Private TextFont As Font

    ''' <summary>
    ''' Size left by the last resize or layout, used to tell which side the user changed.
    ''' </summary>
    Private OldH As Integer
    Private OldW As Integer

#Region " Konstruktor "
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Double buffering keeps the many fills and arcs of each paint from flickering.
        Me.DoubleBuffered = True

    End Sub
#End Region

#Region " Eigenschaften "
    <ComponentModel.DefaultValue(0)> <ComponentModel.Description("Rollwinkel in Grad")> _
        Public Property Rollwinkel() As Single
        Get
            Return iRollwinkel
        End Get
        Set(ByVal value As Single)
            ' An unchanged value returns without repainting; a value out of range is stored as the
            ' nearest limit, so 200 becomes 180.
            If value <> iRollwinkel Then
                If value > 180 Then
                    iRollwinkel = 180
                ElseIf value < -180 Then
                    iRollwinkel = -180
                Else
                    iRollwinkel = value
                End If
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(0)> <ComponentModel.Description("Nickwinkel in Grad")> _
    Public Property Nickwinkel() As Single
        Get
            Return iNickwinkel

        End Get
        Set(ByVal value As Single)
            If value <> iNickwinkel Then
                If value > 180 Then
                    iNickwinkel = 180
                ElseIf value < -180 Then
                    iNickwinkel = -180
                Else
                    iNickwinkel = value
                End If
                Me.Invalidate()
            End If
        End Set
    End Property
#End Region

#Region " Funktionen "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        ' Font size grows with width: a 150-pixel control gives 5 + 2 = 7 points. The previous
        ' font is disposed before it is replaced.
        Schriftgroesse = 5 + (Me.Size.Width / 75)
        TextFont?.Dispose()
        TextFont = New Font("Arial", Schriftgroesse)

        Dim Himmelsfarbe, Erdfarbe, Skalenfarbe As Color
        If Me.Enabled Then
            Himmelsfarbe = Color.RoyalBlue
            Erdfarbe = Color.Black
            Skalenfarbe = Color.White
        Else
            Himmelsfarbe = Color.LightGray
            Erdfarbe = Color.DarkGray
            Skalenfarbe = Color.Gray
        End If

        Dim g As Graphics
        g = e.Graphics

        Dim RB, NB As Single

        ' Drawing clamps again to ±90 because Math.Asin below needs an argument between -1 and 1;
        ' a stored pitch of 120 draws as 90 while the value box still prints 120.0.
        If iNickwinkel < -90 Then
            NB = -90
        ElseIf iNickwinkel > 90 Then
            NB = 90
        Else
            NB = iNickwinkel
        End If

        ' Roll is likewise drawn at no more than 90 degrees either way, while the box prints the
        ' stored angle.
        If iRollwinkel < -90 Then
            RB = -90
        ElseIf iRollwinkel > 90 Then
            RB = 90
        Else
            RB = iRollwinkel
        End If


        Dim ErdPfad As New GraphicsPath
        Dim HimmelsPfad As GraphicsPath = New GraphicsPath

        Dim Winkelanteil As Single
        Dim ArcWinkel As Single

        ' 0.011111111 is about 1/90 and the height terms cancel, so ArcWinkel is asin(NB / 90) in
        ' degrees: NB 45 gives asin(0.5) = 30, NB 90 gives 90.
        Winkelanteil = 0.011111111 * NB
        ArcWinkel = (Math.Asin(Winkelanteil * ZeichenbereichAH.Height / 2 / (ZeichenbereichAH.Height / 2))) * 180 / Math.PI


        ' GDI+ angles run clockwise on screen from the positive x axis, so with no roll the ground
        ' arc runs from ArcWinkel to 180 - ArcWinkel across the bottom, and CloseFigure adds the
        ' chord that forms the horizon. With NB 45 it spans 30 to 150, a smaller ground segment; a
        ' positive RB turns it counterclockwise.
        ErdPfad.StartFigure()
        ErdPfad.AddArc(ZeichenbereichAH, -RB + ArcWinkel, 180 - (2 * ArcWinkel))
        ErdPfad.CloseFigure()

        ' The sky arc starts where the ground arc ends, at 180 - RB - ArcWinkel, and sweeps 180 +
        ' 2 * ArcWinkel, so the two segments cover the whole disc; at NB 45 it sweeps 240 degrees.
        HimmelsPfad.StartFigure()
        HimmelsPfad.AddArc(ZeichenbereichAH, 180 - RB - ArcWinkel, 180 + (2 * ArcWinkel))
        HimmelsPfad.CloseFigure()

        Dim ErdPinsel As New SolidBrush(Erdfarbe)
        Dim HimmelsPinsel As New SolidBrush(Himmelsfarbe)
        g.FillPath(ErdPinsel, ErdPfad)
        g.FillPath(HimmelsPinsel, HimmelsPfad)

        Dim myPen As Pen = New Pen(Skalenfarbe, 1)
        Dim ErdPen As Pen = New Pen(Erdfarbe, Rahmenbreite)
        Dim HimmelsPen As Pen = New Pen(Himmelsfarbe, Rahmenbreite)

        ' The outer ring is two half arcs, ground below and sky above, turned by roll only; the
        ' 10-pixel pen is centred on an ellipse inset 5 pixels, so the ring covers the outer 10
        ' pixels.
        g.DrawArc(ErdPen, 5, 5, Me.Size.Width - Rahmenbreite, Me.Size.Height - Rahmenbreite, -RB, 180)
        g.DrawArc(HimmelsPen, 5, 5, Me.Size.Width - Rahmenbreite, Me.Size.Height - Rahmenbreite, 180 - RB, 180)
        g.DrawArc(myPen, Me.ClientRectangle, 0, 360)
        g.DrawArc(myPen, Me.ZeichenbereichAH, 0, 360)

        Dim DashWaagerechte, myPen_Wind As Pen
        DashWaagerechte = New Pen(Skalenfarbe, 1)
        myPen_Wind = New Pen(Color.LightGray, 1)
        Dim DashPattern(1) As Single
        DashPattern(0) = 6
        DashPattern(1) = Rahmenbreite
        myPen_Wind.DashPattern = DashPattern

        ' Fixed horizontal reference through the centre; Width / 2 serves as the y coordinate
        ' because the control is kept square.
        g.DrawLine(DashWaagerechte, 0, CSng(Me.Size.Width / 2), (Me.Size.Width), CSng(Me.Size.Width / 2))
        Call DrawScaleFrame(g, 15, myPen)
        Call DrawScale(g, 15, myPen)
        Call DrawCurrentAngle(g)

        ' The unit label sits at the left edge, one label width plus a pixel above the bottom,
        ' with Width standing in for the height of the square control.
        Dim GradZiffer As SizeF
        GradZiffer = g.MeasureString("[°]", TextFont, Me.Size)
        g.DrawString("[°]", TextFont, ErdPinsel, 0, Me.Width - GradZiffer.Width - 1)

        ' Everything made in this paint is disposed here except TextFont, which the next paint
        ' disposes.
        ErdPinsel.Dispose()
        HimmelsPinsel.Dispose()
        ErdPfad.Dispose()
        HimmelsPfad.Dispose()
        DashWaagerechte.Dispose()
        myPen_Wind.Dispose()
        myPen.Dispose()
        ErdPen.Dispose()
        HimmelsPen.Dispose()


    End Sub


#End Region

#Region " Funktionen - Fluglage "
    ''' <summary>
    ''' Keeps the control square with a 25 by 25 minimum: if the height differs from the last seen
    ''' height the width follows it, otherwise a changed width sets the height. Dragging 100 by 100
    ''' to 100 by 140 ends at 140 by 140.
    ''' </summary>
    Private Sub ArtificialHorizon_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize

        If Me.Width < 25 Or Me.Height < 25 Then
            Me.Height = 25
            Me.Width = 25
        Else
            If Me.Height <> OldH Then
                Me.Width = Me.Height
            ElseIf Me.Width <> OldW Then
                Me.Height = Me.Width
            End If
        End If
        ' The sizes are stored after any correction so the next event compares against the size
        ' actually applied.
        OldH = Me.Height
        OldW = Me.Width
        ZeichenbereichAH = New Rectangle((Rahmenbreite - 1), (Rahmenbreite - 1), (Size.Width - (2 * Rahmenbreite) + 2), (Size.Height - (2 * Rahmenbreite) + 2))

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Applies the same square and minimum rules when layout reports changed bounds, and rebuilds
    ''' ZeichenbereichAH there as well.
    ''' </summary>
    Private Sub ArtificialHorizon_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Select Case e.AffectedProperty
            Case "Bounds"
                If Me.Width < 25 Or Me.Height < 25 Then
                    Me.Height = 25
                    Me.Width = 25
                Else
                    If Me.Height <> OldH Then
                        Me.Width = Me.Height
                    ElseIf Me.Width <> OldW Then
                        Me.Height = Me.Width
                    End If
                End If
                OldH = Me.Height
                OldW = Me.Width
                ZeichenbereichAH = New Rectangle((Rahmenbreite - 1), (Rahmenbreite - 1), (Size.Width - (2 * Rahmenbreite) + 2), (Size.Height - (2 * Rahmenbreite) + 2))
                Me.Invalidate()

        End Select

    End Sub

    ''' <summary>
    ''' Draws a tick every ScaleStep degrees over the upper half, from the inner disc edge to the
    ''' control edge; with 15 the loop draws 12 ticks at 15 to 180 degrees. Math.Sin is positive
    ''' there, so subtracting it puts the ticks above the centre.
    ''' </summary>
    Private Sub DrawScaleFrame(ByVal g As Graphics, ByVal ScaleStep As Single, ByVal DrawPen As Pen)
        Dim Degree As Double
        Dim DegX, DegY As Single
        Dim DegX2, DegY2 As Single
        Dim DegreeValue As Single

        For DegreeValue = (ScaleStep) To 180 Step ScaleStep
            Degree = DegreeValue * Math.PI / 180
            DegX = CSng((Me.Size.Height / 2) + Math.Cos(Degree) * (Me.Size.Width / 2))
            DegY = CSng((Me.Size.Height / 2) - Math.Sin(Degree) * (Me.Size.Height / 2))
            DegX2 = CSng((Me.Size.Height / 2) + Math.Cos(Degree) * (Me.ZeichenbereichAH.Width / 2))
            DegY2 = CSng((Me.Size.Height / 2) - Math.Sin(Degree) * (Me.ZeichenbereichAH.Height / 2))
            g.DrawLine(DrawPen, DegX2, DegY2, DegX, DegY)
        Next
    End Sub

    ''' <summary>
    ''' Draws the fixed pitch ladder: for each step up to 80 (15 to 75 with step 15) a short line
    ''' and label above the centre for the positive angle and below it for the negative one.
    ''' Positions are linear in the angle: with a disc height of 82 at 45 degrees the upper line is
    ''' at 41 - 20.5 + 10 = 30.5 and the lower at 71.5.
    ''' </summary>
    Private Sub DrawScale(ByVal g As Graphics, ByVal ScaleStep As Single, ByVal DrawPen As Pen)
        Dim BezugKurzX, BezugLangX, BezugRechtsX As Single
        Dim Winkelanteil As Single
        Dim DegreeYm, PosTextY1, PosTextY2, PosTextY3 As Single
        Dim TextFont As Font
        Dim Schriftgroesse As Single

        BezugKurzX = (Me.Size.Width * 0.45)

        BezugLangX = (Me.Size.Width * 0.55)

        BezugRechtsX = (Me.Size.Width * 0.57)

        ' Uses its own local font, sized 7 + Width / 200 and disposed at the end, separate from
        ' the TextFont field.
        Schriftgroesse = 7 + (Me.Size.Width / 200)
        TextFont = New Font("Arial", Schriftgroesse)

        Dim TextOffY As Single
        ' Half the line height is subtracted from the label positions so each label is centred on
        ' its line.
        TextOffY = TextFont.GetHeight(g) / 2

        For DegreeValue = (ScaleStep) To 80 Step ScaleStep
            Winkelanteil = 0.011111111 * DegreeValue
            DegreeYm = (Me.ZeichenbereichAH.Height / 2) - ((Me.ZeichenbereichAH.Height / 2) * Winkelanteil) + Rahmenbreite
            PosTextY1 = (Me.ZeichenbereichAH.Height / 2) + ((Me.ZeichenbereichAH.Height / 2) * Winkelanteil) + Rahmenbreite
            PosTextY2 = (Me.ZeichenbereichAH.Height / 2) - ((Me.ZeichenbereichAH.Height / 2) * Winkelanteil) + Rahmenbreite - TextOffY
            PosTextY3 = (Me.ZeichenbereichAH.Height / 2) + ((Me.ZeichenbereichAH.Height / 2) * Winkelanteil) + Rahmenbreite - TextOffY
            '(-My True,-WL) Kurze Längenskala
            g.DrawLine(DrawPen, BezugKurzX, DegreeYm, BezugLangX, DegreeYm)
            '(-My True,+WL) Kurze Längenskala
            g.DrawLine(DrawPen, BezugKurzX, PosTextY1, BezugLangX, PosTextY1)
            '(-Nick True,-WL) Numerische Anzeige
            g.DrawString(DegreeValue.ToString, TextFont, Brushes.LightGray, BezugRechtsX, PosTextY2)
            '(-My True,+WL) Numerische Anzeige
            g.DrawString("-" + DegreeValue.ToString, TextFont, Brushes.LightGray, BezugRechtsX, PosTextY3)
        Next
        TextFont.Dispose()
    End Sub

    ''' <summary>
    ''' Both boxes are sized for the text of an angle at its limit, so they keep one size as the
    ''' values change; roll goes top left and pitch top right, 3 pixels in from the edge.
    ''' </summary>
    Private Sub DrawCurrentAngle(ByVal g As Graphics)
        Dim WertTextSize, ZahlTextSize As SizeF
        WertTextSize = g.MeasureString("-180.0", TextFont, Me.Size)
        ZahlTextSize = g.MeasureString("-180.0", TextFont, Me.Size)
        Call DrawValueBox(g, TextFont, Me.iRollwinkel.ToString("###0.0"), 0, 0, WertTextSize)
        Call DrawValueBox(g, TextFont, Me.iNickwinkel.ToString("###0.0"), Me.Size.Width - ZahlTextSize.Width - 3, 0, ZahlTextSize)
    End Sub

    ''' <summary>
    ''' Fills a box 2 pixels larger than MaxSize, outlines it, and right-aligns the text by starting
    ''' it at PosX + MaxSize.Width - text width + 1. When disabled the fill takes the control's back
    ''' colour.
    ''' </summary>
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
