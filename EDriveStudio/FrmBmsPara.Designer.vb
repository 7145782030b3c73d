<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBmsPara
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
        Me.DGV_BMS = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.DGV_BMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGV_BMS
        '
        Me.DGV_BMS.AllowUserToAddRows = False
        Me.DGV_BMS.AllowUserToDeleteRows = False
        Me.DGV_BMS.AllowUserToResizeColumns = False
        Me.DGV_BMS.AllowUserToResizeRows = False
        Me.DGV_BMS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGV_BMS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_BMS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGV_BMS.Location = New System.Drawing.Point(98, 25)
        Me.DGV_BMS.MultiSelect = False
        Me.DGV_BMS.Name = "DGV_BMS"
        Me.DGV_BMS.ReadOnly = True
        Me.DGV_BMS.RowHeadersWidth = 50
        Me.DGV_BMS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGV_BMS.ShowCellErrors = False
        Me.DGV_BMS.ShowCellToolTips = False
        Me.DGV_BMS.ShowEditingIcon = False
        Me.DGV_BMS.ShowRowErrors = False
        Me.DGV_BMS.Size = New System.Drawing.Size(283, 514)
        Me.DGV_BMS.TabIndex = 28
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button1.Location = New System.Drawing.Point(206, 559)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmBmsPara
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 604)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.DGV_BMS)
        Me.Name = "FrmBmsPara"
        Me.Text = "FrmBmsPara"
        CType(Me.DGV_BMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGV_BMS As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
