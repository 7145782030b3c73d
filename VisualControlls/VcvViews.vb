''' <summary>
''' Velocity view of the other version's VCV screen: a frame with the maximum velocities of the
''' three axes as text.
''' </summary>
Public Class VelocityView
    Inherits System.Windows.Forms.Control

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
    End Sub

    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Maximale Geschwindigkeit X")> _
    Public Property MaxVelX As Single
    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Maximale Geschwindigkeit Y")> _
    Public Property MaxVelY As Single
    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Maximale Geschwindigkeit Z")> _
    Public Property MaxVelZ As Single

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        DrawAxes(e.Graphics, Me, "v", MaxVelX, MaxVelY, MaxVelZ)
    End Sub

    ''' <summary>
    ''' Draws the frame and one line per axis, shared with AccelerationView.
    ''' </summary>
    Friend Shared Sub DrawAxes(ByVal g As Graphics, ByVal c As Control, ByVal Name As String, ByVal X As Single, ByVal Y As Single, ByVal Z As Single)
        Dim TextFont As New Font("Arial", 8)
        Dim TextBrush As New SolidBrush(If(c.Enabled, Color.Black, Color.DarkGray))
        g.DrawRectangle(New Pen(TextBrush.Color), 0, 0, c.Width - 1, c.Height - 1)
        g.DrawString(Name & "x max " & X.ToString("0.0"), TextFont, TextBrush, 2, 2)
        g.DrawString(Name & "y max " & Y.ToString("0.0"), TextFont, TextBrush, 2, 16)
        g.DrawString(Name & "z max " & Z.ToString("0.0"), TextFont, TextBrush, 2, 30)
    End Sub
End Class

''' <summary>
''' Acceleration view of the other version's VCV screen: a frame with the maximum accelerations
''' of the three axes as text.
''' </summary>
Public Class AccelerationView
    Inherits System.Windows.Forms.Control

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
    End Sub

    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Maximale Beschleunigung X")> _
    Public Property MaxAccX As Single
    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Maximale Beschleunigung Y")> _
    Public Property MaxAccY As Single
    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Maximale Beschleunigung Z")> _
    Public Property MaxAccZ As Single

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        VelocityView.DrawAxes(e.Graphics, Me, "a", MaxAccX, MaxAccY, MaxAccZ)
    End Sub
End Class

''' <summary>
''' Battery symbol of the other version's VCV screen with its voltage as text.
''' </summary>
Public Class Akku
    Inherits System.Windows.Forms.Control

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
    End Sub

    Private iAkkuspannung As Single

    <ComponentModel.DefaultValue(0.0F)> <ComponentModel.Description("Akkuspannung in V")> _
    Public Property Akkuspannung() As Single
        Get
            Return iAkkuspannung
        End Get
        Set(ByVal value As Single)
            iAkkuspannung = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Dim Farbe As Color = If(Me.Enabled, Color.Black, Color.DarkGray)
        e.Graphics.DrawRectangle(New Pen(Farbe), 0, 4, Me.Width - 1, Me.Height - 5)
        e.Graphics.FillRectangle(New SolidBrush(Farbe), Me.Width \ 2 - 4, 0, 8, 4)
        e.Graphics.DrawString(iAkkuspannung.ToString("0.00") & " V", New Font("Arial", 8), New SolidBrush(Farbe), 2, 8)
    End Sub
End Class
