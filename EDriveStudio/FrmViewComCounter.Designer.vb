<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmViewComCounter
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lvZaehlwerte = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lvZaehlwerte
        '
        Me.lvZaehlwerte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvZaehlwerte.GridLines = True
        Me.lvZaehlwerte.Location = New System.Drawing.Point(12, 16)
        Me.lvZaehlwerte.Name = "lvZaehlwerte"
        Me.lvZaehlwerte.Size = New System.Drawing.Size(264, 179)
        Me.lvZaehlwerte.TabIndex = 34
        Me.lvZaehlwerte.UseCompatibleStateImageBehavior = False
        Me.lvZaehlwerte.View = System.Windows.Forms.View.Details
        '
        'FrmViewComCounter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(288, 212)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvZaehlwerte)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmViewComCounter"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Zählwerte Kommunikation"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvZaehlwerte As System.Windows.Forms.ListView
End Class
