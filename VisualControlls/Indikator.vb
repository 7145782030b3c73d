''' <summary>
''' Draws one or two round status lamps followed by a label, each lamp colour looked up from an
''' EStatus value through StatusColor. The control sizes itself while painting: the height is fixed
''' at 15 and the width comes from the measured label plus room for the lamps. Setting Status,
''' Status2, DoubleStatus or Bezeichnung repaints, and the Resize and Layout handlers pin the height
''' back to 15.
''' </summary>
Public Class Indikator

#Region " Konstruktor "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.DoubleBuffered = True
        ' Both lamps start White.
        iStatus = EStatus.White
        iStatus2 = EStatus.White
    End Sub
#End Region

#Region " Eigenschaften "

    ''' <summary>
    ''' Green and Ok are painted as LimeGreen; Aus and Off (no colour) as Gainsboro, hellrot as
    ''' LightCoral, Reset as White.
    ''' </summary>
    Public Enum EStatus
        White = 0
        Red = 1
        Green = 2
        Yellow = 3
        Aus = 4
        Off = 5
        hellrot = 6
        Reset = 7
        Ok = 8
    End Enum

    Private iStatus As EStatus
    Private iStatus2 As EStatus
    ''' <summary>
    ''' When True, a second lamp for Status2 is drawn 17 pixels right of the first and the label
    ''' moves to x 35.
    ''' </summary>
    Private iDoubleStatus As Boolean
    Private iBezeichnung As String
    ''' <summary>
    ''' Control height in pixels; each lamp is an H - 1 = 14 pixel circle.
    ''' </summary>
    Private Const H As Integer = 15

    <ComponentModel.DefaultValue(False)> <ComponentModel.Description("Status")> _
    Public Property Status() As EStatus
        Get
            Return iStatus
        End Get
        Set(ByVal value As EStatus)
            If value <> iStatus Then
                iStatus = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(False)> <ComponentModel.Description("Status2")> _
    Public Property Status2() As EStatus
        Get
            Return iStatus2
        End Get
        Set(ByVal value As EStatus)
            If value <> iStatus2 Then
                iStatus2 = value
                Me.Invalidate()
            End If
        End Set
    End Property

    <ComponentModel.DefaultValue(False)> <ComponentModel.Description("Auswahl ob zwei Stati angezeigt werden")> _
    Public Property DoubleStatus() As Boolean
        Get
            Return iDoubleStatus
        End Get
        Set(ByVal NewDoubleStatus As Boolean)
            ' Repaints even when the value is unchanged, unlike the other setters.
            iDoubleStatus = NewDoubleStatus
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.DefaultValue("Bezeichung")> <ComponentModel.Description("Bezeichungstext")> _
    Public Property Bezeichnung() As String
        Get
            Return iBezeichnung
        End Get
        Set(ByVal value As String)
            If value <> iBezeichnung Then
                iBezeichnung = value
                Me.Invalidate()
            End If
        End Set
    End Property

#End Region

#Region " Funktionen "

    ''' <summary>
    ''' White, and any number outside the listed members, falls through to the Case Else branch.
    ''' </summary>
    Private Shared Function StatusColor(ByVal Status As EStatus) As Color
        Select Case Status
            Case EStatus.Yellow
                Return Color.Yellow
            Case EStatus.Green, EStatus.Ok
                Return Color.LimeGreen
            Case EStatus.Red
                Return Color.Red
            Case EStatus.hellrot
                Return Color.LightCoral
            Case EStatus.Aus, EStatus.Off
                Return Color.Gainsboro
            Case Else
                Return Color.White
        End Select
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        Dim AktiveFarbe As Color

        If Me.Enabled Then
            AktiveFarbe = Color.Black
        Else
            AktiveFarbe = Color.DarkGray
        End If

        Dim g As Graphics
        g = e.Graphics

        Dim Schriftgroesse As Single
        Dim TextFont As Font
        Dim SzenarioTextSize As SizeF
        ' Fixed 8-point label font; its measured size drives the width below.
        Schriftgroesse = 8
        TextFont = New Font("Arial", Schriftgroesse)
        SzenarioTextSize = g.MeasureString(Me.iBezeichnung, TextFont)

        Me.Height = H

        ' Width is the rounded label width plus 20 for one lamp and gap, plus 17 more for a second
        ' lamp: a 60-pixel label gives 80 or 97. Because this runs on every paint, the label sets
        ' the width and any width set from outside is replaced.
        If iDoubleStatus = False Then
            Me.Width = (Math.Round(SzenarioTextSize.Width)) + 15 + 5
        Else
            Me.Width = (Math.Round(SzenarioTextSize.Width)) + 15 + 5 + 17
        End If

        If Me.Enabled Then
            g.FillEllipse(New SolidBrush(StatusColor(Me.iStatus)), 0, 0, (H - 1), (H - 1))

            If iDoubleStatus = True Then
                g.FillEllipse(New SolidBrush(StatusColor(Me.iStatus2)), 17, 0, (H - 1), (H - 1))
            End If
        Else
            g.FillEllipse(New SolidBrush(AktiveFarbe), 0, 0, (H - 1), (H - 1))
            If iDoubleStatus = True Then
                g.FillEllipse(New SolidBrush(AktiveFarbe), 17, 0, (H - 1), (H - 1))
            End If
        End If

        ' Each lamp gets a one-pixel outline, and the label is centred vertically in the 15-pixel
        ' height.
        If iDoubleStatus = False Then
            g.DrawArc(New Pen(AktiveFarbe), 0, 0, (H - 1), (H - 1), 0, 360)
            g.DrawString(Me.iBezeichnung, TextFont, New SolidBrush(AktiveFarbe), 17, ((H - SzenarioTextSize.Height) / 2))
        Else
            g.DrawArc(New Pen(AktiveFarbe), 0, 0, (H - 1), (H - 1), 0, 360)
            g.DrawArc(New Pen(AktiveFarbe), 17, 0, (H - 1), (H - 1), 0, 360)
            g.DrawString(Me.iBezeichnung, TextFont, New SolidBrush(AktiveFarbe), 35, ((H - SzenarioTextSize.Height) / 2))
        End If
    End Sub

#End Region

#Region "Größenänderung"
    ''' <summary>
    ''' Only the height is forced; the width is set again by the next paint.
    ''' </summary>
    Private Sub Indikator_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        Me.Height = H
        Me.Invalidate()
    End Sub

    Private Sub Indikator_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Select Case e.AffectedProperty
            Case "Bounds"
                Me.Height = H
                Me.Invalidate()
        End Select

    End Sub

#End Region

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

End Class
