<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEinstellungen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEinstellungen))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cbEfficiency = New System.Windows.Forms.CheckBox()
        Me.gbAdjustEfficiency = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tbMeppDivisor = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.nudEffFilter = New System.Windows.Forms.NumericUpDown()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tbMeppMax = New System.Windows.Forms.TextBox()
        Me.cbTorqueSelect = New System.Windows.Forms.ComboBox()
        Me.tbMeppMin = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tbTsUnit = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tbTsFactor = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbTsOffset = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbSpeedMax = New System.Windows.Forms.TextBox()
        Me.tbSpeedMin = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tbPowerMax = New System.Windows.Forms.TextBox()
        Me.tbPowerMin = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tbTorqueMax = New System.Windows.Forms.TextBox()
        Me.tbTorqueMin = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tbMotorCurrentMax = New System.Windows.Forms.TextBox()
        Me.tbMotorCurrentMin = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbAccuCurrentMax = New System.Windows.Forms.TextBox()
        Me.tbAccuCurrentMin = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tbAdiKt = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tbSerialCom = New System.Windows.Forms.TabPage()
        Me.nudBmsFastSlow = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudBmsFastIntervall = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbDualChannel = New System.Windows.Forms.CheckBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cbParitaet2 = New System.Windows.Forms.ComboBox()
        Me.cbStopbits2 = New System.Windows.Forms.ComboBox()
        Me.cbDatenbits2 = New System.Windows.Forms.ComboBox()
        Me.cbBaudrate2 = New System.Windows.Forms.ComboBox()
        Me.cbPort2 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudMaxComGapFault = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbParitaet = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbStopbits = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbDatenbits = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbBaudrate = New System.Windows.Forms.ComboBox()
        Me.cbPort = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.nudRecordingInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TabPage3.SuspendLayout()
        Me.gbAdjustEfficiency.SuspendLayout()
        CType(Me.nudEffFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.tbSerialCom.SuspendLayout()
        CType(Me.nudBmsFastSlow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBmsFastIntervall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMaxComGapFault, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.nudRecordingInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.btnOk, "btnOk")
        Me.btnOk.Name = "btnOk"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.cbEfficiency)
        Me.TabPage3.Controls.Add(Me.gbAdjustEfficiency)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.tbSpeedMax)
        Me.TabPage3.Controls.Add(Me.tbSpeedMin)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.tbPowerMax)
        Me.TabPage3.Controls.Add(Me.tbPowerMin)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.tbTorqueMax)
        Me.TabPage3.Controls.Add(Me.tbTorqueMin)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Controls.Add(Me.tbMotorCurrentMax)
        Me.TabPage3.Controls.Add(Me.tbMotorCurrentMin)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me.tbAccuCurrentMax)
        Me.TabPage3.Controls.Add(Me.tbAccuCurrentMin)
        Me.TabPage3.Controls.Add(Me.Label12)
        Me.TabPage3.Controls.Add(Me.tbAdiKt)
        Me.TabPage3.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'cbEfficiency
        '
        resources.ApplyResources(Me.cbEfficiency, "cbEfficiency")
        Me.cbEfficiency.Name = "cbEfficiency"
        Me.cbEfficiency.UseVisualStyleBackColor = True
        '
        'gbAdjustEfficiency
        '
        Me.gbAdjustEfficiency.Controls.Add(Me.Label34)
        Me.gbAdjustEfficiency.Controls.Add(Me.tbMeppDivisor)
        Me.gbAdjustEfficiency.Controls.Add(Me.Label31)
        Me.gbAdjustEfficiency.Controls.Add(Me.Label30)
        Me.gbAdjustEfficiency.Controls.Add(Me.Label32)
        Me.gbAdjustEfficiency.Controls.Add(Me.Label33)
        Me.gbAdjustEfficiency.Controls.Add(Me.nudEffFilter)
        Me.gbAdjustEfficiency.Controls.Add(Me.Label29)
        Me.gbAdjustEfficiency.Controls.Add(Me.tbMeppMax)
        Me.gbAdjustEfficiency.Controls.Add(Me.cbTorqueSelect)
        Me.gbAdjustEfficiency.Controls.Add(Me.tbMeppMin)
        resources.ApplyResources(Me.gbAdjustEfficiency, "gbAdjustEfficiency")
        Me.gbAdjustEfficiency.Name = "gbAdjustEfficiency"
        Me.gbAdjustEfficiency.TabStop = False
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.Name = "Label34"
        '
        'tbMeppDivisor
        '
        resources.ApplyResources(Me.tbMeppDivisor, "tbMeppDivisor")
        Me.tbMeppDivisor.Name = "tbMeppDivisor"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Name = "Label31"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'nudEffFilter
        '
        resources.ApplyResources(Me.nudEffFilter, "nudEffFilter")
        Me.nudEffFilter.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudEffFilter.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEffFilter.Name = "nudEffFilter"
        Me.nudEffFilter.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.Name = "Label29"
        '
        'tbMeppMax
        '
        resources.ApplyResources(Me.tbMeppMax, "tbMeppMax")
        Me.tbMeppMax.Name = "tbMeppMax"
        '
        'cbTorqueSelect
        '
        Me.cbTorqueSelect.FormattingEnabled = True
        Me.cbTorqueSelect.Items.AddRange(New Object() {resources.GetString("cbTorqueSelect.Items"), resources.GetString("cbTorqueSelect.Items1"), resources.GetString("cbTorqueSelect.Items2")})
        resources.ApplyResources(Me.cbTorqueSelect, "cbTorqueSelect")
        Me.cbTorqueSelect.Name = "cbTorqueSelect"
        '
        'tbMeppMin
        '
        resources.ApplyResources(Me.tbMeppMin, "tbMeppMin")
        Me.tbMeppMin.Name = "tbMeppMin"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tbTsUnit)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.tbTsFactor)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.tbTsOffset)
        Me.GroupBox1.Controls.Add(Me.Label27)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'tbTsUnit
        '
        resources.ApplyResources(Me.tbTsUnit, "tbTsUnit")
        Me.tbTsUnit.Name = "tbTsUnit"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'tbTsFactor
        '
        resources.ApplyResources(Me.tbTsFactor, "tbTsFactor")
        Me.tbTsFactor.Name = "tbTsFactor"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'tbTsOffset
        '
        resources.ApplyResources(Me.tbTsOffset, "tbTsOffset")
        Me.tbTsOffset.Name = "tbTsOffset"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'tbSpeedMax
        '
        resources.ApplyResources(Me.tbSpeedMax, "tbSpeedMax")
        Me.tbSpeedMax.Name = "tbSpeedMax"
        '
        'tbSpeedMin
        '
        resources.ApplyResources(Me.tbSpeedMin, "tbSpeedMin")
        Me.tbSpeedMin.Name = "tbSpeedMin"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'tbPowerMax
        '
        resources.ApplyResources(Me.tbPowerMax, "tbPowerMax")
        Me.tbPowerMax.Name = "tbPowerMax"
        '
        'tbPowerMin
        '
        resources.ApplyResources(Me.tbPowerMin, "tbPowerMin")
        Me.tbPowerMin.Name = "tbPowerMin"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'tbTorqueMax
        '
        resources.ApplyResources(Me.tbTorqueMax, "tbTorqueMax")
        Me.tbTorqueMax.Name = "tbTorqueMax"
        '
        'tbTorqueMin
        '
        resources.ApplyResources(Me.tbTorqueMin, "tbTorqueMin")
        Me.tbTorqueMin.Name = "tbTorqueMin"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'tbMotorCurrentMax
        '
        resources.ApplyResources(Me.tbMotorCurrentMax, "tbMotorCurrentMax")
        Me.tbMotorCurrentMax.Name = "tbMotorCurrentMax"
        '
        'tbMotorCurrentMin
        '
        resources.ApplyResources(Me.tbMotorCurrentMin, "tbMotorCurrentMin")
        Me.tbMotorCurrentMin.Name = "tbMotorCurrentMin"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'tbAccuCurrentMax
        '
        resources.ApplyResources(Me.tbAccuCurrentMax, "tbAccuCurrentMax")
        Me.tbAccuCurrentMax.Name = "tbAccuCurrentMax"
        '
        'tbAccuCurrentMin
        '
        resources.ApplyResources(Me.tbAccuCurrentMin, "tbAccuCurrentMin")
        Me.tbAccuCurrentMin.Name = "tbAccuCurrentMin"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'tbAdiKt
        '
        resources.ApplyResources(Me.tbAdiKt, "tbAdiKt")
        Me.tbAdiKt.Name = "tbAdiKt"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'tbSerialCom
        '
        Me.tbSerialCom.Controls.Add(Me.nudBmsFastSlow)
        Me.tbSerialCom.Controls.Add(Me.Label22)
        Me.tbSerialCom.Controls.Add(Me.Label21)
        Me.tbSerialCom.Controls.Add(Me.nudBmsFastIntervall)
        Me.tbSerialCom.Controls.Add(Me.Label9)
        Me.tbSerialCom.Controls.Add(Me.cbDualChannel)
        Me.tbSerialCom.Controls.Add(Me.lbl2)
        Me.tbSerialCom.Controls.Add(Me.lbl1)
        Me.tbSerialCom.Controls.Add(Me.cbParitaet2)
        Me.tbSerialCom.Controls.Add(Me.cbStopbits2)
        Me.tbSerialCom.Controls.Add(Me.cbDatenbits2)
        Me.tbSerialCom.Controls.Add(Me.cbBaudrate2)
        Me.tbSerialCom.Controls.Add(Me.cbPort2)
        Me.tbSerialCom.Controls.Add(Me.Label10)
        Me.tbSerialCom.Controls.Add(Me.nudMaxComGapFault)
        Me.tbSerialCom.Controls.Add(Me.Label5)
        Me.tbSerialCom.Controls.Add(Me.cbParitaet)
        Me.tbSerialCom.Controls.Add(Me.Label4)
        Me.tbSerialCom.Controls.Add(Me.cbStopbits)
        Me.tbSerialCom.Controls.Add(Me.Label3)
        Me.tbSerialCom.Controls.Add(Me.cbDatenbits)
        Me.tbSerialCom.Controls.Add(Me.Label2)
        Me.tbSerialCom.Controls.Add(Me.Label1)
        Me.tbSerialCom.Controls.Add(Me.cbBaudrate)
        Me.tbSerialCom.Controls.Add(Me.cbPort)
        resources.ApplyResources(Me.tbSerialCom, "tbSerialCom")
        Me.tbSerialCom.Name = "tbSerialCom"
        Me.tbSerialCom.UseVisualStyleBackColor = True
        '
        'nudBmsFastSlow
        '
        resources.ApplyResources(Me.nudBmsFastSlow, "nudBmsFastSlow")
        Me.nudBmsFastSlow.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudBmsFastSlow.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudBmsFastSlow.Name = "nudBmsFastSlow"
        Me.nudBmsFastSlow.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'nudBmsFastIntervall
        '
        resources.ApplyResources(Me.nudBmsFastIntervall, "nudBmsFastIntervall")
        Me.nudBmsFastIntervall.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudBmsFastIntervall.Minimum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.nudBmsFastIntervall.Name = "nudBmsFastIntervall"
        Me.nudBmsFastIntervall.Value = New Decimal(New Integer() {250, 0, 0, 0})
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'cbDualChannel
        '
        resources.ApplyResources(Me.cbDualChannel, "cbDualChannel")
        Me.cbDualChannel.Name = "cbDualChannel"
        Me.cbDualChannel.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        resources.ApplyResources(Me.lbl2, "lbl2")
        Me.lbl2.Name = "lbl2"
        '
        'lbl1
        '
        resources.ApplyResources(Me.lbl1, "lbl1")
        Me.lbl1.Name = "lbl1"
        '
        'cbParitaet2
        '
        resources.ApplyResources(Me.cbParitaet2, "cbParitaet2")
        Me.cbParitaet2.FormattingEnabled = True
        Me.cbParitaet2.Name = "cbParitaet2"
        '
        'cbStopbits2
        '
        resources.ApplyResources(Me.cbStopbits2, "cbStopbits2")
        Me.cbStopbits2.FormattingEnabled = True
        Me.cbStopbits2.Name = "cbStopbits2"
        '
        'cbDatenbits2
        '
        resources.ApplyResources(Me.cbDatenbits2, "cbDatenbits2")
        Me.cbDatenbits2.FormattingEnabled = True
        Me.cbDatenbits2.Name = "cbDatenbits2"
        '
        'cbBaudrate2
        '
        resources.ApplyResources(Me.cbBaudrate2, "cbBaudrate2")
        Me.cbBaudrate2.FormattingEnabled = True
        Me.cbBaudrate2.Name = "cbBaudrate2"
        '
        'cbPort2
        '
        resources.ApplyResources(Me.cbPort2, "cbPort2")
        Me.cbPort2.FormattingEnabled = True
        Me.cbPort2.Name = "cbPort2"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'nudMaxComGapFault
        '
        resources.ApplyResources(Me.nudMaxComGapFault, "nudMaxComGapFault")
        Me.nudMaxComGapFault.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMaxComGapFault.Name = "nudMaxComGapFault"
        Me.nudMaxComGapFault.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cbParitaet
        '
        Me.cbParitaet.FormattingEnabled = True
        resources.ApplyResources(Me.cbParitaet, "cbParitaet")
        Me.cbParitaet.Name = "cbParitaet"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cbStopbits
        '
        Me.cbStopbits.FormattingEnabled = True
        resources.ApplyResources(Me.cbStopbits, "cbStopbits")
        Me.cbStopbits.Name = "cbStopbits"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cbDatenbits
        '
        Me.cbDatenbits.FormattingEnabled = True
        resources.ApplyResources(Me.cbDatenbits, "cbDatenbits")
        Me.cbDatenbits.Name = "cbDatenbits"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cbBaudrate
        '
        Me.cbBaudrate.FormattingEnabled = True
        resources.ApplyResources(Me.cbBaudrate, "cbBaudrate")
        Me.cbBaudrate.Name = "cbBaudrate"
        '
        'cbPort
        '
        Me.cbPort.FormattingEnabled = True
        resources.ApplyResources(Me.cbPort, "cbPort")
        Me.cbPort.Name = "cbPort"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbSerialCom)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.nudRecordingInterval)
        Me.TabPage1.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'nudRecordingInterval
        '
        resources.ApplyResources(Me.nudRecordingInterval, "nudRecordingInterval")
        Me.nudRecordingInterval.Maximum = New Decimal(New Integer() {3600000, 0, 0, 0})
        Me.nudRecordingInterval.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudRecordingInterval.Name = "nudRecordingInterval"
        Me.nudRecordingInterval.Value = New Decimal(New Integer() {250, 0, 0, 0})
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'FrmEinstellungen
        '
        Me.AcceptButton = Me.btnOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOk)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEinstellungen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.gbAdjustEfficiency.ResumeLayout(False)
        Me.gbAdjustEfficiency.PerformLayout()
        CType(Me.nudEffFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tbSerialCom.ResumeLayout(False)
        Me.tbSerialCom.PerformLayout()
        CType(Me.nudBmsFastSlow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBmsFastIntervall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMaxComGapFault, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.nudRecordingInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tbSerialCom As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbParitaet As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbStopbits As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbDatenbits As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbBaudrate As System.Windows.Forms.ComboBox
    Friend WithEvents cbPort As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudMaxComGapFault As System.Windows.Forms.NumericUpDown
    Friend WithEvents tbAdiKt As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbParitaet2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbStopbits2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbDatenbits2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbBaudrate2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbPort2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cbDualChannel As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbAccuCurrentMax As System.Windows.Forms.TextBox
    Friend WithEvents tbAccuCurrentMin As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tbPowerMax As System.Windows.Forms.TextBox
    Friend WithEvents tbPowerMin As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbTorqueMax As System.Windows.Forms.TextBox
    Friend WithEvents tbTorqueMin As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tbMotorCurrentMax As System.Windows.Forms.TextBox
    Friend WithEvents tbMotorCurrentMin As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tbSpeedMax As System.Windows.Forms.TextBox
    Friend WithEvents tbSpeedMin As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudBmsFastSlow As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudBmsFastIntervall As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents nudRecordingInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbTsUnit As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents tbTsFactor As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents tbTsOffset As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents cbEfficiency As CheckBox
    Friend WithEvents gbAdjustEfficiency As GroupBox
    Friend WithEvents cbTorqueSelect As ComboBox
    Friend WithEvents Label34 As Label
    Friend WithEvents tbMeppDivisor As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents nudEffFilter As NumericUpDown
    Friend WithEvents Label29 As Label
    Friend WithEvents tbMeppMax As TextBox
    Friend WithEvents tbMeppMin As TextBox
End Class
