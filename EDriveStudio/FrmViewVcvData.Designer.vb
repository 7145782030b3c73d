<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmViewVcvData
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblZ_SM1 = New System.Windows.Forms.Label()
        Me.lblNick_SM1 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lblRoll_SM1 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.SM2_ErrorData = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.SM2_ErrorACK = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.SM1_ErrorData = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.SM1_ErrorACK = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lblZ_VC = New System.Windows.Forms.Label()
        Me.lblNick_VC = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblRoll_VC = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblZ_SM2 = New System.Windows.Forms.Label()
        Me.lblNick_SM2 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblRoll_SM2 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SM2_Bit15 = New VisualControlls.Indikator()
        Me.SM2_Bit14 = New VisualControlls.Indikator()
        Me.SM2_Bit13 = New VisualControlls.Indikator()
        Me.SM2_Bit12 = New VisualControlls.Indikator()
        Me.SM2_Bit11 = New VisualControlls.Indikator()
        Me.SM2_Bit10 = New VisualControlls.Indikator()
        Me.SM2_Bit9 = New VisualControlls.Indikator()
        Me.SM2_Bit8 = New VisualControlls.Indikator()
        Me.SM2LimitRollwinkel = New VisualControlls.Indikator()
        Me.SM2LimitScheinlot = New VisualControlls.Indikator()
        Me.SM2LimitGyroGier = New VisualControlls.Indikator()
        Me.SM2LimitGyroRoll = New VisualControlls.Indikator()
        Me.SM2LimitGyroNick = New VisualControlls.Indikator()
        Me.SM2LimitNickwinkel = New VisualControlls.Indikator()
        Me.SM2SensorenOk = New VisualControlls.Indikator()
        Me.SM2Lebensbit = New VisualControlls.Indikator()
        Me.VSum_SM2 = New VisualControlls.Bargraph()
        Me.RA_SM2 = New VisualControlls.Bargraph()
        Me.RR_SM2 = New VisualControlls.Bargraph()
        Me.VV_SM2 = New VisualControlls.VelocityView()
        Me.AV_SM2 = New VisualControlls.AccelerationView()
        Me.AH_SM2 = New VisualControlls.ArtificialHorizon()
        Me.SM2Akku = New VisualControlls.Akku()
        Me.VC_Bit15 = New VisualControlls.Indikator()
        Me.VC_Bit14 = New VisualControlls.Indikator()
        Me.SM2Pegel = New VisualControlls.VerticalLevel()
        Me.SM1Pegel = New VisualControlls.VerticalLevel()
        Me.VCSchirm_unterlaufen = New VisualControlls.Indikator()
        Me.VCSchirmkruemmung = New VisualControlls.Indikator()
        Me.VCDiffNickwinkelSM2 = New VisualControlls.Indikator()
        Me.VCDiffNickwinkelSM1 = New VisualControlls.Indikator()
        Me.VCComErrorSM2 = New VisualControlls.Indikator()
        Me.VCComErrorSM1 = New VisualControlls.Indikator()
        Me.VCLimitRollwinkel = New VisualControlls.Indikator()
        Me.VCLimitScheinlot = New VisualControlls.Indikator()
        Me.VCLimitGyroGier = New VisualControlls.Indikator()
        Me.VCLimitGyroRoll = New VisualControlls.Indikator()
        Me.VCLimitGyroNick = New VisualControlls.Indikator()
        Me.VCLimitNickwinkel = New VisualControlls.Indikator()
        Me.VCSensorenOk = New VisualControlls.Indikator()
        Me.VCLebensbit = New VisualControlls.Indikator()
        Me.VSum_VC = New VisualControlls.Bargraph()
        Me.RA_VC = New VisualControlls.Bargraph()
        Me.RR_VC = New VisualControlls.Bargraph()
        Me.VV_VC = New VisualControlls.VelocityView()
        Me.AV_VC = New VisualControlls.AccelerationView()
        Me.AH_VC = New VisualControlls.ArtificialHorizon()
        Me.SM1_Bit15 = New VisualControlls.Indikator()
        Me.SM1_Bit14 = New VisualControlls.Indikator()
        Me.SM1_Bit13 = New VisualControlls.Indikator()
        Me.SM1_Bit12 = New VisualControlls.Indikator()
        Me.SM1_Bit11 = New VisualControlls.Indikator()
        Me.SM1_Bit10 = New VisualControlls.Indikator()
        Me.SM1_Bit9 = New VisualControlls.Indikator()
        Me.SM1_Bit8 = New VisualControlls.Indikator()
        Me.SM1LimitRollwinkel = New VisualControlls.Indikator()
        Me.SM1LimitScheinlot = New VisualControlls.Indikator()
        Me.SM1LimitGyroGier = New VisualControlls.Indikator()
        Me.SM1LimitGyroRoll = New VisualControlls.Indikator()
        Me.SM1LimitGyroNick = New VisualControlls.Indikator()
        Me.VSum_SM1 = New VisualControlls.Bargraph()
        Me.RA_SM1 = New VisualControlls.Bargraph()
        Me.RR_SM1 = New VisualControlls.Bargraph()
        Me.SM1LimitNickwinkel = New VisualControlls.Indikator()
        Me.SM1SensorenOk = New VisualControlls.Indikator()
        Me.SM1Lebensbit = New VisualControlls.Indikator()
        Me.SM1Akku = New VisualControlls.Akku()
        Me.VV_SM1 = New VisualControlls.VelocityView()
        Me.AV_SM1 = New VisualControlls.AccelerationView()
        Me.AH_SM1 = New VisualControlls.ArtificialHorizon()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SM1_Bit15)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit14)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit13)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit12)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit11)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit10)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit9)
        Me.GroupBox1.Controls.Add(Me.SM1_Bit8)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.SM1LimitRollwinkel)
        Me.GroupBox1.Controls.Add(Me.SM1LimitScheinlot)
        Me.GroupBox1.Controls.Add(Me.SM1LimitGyroGier)
        Me.GroupBox1.Controls.Add(Me.SM1LimitGyroRoll)
        Me.GroupBox1.Controls.Add(Me.SM1LimitGyroNick)
        Me.GroupBox1.Controls.Add(Me.lblZ_SM1)
        Me.GroupBox1.Controls.Add(Me.lblNick_SM1)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.lblRoll_SM1)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.VSum_SM1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.RA_SM1)
        Me.GroupBox1.Controls.Add(Me.RR_SM1)
        Me.GroupBox1.Controls.Add(Me.SM1LimitNickwinkel)
        Me.GroupBox1.Controls.Add(Me.SM1SensorenOk)
        Me.GroupBox1.Controls.Add(Me.SM1Lebensbit)
        Me.GroupBox1.Controls.Add(Me.SM1Akku)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.VV_SM1)
        Me.GroupBox1.Controls.Add(Me.AV_SM1)
        Me.GroupBox1.Controls.Add(Me.AH_SM1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(387, 645)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sensormodul 1"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(289, 421)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(32, 13)
        Me.Label34.TabIndex = 48
        Me.Label34.Text = "Akku"
        '
        'lblZ_SM1
        '
        Me.lblZ_SM1.BackColor = System.Drawing.Color.Yellow
        Me.lblZ_SM1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZ_SM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ_SM1.Location = New System.Drawing.Point(204, 162)
        Me.lblZ_SM1.Name = "lblZ_SM1"
        Me.lblZ_SM1.Size = New System.Drawing.Size(32, 15)
        Me.lblZ_SM1.TabIndex = 42
        Me.lblZ_SM1.Text = "0.0"
        Me.lblZ_SM1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNick_SM1
        '
        Me.lblNick_SM1.BackColor = System.Drawing.Color.Yellow
        Me.lblNick_SM1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNick_SM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNick_SM1.Location = New System.Drawing.Point(193, 41)
        Me.lblNick_SM1.Name = "lblNick_SM1"
        Me.lblNick_SM1.Size = New System.Drawing.Size(33, 15)
        Me.lblNick_SM1.TabIndex = 41
        Me.lblNick_SM1.Text = "0.0"
        Me.lblNick_SM1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(235, 42)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(13, 13)
        Me.Label32.TabIndex = 40
        Me.Label32.Text = "g"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(235, 17)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(9, 13)
        Me.Label33.TabIndex = 39
        Me.Label33.Text = "i"
        '
        'lblRoll_SM1
        '
        Me.lblRoll_SM1.BackColor = System.Drawing.Color.Yellow
        Me.lblRoll_SM1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRoll_SM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoll_SM1.Location = New System.Drawing.Point(19, 40)
        Me.lblRoll_SM1.Name = "lblRoll_SM1"
        Me.lblRoll_SM1.Size = New System.Drawing.Size(33, 15)
        Me.lblRoll_SM1.TabIndex = 38
        Me.lblRoll_SM1.Text = "0.0"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(4, 40)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "g"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(4, 17)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(9, 13)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "i"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(218, 67)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(29, 13)
        Me.Label29.TabIndex = 35
        Me.Label29.Text = "Nick"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(3, 67)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(25, 13)
        Me.Label28.TabIndex = 34
        Me.Label28.Text = "Roll"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(9, 374)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 13)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "V_Sum"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(213, 376)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(21, 13)
        Me.Label23.TabIndex = 32
        Me.Label23.Text = "mg"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 577)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Kurvenflug"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 618)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Acc"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(26, 597)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 13)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "r"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(216, 620)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "m/s²"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(216, 599)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "m"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(94, 394)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Drehraten"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(78, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Beschleunigungen"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.VC_Bit15)
        Me.GroupBox3.Controls.Add(Me.VC_Bit14)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.VCSchirm_unterlaufen)
        Me.GroupBox3.Controls.Add(Me.VCSchirmkruemmung)
        Me.GroupBox3.Controls.Add(Me.VCDiffNickwinkelSM2)
        Me.GroupBox3.Controls.Add(Me.VCDiffNickwinkelSM1)
        Me.GroupBox3.Controls.Add(Me.VCComErrorSM2)
        Me.GroupBox3.Controls.Add(Me.VCComErrorSM1)
        Me.GroupBox3.Controls.Add(Me.VCLimitRollwinkel)
        Me.GroupBox3.Controls.Add(Me.lblZ_VC)
        Me.GroupBox3.Controls.Add(Me.VCLimitScheinlot)
        Me.GroupBox3.Controls.Add(Me.lblNick_VC)
        Me.GroupBox3.Controls.Add(Me.VCLimitGyroGier)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.VCLimitGyroRoll)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.VCLimitGyroNick)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.VCLimitNickwinkel)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.VCSensorenOk)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.VCLebensbit)
        Me.GroupBox3.Controls.Add(Me.lblRoll_VC)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.VSum_VC)
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.RA_VC)
        Me.GroupBox3.Controls.Add(Me.RR_VC)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.VV_VC)
        Me.GroupBox3.Controls.Add(Me.AV_VC)
        Me.GroupBox3.Controls.Add(Me.AH_VC)
        Me.GroupBox3.Location = New System.Drawing.Point(405, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(387, 645)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Virtual Cage"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.SM2Pegel)
        Me.GroupBox5.Controls.Add(Me.SM2_ErrorData)
        Me.GroupBox5.Controls.Add(Me.Label54)
        Me.GroupBox5.Controls.Add(Me.SM2_ErrorACK)
        Me.GroupBox5.Controls.Add(Me.Label56)
        Me.GroupBox5.Location = New System.Drawing.Point(309, 355)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(64, 228)
        Me.GroupBox5.TabIndex = 76
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "SM2"
        '
        'SM2_ErrorData
        '
        Me.SM2_ErrorData.Location = New System.Drawing.Point(6, 94)
        Me.SM2_ErrorData.Name = "SM2_ErrorData"
        Me.SM2_ErrorData.Size = New System.Drawing.Size(50, 13)
        Me.SM2_ErrorData.TabIndex = 74
        Me.SM2_ErrorData.Text = "0"
        Me.SM2_ErrorData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(4, 74)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(55, 13)
        Me.Label54.TabIndex = 73
        Me.Label54.Text = "Error Data"
        '
        'SM2_ErrorACK
        '
        Me.SM2_ErrorACK.Location = New System.Drawing.Point(6, 47)
        Me.SM2_ErrorACK.Name = "SM2_ErrorACK"
        Me.SM2_ErrorACK.Size = New System.Drawing.Size(50, 13)
        Me.SM2_ErrorACK.TabIndex = 71
        Me.SM2_ErrorACK.Text = "0"
        Me.SM2_ErrorACK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 27)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(53, 13)
        Me.Label56.TabIndex = 72
        Me.Label56.Text = "Error ACK"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.SM1Pegel)
        Me.GroupBox4.Controls.Add(Me.SM1_ErrorData)
        Me.GroupBox4.Controls.Add(Me.Label52)
        Me.GroupBox4.Controls.Add(Me.SM1_ErrorACK)
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Location = New System.Drawing.Point(236, 356)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(64, 228)
        Me.GroupBox4.TabIndex = 75
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "SM1"
        '
        'SM1_ErrorData
        '
        Me.SM1_ErrorData.Location = New System.Drawing.Point(6, 94)
        Me.SM1_ErrorData.Name = "SM1_ErrorData"
        Me.SM1_ErrorData.Size = New System.Drawing.Size(50, 13)
        Me.SM1_ErrorData.TabIndex = 74
        Me.SM1_ErrorData.Text = "0"
        Me.SM1_ErrorData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(4, 74)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 13)
        Me.Label52.TabIndex = 73
        Me.Label52.Text = "Error Data"
        '
        'SM1_ErrorACK
        '
        Me.SM1_ErrorACK.Location = New System.Drawing.Point(6, 47)
        Me.SM1_ErrorACK.Name = "SM1_ErrorACK"
        Me.SM1_ErrorACK.Size = New System.Drawing.Size(50, 13)
        Me.SM1_ErrorACK.TabIndex = 71
        Me.SM1_ErrorACK.Text = "0"
        Me.SM1_ErrorACK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 27)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(53, 13)
        Me.Label50.TabIndex = 72
        Me.Label50.Text = "Error ACK"
        '
        'lblZ_VC
        '
        Me.lblZ_VC.BackColor = System.Drawing.Color.Yellow
        Me.lblZ_VC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZ_VC.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ_VC.Location = New System.Drawing.Point(204, 162)
        Me.lblZ_VC.Name = "lblZ_VC"
        Me.lblZ_VC.Size = New System.Drawing.Size(32, 15)
        Me.lblZ_VC.TabIndex = 43
        Me.lblZ_VC.Text = "0.0"
        Me.lblZ_VC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNick_VC
        '
        Me.lblNick_VC.BackColor = System.Drawing.Color.Yellow
        Me.lblNick_VC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNick_VC.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNick_VC.Location = New System.Drawing.Point(193, 40)
        Me.lblNick_VC.Name = "lblNick_VC"
        Me.lblNick_VC.Size = New System.Drawing.Size(33, 15)
        Me.lblNick_VC.TabIndex = 49
        Me.lblNick_VC.Text = "0.0"
        Me.lblNick_VC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(9, 374)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 13)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "V_Sum"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(235, 40)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 13)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "g"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(21, 577)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Kurvenflug"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(235, 17)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(9, 13)
        Me.Label36.TabIndex = 47
        Me.Label36.Text = "i"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(213, 376)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(21, 13)
        Me.Label25.TabIndex = 35
        Me.Label25.Text = "mg"
        '
        'lblRoll_VC
        '
        Me.lblRoll_VC.BackColor = System.Drawing.Color.Yellow
        Me.lblRoll_VC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRoll_VC.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoll_VC.Location = New System.Drawing.Point(19, 40)
        Me.lblRoll_VC.Name = "lblRoll_VC"
        Me.lblRoll_VC.Size = New System.Drawing.Size(33, 15)
        Me.lblRoll_VC.TabIndex = 46
        Me.lblRoll_VC.Text = "0.0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(14, 618)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(26, 13)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "Acc"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(4, 40)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(13, 13)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "g"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(4, 17)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(9, 13)
        Me.Label39.TabIndex = 44
        Me.Label39.Text = "i"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(218, 67)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(29, 13)
        Me.Label40.TabIndex = 43
        Me.Label40.Text = "Nick"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(26, 597)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(10, 13)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "r"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(3, 67)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(25, 13)
        Me.Label41.TabIndex = 42
        Me.Label41.Text = "Roll"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(216, 620)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(28, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "m/s²"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(216, 599)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(15, 13)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "m"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(94, 394)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Drehraten"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(78, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Beschleunigungen"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SM2_Bit15)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit14)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit13)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit12)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit11)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit10)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit9)
        Me.GroupBox2.Controls.Add(Me.SM2_Bit8)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.SM2LimitRollwinkel)
        Me.GroupBox2.Controls.Add(Me.lblZ_SM2)
        Me.GroupBox2.Controls.Add(Me.SM2LimitScheinlot)
        Me.GroupBox2.Controls.Add(Me.lblNick_SM2)
        Me.GroupBox2.Controls.Add(Me.SM2LimitGyroGier)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.SM2LimitGyroRoll)
        Me.GroupBox2.Controls.Add(Me.Label44)
        Me.GroupBox2.Controls.Add(Me.SM2LimitGyroNick)
        Me.GroupBox2.Controls.Add(Me.lblRoll_SM2)
        Me.GroupBox2.Controls.Add(Me.SM2LimitNickwinkel)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.SM2SensorenOk)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.SM2Lebensbit)
        Me.GroupBox2.Controls.Add(Me.Label48)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.VSum_SM2)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.RA_SM2)
        Me.GroupBox2.Controls.Add(Me.RR_SM2)
        Me.GroupBox2.Controls.Add(Me.VV_SM2)
        Me.GroupBox2.Controls.Add(Me.AV_SM2)
        Me.GroupBox2.Controls.Add(Me.AH_SM2)
        Me.GroupBox2.Controls.Add(Me.SM2Akku)
        Me.GroupBox2.Location = New System.Drawing.Point(807, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(387, 645)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sensormodul 2"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(289, 421)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(32, 13)
        Me.Label37.TabIndex = 49
        Me.Label37.Text = "Akku"
        '
        'lblZ_SM2
        '
        Me.lblZ_SM2.BackColor = System.Drawing.Color.Yellow
        Me.lblZ_SM2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZ_SM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZ_SM2.Location = New System.Drawing.Point(204, 162)
        Me.lblZ_SM2.Name = "lblZ_SM2"
        Me.lblZ_SM2.Size = New System.Drawing.Size(32, 15)
        Me.lblZ_SM2.TabIndex = 50
        Me.lblZ_SM2.Text = "0.0"
        Me.lblZ_SM2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNick_SM2
        '
        Me.lblNick_SM2.BackColor = System.Drawing.Color.Yellow
        Me.lblNick_SM2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNick_SM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNick_SM2.Location = New System.Drawing.Point(193, 40)
        Me.lblNick_SM2.Name = "lblNick_SM2"
        Me.lblNick_SM2.Size = New System.Drawing.Size(33, 15)
        Me.lblNick_SM2.TabIndex = 49
        Me.lblNick_SM2.Text = "0.0"
        Me.lblNick_SM2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(235, 40)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(13, 13)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "g"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(235, 20)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(9, 13)
        Me.Label44.TabIndex = 47
        Me.Label44.Text = "i"
        '
        'lblRoll_SM2
        '
        Me.lblRoll_SM2.BackColor = System.Drawing.Color.Yellow
        Me.lblRoll_SM2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRoll_SM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoll_SM2.Location = New System.Drawing.Point(19, 40)
        Me.lblRoll_SM2.Name = "lblRoll_SM2"
        Me.lblRoll_SM2.Size = New System.Drawing.Size(33, 15)
        Me.lblRoll_SM2.TabIndex = 46
        Me.lblRoll_SM2.Text = "0.0"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(4, 40)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 13)
        Me.Label46.TabIndex = 45
        Me.Label46.Text = "g"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(4, 20)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(9, 13)
        Me.Label47.TabIndex = 44
        Me.Label47.Text = "i"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(218, 70)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(29, 13)
        Me.Label48.TabIndex = 43
        Me.Label48.Text = "Nick"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(3, 70)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(25, 13)
        Me.Label49.TabIndex = 42
        Me.Label49.Text = "Roll"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(9, 377)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 13)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "V_Sum"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 577)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Kurvenflug"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(213, 379)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(21, 13)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "mg"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(14, 618)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 13)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Acc"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(26, 597)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(10, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "r"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(94, 394)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Drehraten"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(216, 620)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(28, 13)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "m/s²"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(216, 599)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "m"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(78, 191)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Beschleunigungen"
        '
        'SM2_Bit15
        '
        Me.SM2_Bit15.Bezeichnung = "Bit 15"
        Me.SM2_Bit15.Location = New System.Drawing.Point(251, 317)
        Me.SM2_Bit15.Name = "SM2_Bit15"
        Me.SM2_Bit15.Size = New System.Drawing.Size(52, 15)
        Me.SM2_Bit15.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit15.TabIndex = 64
        Me.SM2_Bit15.Text = "Indikator1"
        '
        'SM2_Bit14
        '
        Me.SM2_Bit14.Bezeichnung = "Bit 14"
        Me.SM2_Bit14.Location = New System.Drawing.Point(251, 297)
        Me.SM2_Bit14.Name = "SM2_Bit14"
        Me.SM2_Bit14.Size = New System.Drawing.Size(52, 15)
        Me.SM2_Bit14.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit14.TabIndex = 63
        Me.SM2_Bit14.Text = "Indikator1"
        '
        'SM2_Bit13
        '
        Me.SM2_Bit13.Bezeichnung = "Bit 13"
        Me.SM2_Bit13.Location = New System.Drawing.Point(251, 277)
        Me.SM2_Bit13.Name = "SM2_Bit13"
        Me.SM2_Bit13.Size = New System.Drawing.Size(52, 15)
        Me.SM2_Bit13.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit13.TabIndex = 62
        Me.SM2_Bit13.Text = "Indikator1"
        '
        'SM2_Bit12
        '
        Me.SM2_Bit12.Bezeichnung = "Bit 12"
        Me.SM2_Bit12.Location = New System.Drawing.Point(251, 257)
        Me.SM2_Bit12.Name = "SM2_Bit12"
        Me.SM2_Bit12.Size = New System.Drawing.Size(52, 15)
        Me.SM2_Bit12.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit12.TabIndex = 61
        Me.SM2_Bit12.Text = "Indikator1"
        '
        'SM2_Bit11
        '
        Me.SM2_Bit11.Bezeichnung = "Bit 11"
        Me.SM2_Bit11.Location = New System.Drawing.Point(251, 237)
        Me.SM2_Bit11.Name = "SM2_Bit11"
        Me.SM2_Bit11.Size = New System.Drawing.Size(52, 15)
        Me.SM2_Bit11.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit11.TabIndex = 60
        Me.SM2_Bit11.Text = "Indikator1"
        '
        'SM2_Bit10
        '
        Me.SM2_Bit10.Bezeichnung = "Bit 10"
        Me.SM2_Bit10.Location = New System.Drawing.Point(251, 217)
        Me.SM2_Bit10.Name = "SM2_Bit10"
        Me.SM2_Bit10.Size = New System.Drawing.Size(52, 15)
        Me.SM2_Bit10.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit10.TabIndex = 59
        Me.SM2_Bit10.Text = "Indikator1"
        '
        'SM2_Bit9
        '
        Me.SM2_Bit9.Bezeichnung = "Bit 9"
        Me.SM2_Bit9.Location = New System.Drawing.Point(251, 197)
        Me.SM2_Bit9.Name = "SM2_Bit9"
        Me.SM2_Bit9.Size = New System.Drawing.Size(46, 15)
        Me.SM2_Bit9.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit9.TabIndex = 58
        Me.SM2_Bit9.Text = "Indikator1"
        '
        'SM2_Bit8
        '
        Me.SM2_Bit8.Bezeichnung = "Bit 8"
        Me.SM2_Bit8.Location = New System.Drawing.Point(251, 177)
        Me.SM2_Bit8.Name = "SM2_Bit8"
        Me.SM2_Bit8.Size = New System.Drawing.Size(46, 15)
        Me.SM2_Bit8.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2_Bit8.TabIndex = 57
        Me.SM2_Bit8.Text = "Indikator1"
        '
        'SM2LimitRollwinkel
        '
        Me.SM2LimitRollwinkel.Bezeichnung = "Limit Rollwinkel"
        Me.SM2LimitRollwinkel.Location = New System.Drawing.Point(251, 157)
        Me.SM2LimitRollwinkel.Name = "SM2LimitRollwinkel"
        Me.SM2LimitRollwinkel.Size = New System.Drawing.Size(99, 15)
        Me.SM2LimitRollwinkel.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2LimitRollwinkel.TabIndex = 56
        Me.SM2LimitRollwinkel.Text = "Indikator1"
        '
        'SM2LimitScheinlot
        '
        Me.SM2LimitScheinlot.Bezeichnung = "Limit Scheinlot"
        Me.SM2LimitScheinlot.Location = New System.Drawing.Point(251, 117)
        Me.SM2LimitScheinlot.Name = "SM2LimitScheinlot"
        Me.SM2LimitScheinlot.Size = New System.Drawing.Size(95, 15)
        Me.SM2LimitScheinlot.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2LimitScheinlot.TabIndex = 55
        Me.SM2LimitScheinlot.Text = "Indikator1"
        '
        'SM2LimitGyroGier
        '
        Me.SM2LimitGyroGier.Bezeichnung = "Limit Gyro Gier"
        Me.SM2LimitGyroGier.Location = New System.Drawing.Point(251, 97)
        Me.SM2LimitGyroGier.Name = "SM2LimitGyroGier"
        Me.SM2LimitGyroGier.Size = New System.Drawing.Size(97, 15)
        Me.SM2LimitGyroGier.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2LimitGyroGier.TabIndex = 54
        Me.SM2LimitGyroGier.Text = "Indikator1"
        '
        'SM2LimitGyroRoll
        '
        Me.SM2LimitGyroRoll.Bezeichnung = "Limit Gyro Roll"
        Me.SM2LimitGyroRoll.Location = New System.Drawing.Point(251, 77)
        Me.SM2LimitGyroRoll.Name = "SM2LimitGyroRoll"
        Me.SM2LimitGyroRoll.Size = New System.Drawing.Size(96, 15)
        Me.SM2LimitGyroRoll.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2LimitGyroRoll.TabIndex = 53
        Me.SM2LimitGyroRoll.Text = "Indikator1"
        '
        'SM2LimitGyroNick
        '
        Me.SM2LimitGyroNick.Bezeichnung = "Limit Gyro Nick"
        Me.SM2LimitGyroNick.Location = New System.Drawing.Point(251, 57)
        Me.SM2LimitGyroNick.Name = "SM2LimitGyroNick"
        Me.SM2LimitGyroNick.Size = New System.Drawing.Size(98, 15)
        Me.SM2LimitGyroNick.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2LimitGyroNick.TabIndex = 52
        Me.SM2LimitGyroNick.Text = "Indikator1"
        '
        'SM2LimitNickwinkel
        '
        Me.SM2LimitNickwinkel.Bezeichnung = "Limit Nickwinkel"
        Me.SM2LimitNickwinkel.Location = New System.Drawing.Point(251, 137)
        Me.SM2LimitNickwinkel.Name = "SM2LimitNickwinkel"
        Me.SM2LimitNickwinkel.Size = New System.Drawing.Size(102, 15)
        Me.SM2LimitNickwinkel.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2LimitNickwinkel.TabIndex = 51
        Me.SM2LimitNickwinkel.Text = "Indikator1"
        '
        'SM2SensorenOk
        '
        Me.SM2SensorenOk.Bezeichnung = "Sensoren ok"
        Me.SM2SensorenOk.Location = New System.Drawing.Point(251, 37)
        Me.SM2SensorenOk.Name = "SM2SensorenOk"
        Me.SM2SensorenOk.Size = New System.Drawing.Size(85, 15)
        Me.SM2SensorenOk.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2SensorenOk.TabIndex = 50
        Me.SM2SensorenOk.Text = "Indikator1"
        '
        'SM2Lebensbit
        '
        Me.SM2Lebensbit.Bezeichnung = "Lebensbit"
        Me.SM2Lebensbit.Location = New System.Drawing.Point(251, 17)
        Me.SM2Lebensbit.Name = "SM2Lebensbit"
        Me.SM2Lebensbit.Size = New System.Drawing.Size(71, 15)
        Me.SM2Lebensbit.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM2Lebensbit.TabIndex = 49
        Me.SM2Lebensbit.Text = "Indikator1"
        '
        'VSum_SM2
        '
        Me.VSum_SM2.Location = New System.Drawing.Point(51, 376)
        Me.VSum_SM2.maxValue = 2000.0!
        Me.VSum_SM2.minValue = 0!
        Me.VSum_SM2.Name = "VSum_SM2"
        Me.VSum_SM2.Size = New System.Drawing.Size(156, 15)
        Me.VSum_SM2.TabIndex = 38
        Me.VSum_SM2.Text = "Bargraph1"
        Me.VSum_SM2.TextFormatString = "0"
        Me.VSum_SM2.Value = 0!
        '
        'RA_SM2
        '
        Me.RA_SM2.Location = New System.Drawing.Point(42, 618)
        Me.RA_SM2.maxValue = 20.0!
        Me.RA_SM2.minValue = 0!
        Me.RA_SM2.Name = "RA_SM2"
        Me.RA_SM2.Size = New System.Drawing.Size(168, 15)
        Me.RA_SM2.TabIndex = 32
        Me.RA_SM2.Text = "Bargraph1"
        Me.RA_SM2.TextFormatString = "0.00"
        Me.RA_SM2.Value = 0!
        '
        'RR_SM2
        '
        Me.RR_SM2.Location = New System.Drawing.Point(42, 597)
        Me.RR_SM2.maxValue = 1000.0!
        Me.RR_SM2.minValue = 0!
        Me.RR_SM2.Name = "RR_SM2"
        Me.RR_SM2.Size = New System.Drawing.Size(168, 15)
        Me.RR_SM2.TabIndex = 31
        Me.RR_SM2.Text = "Bargraph1"
        Me.RR_SM2.Value = 0!
        '
        'VV_SM2
        '
        Me.VV_SM2.Location = New System.Drawing.Point(42, 412)
        Me.VV_SM2.MaxVelX = 150.0!
        Me.VV_SM2.MaxVelY = 150.0!
        Me.VV_SM2.MaxVelZ = 150.0!
        Me.VV_SM2.Name = "VV_SM2"
        Me.VV_SM2.Size = New System.Drawing.Size(160, 160)
        Me.VV_SM2.TabIndex = 6
        Me.VV_SM2.Text = "VelocityView1"
        '
        'AV_SM2
        '
        Me.AV_SM2.Location = New System.Drawing.Point(42, 207)
        Me.AV_SM2.MaxAccX = 1500.0!
        Me.AV_SM2.MaxAccY = 1500.0!
        Me.AV_SM2.MaxAccZ = 1500.0!
        Me.AV_SM2.Name = "AV_SM2"
        Me.AV_SM2.Size = New System.Drawing.Size(160, 160)
        Me.AV_SM2.TabIndex = 5
        Me.AV_SM2.Text = "AccelerationView1"
        '
        'AH_SM2
        '
        Me.AH_SM2.Location = New System.Drawing.Point(37, 17)
        Me.AH_SM2.Name = "AH_SM2"
        Me.AH_SM2.Nickwinkel = 0.0!
        Me.AH_SM2.Rollwinkel = 0.0!
        Me.AH_SM2.Size = New System.Drawing.Size(170, 170)
        Me.AH_SM2.TabIndex = 4
        Me.AH_SM2.Text = "ArtificialHorizon1"
        '
        'SM2Akku
        '
        Me.SM2Akku.Akkuspannung = 3.0!
        Me.SM2Akku.Location = New System.Drawing.Point(292, 449)
        Me.SM2Akku.Name = "SM2Akku"
        Me.SM2Akku.Size = New System.Drawing.Size(29, 58)
        Me.SM2Akku.TabIndex = 24
        Me.SM2Akku.Text = "Akku1"
        '
        'VC_Bit15
        '
        Me.VC_Bit15.Bezeichnung = "Bit 15"
        Me.VC_Bit15.Location = New System.Drawing.Point(251, 317)
        Me.VC_Bit15.Name = "VC_Bit15"
        Me.VC_Bit15.Size = New System.Drawing.Size(52, 15)
        Me.VC_Bit15.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VC_Bit15.TabIndex = 78
        Me.VC_Bit15.Text = "Indikator4"
        '
        'VC_Bit14
        '
        Me.VC_Bit14.Bezeichnung = "Bit 14"
        Me.VC_Bit14.Location = New System.Drawing.Point(251, 297)
        Me.VC_Bit14.Name = "VC_Bit14"
        Me.VC_Bit14.Size = New System.Drawing.Size(52, 15)
        Me.VC_Bit14.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VC_Bit14.TabIndex = 77
        Me.VC_Bit14.Text = "Indikator3"
        '
        'SM2Pegel
        '
        Me.SM2Pegel.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.SM2Pegel.Level = 0.0!
        Me.SM2Pegel.Location = New System.Drawing.Point(12, 120)
        Me.SM2Pegel.MaxLevel = 100.0!
        Me.SM2Pegel.MinLevel = 0.0!
        Me.SM2Pegel.Name = "SM2Pegel"
        Me.SM2Pegel.ShowLimits = False
        Me.SM2Pegel.Size = New System.Drawing.Size(41, 103)
        Me.SM2Pegel.TabIndex = 76
        Me.SM2Pegel.Text = "Pegel"
        Me.SM2Pegel.UnitText = "%"
        '
        'SM1Pegel
        '
        Me.SM1Pegel.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.SM1Pegel.Level = 0.0!
        Me.SM1Pegel.Location = New System.Drawing.Point(13, 119)
        Me.SM1Pegel.MaxLevel = 100.0!
        Me.SM1Pegel.MinLevel = 0.0!
        Me.SM1Pegel.Name = "SM1Pegel"
        Me.SM1Pegel.ShowLimits = False
        Me.SM1Pegel.Size = New System.Drawing.Size(41, 103)
        Me.SM1Pegel.TabIndex = 75
        Me.SM1Pegel.Text = "Pegel"
        Me.SM1Pegel.UnitText = "%"
        '
        'VCSchirm_unterlaufen
        '
        Me.VCSchirm_unterlaufen.Bezeichnung = "Schirm nicht unterlaufen"
        Me.VCSchirm_unterlaufen.Location = New System.Drawing.Point(251, 277)
        Me.VCSchirm_unterlaufen.Name = "VCSchirm_unterlaufen"
        Me.VCSchirm_unterlaufen.Size = New System.Drawing.Size(142, 15)
        Me.VCSchirm_unterlaufen.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCSchirm_unterlaufen.TabIndex = 70
        Me.VCSchirm_unterlaufen.Text = "Indikator4"
        '
        'VCSchirmkruemmung
        '
        Me.VCSchirmkruemmung.Bezeichnung = "Schirmkrümmung"
        Me.VCSchirmkruemmung.Location = New System.Drawing.Point(251, 257)
        Me.VCSchirmkruemmung.Name = "VCSchirmkruemmung"
        Me.VCSchirmkruemmung.Size = New System.Drawing.Size(110, 15)
        Me.VCSchirmkruemmung.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCSchirmkruemmung.TabIndex = 69
        Me.VCSchirmkruemmung.Text = "Indikator3"
        '
        'VCDiffNickwinkelSM2
        '
        Me.VCDiffNickwinkelSM2.Bezeichnung = "Diff Nickwinkel SM2"
        Me.VCDiffNickwinkelSM2.Location = New System.Drawing.Point(251, 237)
        Me.VCDiffNickwinkelSM2.Name = "VCDiffNickwinkelSM2"
        Me.VCDiffNickwinkelSM2.Size = New System.Drawing.Size(121, 15)
        Me.VCDiffNickwinkelSM2.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCDiffNickwinkelSM2.TabIndex = 68
        Me.VCDiffNickwinkelSM2.Text = "Indikator4"
        '
        'VCDiffNickwinkelSM1
        '
        Me.VCDiffNickwinkelSM1.Bezeichnung = "Diff Nickwinkel SM1"
        Me.VCDiffNickwinkelSM1.Location = New System.Drawing.Point(251, 217)
        Me.VCDiffNickwinkelSM1.Name = "VCDiffNickwinkelSM1"
        Me.VCDiffNickwinkelSM1.Size = New System.Drawing.Size(121, 15)
        Me.VCDiffNickwinkelSM1.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCDiffNickwinkelSM1.TabIndex = 67
        Me.VCDiffNickwinkelSM1.Text = "Indikator3"
        '
        'VCComErrorSM2
        '
        Me.VCComErrorSM2.Bezeichnung = "ComError SM2"
        Me.VCComErrorSM2.Location = New System.Drawing.Point(251, 197)
        Me.VCComErrorSM2.Name = "VCComErrorSM2"
        Me.VCComErrorSM2.Size = New System.Drawing.Size(97, 15)
        Me.VCComErrorSM2.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCComErrorSM2.TabIndex = 66
        Me.VCComErrorSM2.Text = "Indikator2"
        '
        'VCComErrorSM1
        '
        Me.VCComErrorSM1.Bezeichnung = "ComError SM1"
        Me.VCComErrorSM1.Location = New System.Drawing.Point(251, 177)
        Me.VCComErrorSM1.Name = "VCComErrorSM1"
        Me.VCComErrorSM1.Size = New System.Drawing.Size(97, 15)
        Me.VCComErrorSM1.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCComErrorSM1.TabIndex = 65
        Me.VCComErrorSM1.Text = "Indikator1"
        '
        'VCLimitRollwinkel
        '
        Me.VCLimitRollwinkel.Bezeichnung = "Limit Rollwinkel"
        Me.VCLimitRollwinkel.Location = New System.Drawing.Point(251, 157)
        Me.VCLimitRollwinkel.Name = "VCLimitRollwinkel"
        Me.VCLimitRollwinkel.Size = New System.Drawing.Size(99, 15)
        Me.VCLimitRollwinkel.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLimitRollwinkel.TabIndex = 64
        Me.VCLimitRollwinkel.Text = "Indikator1"
        '
        'VCLimitScheinlot
        '
        Me.VCLimitScheinlot.Bezeichnung = "Limit Scheinlot"
        Me.VCLimitScheinlot.Location = New System.Drawing.Point(251, 117)
        Me.VCLimitScheinlot.Name = "VCLimitScheinlot"
        Me.VCLimitScheinlot.Size = New System.Drawing.Size(95, 15)
        Me.VCLimitScheinlot.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLimitScheinlot.TabIndex = 63
        Me.VCLimitScheinlot.Text = "Indikator1"
        '
        'VCLimitGyroGier
        '
        Me.VCLimitGyroGier.Bezeichnung = "Limit Gyro Gier"
        Me.VCLimitGyroGier.Location = New System.Drawing.Point(251, 97)
        Me.VCLimitGyroGier.Name = "VCLimitGyroGier"
        Me.VCLimitGyroGier.Size = New System.Drawing.Size(97, 15)
        Me.VCLimitGyroGier.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLimitGyroGier.TabIndex = 62
        Me.VCLimitGyroGier.Text = "Indikator1"
        '
        'VCLimitGyroRoll
        '
        Me.VCLimitGyroRoll.Bezeichnung = "Limit Gyro Roll"
        Me.VCLimitGyroRoll.Location = New System.Drawing.Point(251, 77)
        Me.VCLimitGyroRoll.Name = "VCLimitGyroRoll"
        Me.VCLimitGyroRoll.Size = New System.Drawing.Size(96, 15)
        Me.VCLimitGyroRoll.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLimitGyroRoll.TabIndex = 61
        Me.VCLimitGyroRoll.Text = "Indikator1"
        '
        'VCLimitGyroNick
        '
        Me.VCLimitGyroNick.Bezeichnung = "Limit Gyro Nick"
        Me.VCLimitGyroNick.Location = New System.Drawing.Point(251, 57)
        Me.VCLimitGyroNick.Name = "VCLimitGyroNick"
        Me.VCLimitGyroNick.Size = New System.Drawing.Size(98, 15)
        Me.VCLimitGyroNick.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLimitGyroNick.TabIndex = 60
        Me.VCLimitGyroNick.Text = "Indikator1"
        '
        'VCLimitNickwinkel
        '
        Me.VCLimitNickwinkel.Bezeichnung = "Limit Nickwinkel"
        Me.VCLimitNickwinkel.Location = New System.Drawing.Point(251, 137)
        Me.VCLimitNickwinkel.Name = "VCLimitNickwinkel"
        Me.VCLimitNickwinkel.Size = New System.Drawing.Size(102, 15)
        Me.VCLimitNickwinkel.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLimitNickwinkel.TabIndex = 59
        Me.VCLimitNickwinkel.Text = "Indikator1"
        '
        'VCSensorenOk
        '
        Me.VCSensorenOk.Bezeichnung = "Sensoren ok"
        Me.VCSensorenOk.Location = New System.Drawing.Point(251, 37)
        Me.VCSensorenOk.Name = "VCSensorenOk"
        Me.VCSensorenOk.Size = New System.Drawing.Size(85, 15)
        Me.VCSensorenOk.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCSensorenOk.TabIndex = 58
        Me.VCSensorenOk.Text = "Indikator1"
        '
        'VCLebensbit
        '
        Me.VCLebensbit.Bezeichnung = "Lebensbit"
        Me.VCLebensbit.Location = New System.Drawing.Point(251, 17)
        Me.VCLebensbit.Name = "VCLebensbit"
        Me.VCLebensbit.Size = New System.Drawing.Size(71, 15)
        Me.VCLebensbit.Status = VisualControlls.Indikator.EStatus.Aus
        Me.VCLebensbit.TabIndex = 57
        Me.VCLebensbit.Text = "Indikator1"
        '
        'VSum_VC
        '
        Me.VSum_VC.Location = New System.Drawing.Point(51, 373)
        Me.VSum_VC.maxValue = 2000.0!
        Me.VSum_VC.minValue = 0!
        Me.VSum_VC.Name = "VSum_VC"
        Me.VSum_VC.Size = New System.Drawing.Size(156, 15)
        Me.VSum_VC.TabIndex = 34
        Me.VSum_VC.Text = "Bargraph1"
        Me.VSum_VC.TextFormatString = "0"
        Me.VSum_VC.Value = 0!
        '
        'RA_VC
        '
        Me.RA_VC.Location = New System.Drawing.Point(42, 618)
        Me.RA_VC.maxValue = 20.0!
        Me.RA_VC.minValue = 0!
        Me.RA_VC.Name = "RA_VC"
        Me.RA_VC.Size = New System.Drawing.Size(168, 15)
        Me.RA_VC.TabIndex = 32
        Me.RA_VC.Text = "Bargraph1"
        Me.RA_VC.TextFormatString = "0.00"
        Me.RA_VC.Value = 0!
        '
        'RR_VC
        '
        Me.RR_VC.Location = New System.Drawing.Point(42, 597)
        Me.RR_VC.maxValue = 1000.0!
        Me.RR_VC.minValue = 0!
        Me.RR_VC.Name = "RR_VC"
        Me.RR_VC.Size = New System.Drawing.Size(168, 15)
        Me.RR_VC.TabIndex = 31
        Me.RR_VC.Text = "Bargraph1"
        Me.RR_VC.Value = 0!
        '
        'VV_VC
        '
        Me.VV_VC.Location = New System.Drawing.Point(42, 412)
        Me.VV_VC.MaxVelX = 150.0!
        Me.VV_VC.MaxVelY = 150.0!
        Me.VV_VC.MaxVelZ = 150.0!
        Me.VV_VC.Name = "VV_VC"
        Me.VV_VC.Size = New System.Drawing.Size(160, 160)
        Me.VV_VC.TabIndex = 6
        Me.VV_VC.Text = "VelocityView1"
        '
        'AV_VC
        '
        Me.AV_VC.Location = New System.Drawing.Point(42, 207)
        Me.AV_VC.MaxAccX = 1500.0!
        Me.AV_VC.MaxAccY = 1500.0!
        Me.AV_VC.MaxAccZ = 1500.0!
        Me.AV_VC.Name = "AV_VC"
        Me.AV_VC.Size = New System.Drawing.Size(160, 160)
        Me.AV_VC.TabIndex = 5
        Me.AV_VC.Text = "AccelerationView1"
        '
        'AH_VC
        '
        Me.AH_VC.Location = New System.Drawing.Point(37, 17)
        Me.AH_VC.Name = "AH_VC"
        Me.AH_VC.Nickwinkel = 0.0!
        Me.AH_VC.Rollwinkel = 0.0!
        Me.AH_VC.Size = New System.Drawing.Size(170, 170)
        Me.AH_VC.TabIndex = 4
        Me.AH_VC.Text = "ArtificialHorizon1"
        '
        'SM1_Bit15
        '
        Me.SM1_Bit15.Bezeichnung = "Bit 15"
        Me.SM1_Bit15.Location = New System.Drawing.Point(251, 317)
        Me.SM1_Bit15.Name = "SM1_Bit15"
        Me.SM1_Bit15.Size = New System.Drawing.Size(52, 15)
        Me.SM1_Bit15.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit15.TabIndex = 56
        Me.SM1_Bit15.Text = "Indikator1"
        '
        'SM1_Bit14
        '
        Me.SM1_Bit14.Bezeichnung = "Bit 14"
        Me.SM1_Bit14.Location = New System.Drawing.Point(251, 297)
        Me.SM1_Bit14.Name = "SM1_Bit14"
        Me.SM1_Bit14.Size = New System.Drawing.Size(52, 15)
        Me.SM1_Bit14.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit14.TabIndex = 55
        Me.SM1_Bit14.Text = "Indikator1"
        '
        'SM1_Bit13
        '
        Me.SM1_Bit13.Bezeichnung = "Bit 13"
        Me.SM1_Bit13.Location = New System.Drawing.Point(251, 277)
        Me.SM1_Bit13.Name = "SM1_Bit13"
        Me.SM1_Bit13.Size = New System.Drawing.Size(52, 15)
        Me.SM1_Bit13.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit13.TabIndex = 54
        Me.SM1_Bit13.Text = "Indikator1"
        '
        'SM1_Bit12
        '
        Me.SM1_Bit12.Bezeichnung = "Bit 12"
        Me.SM1_Bit12.Location = New System.Drawing.Point(251, 257)
        Me.SM1_Bit12.Name = "SM1_Bit12"
        Me.SM1_Bit12.Size = New System.Drawing.Size(52, 15)
        Me.SM1_Bit12.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit12.TabIndex = 53
        Me.SM1_Bit12.Text = "Indikator1"
        '
        'SM1_Bit11
        '
        Me.SM1_Bit11.Bezeichnung = "Bit 11"
        Me.SM1_Bit11.Location = New System.Drawing.Point(251, 237)
        Me.SM1_Bit11.Name = "SM1_Bit11"
        Me.SM1_Bit11.Size = New System.Drawing.Size(52, 15)
        Me.SM1_Bit11.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit11.TabIndex = 52
        Me.SM1_Bit11.Text = "Indikator1"
        '
        'SM1_Bit10
        '
        Me.SM1_Bit10.Bezeichnung = "Bit 10"
        Me.SM1_Bit10.Location = New System.Drawing.Point(251, 217)
        Me.SM1_Bit10.Name = "SM1_Bit10"
        Me.SM1_Bit10.Size = New System.Drawing.Size(52, 15)
        Me.SM1_Bit10.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit10.TabIndex = 51
        Me.SM1_Bit10.Text = "Indikator1"
        '
        'SM1_Bit9
        '
        Me.SM1_Bit9.Bezeichnung = "Bit 9"
        Me.SM1_Bit9.Location = New System.Drawing.Point(251, 197)
        Me.SM1_Bit9.Name = "SM1_Bit9"
        Me.SM1_Bit9.Size = New System.Drawing.Size(46, 15)
        Me.SM1_Bit9.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit9.TabIndex = 50
        Me.SM1_Bit9.Text = "Indikator1"
        '
        'SM1_Bit8
        '
        Me.SM1_Bit8.Bezeichnung = "Bit 8"
        Me.SM1_Bit8.Location = New System.Drawing.Point(251, 177)
        Me.SM1_Bit8.Name = "SM1_Bit8"
        Me.SM1_Bit8.Size = New System.Drawing.Size(46, 15)
        Me.SM1_Bit8.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1_Bit8.TabIndex = 49
        Me.SM1_Bit8.Text = "Indikator1"
        '
        'SM1LimitRollwinkel
        '
        Me.SM1LimitRollwinkel.Bezeichnung = "Limit Rollwinkel"
        Me.SM1LimitRollwinkel.Location = New System.Drawing.Point(251, 157)
        Me.SM1LimitRollwinkel.Name = "SM1LimitRollwinkel"
        Me.SM1LimitRollwinkel.Size = New System.Drawing.Size(99, 15)
        Me.SM1LimitRollwinkel.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1LimitRollwinkel.TabIndex = 47
        Me.SM1LimitRollwinkel.Text = "Indikator1"
        '
        'SM1LimitScheinlot
        '
        Me.SM1LimitScheinlot.Bezeichnung = "Limit Scheinlot"
        Me.SM1LimitScheinlot.Location = New System.Drawing.Point(251, 117)
        Me.SM1LimitScheinlot.Name = "SM1LimitScheinlot"
        Me.SM1LimitScheinlot.Size = New System.Drawing.Size(95, 15)
        Me.SM1LimitScheinlot.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1LimitScheinlot.TabIndex = 46
        Me.SM1LimitScheinlot.Text = "Indikator1"
        '
        'SM1LimitGyroGier
        '
        Me.SM1LimitGyroGier.Bezeichnung = "Limit Gyro Gier"
        Me.SM1LimitGyroGier.Location = New System.Drawing.Point(251, 97)
        Me.SM1LimitGyroGier.Name = "SM1LimitGyroGier"
        Me.SM1LimitGyroGier.Size = New System.Drawing.Size(97, 15)
        Me.SM1LimitGyroGier.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1LimitGyroGier.TabIndex = 45
        Me.SM1LimitGyroGier.Text = "Indikator1"
        '
        'SM1LimitGyroRoll
        '
        Me.SM1LimitGyroRoll.Bezeichnung = "Limit Gyro Roll"
        Me.SM1LimitGyroRoll.Location = New System.Drawing.Point(251, 77)
        Me.SM1LimitGyroRoll.Name = "SM1LimitGyroRoll"
        Me.SM1LimitGyroRoll.Size = New System.Drawing.Size(96, 15)
        Me.SM1LimitGyroRoll.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1LimitGyroRoll.TabIndex = 44
        Me.SM1LimitGyroRoll.Text = "Indikator1"
        '
        'SM1LimitGyroNick
        '
        Me.SM1LimitGyroNick.Bezeichnung = "Limit Gyro Nick"
        Me.SM1LimitGyroNick.Location = New System.Drawing.Point(251, 57)
        Me.SM1LimitGyroNick.Name = "SM1LimitGyroNick"
        Me.SM1LimitGyroNick.Size = New System.Drawing.Size(98, 15)
        Me.SM1LimitGyroNick.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1LimitGyroNick.TabIndex = 43
        Me.SM1LimitGyroNick.Text = "Indikator1"
        '
        'VSum_SM1
        '
        Me.VSum_SM1.Location = New System.Drawing.Point(51, 373)
        Me.VSum_SM1.maxValue = 2000.0!
        Me.VSum_SM1.minValue = 0!
        Me.VSum_SM1.Name = "VSum_SM1"
        Me.VSum_SM1.Size = New System.Drawing.Size(156, 15)
        Me.VSum_SM1.TabIndex = 31
        Me.VSum_SM1.Text = "Bargraph1"
        Me.VSum_SM1.TextFormatString = "0"
        Me.VSum_SM1.Value = 0!
        '
        'RA_SM1
        '
        Me.RA_SM1.Location = New System.Drawing.Point(42, 618)
        Me.RA_SM1.maxValue = 20.0!
        Me.RA_SM1.minValue = 0!
        Me.RA_SM1.Name = "RA_SM1"
        Me.RA_SM1.Size = New System.Drawing.Size(168, 15)
        Me.RA_SM1.TabIndex = 25
        Me.RA_SM1.Text = "Bargraph1"
        Me.RA_SM1.TextFormatString = "0.00"
        Me.RA_SM1.Value = 0!
        '
        'RR_SM1
        '
        Me.RR_SM1.Location = New System.Drawing.Point(42, 597)
        Me.RR_SM1.maxValue = 1000.0!
        Me.RR_SM1.minValue = 0!
        Me.RR_SM1.Name = "RR_SM1"
        Me.RR_SM1.Size = New System.Drawing.Size(168, 15)
        Me.RR_SM1.TabIndex = 24
        Me.RR_SM1.Text = "Bargraph1"
        Me.RR_SM1.Value = 0!
        '
        'SM1LimitNickwinkel
        '
        Me.SM1LimitNickwinkel.Bezeichnung = "Limit Nickwinkel"
        Me.SM1LimitNickwinkel.Location = New System.Drawing.Point(251, 137)
        Me.SM1LimitNickwinkel.Name = "SM1LimitNickwinkel"
        Me.SM1LimitNickwinkel.Size = New System.Drawing.Size(102, 15)
        Me.SM1LimitNickwinkel.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1LimitNickwinkel.TabIndex = 22
        Me.SM1LimitNickwinkel.Text = "Indikator1"
        '
        'SM1SensorenOk
        '
        Me.SM1SensorenOk.Bezeichnung = "Sensoren ok"
        Me.SM1SensorenOk.Location = New System.Drawing.Point(251, 37)
        Me.SM1SensorenOk.Name = "SM1SensorenOk"
        Me.SM1SensorenOk.Size = New System.Drawing.Size(85, 15)
        Me.SM1SensorenOk.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1SensorenOk.TabIndex = 18
        Me.SM1SensorenOk.Text = "Indikator1"
        '
        'SM1Lebensbit
        '
        Me.SM1Lebensbit.Bezeichnung = "Lebensbit"
        Me.SM1Lebensbit.Location = New System.Drawing.Point(251, 17)
        Me.SM1Lebensbit.Name = "SM1Lebensbit"
        Me.SM1Lebensbit.Size = New System.Drawing.Size(71, 15)
        Me.SM1Lebensbit.Status = VisualControlls.Indikator.EStatus.Aus
        Me.SM1Lebensbit.TabIndex = 17
        Me.SM1Lebensbit.Text = "Indikator1"
        '
        'SM1Akku
        '
        Me.SM1Akku.Akkuspannung = 3.0!
        Me.SM1Akku.Location = New System.Drawing.Point(292, 449)
        Me.SM1Akku.Name = "SM1Akku"
        Me.SM1Akku.Size = New System.Drawing.Size(29, 58)
        Me.SM1Akku.TabIndex = 16
        Me.SM1Akku.Text = "Akku1"
        '
        'VV_SM1
        '
        Me.VV_SM1.Location = New System.Drawing.Point(42, 412)
        Me.VV_SM1.MaxVelX = 150.0!
        Me.VV_SM1.MaxVelY = 150.0!
        Me.VV_SM1.MaxVelZ = 150.0!
        Me.VV_SM1.Name = "VV_SM1"
        Me.VV_SM1.Size = New System.Drawing.Size(160, 160)
        Me.VV_SM1.TabIndex = 6
        Me.VV_SM1.Text = "VelocityView1"
        '
        'AV_SM1
        '
        Me.AV_SM1.Location = New System.Drawing.Point(42, 207)
        Me.AV_SM1.MaxAccX = 1500.0!
        Me.AV_SM1.MaxAccY = 1500.0!
        Me.AV_SM1.MaxAccZ = 1500.0!
        Me.AV_SM1.Name = "AV_SM1"
        Me.AV_SM1.Size = New System.Drawing.Size(160, 160)
        Me.AV_SM1.TabIndex = 5
        Me.AV_SM1.Text = "AccelerationView1"
        '
        'AH_SM1
        '
        Me.AH_SM1.Location = New System.Drawing.Point(37, 17)
        Me.AH_SM1.Name = "AH_SM1"
        Me.AH_SM1.Nickwinkel = 0.0!
        Me.AH_SM1.Rollwinkel = 0.0!
        Me.AH_SM1.Size = New System.Drawing.Size(170, 170)
        Me.AH_SM1.TabIndex = 4
        Me.AH_SM1.Text = "ArtificialHorizon1"
        '
        'FrmViewVcvData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1277, 690)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FrmViewVcvData"
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents SM1_Bit15 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit14 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit13 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit12 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit11 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit10 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit9 As VisualControlls.Indikator
    Friend WithEvents SM1_Bit8 As VisualControlls.Indikator
    Friend WithEvents Label34 As Label
    Friend WithEvents SM1LimitRollwinkel As VisualControlls.Indikator
    Friend WithEvents SM1LimitScheinlot As VisualControlls.Indikator
    Friend WithEvents SM1LimitGyroGier As VisualControlls.Indikator
    Friend WithEvents SM1LimitGyroRoll As VisualControlls.Indikator
    Friend WithEvents SM1LimitGyroNick As VisualControlls.Indikator
    Friend WithEvents lblZ_SM1 As Label
    Friend WithEvents lblNick_SM1 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents lblRoll_SM1 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents VSum_SM1 As VisualControlls.Bargraph
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents RA_SM1 As VisualControlls.Bargraph
    Friend WithEvents RR_SM1 As VisualControlls.Bargraph
    Friend WithEvents SM1LimitNickwinkel As VisualControlls.Indikator
    Friend WithEvents SM1SensorenOk As VisualControlls.Indikator
    Friend WithEvents SM1Lebensbit As VisualControlls.Indikator
    Friend WithEvents SM1Akku As VisualControlls.Akku
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents VV_SM1 As VisualControlls.VelocityView
    Friend WithEvents AV_SM1 As VisualControlls.AccelerationView
    Friend WithEvents AH_SM1 As VisualControlls.ArtificialHorizon
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents VC_Bit15 As VisualControlls.Indikator
    Friend WithEvents VC_Bit14 As VisualControlls.Indikator
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents SM2Pegel As VisualControlls.VerticalLevel
    Friend WithEvents SM2_ErrorData As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents SM2_ErrorACK As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents SM1Pegel As VisualControlls.VerticalLevel
    Friend WithEvents SM1_ErrorData As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents SM1_ErrorACK As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents VCSchirm_unterlaufen As VisualControlls.Indikator
    Friend WithEvents VCSchirmkruemmung As VisualControlls.Indikator
    Friend WithEvents VCDiffNickwinkelSM2 As VisualControlls.Indikator
    Friend WithEvents VCDiffNickwinkelSM1 As VisualControlls.Indikator
    Friend WithEvents VCComErrorSM2 As VisualControlls.Indikator
    Friend WithEvents VCComErrorSM1 As VisualControlls.Indikator
    Friend WithEvents VCLimitRollwinkel As VisualControlls.Indikator
    Friend WithEvents lblZ_VC As Label
    Friend WithEvents VCLimitScheinlot As VisualControlls.Indikator
    Friend WithEvents lblNick_VC As Label
    Friend WithEvents VCLimitGyroGier As VisualControlls.Indikator
    Friend WithEvents Label24 As Label
    Friend WithEvents VCLimitGyroRoll As VisualControlls.Indikator
    Friend WithEvents Label35 As Label
    Friend WithEvents VCLimitGyroNick As VisualControlls.Indikator
    Friend WithEvents Label17 As Label
    Friend WithEvents VCLimitNickwinkel As VisualControlls.Indikator
    Friend WithEvents Label36 As Label
    Friend WithEvents VCSensorenOk As VisualControlls.Indikator
    Friend WithEvents Label25 As Label
    Friend WithEvents VCLebensbit As VisualControlls.Indikator
    Friend WithEvents lblRoll_VC As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents VSum_VC As VisualControlls.Bargraph
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents RA_VC As VisualControlls.Bargraph
    Friend WithEvents RR_VC As VisualControlls.Bargraph
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents VV_VC As VisualControlls.VelocityView
    Friend WithEvents AV_VC As VisualControlls.AccelerationView
    Friend WithEvents AH_VC As VisualControlls.ArtificialHorizon
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents SM2_Bit15 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit14 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit13 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit12 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit11 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit10 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit9 As VisualControlls.Indikator
    Friend WithEvents SM2_Bit8 As VisualControlls.Indikator
    Friend WithEvents Label37 As Label
    Friend WithEvents SM2LimitRollwinkel As VisualControlls.Indikator
    Friend WithEvents lblZ_SM2 As Label
    Friend WithEvents SM2LimitScheinlot As VisualControlls.Indikator
    Friend WithEvents lblNick_SM2 As Label
    Friend WithEvents SM2LimitGyroGier As VisualControlls.Indikator
    Friend WithEvents Label43 As Label
    Friend WithEvents SM2LimitGyroRoll As VisualControlls.Indikator
    Friend WithEvents Label44 As Label
    Friend WithEvents SM2LimitGyroNick As VisualControlls.Indikator
    Friend WithEvents lblRoll_SM2 As Label
    Friend WithEvents SM2LimitNickwinkel As VisualControlls.Indikator
    Friend WithEvents Label46 As Label
    Friend WithEvents SM2SensorenOk As VisualControlls.Indikator
    Friend WithEvents Label47 As Label
    Friend WithEvents SM2Lebensbit As VisualControlls.Indikator
    Friend WithEvents Label48 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents VSum_SM2 As VisualControlls.Bargraph
    Friend WithEvents Label14 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents RA_SM2 As VisualControlls.Bargraph
    Friend WithEvents RR_SM2 As VisualControlls.Bargraph
    Friend WithEvents VV_SM2 As VisualControlls.VelocityView
    Friend WithEvents AV_SM2 As VisualControlls.AccelerationView
    Friend WithEvents AH_SM2 As VisualControlls.ArtificialHorizon
    Friend WithEvents SM2Akku As VisualControlls.Akku
End Class
