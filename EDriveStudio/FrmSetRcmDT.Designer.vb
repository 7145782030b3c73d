<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetRcmDT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtnSet = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.TbPcDate = New System.Windows.Forms.TextBox()
        Me.TbPcTime = New System.Windows.Forms.TextBox()
        Me.TbRcmTime = New System.Windows.Forms.TextBox()
        Me.TbRmcDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CbPc = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'BtnSet
        '
        Me.BtnSet.Location = New System.Drawing.Point(59, 163)
        Me.BtnSet.Name = "BtnSet"
        Me.BtnSet.Size = New System.Drawing.Size(85, 23)
        Me.BtnSet.TabIndex = 0
        Me.BtnSet.Text = "Übernehmen"
        Me.BtnSet.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnClose.Location = New System.Drawing.Point(228, 163)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(85, 23)
        Me.BtnClose.TabIndex = 1
        Me.BtnClose.Text = "schließen"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'TbPcDate
        '
        Me.TbPcDate.Enabled = False
        Me.TbPcDate.Location = New System.Drawing.Point(98, 40)
        Me.TbPcDate.Name = "TbPcDate"
        Me.TbPcDate.Size = New System.Drawing.Size(85, 20)
        Me.TbPcDate.TabIndex = 2
        Me.TbPcDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TbPcTime
        '
        Me.TbPcTime.Enabled = False
        Me.TbPcTime.Location = New System.Drawing.Point(227, 40)
        Me.TbPcTime.Name = "TbPcTime"
        Me.TbPcTime.Size = New System.Drawing.Size(85, 20)
        Me.TbPcTime.TabIndex = 3
        Me.TbPcTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TbRcmTime
        '
        Me.TbRcmTime.Enabled = False
        Me.TbRcmTime.Location = New System.Drawing.Point(227, 87)
        Me.TbRcmTime.Name = "TbRcmTime"
        Me.TbRcmTime.Size = New System.Drawing.Size(85, 20)
        Me.TbRcmTime.TabIndex = 5
        Me.TbRcmTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TbRmcDate
        '
        Me.TbRmcDate.Enabled = False
        Me.TbRmcDate.Location = New System.Drawing.Point(98, 87)
        Me.TbRmcDate.Name = "TbRmcDate"
        Me.TbRmcDate.Size = New System.Drawing.Size(85, 20)
        Me.TbRmcDate.TabIndex = 4
        Me.TbRmcDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(95, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Datum"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(224, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Zeit"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(44, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "PC"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(44, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 20)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "RCM"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CbPc
        '
        Me.CbPc.AutoSize = True
        Me.CbPc.Checked = True
        Me.CbPc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CbPc.Location = New System.Drawing.Point(98, 126)
        Me.CbPc.Name = "CbPc"
        Me.CbPc.Size = New System.Drawing.Size(125, 17)
        Me.CbPc.TabIndex = 10
        Me.CbPc.Text = "vom PC übernehmen"
        Me.CbPc.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'FrmSetRcmDT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(371, 203)
        Me.Controls.Add(Me.CbPc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TbRcmTime)
        Me.Controls.Add(Me.TbRmcDate)
        Me.Controls.Add(Me.TbPcTime)
        Me.Controls.Add(Me.TbPcDate)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnSet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetRcmDT"
        Me.ShowInTaskbar = False
        Me.Text = "Set RCM Daten & Time"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSet As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents TbPcDate As System.Windows.Forms.TextBox
    Friend WithEvents TbPcTime As System.Windows.Forms.TextBox
    Friend WithEvents TbRcmTime As System.Windows.Forms.TextBox
    Friend WithEvents TbRmcDate As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CbPc As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
