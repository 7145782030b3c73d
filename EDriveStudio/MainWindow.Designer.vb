Partial Class MainWindow
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainWindow))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.TraceimportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTraceDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerbindungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuComOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuComClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuTraceStartStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeutschToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglischToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.LizenzinformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbComWD = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblTrace = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPipe = New System.Windows.Forms.ToolStripStatusLabel()
        Me.nudTraceView = New System.Windows.Forms.NumericUpDown()
        Me.btnPlayTrace = New System.Windows.Forms.Button()
        Me.gpTraceView = New System.Windows.Forms.GroupBox()
        Me.tbTraceView = New System.Windows.Forms.TrackBar()
        Me.lblTraceView2 = New System.Windows.Forms.Label()
        Me.lblTraceView1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageMotorData = New System.Windows.Forms.TabPage()
        Me.GroupBoxData = New System.Windows.Forms.GroupBox()
        Me.MD_TMC300_2_2 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.MD_TMC300_2 = New System.Windows.Forms.Label()
        Me.MD_TMC300_1_2 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.MD_TMC300_1 = New System.Windows.Forms.Label()
        Me.MD_TMotorCalc_2 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.MD_TMotorCalc = New System.Windows.Forms.Label()
        Me.MD_TMotor2_2 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.MD_TMotor2 = New System.Windows.Forms.Label()
        Me.MD_TMotor1_2 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.MD_TMotor1 = New System.Windows.Forms.Label()
        Me.MD_Acc = New VisualControlls.VerticalLevel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.MD_GpsTimestamp = New System.Windows.Forms.Label()
        Me.MD_GpsTimestamp2 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.MD_GpsHmsl2 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.MD_GpsHmsl = New System.Windows.Forms.Label()
        Me.MD_GpsLon2 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.MD_GpsLon = New System.Windows.Forms.Label()
        Me.MD_GpsLat2 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.MD_GpsLat = New System.Windows.Forms.Label()
        Me.MD_MEPP = New VisualControlls.VerticalLevel()
        Me.MD_Pf = New VisualControlls.VerticalLevel()
        Me.MD_Eff = New VisualControlls.VerticalLevel()
        Me.MD_P22_Unit = New System.Windows.Forms.Label()
        Me.MD_P22_1 = New System.Windows.Forms.Label()
        Me.MD_Groundspeed_2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.P22_Label = New System.Windows.Forms.Label()
        Me.MD_P22 = New System.Windows.Forms.Label()
        Me.MD_Groundspeed = New System.Windows.Forms.Label()
        Me.MD_HoeheA2_2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MD_HoeheA2 = New System.Windows.Forms.Label()
        Me.MD_EntnahmeWH2 = New System.Windows.Forms.Label()
        Me.MD_Motorlaufzeit2 = New System.Windows.Forms.Label()
        Me.MD_HoeheA3_2 = New System.Windows.Forms.Label()
        Me.MD_HoeheA1_2 = New System.Windows.Forms.Label()
        Me.MD_Betriebsminuten2 = New System.Windows.Forms.Label()
        Me.MD_EntnahmeAH2 = New System.Windows.Forms.Label()
        Me.MD_BmsStatuswort2 = New System.Windows.Forms.Label()
        Me.tcAdiControl = New System.Windows.Forms.TabControl()
        Me.TabPageAdiManual = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tbAdiOffset = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDrehzahl = New System.Windows.Forms.Label()
        Me.tbAdiExp = New System.Windows.Forms.TextBox()
        Me.tbAdiNenn = New System.Windows.Forms.TextBox()
        Me.lblAdiTorque = New System.Windows.Forms.Label()
        Me.pbFormel = New System.Windows.Forms.PictureBox()
        Me.rbCalc = New System.Windows.Forms.RadioButton()
        Me.rbFix = New System.Windows.Forms.RadioButton()
        Me.tboxAdiTorque = New System.Windows.Forms.TextBox()
        Me.tbAdiTorque = New System.Windows.Forms.TrackBar()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.tBoxAdiValue4 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.tbAdiValue4 = New System.Windows.Forms.TrackBar()
        Me.tBoxAdiValue3 = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.tbAdiValue3 = New System.Windows.Forms.TrackBar()
        Me.tBoxAdiValue2 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.tbAdiValue2 = New System.Windows.Forms.TrackBar()
        Me.tBoxAdiValue1 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tbAdiValue1 = New System.Windows.Forms.TrackBar()
        Me.tboxAdiRpm = New System.Windows.Forms.TextBox()
        Me.lblRPM = New System.Windows.Forms.Label()
        Me.tbAdiRpm = New System.Windows.Forms.TrackBar()
        Me.TabPageAdiSequence = New System.Windows.Forms.TabPage()
        Me.lblAdiSequenceRunning = New System.Windows.Forms.Label()
        Me.IdServerReady = New VisualControlls.Indikator()
        Me.IdClientReady = New VisualControlls.Indikator()
        Me.IdClientConnection = New VisualControlls.Indikator()
        Me.IdServerConnection = New VisualControlls.Indikator()
        Me.lblAdiC = New System.Windows.Forms.Label()
        Me.lblAdiCycles = New System.Windows.Forms.Label()
        Me.btnSelectAutoTracePath = New System.Windows.Forms.Button()
        Me.lblNrOfAdiCycles = New System.Windows.Forms.Label()
        Me.nudNrOfAdiCycles = New System.Windows.Forms.NumericUpDown()
        Me.rbAdiSequenceModeSingle = New System.Windows.Forms.RadioButton()
        Me.rbAdiSequenceModeContinous = New System.Windows.Forms.RadioButton()
        Me.rbAdiSequenceModeCycle = New System.Windows.Forms.RadioButton()
        Me.tbAutoTracePathAndFilename = New System.Windows.Forms.TextBox()
        Me.cbAutoTrace = New System.Windows.Forms.CheckBox()
        Me.lblRT = New System.Windows.Forms.Label()
        Me.lblRemainingTime = New System.Windows.Forms.Label()
        Me.lblAdiInfo = New System.Windows.Forms.Label()
        Me.btnAdiStart = New System.Windows.Forms.Button()
        Me.DgvAdi = New System.Windows.Forms.DataGridView()
        Me.cbEnableAdiControl = New System.Windows.Forms.CheckBox()
        Me.MD_StromM = New VisualControlls.VerticalLevel()
        Me.MD_Moment1 = New VisualControlls.VerticalLevel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.MD_EntnahmeWH = New System.Windows.Forms.Label()
        Me.MD_Potiwert = New VisualControlls.VerticalLevel()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.MD_Motorlaufzeit = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.MD_HoeheA3 = New System.Windows.Forms.Label()
        Me.MD_HoeheA1 = New System.Windows.Forms.Label()
        Me.MD_Betriebsminuten = New System.Windows.Forms.Label()
        Me.MD_EntnahmeAH = New System.Windows.Forms.Label()
        Me.MD_BmsStatuswort = New System.Windows.Forms.Label()
        Me.MD_Sollwert = New VisualControlls.VerticalLevel()
        Me.MD_Spannung = New VisualControlls.VerticalLevel()
        Me.MD_Strom = New VisualControlls.VerticalLevel()
        Me.MD_Variometer = New VisualControlls.VerticalLevel()
        Me.MD_TempFC = New VisualControlls.VerticalLevel()
        Me.MD_Drehzahl = New VisualControlls.VerticalLevel()
        Me.MD_Leistung = New VisualControlls.VerticalLevel()
        Me.MD_TempMotor = New VisualControlls.VerticalLevel()
        Me.MD_TempAkku = New VisualControlls.VerticalLevel()
        Me.GroupBoxControl = New System.Windows.Forms.GroupBox()
        Me.MD_Bit7 = New VisualControlls.Indikator()
        Me.MD_Bit6 = New VisualControlls.Indikator()
        Me.MD_Reduce = New VisualControlls.Indikator()
        Me.MD_Freigabe = New VisualControlls.Indikator()
        Me.MD_Lifebit = New VisualControlls.Indikator()
        Me.MD_Bit3 = New VisualControlls.Indikator()
        Me.MD_TasteGruen = New VisualControlls.Indikator()
        Me.MD_Fernsteuerung = New VisualControlls.Indikator()
        Me.GroupBoxError = New System.Windows.Forms.GroupBox()
        Me.MD_WarnPi300_2 = New System.Windows.Forms.Label()
        Me.MD_WarnPi300 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms08_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms08 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms07_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms07 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms06_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms06 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms05_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms05 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms04_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms04 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms03_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms03 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms02_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms02 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms01_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorBms01 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MD_ErrorPi300_2 = New System.Windows.Forms.Label()
        Me.MD_ErrorPi300 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MD_Unterspannung = New VisualControlls.Indikator()
        Me.MD_PotiNichtAufMin = New VisualControlls.Indikator()
        Me.MD_UebertempSteller = New VisualControlls.Indikator()
        Me.MD_FreigabeExtern = New VisualControlls.Indikator()
        Me.MD_UebertempMotor = New VisualControlls.Indikator()
        Me.MD_Abschaltung = New VisualControlls.Indikator()
        Me.MD_UebertempAkku = New VisualControlls.Indikator()
        Me.MD_Ueberstrom = New VisualControlls.Indikator()
        Me.TabPageBSM = New System.Windows.Forms.TabPage()
        Me.BMS_SK_Laden = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BMS_SK_Entladen = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BMS_SK_Betriebsart = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.gpTotal = New System.Windows.Forms.GroupBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.BMS_LoadCycles = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.BMS_C_Charge = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.BMS_C_Discharge = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.BMS_E_Charge = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.BMS_E_Discharge = New System.Windows.Forms.Label()
        Me.gpCurrent = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.BMS_D_MinMax = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.BMS_C_Nenn = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.BMS_U_Nenn = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.BMS_U_Vor = New VisualControlls.VerticalLevel()
        Me.BMS_U_Pack = New VisualControlls.VerticalLevel()
        Me.BMS_Firmware = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.BMS_Serial = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.BMS_SOH = New VisualControlls.VerticalLevel()
        Me.BMS_C100 = New VisualControlls.VerticalLevel()
        Me.BMS_E = New VisualControlls.VerticalLevel()
        Me.BMS_C = New VisualControlls.VerticalLevel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.BMS_I_c = New VisualControlls.VerticalLevel()
        Me.BMS_I_d = New VisualControlls.VerticalLevel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BMS_T_C2 = New VisualControlls.VerticalLevel()
        Me.BMS_T_C1 = New VisualControlls.VerticalLevel()
        Me.BMS_T_C = New VisualControlls.VerticalLevel()
        Me.BMS_T_PS = New VisualControlls.VerticalLevel()
        Me.BMS_T_A5 = New VisualControlls.VerticalLevel()
        Me.BMS_T_A4 = New VisualControlls.VerticalLevel()
        Me.BMS_T_A3 = New VisualControlls.VerticalLevel()
        Me.BMS_T_A2 = New VisualControlls.VerticalLevel()
        Me.BMS_T_A1 = New VisualControlls.VerticalLevel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BMS_Bal_Z18 = New VisualControlls.Indikator()
        Me.BMS_U_Z18 = New VisualControlls.VerticalLevel()
        Me.BMS_Bal_Z17 = New VisualControlls.Indikator()
        Me.BMS_U_Z17 = New VisualControlls.VerticalLevel()
        Me.BMS_Bal_Z16 = New VisualControlls.Indikator()
        Me.BMS_U_Z16 = New VisualControlls.VerticalLevel()
        Me.BMS_Bal_Z15 = New VisualControlls.Indikator()
        Me.BMS_U_Z15 = New VisualControlls.VerticalLevel()
        Me.BMS_Bal_Z14 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z13 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z12 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z11 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z10 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z09 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z08 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z07 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z06 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z05 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z04 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z03 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z02 = New VisualControlls.Indikator()
        Me.BMS_Bal_Z01 = New VisualControlls.Indikator()
        Me.BMS_U_Z14 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z13 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z12 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z11 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z10 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z9 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z8 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z7 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z6 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z5 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z4 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z3 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z2 = New VisualControlls.VerticalLevel()
        Me.BMS_U_Z1 = New VisualControlls.VerticalLevel()
        Me.BMS_Error_31 = New VisualControlls.Indikator()
        Me.BMS_Error_30 = New VisualControlls.Indikator()
        Me.BMS_Error_29 = New VisualControlls.Indikator()
        Me.BMS_Error_28 = New VisualControlls.Indikator()
        Me.BMS_Error_27 = New VisualControlls.Indikator()
        Me.BMS_Error_26 = New VisualControlls.Indikator()
        Me.BMS_Error_25 = New VisualControlls.Indikator()
        Me.BMS_Error_24 = New VisualControlls.Indikator()
        Me.BMS_Error_23 = New VisualControlls.Indikator()
        Me.BMS_Error_22 = New VisualControlls.Indikator()
        Me.BMS_Error_21 = New VisualControlls.Indikator()
        Me.BMS_Error_20 = New VisualControlls.Indikator()
        Me.BMS_Error_19 = New VisualControlls.Indikator()
        Me.BMS_Error_18 = New VisualControlls.Indikator()
        Me.BMS_Error_17 = New VisualControlls.Indikator()
        Me.BMS_Error_16 = New VisualControlls.Indikator()
        Me.BMS_Status_15 = New VisualControlls.Indikator()
        Me.BMS_Status_14 = New VisualControlls.Indikator()
        Me.BMS_Status_13 = New VisualControlls.Indikator()
        Me.BMS_Status_12 = New VisualControlls.Indikator()
        Me.BMS_Status_11 = New VisualControlls.Indikator()
        Me.BMS_Status_10 = New VisualControlls.Indikator()
        Me.BMS_Status_00 = New VisualControlls.Indikator()
        Me.BMS_Status_09 = New VisualControlls.Indikator()
        Me.BMS_Status_08 = New VisualControlls.Indikator()
        Me.BMS_Status_07 = New VisualControlls.Indikator()
        Me.BMS_Status_06 = New VisualControlls.Indikator()
        Me.BMS_Status_05 = New VisualControlls.Indikator()
        Me.BMS_Status_04 = New VisualControlls.Indikator()
        Me.BMS_Status_03 = New VisualControlls.Indikator()
        Me.BMS_Status_02 = New VisualControlls.Indikator()
        Me.BMS_Status_01 = New VisualControlls.Indikator()
        Me.BMS_Error_15 = New VisualControlls.Indikator()
        Me.BMS_Error_14 = New VisualControlls.Indikator()
        Me.BMS_Error_13 = New VisualControlls.Indikator()
        Me.BMS_Error_12 = New VisualControlls.Indikator()
        Me.BMS_Error_11 = New VisualControlls.Indikator()
        Me.BMS_Error_10 = New VisualControlls.Indikator()
        Me.BMS_Error_00 = New VisualControlls.Indikator()
        Me.BMS_Error_09 = New VisualControlls.Indikator()
        Me.BMS_Error_08 = New VisualControlls.Indikator()
        Me.BMS_Error_07 = New VisualControlls.Indikator()
        Me.BMS_Error_06 = New VisualControlls.Indikator()
        Me.BMS_Error_05 = New VisualControlls.Indikator()
        Me.BMS_Error_04 = New VisualControlls.Indikator()
        Me.BMS_Error_03 = New VisualControlls.Indikator()
        Me.BMS_Error_02 = New VisualControlls.Indikator()
        Me.BMS_Error_01 = New VisualControlls.Indikator()
        Me.TabPageSerialMonitor = New System.Windows.Forms.TabPage()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnConDiscon = New System.Windows.Forms.Button()
        Me.btnReboot = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.btnMenu = New System.Windows.Forms.Button()
        Me.pbSerialSend = New System.Windows.Forms.ProgressBar()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.cbPi300ParameterSet = New System.Windows.Forms.ComboBox()
        Me.btnLoadXls = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbSendCommand = New System.Windows.Forms.TextBox()
        Me.tbSerialOutput = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.BMS_NrOfCells = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.BMS_SlowSpareByte = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.BMS_SlowSpareDint = New System.Windows.Forms.Label()
        Me.TDisconnect = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.nudTraceView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpTraceView.SuspendLayout()
        CType(Me.tbTraceView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageMotorData.SuspendLayout()
        Me.GroupBoxData.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tcAdiControl.SuspendLayout()
        Me.TabPageAdiManual.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pbFormel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAdiTorque, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAdiValue4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAdiValue3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAdiValue2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAdiValue1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbAdiRpm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAdiSequence.SuspendLayout()
        CType(Me.nudNrOfAdiCycles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvAdi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxControl.SuspendLayout()
        Me.GroupBoxError.SuspendLayout()
        Me.TabPageBSM.SuspendLayout()
        Me.gpTotal.SuspendLayout()
        Me.gpCurrent.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPageSerialMonitor.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.VerbindungToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.ToolStripMenuItem2})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFileOpen, Me.ToolStripMenuItem4, Me.MenuFileSave, Me.TraceimportierenToolStripMenuItem, Me.MenuFileExport, Me.MenuTraceDelete, Me.ToolStripMenuItem1, Me.BeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        resources.ApplyResources(Me.DateiToolStripMenuItem, "DateiToolStripMenuItem")
        '
        'MenuFileOpen
        '
        resources.ApplyResources(Me.MenuFileOpen, "MenuFileOpen")
        Me.MenuFileOpen.Name = "MenuFileOpen"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'MenuFileSave
        '
        resources.ApplyResources(Me.MenuFileSave, "MenuFileSave")
        Me.MenuFileSave.Name = "MenuFileSave"
        '
        'TraceimportierenToolStripMenuItem
        '
        Me.TraceimportierenToolStripMenuItem.Name = "TraceimportierenToolStripMenuItem"
        resources.ApplyResources(Me.TraceimportierenToolStripMenuItem, "TraceimportierenToolStripMenuItem")
        '
        'MenuFileExport
        '
        resources.ApplyResources(Me.MenuFileExport, "MenuFileExport")
        Me.MenuFileExport.Name = "MenuFileExport"
        '
        'MenuTraceDelete
        '
        resources.ApplyResources(Me.MenuTraceDelete, "MenuTraceDelete")
        Me.MenuTraceDelete.Name = "MenuTraceDelete"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'BeendenToolStripMenuItem
        '
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        resources.ApplyResources(Me.BeendenToolStripMenuItem, "BeendenToolStripMenuItem")
        '
        'VerbindungToolStripMenuItem
        '
        Me.VerbindungToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuComOpen, Me.MenuComClose, Me.ToolStripMenuItem3, Me.MenuTraceStartStop})
        Me.VerbindungToolStripMenuItem.Name = "VerbindungToolStripMenuItem"
        resources.ApplyResources(Me.VerbindungToolStripMenuItem, "VerbindungToolStripMenuItem")
        '
        'MenuComOpen
        '
        resources.ApplyResources(Me.MenuComOpen, "MenuComOpen")
        Me.MenuComOpen.Name = "MenuComOpen"
        '
        'MenuComClose
        '
        resources.ApplyResources(Me.MenuComClose, "MenuComClose")
        Me.MenuComClose.Name = "MenuComClose"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'MenuTraceStartStop
        '
        resources.ApplyResources(Me.MenuTraceStartStop, "MenuTraceStartStop")
        Me.MenuTraceStartStop.Name = "MenuTraceStartStop"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAdjust, Me.ToolStripMenuItem8, Me.DeutschToolStripMenuItem, Me.EnglischToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        resources.ApplyResources(Me.ExtrasToolStripMenuItem, "ExtrasToolStripMenuItem")
        '
        'MenuAdjust
        '
        resources.ApplyResources(Me.MenuAdjust, "MenuAdjust")
        Me.MenuAdjust.Name = "MenuAdjust"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'DeutschToolStripMenuItem
        '
        Me.DeutschToolStripMenuItem.Checked = True
        Me.DeutschToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeutschToolStripMenuItem.Name = "DeutschToolStripMenuItem"
        resources.ApplyResources(Me.DeutschToolStripMenuItem, "DeutschToolStripMenuItem")
        '
        'EnglischToolStripMenuItem
        '
        Me.EnglischToolStripMenuItem.Name = "EnglischToolStripMenuItem"
        resources.ApplyResources(Me.EnglischToolStripMenuItem, "EnglischToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuInfo, Me.LizenzinformationToolStripMenuItem, Me.HilfeAnzeigenToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'MenuInfo
        '
        Me.MenuInfo.Name = "MenuInfo"
        resources.ApplyResources(Me.MenuInfo, "MenuInfo")
        '
        'LizenzinformationToolStripMenuItem
        '
        Me.LizenzinformationToolStripMenuItem.Name = "LizenzinformationToolStripMenuItem"
        resources.ApplyResources(Me.LizenzinformationToolStripMenuItem, "LizenzinformationToolStripMenuItem")
        '
        'HilfeAnzeigenToolStripMenuItem
        '
        Me.HilfeAnzeigenToolStripMenuItem.Name = "HilfeAnzeigenToolStripMenuItem"
        resources.ApplyResources(Me.HilfeAnzeigenToolStripMenuItem, "HilfeAnzeigenToolStripMenuItem")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus, Me.pbComWD, Me.lblTrace, Me.lblPipe})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'pbComWD
        '
        resources.ApplyResources(Me.pbComWD, "pbComWD")
        Me.pbComWD.MarqueeAnimationSpeed = TimeOutReceivedTextMenu
        Me.pbComWD.Name = "pbComWD"
        Me.pbComWD.Step = 1
        Me.pbComWD.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'lblTrace
        '
        resources.ApplyResources(Me.lblTrace, "lblTrace")
        Me.lblTrace.Name = "lblTrace"
        '
        'lblPipe
        '
        resources.ApplyResources(Me.lblPipe, "lblPipe")
        Me.lblPipe.ForeColor = System.Drawing.Color.Red
        Me.lblPipe.Name = "lblPipe"
        Me.lblPipe.Spring = True
        '
        'nudTraceView
        '
        resources.ApplyResources(Me.nudTraceView, "nudTraceView")
        Me.nudTraceView.Maximum = New Decimal(New Integer() {AdiSetpointMax, 0, 0, 0})
        Me.nudTraceView.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTraceView.Name = "nudTraceView"
        Me.nudTraceView.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'btnPlayTrace
        '
        resources.ApplyResources(Me.btnPlayTrace, "btnPlayTrace")
        Me.btnPlayTrace.Name = "btnPlayTrace"
        Me.btnPlayTrace.UseVisualStyleBackColor = True
        '
        'gpTraceView
        '
        resources.ApplyResources(Me.gpTraceView, "gpTraceView")
        Me.gpTraceView.Controls.Add(Me.tbTraceView)
        Me.gpTraceView.Controls.Add(Me.lblTraceView2)
        Me.gpTraceView.Controls.Add(Me.lblTraceView1)
        Me.gpTraceView.Controls.Add(Me.btnPlayTrace)
        Me.gpTraceView.Controls.Add(Me.nudTraceView)
        Me.gpTraceView.Name = "gpTraceView"
        Me.gpTraceView.TabStop = False
        '
        'tbTraceView
        '
        resources.ApplyResources(Me.tbTraceView, "tbTraceView")
        Me.tbTraceView.LargeChange = 10
        Me.tbTraceView.Name = "tbTraceView"
        Me.tbTraceView.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblTraceView2
        '
        resources.ApplyResources(Me.lblTraceView2, "lblTraceView2")
        Me.lblTraceView2.Name = "lblTraceView2"
        '
        'lblTraceView1
        '
        resources.ApplyResources(Me.lblTraceView1, "lblTraceView1")
        Me.lblTraceView1.Name = "lblTraceView1"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.Firmenlogo_neu_klein
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPageMotorData)
        Me.TabControl1.Controls.Add(Me.TabPageBSM)
        Me.TabControl1.Controls.Add(Me.TabPageSerialMonitor)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPageMotorData
        '
        resources.ApplyResources(Me.TabPageMotorData, "TabPageMotorData")
        Me.TabPageMotorData.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageMotorData.Controls.Add(Me.GroupBoxData)
        Me.TabPageMotorData.Controls.Add(Me.GroupBoxControl)
        Me.TabPageMotorData.Controls.Add(Me.GroupBoxError)
        Me.TabPageMotorData.Name = "TabPageMotorData"
        '
        'GroupBoxData
        '
        Me.GroupBoxData.Controls.Add(Me.MD_TMC300_2_2)
        Me.GroupBoxData.Controls.Add(Me.Label36)
        Me.GroupBoxData.Controls.Add(Me.MD_TMC300_2)
        Me.GroupBoxData.Controls.Add(Me.MD_TMC300_1_2)
        Me.GroupBoxData.Controls.Add(Me.Label39)
        Me.GroupBoxData.Controls.Add(Me.MD_TMC300_1)
        Me.GroupBoxData.Controls.Add(Me.MD_TMotorCalc_2)
        Me.GroupBoxData.Controls.Add(Me.Label32)
        Me.GroupBoxData.Controls.Add(Me.MD_TMotorCalc)
        Me.GroupBoxData.Controls.Add(Me.MD_TMotor2_2)
        Me.GroupBoxData.Controls.Add(Me.Label28)
        Me.GroupBoxData.Controls.Add(Me.MD_TMotor2)
        Me.GroupBoxData.Controls.Add(Me.MD_TMotor1_2)
        Me.GroupBoxData.Controls.Add(Me.Label19)
        Me.GroupBoxData.Controls.Add(Me.MD_TMotor1)
        Me.GroupBoxData.Controls.Add(Me.MD_Acc)
        Me.GroupBoxData.Controls.Add(Me.GroupBox5)
        Me.GroupBoxData.Controls.Add(Me.MD_MEPP)
        Me.GroupBoxData.Controls.Add(Me.MD_Pf)
        Me.GroupBoxData.Controls.Add(Me.MD_Eff)
        Me.GroupBoxData.Controls.Add(Me.MD_P22_Unit)
        Me.GroupBoxData.Controls.Add(Me.MD_P22_1)
        Me.GroupBoxData.Controls.Add(Me.MD_Groundspeed_2)
        Me.GroupBoxData.Controls.Add(Me.Label4)
        Me.GroupBoxData.Controls.Add(Me.P22_Label)
        Me.GroupBoxData.Controls.Add(Me.MD_P22)
        Me.GroupBoxData.Controls.Add(Me.MD_Groundspeed)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA2_2)
        Me.GroupBoxData.Controls.Add(Me.Label3)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA2)
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeWH2)
        Me.GroupBoxData.Controls.Add(Me.MD_Motorlaufzeit2)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA3_2)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA1_2)
        Me.GroupBoxData.Controls.Add(Me.MD_Betriebsminuten2)
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeAH2)
        Me.GroupBoxData.Controls.Add(Me.MD_BmsStatuswort2)
        Me.GroupBoxData.Controls.Add(Me.tcAdiControl)
        Me.GroupBoxData.Controls.Add(Me.cbEnableAdiControl)
        Me.GroupBoxData.Controls.Add(Me.MD_StromM)
        Me.GroupBoxData.Controls.Add(Me.MD_Moment1)
        Me.GroupBoxData.Controls.Add(Me.Label53)
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeWH)
        Me.GroupBoxData.Controls.Add(Me.MD_Potiwert)
        Me.GroupBoxData.Controls.Add(Me.Label77)
        Me.GroupBoxData.Controls.Add(Me.MD_Motorlaufzeit)
        Me.GroupBoxData.Controls.Add(Me.Label42)
        Me.GroupBoxData.Controls.Add(Me.Label51)
        Me.GroupBoxData.Controls.Add(Me.Label55)
        Me.GroupBoxData.Controls.Add(Me.Label57)
        Me.GroupBoxData.Controls.Add(Me.Label58)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA3)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA1)
        Me.GroupBoxData.Controls.Add(Me.MD_Betriebsminuten)
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeAH)
        Me.GroupBoxData.Controls.Add(Me.MD_BmsStatuswort)
        Me.GroupBoxData.Controls.Add(Me.MD_Sollwert)
        Me.GroupBoxData.Controls.Add(Me.MD_Spannung)
        Me.GroupBoxData.Controls.Add(Me.MD_Strom)
        Me.GroupBoxData.Controls.Add(Me.MD_Variometer)
        Me.GroupBoxData.Controls.Add(Me.MD_TempFC)
        Me.GroupBoxData.Controls.Add(Me.MD_Drehzahl)
        Me.GroupBoxData.Controls.Add(Me.MD_Leistung)
        Me.GroupBoxData.Controls.Add(Me.MD_TempMotor)
        Me.GroupBoxData.Controls.Add(Me.MD_TempAkku)
        resources.ApplyResources(Me.GroupBoxData, "GroupBoxData")
        Me.GroupBoxData.Name = "GroupBoxData"
        Me.GroupBoxData.TabStop = False
        '
        'MD_TMC300_2_2
        '
        resources.ApplyResources(Me.MD_TMC300_2_2, "MD_TMC300_2_2")
        Me.MD_TMC300_2_2.Name = "MD_TMC300_2_2"
        '
        'Label36
        '
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'MD_TMC300_2
        '
        resources.ApplyResources(Me.MD_TMC300_2, "MD_TMC300_2")
        Me.MD_TMC300_2.Name = "MD_TMC300_2"
        '
        'MD_TMC300_1_2
        '
        resources.ApplyResources(Me.MD_TMC300_1_2, "MD_TMC300_1_2")
        Me.MD_TMC300_1_2.Name = "MD_TMC300_1_2"
        '
        'Label39
        '
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Name = "Label39"
        '
        'MD_TMC300_1
        '
        resources.ApplyResources(Me.MD_TMC300_1, "MD_TMC300_1")
        Me.MD_TMC300_1.Name = "MD_TMC300_1"
        '
        'MD_TMotorCalc_2
        '
        resources.ApplyResources(Me.MD_TMotorCalc_2, "MD_TMotorCalc_2")
        Me.MD_TMotorCalc_2.Name = "MD_TMotorCalc_2"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Name = "Label32"
        '
        'MD_TMotorCalc
        '
        resources.ApplyResources(Me.MD_TMotorCalc, "MD_TMotorCalc")
        Me.MD_TMotorCalc.Name = "MD_TMotorCalc"
        '
        'MD_TMotor2_2
        '
        resources.ApplyResources(Me.MD_TMotor2_2, "MD_TMotor2_2")
        Me.MD_TMotor2_2.Name = "MD_TMotor2_2"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'MD_TMotor2
        '
        resources.ApplyResources(Me.MD_TMotor2, "MD_TMotor2")
        Me.MD_TMotor2.Name = "MD_TMotor2"
        '
        'MD_TMotor1_2
        '
        resources.ApplyResources(Me.MD_TMotor1_2, "MD_TMotor1_2")
        Me.MD_TMotor1_2.Name = "MD_TMotor1_2"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'MD_TMotor1
        '
        resources.ApplyResources(Me.MD_TMotor1, "MD_TMotor1")
        Me.MD_TMotor1.Name = "MD_TMotor1"
        '
        'MD_Acc
        '
        Me.MD_Acc.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Acc.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Acc.Level = 0.0!
        Me.MD_Acc.Level2 = 0.0!
        Me.MD_Acc.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.MD_Acc, "MD_Acc")
        Me.MD_Acc.MaxLevel = 4.0!
        Me.MD_Acc.MinLevel = -4.0!
        Me.MD_Acc.Name = "MD_Acc"
        Me.MD_Acc.UnitText = "g"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.MD_GpsTimestamp)
        Me.GroupBox5.Controls.Add(Me.MD_GpsTimestamp2)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.MD_GpsHmsl2)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.MD_GpsHmsl)
        Me.GroupBox5.Controls.Add(Me.MD_GpsLon2)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.MD_GpsLon)
        Me.GroupBox5.Controls.Add(Me.MD_GpsLat2)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.MD_GpsLat)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'MD_GpsTimestamp
        '
        Me.MD_GpsTimestamp.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.MD_GpsTimestamp, "MD_GpsTimestamp")
        Me.MD_GpsTimestamp.Name = "MD_GpsTimestamp"
        '
        'MD_GpsTimestamp2
        '
        resources.ApplyResources(Me.MD_GpsTimestamp2, "MD_GpsTimestamp2")
        Me.MD_GpsTimestamp2.Name = "MD_GpsTimestamp2"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.Name = "Label33"
        '
        'MD_GpsHmsl2
        '
        resources.ApplyResources(Me.MD_GpsHmsl2, "MD_GpsHmsl2")
        Me.MD_GpsHmsl2.Name = "MD_GpsHmsl2"
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'MD_GpsHmsl
        '
        resources.ApplyResources(Me.MD_GpsHmsl, "MD_GpsHmsl")
        Me.MD_GpsHmsl.Name = "MD_GpsHmsl"
        '
        'MD_GpsLon2
        '
        resources.ApplyResources(Me.MD_GpsLon2, "MD_GpsLon2")
        Me.MD_GpsLon2.Name = "MD_GpsLon2"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.Name = "Label26"
        '
        'MD_GpsLon
        '
        resources.ApplyResources(Me.MD_GpsLon, "MD_GpsLon")
        Me.MD_GpsLon.Name = "MD_GpsLon"
        '
        'MD_GpsLat2
        '
        resources.ApplyResources(Me.MD_GpsLat2, "MD_GpsLat2")
        Me.MD_GpsLat2.Name = "MD_GpsLat2"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'MD_GpsLat
        '
        resources.ApplyResources(Me.MD_GpsLat, "MD_GpsLat")
        Me.MD_GpsLat.Name = "MD_GpsLat"
        '
        'MD_MEPP
        '
        resources.ApplyResources(Me.MD_MEPP, "MD_MEPP")
        Me.MD_MEPP.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_MEPP.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_MEPP.Level = 0.0!
        Me.MD_MEPP.Level2 = 0.0!
        Me.MD_MEPP.MaxLevel = 10000.0!
        Me.MD_MEPP.MinLevel = 0.0!
        Me.MD_MEPP.Name = "MD_MEPP"
        Me.MD_MEPP.UnitText = ""
        '
        'MD_Pf
        '
        resources.ApplyResources(Me.MD_Pf, "MD_Pf")
        Me.MD_Pf.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Pf.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Pf.Level = 0.0!
        Me.MD_Pf.Level2 = 0.0!
        Me.MD_Pf.MaxLevel = 100.0!
        Me.MD_Pf.MinLevel = 0.0!
        Me.MD_Pf.Name = "MD_Pf"
        Me.MD_Pf.UnitText = "%"
        '
        'MD_Eff
        '
        resources.ApplyResources(Me.MD_Eff, "MD_Eff")
        Me.MD_Eff.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Eff.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Eff.Level = 0.0!
        Me.MD_Eff.Level2 = 0.0!
        Me.MD_Eff.MaxLevel = 100.0!
        Me.MD_Eff.MinLevel = 0.0!
        Me.MD_Eff.Name = "MD_Eff"
        Me.MD_Eff.UnitText = "%"
        '
        'MD_P22_Unit
        '
        resources.ApplyResources(Me.MD_P22_Unit, "MD_P22_Unit")
        Me.MD_P22_Unit.Name = "MD_P22_Unit"
        '
        'MD_P22_1
        '
        resources.ApplyResources(Me.MD_P22_1, "MD_P22_1")
        Me.MD_P22_1.Name = "MD_P22_1"
        '
        'MD_Groundspeed_2
        '
        resources.ApplyResources(Me.MD_Groundspeed_2, "MD_Groundspeed_2")
        Me.MD_Groundspeed_2.Name = "MD_Groundspeed_2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'P22_Label
        '
        resources.ApplyResources(Me.P22_Label, "P22_Label")
        Me.P22_Label.Name = "P22_Label"
        '
        'MD_P22
        '
        resources.ApplyResources(Me.MD_P22, "MD_P22")
        Me.MD_P22.Name = "MD_P22"
        '
        'MD_Groundspeed
        '
        resources.ApplyResources(Me.MD_Groundspeed, "MD_Groundspeed")
        Me.MD_Groundspeed.Name = "MD_Groundspeed"
        '
        'MD_HoeheA2_2
        '
        resources.ApplyResources(Me.MD_HoeheA2_2, "MD_HoeheA2_2")
        Me.MD_HoeheA2_2.Name = "MD_HoeheA2_2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'MD_HoeheA2
        '
        resources.ApplyResources(Me.MD_HoeheA2, "MD_HoeheA2")
        Me.MD_HoeheA2.Name = "MD_HoeheA2"
        '
        'MD_EntnahmeWH2
        '
        resources.ApplyResources(Me.MD_EntnahmeWH2, "MD_EntnahmeWH2")
        Me.MD_EntnahmeWH2.Name = "MD_EntnahmeWH2"
        '
        'MD_Motorlaufzeit2
        '
        resources.ApplyResources(Me.MD_Motorlaufzeit2, "MD_Motorlaufzeit2")
        Me.MD_Motorlaufzeit2.Name = "MD_Motorlaufzeit2"
        '
        'MD_HoeheA3_2
        '
        resources.ApplyResources(Me.MD_HoeheA3_2, "MD_HoeheA3_2")
        Me.MD_HoeheA3_2.Name = "MD_HoeheA3_2"
        '
        'MD_HoeheA1_2
        '
        resources.ApplyResources(Me.MD_HoeheA1_2, "MD_HoeheA1_2")
        Me.MD_HoeheA1_2.Name = "MD_HoeheA1_2"
        '
        'MD_Betriebsminuten2
        '
        resources.ApplyResources(Me.MD_Betriebsminuten2, "MD_Betriebsminuten2")
        Me.MD_Betriebsminuten2.Name = "MD_Betriebsminuten2"
        '
        'MD_EntnahmeAH2
        '
        resources.ApplyResources(Me.MD_EntnahmeAH2, "MD_EntnahmeAH2")
        Me.MD_EntnahmeAH2.Name = "MD_EntnahmeAH2"
        '
        'MD_BmsStatuswort2
        '
        resources.ApplyResources(Me.MD_BmsStatuswort2, "MD_BmsStatuswort2")
        Me.MD_BmsStatuswort2.Name = "MD_BmsStatuswort2"
        '
        'tcAdiControl
        '
        resources.ApplyResources(Me.tcAdiControl, "tcAdiControl")
        Me.tcAdiControl.Controls.Add(Me.TabPageAdiManual)
        Me.tcAdiControl.Controls.Add(Me.TabPageAdiSequence)
        Me.tcAdiControl.Multiline = True
        Me.tcAdiControl.Name = "tcAdiControl"
        Me.tcAdiControl.SelectedIndex = 0
        '
        'TabPageAdiManual
        '
        Me.TabPageAdiManual.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdiManual.Controls.Add(Me.GroupBox4)
        Me.TabPageAdiManual.Controls.Add(Me.Label93)
        Me.TabPageAdiManual.Controls.Add(Me.Label92)
        Me.TabPageAdiManual.Controls.Add(Me.Label91)
        Me.TabPageAdiManual.Controls.Add(Me.Label90)
        Me.TabPageAdiManual.Controls.Add(Me.tBoxAdiValue4)
        Me.TabPageAdiManual.Controls.Add(Me.Label84)
        Me.TabPageAdiManual.Controls.Add(Me.tbAdiValue4)
        Me.TabPageAdiManual.Controls.Add(Me.tBoxAdiValue3)
        Me.TabPageAdiManual.Controls.Add(Me.Label89)
        Me.TabPageAdiManual.Controls.Add(Me.tbAdiValue3)
        Me.TabPageAdiManual.Controls.Add(Me.tBoxAdiValue2)
        Me.TabPageAdiManual.Controls.Add(Me.Label59)
        Me.TabPageAdiManual.Controls.Add(Me.tbAdiValue2)
        Me.TabPageAdiManual.Controls.Add(Me.tBoxAdiValue1)
        Me.TabPageAdiManual.Controls.Add(Me.Label45)
        Me.TabPageAdiManual.Controls.Add(Me.tbAdiValue1)
        Me.TabPageAdiManual.Controls.Add(Me.tboxAdiRpm)
        Me.TabPageAdiManual.Controls.Add(Me.lblRPM)
        Me.TabPageAdiManual.Controls.Add(Me.tbAdiRpm)
        resources.ApplyResources(Me.TabPageAdiManual, "TabPageAdiManual")
        Me.TabPageAdiManual.Name = "TabPageAdiManual"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.tbAdiOffset)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.lblDrehzahl)
        Me.GroupBox4.Controls.Add(Me.tbAdiExp)
        Me.GroupBox4.Controls.Add(Me.tbAdiNenn)
        Me.GroupBox4.Controls.Add(Me.lblAdiTorque)
        Me.GroupBox4.Controls.Add(Me.pbFormel)
        Me.GroupBox4.Controls.Add(Me.rbCalc)
        Me.GroupBox4.Controls.Add(Me.rbFix)
        Me.GroupBox4.Controls.Add(Me.tboxAdiTorque)
        Me.GroupBox4.Controls.Add(Me.tbAdiTorque)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'tbAdiOffset
        '
        Me.tbAdiOffset.AcceptsReturn = True
        resources.ApplyResources(Me.tbAdiOffset, "tbAdiOffset")
        Me.tbAdiOffset.Name = "tbAdiOffset"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'lblDrehzahl
        '
        resources.ApplyResources(Me.lblDrehzahl, "lblDrehzahl")
        Me.lblDrehzahl.Name = "lblDrehzahl"
        '
        'tbAdiExp
        '
        Me.tbAdiExp.AcceptsReturn = True
        resources.ApplyResources(Me.tbAdiExp, "tbAdiExp")
        Me.tbAdiExp.Name = "tbAdiExp"
        '
        'tbAdiNenn
        '
        resources.ApplyResources(Me.tbAdiNenn, "tbAdiNenn")
        Me.tbAdiNenn.Name = "tbAdiNenn"
        '
        'lblAdiTorque
        '
        resources.ApplyResources(Me.lblAdiTorque, "lblAdiTorque")
        Me.lblAdiTorque.Name = "lblAdiTorque"
        '
        'pbFormel
        '
        resources.ApplyResources(Me.pbFormel, "pbFormel")
        Me.pbFormel.Name = "pbFormel"
        Me.pbFormel.TabStop = False
        '
        'rbCalc
        '
        resources.ApplyResources(Me.rbCalc, "rbCalc")
        Me.rbCalc.Name = "rbCalc"
        Me.rbCalc.UseVisualStyleBackColor = True
        '
        'rbFix
        '
        resources.ApplyResources(Me.rbFix, "rbFix")
        Me.rbFix.Checked = True
        Me.rbFix.Name = "rbFix"
        Me.rbFix.TabStop = True
        Me.rbFix.UseVisualStyleBackColor = True
        '
        'tboxAdiTorque
        '
        resources.ApplyResources(Me.tboxAdiTorque, "tboxAdiTorque")
        Me.tboxAdiTorque.Name = "tboxAdiTorque"
        '
        'tbAdiTorque
        '
        resources.ApplyResources(Me.tbAdiTorque, "tbAdiTorque")
        Me.tbAdiTorque.LargeChange = 10
        Me.tbAdiTorque.Maximum = 100
        Me.tbAdiTorque.Name = "tbAdiTorque"
        Me.tbAdiTorque.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label93
        '
        resources.ApplyResources(Me.Label93, "Label93")
        Me.Label93.Name = "Label93"
        '
        'Label92
        '
        resources.ApplyResources(Me.Label92, "Label92")
        Me.Label92.Name = "Label92"
        '
        'Label91
        '
        resources.ApplyResources(Me.Label91, "Label91")
        Me.Label91.Name = "Label91"
        '
        'Label90
        '
        resources.ApplyResources(Me.Label90, "Label90")
        Me.Label90.Name = "Label90"
        '
        'tBoxAdiValue4
        '
        resources.ApplyResources(Me.tBoxAdiValue4, "tBoxAdiValue4")
        Me.tBoxAdiValue4.Name = "tBoxAdiValue4"
        '
        'Label84
        '
        resources.ApplyResources(Me.Label84, "Label84")
        Me.Label84.Name = "Label84"
        '
        'tbAdiValue4
        '
        resources.ApplyResources(Me.tbAdiValue4, "tbAdiValue4")
        Me.tbAdiValue4.LargeChange = 10
        Me.tbAdiValue4.Maximum = 100
        Me.tbAdiValue4.Name = "tbAdiValue4"
        Me.tbAdiValue4.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tBoxAdiValue3
        '
        resources.ApplyResources(Me.tBoxAdiValue3, "tBoxAdiValue3")
        Me.tBoxAdiValue3.Name = "tBoxAdiValue3"
        '
        'Label89
        '
        resources.ApplyResources(Me.Label89, "Label89")
        Me.Label89.Name = "Label89"
        '
        'tbAdiValue3
        '
        resources.ApplyResources(Me.tbAdiValue3, "tbAdiValue3")
        Me.tbAdiValue3.LargeChange = 10
        Me.tbAdiValue3.Maximum = 100
        Me.tbAdiValue3.Name = "tbAdiValue3"
        Me.tbAdiValue3.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tBoxAdiValue2
        '
        resources.ApplyResources(Me.tBoxAdiValue2, "tBoxAdiValue2")
        Me.tBoxAdiValue2.Name = "tBoxAdiValue2"
        '
        'Label59
        '
        resources.ApplyResources(Me.Label59, "Label59")
        Me.Label59.Name = "Label59"
        '
        'tbAdiValue2
        '
        resources.ApplyResources(Me.tbAdiValue2, "tbAdiValue2")
        Me.tbAdiValue2.LargeChange = 10
        Me.tbAdiValue2.Maximum = 100
        Me.tbAdiValue2.Name = "tbAdiValue2"
        Me.tbAdiValue2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tBoxAdiValue1
        '
        resources.ApplyResources(Me.tBoxAdiValue1, "tBoxAdiValue1")
        Me.tBoxAdiValue1.Name = "tBoxAdiValue1"
        '
        'Label45
        '
        resources.ApplyResources(Me.Label45, "Label45")
        Me.Label45.Name = "Label45"
        '
        'tbAdiValue1
        '
        resources.ApplyResources(Me.tbAdiValue1, "tbAdiValue1")
        Me.tbAdiValue1.LargeChange = 10
        Me.tbAdiValue1.Maximum = 100
        Me.tbAdiValue1.Name = "tbAdiValue1"
        Me.tbAdiValue1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tboxAdiRpm
        '
        resources.ApplyResources(Me.tboxAdiRpm, "tboxAdiRpm")
        Me.tboxAdiRpm.Name = "tboxAdiRpm"
        '
        'lblRPM
        '
        resources.ApplyResources(Me.lblRPM, "lblRPM")
        Me.lblRPM.Name = "lblRPM"
        '
        'tbAdiRpm
        '
        resources.ApplyResources(Me.tbAdiRpm, "tbAdiRpm")
        Me.tbAdiRpm.LargeChange = 100
        Me.tbAdiRpm.Maximum = AdiSetpointMax
        Me.tbAdiRpm.Name = "tbAdiRpm"
        Me.tbAdiRpm.SmallChange = 10
        Me.tbAdiRpm.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TabPageAdiSequence
        '
        Me.TabPageAdiSequence.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageAdiSequence.Controls.Add(Me.lblAdiSequenceRunning)
        Me.TabPageAdiSequence.Controls.Add(Me.IdServerReady)
        Me.TabPageAdiSequence.Controls.Add(Me.IdClientReady)
        Me.TabPageAdiSequence.Controls.Add(Me.IdClientConnection)
        Me.TabPageAdiSequence.Controls.Add(Me.IdServerConnection)
        Me.TabPageAdiSequence.Controls.Add(Me.lblAdiC)
        Me.TabPageAdiSequence.Controls.Add(Me.lblAdiCycles)
        Me.TabPageAdiSequence.Controls.Add(Me.btnSelectAutoTracePath)
        Me.TabPageAdiSequence.Controls.Add(Me.lblNrOfAdiCycles)
        Me.TabPageAdiSequence.Controls.Add(Me.nudNrOfAdiCycles)
        Me.TabPageAdiSequence.Controls.Add(Me.rbAdiSequenceModeSingle)
        Me.TabPageAdiSequence.Controls.Add(Me.rbAdiSequenceModeContinous)
        Me.TabPageAdiSequence.Controls.Add(Me.rbAdiSequenceModeCycle)
        Me.TabPageAdiSequence.Controls.Add(Me.tbAutoTracePathAndFilename)
        Me.TabPageAdiSequence.Controls.Add(Me.cbAutoTrace)
        Me.TabPageAdiSequence.Controls.Add(Me.lblRT)
        Me.TabPageAdiSequence.Controls.Add(Me.lblRemainingTime)
        Me.TabPageAdiSequence.Controls.Add(Me.lblAdiInfo)
        Me.TabPageAdiSequence.Controls.Add(Me.btnAdiStart)
        Me.TabPageAdiSequence.Controls.Add(Me.DgvAdi)
        resources.ApplyResources(Me.TabPageAdiSequence, "TabPageAdiSequence")
        Me.TabPageAdiSequence.Name = "TabPageAdiSequence"
        '
        'lblAdiSequenceRunning
        '
        resources.ApplyResources(Me.lblAdiSequenceRunning, "lblAdiSequenceRunning")
        Me.lblAdiSequenceRunning.ForeColor = System.Drawing.Color.Red
        Me.lblAdiSequenceRunning.Name = "lblAdiSequenceRunning"
        '
        'IdServerReady
        '
        Me.IdServerReady.Bezeichnung = "Server ready"
        resources.ApplyResources(Me.IdServerReady, "IdServerReady")
        Me.IdServerReady.Name = "IdServerReady"
        Me.IdServerReady.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.IdServerReady.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'IdClientReady
        '
        Me.IdClientReady.Bezeichnung = "Client ready"
        resources.ApplyResources(Me.IdClientReady, "IdClientReady")
        Me.IdClientReady.Name = "IdClientReady"
        Me.IdClientReady.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.IdClientReady.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'IdClientConnection
        '
        Me.IdClientConnection.Bezeichnung = "Connected to Server"
        resources.ApplyResources(Me.IdClientConnection, "IdClientConnection")
        Me.IdClientConnection.Name = "IdClientConnection"
        Me.IdClientConnection.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.IdClientConnection.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'IdServerConnection
        '
        Me.IdServerConnection.Bezeichnung = "Client connected"
        resources.ApplyResources(Me.IdServerConnection, "IdServerConnection")
        Me.IdServerConnection.Name = "IdServerConnection"
        Me.IdServerConnection.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.IdServerConnection.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'lblAdiC
        '
        resources.ApplyResources(Me.lblAdiC, "lblAdiC")
        Me.lblAdiC.Name = "lblAdiC"
        '
        'lblAdiCycles
        '
        resources.ApplyResources(Me.lblAdiCycles, "lblAdiCycles")
        Me.lblAdiCycles.Name = "lblAdiCycles"
        '
        'btnSelectAutoTracePath
        '
        resources.ApplyResources(Me.btnSelectAutoTracePath, "btnSelectAutoTracePath")
        Me.btnSelectAutoTracePath.Name = "btnSelectAutoTracePath"
        Me.btnSelectAutoTracePath.UseVisualStyleBackColor = True
        '
        'lblNrOfAdiCycles
        '
        resources.ApplyResources(Me.lblNrOfAdiCycles, "lblNrOfAdiCycles")
        Me.lblNrOfAdiCycles.Name = "lblNrOfAdiCycles"
        '
        'nudNrOfAdiCycles
        '
        resources.ApplyResources(Me.nudNrOfAdiCycles, "nudNrOfAdiCycles")
        Me.nudNrOfAdiCycles.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNrOfAdiCycles.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudNrOfAdiCycles.Name = "nudNrOfAdiCycles"
        Me.nudNrOfAdiCycles.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'rbAdiSequenceModeSingle
        '
        resources.ApplyResources(Me.rbAdiSequenceModeSingle, "rbAdiSequenceModeSingle")
        Me.rbAdiSequenceModeSingle.Name = "rbAdiSequenceModeSingle"
        Me.rbAdiSequenceModeSingle.TabStop = True
        Me.rbAdiSequenceModeSingle.UseVisualStyleBackColor = True
        '
        'rbAdiSequenceModeContinous
        '
        resources.ApplyResources(Me.rbAdiSequenceModeContinous, "rbAdiSequenceModeContinous")
        Me.rbAdiSequenceModeContinous.Name = "rbAdiSequenceModeContinous"
        Me.rbAdiSequenceModeContinous.TabStop = True
        Me.rbAdiSequenceModeContinous.UseVisualStyleBackColor = True
        '
        'rbAdiSequenceModeCycle
        '
        resources.ApplyResources(Me.rbAdiSequenceModeCycle, "rbAdiSequenceModeCycle")
        Me.rbAdiSequenceModeCycle.Name = "rbAdiSequenceModeCycle"
        Me.rbAdiSequenceModeCycle.TabStop = True
        Me.rbAdiSequenceModeCycle.UseVisualStyleBackColor = True
        '
        'tbAutoTracePathAndFilename
        '
        resources.ApplyResources(Me.tbAutoTracePathAndFilename, "tbAutoTracePathAndFilename")
        Me.tbAutoTracePathAndFilename.Name = "tbAutoTracePathAndFilename"
        '
        'cbAutoTrace
        '
        resources.ApplyResources(Me.cbAutoTrace, "cbAutoTrace")
        Me.cbAutoTrace.Name = "cbAutoTrace"
        Me.cbAutoTrace.UseVisualStyleBackColor = True
        '
        'lblRT
        '
        resources.ApplyResources(Me.lblRT, "lblRT")
        Me.lblRT.Name = "lblRT"
        '
        'lblRemainingTime
        '
        resources.ApplyResources(Me.lblRemainingTime, "lblRemainingTime")
        Me.lblRemainingTime.Name = "lblRemainingTime"
        '
        'lblAdiInfo
        '
        resources.ApplyResources(Me.lblAdiInfo, "lblAdiInfo")
        Me.lblAdiInfo.ForeColor = System.Drawing.Color.Red
        Me.lblAdiInfo.Name = "lblAdiInfo"
        '
        'btnAdiStart
        '
        resources.ApplyResources(Me.btnAdiStart, "btnAdiStart")
        Me.btnAdiStart.Name = "btnAdiStart"
        Me.btnAdiStart.UseVisualStyleBackColor = True
        '
        'DgvAdi
        '
        Me.DgvAdi.AllowUserToResizeColumns = False
        Me.DgvAdi.AllowUserToResizeRows = False
        Me.DgvAdi.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DgvAdi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DgvAdi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DgvAdi, "DgvAdi")
        Me.DgvAdi.Name = "DgvAdi"
        Me.DgvAdi.ShowCellErrors = False
        Me.DgvAdi.ShowCellToolTips = False
        Me.DgvAdi.ShowEditingIcon = False
        '
        'cbEnableAdiControl
        '
        resources.ApplyResources(Me.cbEnableAdiControl, "cbEnableAdiControl")
        Me.cbEnableAdiControl.Name = "cbEnableAdiControl"
        Me.cbEnableAdiControl.UseVisualStyleBackColor = True
        '
        'MD_StromM
        '
        Me.MD_StromM.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_StromM.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_StromM.Level = 0.0!
        Me.MD_StromM.Level2 = 0.0!
        resources.ApplyResources(Me.MD_StromM, "MD_StromM")
        Me.MD_StromM.MaxLevel = 350.0!
        Me.MD_StromM.MinLevel = -350.0!
        Me.MD_StromM.Name = "MD_StromM"
        Me.MD_StromM.UnitText = "A"
        '
        'MD_Moment1
        '
        Me.MD_Moment1.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Moment1.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Moment1.Level = 0.0!
        Me.MD_Moment1.Level2 = 0.0!
        Me.MD_Moment1.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.MD_Moment1, "MD_Moment1")
        Me.MD_Moment1.MaxLevel = 72.0!
        Me.MD_Moment1.MinLevel = -72.0!
        Me.MD_Moment1.Name = "MD_Moment1"
        Me.MD_Moment1.UnitText = "Nm"
        '
        'Label53
        '
        resources.ApplyResources(Me.Label53, "Label53")
        Me.Label53.Name = "Label53"
        '
        'MD_EntnahmeWH
        '
        resources.ApplyResources(Me.MD_EntnahmeWH, "MD_EntnahmeWH")
        Me.MD_EntnahmeWH.Name = "MD_EntnahmeWH"
        '
        'MD_Potiwert
        '
        Me.MD_Potiwert.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Potiwert.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Potiwert.Level = 0.0!
        Me.MD_Potiwert.Level2 = 0.0!
        resources.ApplyResources(Me.MD_Potiwert, "MD_Potiwert")
        Me.MD_Potiwert.MaxLevel = 100.0!
        Me.MD_Potiwert.MinLevel = 0.0!
        Me.MD_Potiwert.Name = "MD_Potiwert"
        Me.MD_Potiwert.UnitText = "%"
        '
        'Label77
        '
        resources.ApplyResources(Me.Label77, "Label77")
        Me.Label77.Name = "Label77"
        '
        'MD_Motorlaufzeit
        '
        resources.ApplyResources(Me.MD_Motorlaufzeit, "MD_Motorlaufzeit")
        Me.MD_Motorlaufzeit.Name = "MD_Motorlaufzeit"
        '
        'Label42
        '
        resources.ApplyResources(Me.Label42, "Label42")
        Me.Label42.Name = "Label42"
        '
        'Label51
        '
        resources.ApplyResources(Me.Label51, "Label51")
        Me.Label51.Name = "Label51"
        '
        'Label55
        '
        resources.ApplyResources(Me.Label55, "Label55")
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.Name = "Label55"
        '
        'Label57
        '
        resources.ApplyResources(Me.Label57, "Label57")
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.Name = "Label57"
        '
        'Label58
        '
        resources.ApplyResources(Me.Label58, "Label58")
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.Name = "Label58"
        '
        'MD_HoeheA3
        '
        resources.ApplyResources(Me.MD_HoeheA3, "MD_HoeheA3")
        Me.MD_HoeheA3.Name = "MD_HoeheA3"
        '
        'MD_HoeheA1
        '
        resources.ApplyResources(Me.MD_HoeheA1, "MD_HoeheA1")
        Me.MD_HoeheA1.Name = "MD_HoeheA1"
        '
        'MD_Betriebsminuten
        '
        resources.ApplyResources(Me.MD_Betriebsminuten, "MD_Betriebsminuten")
        Me.MD_Betriebsminuten.Name = "MD_Betriebsminuten"
        '
        'MD_EntnahmeAH
        '
        resources.ApplyResources(Me.MD_EntnahmeAH, "MD_EntnahmeAH")
        Me.MD_EntnahmeAH.Name = "MD_EntnahmeAH"
        '
        'MD_BmsStatuswort
        '
        resources.ApplyResources(Me.MD_BmsStatuswort, "MD_BmsStatuswort")
        Me.MD_BmsStatuswort.Name = "MD_BmsStatuswort"
        '
        'MD_Sollwert
        '
        Me.MD_Sollwert.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Sollwert.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Sollwert.Level = 0.0!
        Me.MD_Sollwert.Level2 = 0.0!
        resources.ApplyResources(Me.MD_Sollwert, "MD_Sollwert")
        Me.MD_Sollwert.MaxLevel = 1000.0!
        Me.MD_Sollwert.MinLevel = 0.0!
        Me.MD_Sollwert.Name = "MD_Sollwert"
        Me.MD_Sollwert.UnitText = "‰"
        '
        'MD_Spannung
        '
        Me.MD_Spannung.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Spannung.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Spannung.Level = 0.0!
        Me.MD_Spannung.Level2 = 0.0!
        Me.MD_Spannung.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.MD_Spannung, "MD_Spannung")
        Me.MD_Spannung.MaxLevel = 60.0!
        Me.MD_Spannung.MinLevel = 40.0!
        Me.MD_Spannung.Name = "MD_Spannung"
        Me.MD_Spannung.UnitText = "V"
        '
        'MD_Strom
        '
        Me.MD_Strom.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Strom.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Strom.Level = 0.0!
        Me.MD_Strom.Level2 = 0.0!
        resources.ApplyResources(Me.MD_Strom, "MD_Strom")
        Me.MD_Strom.MaxLevel = 350.0!
        Me.MD_Strom.MinLevel = -350.0!
        Me.MD_Strom.Name = "MD_Strom"
        Me.MD_Strom.UnitText = "A"
        '
        'MD_Variometer
        '
        Me.MD_Variometer.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Variometer.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Variometer.Level = 0.0!
        Me.MD_Variometer.Level2 = 0.0!
        Me.MD_Variometer.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.MD_Variometer, "MD_Variometer")
        Me.MD_Variometer.MaxLevel = 4.0!
        Me.MD_Variometer.MinLevel = -4.0!
        Me.MD_Variometer.Name = "MD_Variometer"
        Me.MD_Variometer.UnitText = "m/s"
        '
        'MD_TempFC
        '
        Me.MD_TempFC.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_TempFC.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_TempFC.Level = 0.0!
        Me.MD_TempFC.Level2 = 0.0!
        resources.ApplyResources(Me.MD_TempFC, "MD_TempFC")
        Me.MD_TempFC.MaxLevel = 90.0!
        Me.MD_TempFC.MinLevel = 0.0!
        Me.MD_TempFC.Name = "MD_TempFC"
        Me.MD_TempFC.UnitText = "°C"
        '
        'MD_Drehzahl
        '
        Me.MD_Drehzahl.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Drehzahl.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Drehzahl.Level = 0.0!
        Me.MD_Drehzahl.Level2 = 0.0!
        resources.ApplyResources(Me.MD_Drehzahl, "MD_Drehzahl")
        Me.MD_Drehzahl.MaxLevel = 2500.0!
        Me.MD_Drehzahl.MinLevel = 0.0!
        Me.MD_Drehzahl.Name = "MD_Drehzahl"
        Me.MD_Drehzahl.UnitText = "1/min"
        '
        'MD_Leistung
        '
        Me.MD_Leistung.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Leistung.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Leistung.Level = 0.0!
        Me.MD_Leistung.Level2 = 0.0!
        resources.ApplyResources(Me.MD_Leistung, "MD_Leistung")
        Me.MD_Leistung.MaxLevel = 20000.0!
        Me.MD_Leistung.MinLevel = -20000.0!
        Me.MD_Leistung.Name = "MD_Leistung"
        Me.MD_Leistung.UnitText = "VA"
        '
        'MD_TempMotor
        '
        Me.MD_TempMotor.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_TempMotor.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_TempMotor.Level = 0.0!
        Me.MD_TempMotor.Level2 = 0.0!
        resources.ApplyResources(Me.MD_TempMotor, "MD_TempMotor")
        Me.MD_TempMotor.MaxLevel = 110.0!
        Me.MD_TempMotor.MinLevel = 0.0!
        Me.MD_TempMotor.Name = "MD_TempMotor"
        Me.MD_TempMotor.UnitText = "°C"
        '
        'MD_TempAkku
        '
        Me.MD_TempAkku.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_TempAkku.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_TempAkku.Level = 0.0!
        Me.MD_TempAkku.Level2 = 0.0!
        resources.ApplyResources(Me.MD_TempAkku, "MD_TempAkku")
        Me.MD_TempAkku.MaxLevel = 65.0!
        Me.MD_TempAkku.MinLevel = 0.0!
        Me.MD_TempAkku.Name = "MD_TempAkku"
        Me.MD_TempAkku.UnitText = "°C"
        '
        'GroupBoxControl
        '
        Me.GroupBoxControl.Controls.Add(Me.MD_Bit7)
        Me.GroupBoxControl.Controls.Add(Me.MD_Bit6)
        Me.GroupBoxControl.Controls.Add(Me.MD_Reduce)
        Me.GroupBoxControl.Controls.Add(Me.MD_Freigabe)
        Me.GroupBoxControl.Controls.Add(Me.MD_Lifebit)
        Me.GroupBoxControl.Controls.Add(Me.MD_Bit3)
        Me.GroupBoxControl.Controls.Add(Me.MD_TasteGruen)
        Me.GroupBoxControl.Controls.Add(Me.MD_Fernsteuerung)
        resources.ApplyResources(Me.GroupBoxControl, "GroupBoxControl")
        Me.GroupBoxControl.Name = "GroupBoxControl"
        Me.GroupBoxControl.TabStop = False
        '
        'MD_Bit7
        '
        Me.MD_Bit7.Bezeichnung = "Bit 7"
        resources.ApplyResources(Me.MD_Bit7, "MD_Bit7")
        Me.MD_Bit7.Name = "MD_Bit7"
        Me.MD_Bit7.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Bit7.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Bit6
        '
        Me.MD_Bit6.Bezeichnung = "Bit 6"
        resources.ApplyResources(Me.MD_Bit6, "MD_Bit6")
        Me.MD_Bit6.Name = "MD_Bit6"
        Me.MD_Bit6.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Bit6.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Reduce
        '
        Me.MD_Reduce.Bezeichnung = "BMS-Reduce"
        resources.ApplyResources(Me.MD_Reduce, "MD_Reduce")
        Me.MD_Reduce.Name = "MD_Reduce"
        Me.MD_Reduce.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Reduce.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Freigabe
        '
        Me.MD_Freigabe.Bezeichnung = "Enable"
        resources.ApplyResources(Me.MD_Freigabe, "MD_Freigabe")
        Me.MD_Freigabe.Name = "MD_Freigabe"
        Me.MD_Freigabe.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Freigabe.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Lifebit
        '
        Me.MD_Lifebit.Bezeichnung = "BMS-Com-Livebit"
        resources.ApplyResources(Me.MD_Lifebit, "MD_Lifebit")
        Me.MD_Lifebit.Name = "MD_Lifebit"
        Me.MD_Lifebit.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Lifebit.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Bit3
        '
        Me.MD_Bit3.Bezeichnung = "Reverse"
        resources.ApplyResources(Me.MD_Bit3, "MD_Bit3")
        Me.MD_Bit3.Name = "MD_Bit3"
        Me.MD_Bit3.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Bit3.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_TasteGruen
        '
        Me.MD_TasteGruen.Bezeichnung = "Button 'activate'"
        resources.ApplyResources(Me.MD_TasteGruen, "MD_TasteGruen")
        Me.MD_TasteGruen.Name = "MD_TasteGruen"
        Me.MD_TasteGruen.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_TasteGruen.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Fernsteuerung
        '
        Me.MD_Fernsteuerung.Bezeichnung = "Bus control"
        resources.ApplyResources(Me.MD_Fernsteuerung, "MD_Fernsteuerung")
        Me.MD_Fernsteuerung.Name = "MD_Fernsteuerung"
        Me.MD_Fernsteuerung.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Fernsteuerung.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'GroupBoxError
        '
        Me.GroupBoxError.Controls.Add(Me.MD_WarnPi300_2)
        Me.GroupBoxError.Controls.Add(Me.MD_WarnPi300)
        Me.GroupBoxError.Controls.Add(Me.Label10)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms08_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms08)
        Me.GroupBoxError.Controls.Add(Me.Label18)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms07_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms07)
        Me.GroupBoxError.Controls.Add(Me.Label21)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms06_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms06)
        Me.GroupBoxError.Controls.Add(Me.Label24)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms05_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms05)
        Me.GroupBoxError.Controls.Add(Me.Label27)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms04_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms04)
        Me.GroupBoxError.Controls.Add(Me.Label12)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms03_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms03)
        Me.GroupBoxError.Controls.Add(Me.Label15)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms02_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms02)
        Me.GroupBoxError.Controls.Add(Me.Label9)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms01_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorBms01)
        Me.GroupBoxError.Controls.Add(Me.Label8)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorPi300_2)
        Me.GroupBoxError.Controls.Add(Me.MD_ErrorPi300)
        Me.GroupBoxError.Controls.Add(Me.Label2)
        Me.GroupBoxError.Controls.Add(Me.MD_Unterspannung)
        Me.GroupBoxError.Controls.Add(Me.MD_PotiNichtAufMin)
        Me.GroupBoxError.Controls.Add(Me.MD_UebertempSteller)
        Me.GroupBoxError.Controls.Add(Me.MD_FreigabeExtern)
        Me.GroupBoxError.Controls.Add(Me.MD_UebertempMotor)
        Me.GroupBoxError.Controls.Add(Me.MD_Abschaltung)
        Me.GroupBoxError.Controls.Add(Me.MD_UebertempAkku)
        Me.GroupBoxError.Controls.Add(Me.MD_Ueberstrom)
        resources.ApplyResources(Me.GroupBoxError, "GroupBoxError")
        Me.GroupBoxError.Name = "GroupBoxError"
        Me.GroupBoxError.TabStop = False
        '
        'MD_WarnPi300_2
        '
        resources.ApplyResources(Me.MD_WarnPi300_2, "MD_WarnPi300_2")
        Me.MD_WarnPi300_2.Name = "MD_WarnPi300_2"
        '
        'MD_WarnPi300
        '
        resources.ApplyResources(Me.MD_WarnPi300, "MD_WarnPi300")
        Me.MD_WarnPi300.Name = "MD_WarnPi300"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'MD_ErrorBms08_2
        '
        resources.ApplyResources(Me.MD_ErrorBms08_2, "MD_ErrorBms08_2")
        Me.MD_ErrorBms08_2.Name = "MD_ErrorBms08_2"
        '
        'MD_ErrorBms08
        '
        resources.ApplyResources(Me.MD_ErrorBms08, "MD_ErrorBms08")
        Me.MD_ErrorBms08.Name = "MD_ErrorBms08"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'MD_ErrorBms07_2
        '
        resources.ApplyResources(Me.MD_ErrorBms07_2, "MD_ErrorBms07_2")
        Me.MD_ErrorBms07_2.Name = "MD_ErrorBms07_2"
        '
        'MD_ErrorBms07
        '
        resources.ApplyResources(Me.MD_ErrorBms07, "MD_ErrorBms07")
        Me.MD_ErrorBms07.Name = "MD_ErrorBms07"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'MD_ErrorBms06_2
        '
        resources.ApplyResources(Me.MD_ErrorBms06_2, "MD_ErrorBms06_2")
        Me.MD_ErrorBms06_2.Name = "MD_ErrorBms06_2"
        '
        'MD_ErrorBms06
        '
        resources.ApplyResources(Me.MD_ErrorBms06, "MD_ErrorBms06")
        Me.MD_ErrorBms06.Name = "MD_ErrorBms06"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'MD_ErrorBms05_2
        '
        resources.ApplyResources(Me.MD_ErrorBms05_2, "MD_ErrorBms05_2")
        Me.MD_ErrorBms05_2.Name = "MD_ErrorBms05_2"
        '
        'MD_ErrorBms05
        '
        resources.ApplyResources(Me.MD_ErrorBms05, "MD_ErrorBms05")
        Me.MD_ErrorBms05.Name = "MD_ErrorBms05"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'MD_ErrorBms04_2
        '
        resources.ApplyResources(Me.MD_ErrorBms04_2, "MD_ErrorBms04_2")
        Me.MD_ErrorBms04_2.Name = "MD_ErrorBms04_2"
        '
        'MD_ErrorBms04
        '
        resources.ApplyResources(Me.MD_ErrorBms04, "MD_ErrorBms04")
        Me.MD_ErrorBms04.Name = "MD_ErrorBms04"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'MD_ErrorBms03_2
        '
        resources.ApplyResources(Me.MD_ErrorBms03_2, "MD_ErrorBms03_2")
        Me.MD_ErrorBms03_2.Name = "MD_ErrorBms03_2"
        '
        'MD_ErrorBms03
        '
        resources.ApplyResources(Me.MD_ErrorBms03, "MD_ErrorBms03")
        Me.MD_ErrorBms03.Name = "MD_ErrorBms03"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'MD_ErrorBms02_2
        '
        resources.ApplyResources(Me.MD_ErrorBms02_2, "MD_ErrorBms02_2")
        Me.MD_ErrorBms02_2.Name = "MD_ErrorBms02_2"
        '
        'MD_ErrorBms02
        '
        resources.ApplyResources(Me.MD_ErrorBms02, "MD_ErrorBms02")
        Me.MD_ErrorBms02.Name = "MD_ErrorBms02"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'MD_ErrorBms01_2
        '
        resources.ApplyResources(Me.MD_ErrorBms01_2, "MD_ErrorBms01_2")
        Me.MD_ErrorBms01_2.Name = "MD_ErrorBms01_2"
        '
        'MD_ErrorBms01
        '
        resources.ApplyResources(Me.MD_ErrorBms01, "MD_ErrorBms01")
        Me.MD_ErrorBms01.Name = "MD_ErrorBms01"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'MD_ErrorPi300_2
        '
        resources.ApplyResources(Me.MD_ErrorPi300_2, "MD_ErrorPi300_2")
        Me.MD_ErrorPi300_2.Name = "MD_ErrorPi300_2"
        '
        'MD_ErrorPi300
        '
        resources.ApplyResources(Me.MD_ErrorPi300, "MD_ErrorPi300")
        Me.MD_ErrorPi300.Name = "MD_ErrorPi300"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'MD_Unterspannung
        '
        Me.MD_Unterspannung.Bezeichnung = "Undervoltage"
        resources.ApplyResources(Me.MD_Unterspannung, "MD_Unterspannung")
        Me.MD_Unterspannung.Name = "MD_Unterspannung"
        Me.MD_Unterspannung.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Unterspannung.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_PotiNichtAufMin
        '
        Me.MD_PotiNichtAufMin.Bezeichnung = "Throttle not at min."
        resources.ApplyResources(Me.MD_PotiNichtAufMin, "MD_PotiNichtAufMin")
        Me.MD_PotiNichtAufMin.Name = "MD_PotiNichtAufMin"
        Me.MD_PotiNichtAufMin.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_PotiNichtAufMin.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_UebertempSteller
        '
        Me.MD_UebertempSteller.Bezeichnung = "Overtemp Controller"
        resources.ApplyResources(Me.MD_UebertempSteller, "MD_UebertempSteller")
        Me.MD_UebertempSteller.Name = "MD_UebertempSteller"
        Me.MD_UebertempSteller.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_UebertempSteller.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_FreigabeExtern
        '
        Me.MD_FreigabeExtern.Bezeichnung = "external Enable"
        resources.ApplyResources(Me.MD_FreigabeExtern, "MD_FreigabeExtern")
        Me.MD_FreigabeExtern.Name = "MD_FreigabeExtern"
        Me.MD_FreigabeExtern.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_FreigabeExtern.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_UebertempMotor
        '
        Me.MD_UebertempMotor.Bezeichnung = "Overtemp Drive"
        resources.ApplyResources(Me.MD_UebertempMotor, "MD_UebertempMotor")
        Me.MD_UebertempMotor.Name = "MD_UebertempMotor"
        Me.MD_UebertempMotor.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_UebertempMotor.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Abschaltung
        '
        Me.MD_Abschaltung.Bezeichnung = "Shutdown"
        resources.ApplyResources(Me.MD_Abschaltung, "MD_Abschaltung")
        Me.MD_Abschaltung.Name = "MD_Abschaltung"
        Me.MD_Abschaltung.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Abschaltung.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_UebertempAkku
        '
        Me.MD_UebertempAkku.Bezeichnung = "Overtemp Accu"
        resources.ApplyResources(Me.MD_UebertempAkku, "MD_UebertempAkku")
        Me.MD_UebertempAkku.Name = "MD_UebertempAkku"
        Me.MD_UebertempAkku.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_UebertempAkku.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'MD_Ueberstrom
        '
        Me.MD_Ueberstrom.Bezeichnung = "Overcurrent"
        resources.ApplyResources(Me.MD_Ueberstrom, "MD_Ueberstrom")
        Me.MD_Ueberstrom.Name = "MD_Ueberstrom"
        Me.MD_Ueberstrom.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.MD_Ueberstrom.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'TabPageBSM
        '
        resources.ApplyResources(Me.TabPageBSM, "TabPageBSM")
        Me.TabPageBSM.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageBSM.Controls.Add(Me.BMS_SK_Laden)
        Me.TabPageBSM.Controls.Add(Me.Label20)
        Me.TabPageBSM.Controls.Add(Me.BMS_SK_Entladen)
        Me.TabPageBSM.Controls.Add(Me.Label17)
        Me.TabPageBSM.Controls.Add(Me.BMS_SK_Betriebsart)
        Me.TabPageBSM.Controls.Add(Me.Label16)
        Me.TabPageBSM.Controls.Add(Me.gpTotal)
        Me.TabPageBSM.Controls.Add(Me.gpCurrent)
        Me.TabPageBSM.Controls.Add(Me.GroupBox8)
        Me.TabPageBSM.Controls.Add(Me.BMS_Firmware)
        Me.TabPageBSM.Controls.Add(Me.Label76)
        Me.TabPageBSM.Controls.Add(Me.BMS_Serial)
        Me.TabPageBSM.Controls.Add(Me.Label66)
        Me.TabPageBSM.Controls.Add(Me.GroupBox6)
        Me.TabPageBSM.Controls.Add(Me.GroupBox3)
        Me.TabPageBSM.Controls.Add(Me.GroupBox2)
        Me.TabPageBSM.Controls.Add(Me.GroupBox1)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_31)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_30)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_29)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_28)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_27)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_26)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_25)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_24)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_23)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_22)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_21)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_20)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_19)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_18)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_17)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_16)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_15)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_14)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_13)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_12)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_11)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_10)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_00)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_09)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_08)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_07)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_06)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_05)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_04)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_03)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_02)
        Me.TabPageBSM.Controls.Add(Me.BMS_Status_01)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_15)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_14)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_13)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_12)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_11)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_10)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_00)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_09)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_08)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_07)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_06)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_05)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_04)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_03)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_02)
        Me.TabPageBSM.Controls.Add(Me.BMS_Error_01)
        Me.TabPageBSM.Name = "TabPageBSM"
        '
        'BMS_SK_Laden
        '
        resources.ApplyResources(Me.BMS_SK_Laden, "BMS_SK_Laden")
        Me.BMS_SK_Laden.Name = "BMS_SK_Laden"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'BMS_SK_Entladen
        '
        resources.ApplyResources(Me.BMS_SK_Entladen, "BMS_SK_Entladen")
        Me.BMS_SK_Entladen.Name = "BMS_SK_Entladen"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'BMS_SK_Betriebsart
        '
        resources.ApplyResources(Me.BMS_SK_Betriebsart, "BMS_SK_Betriebsart")
        Me.BMS_SK_Betriebsart.Name = "BMS_SK_Betriebsart"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'gpTotal
        '
        Me.gpTotal.Controls.Add(Me.Label73)
        Me.gpTotal.Controls.Add(Me.BMS_LoadCycles)
        Me.gpTotal.Controls.Add(Me.Label70)
        Me.gpTotal.Controls.Add(Me.BMS_C_Charge)
        Me.gpTotal.Controls.Add(Me.Label72)
        Me.gpTotal.Controls.Add(Me.BMS_C_Discharge)
        Me.gpTotal.Controls.Add(Me.Label74)
        Me.gpTotal.Controls.Add(Me.BMS_E_Charge)
        Me.gpTotal.Controls.Add(Me.Label75)
        Me.gpTotal.Controls.Add(Me.BMS_E_Discharge)
        resources.ApplyResources(Me.gpTotal, "gpTotal")
        Me.gpTotal.Name = "gpTotal"
        Me.gpTotal.TabStop = False
        '
        'Label73
        '
        resources.ApplyResources(Me.Label73, "Label73")
        Me.Label73.Name = "Label73"
        '
        'BMS_LoadCycles
        '
        resources.ApplyResources(Me.BMS_LoadCycles, "BMS_LoadCycles")
        Me.BMS_LoadCycles.Name = "BMS_LoadCycles"
        '
        'Label70
        '
        resources.ApplyResources(Me.Label70, "Label70")
        Me.Label70.Name = "Label70"
        '
        'BMS_C_Charge
        '
        resources.ApplyResources(Me.BMS_C_Charge, "BMS_C_Charge")
        Me.BMS_C_Charge.Name = "BMS_C_Charge"
        '
        'Label72
        '
        resources.ApplyResources(Me.Label72, "Label72")
        Me.Label72.Name = "Label72"
        '
        'BMS_C_Discharge
        '
        resources.ApplyResources(Me.BMS_C_Discharge, "BMS_C_Discharge")
        Me.BMS_C_Discharge.Name = "BMS_C_Discharge"
        '
        'Label74
        '
        resources.ApplyResources(Me.Label74, "Label74")
        Me.Label74.Name = "Label74"
        '
        'BMS_E_Charge
        '
        resources.ApplyResources(Me.BMS_E_Charge, "BMS_E_Charge")
        Me.BMS_E_Charge.Name = "BMS_E_Charge"
        '
        'Label75
        '
        resources.ApplyResources(Me.Label75, "Label75")
        Me.Label75.Name = "Label75"
        '
        'BMS_E_Discharge
        '
        resources.ApplyResources(Me.BMS_E_Discharge, "BMS_E_Discharge")
        Me.BMS_E_Discharge.Name = "BMS_E_Discharge"
        '
        'gpCurrent
        '
        Me.gpCurrent.Controls.Add(Me.Label68)
        Me.gpCurrent.Controls.Add(Me.BMS_D_MinMax)
        Me.gpCurrent.Controls.Add(Me.Label69)
        Me.gpCurrent.Controls.Add(Me.BMS_C_Nenn)
        Me.gpCurrent.Controls.Add(Me.Label71)
        Me.gpCurrent.Controls.Add(Me.BMS_U_Nenn)
        resources.ApplyResources(Me.gpCurrent, "gpCurrent")
        Me.gpCurrent.Name = "gpCurrent"
        Me.gpCurrent.TabStop = False
        '
        'Label68
        '
        resources.ApplyResources(Me.Label68, "Label68")
        Me.Label68.Name = "Label68"
        '
        'BMS_D_MinMax
        '
        resources.ApplyResources(Me.BMS_D_MinMax, "BMS_D_MinMax")
        Me.BMS_D_MinMax.Name = "BMS_D_MinMax"
        '
        'Label69
        '
        resources.ApplyResources(Me.Label69, "Label69")
        Me.Label69.Name = "Label69"
        '
        'BMS_C_Nenn
        '
        resources.ApplyResources(Me.BMS_C_Nenn, "BMS_C_Nenn")
        Me.BMS_C_Nenn.Name = "BMS_C_Nenn"
        '
        'Label71
        '
        resources.ApplyResources(Me.Label71, "Label71")
        Me.Label71.Name = "Label71"
        '
        'BMS_U_Nenn
        '
        resources.ApplyResources(Me.BMS_U_Nenn, "BMS_U_Nenn")
        Me.BMS_U_Nenn.Name = "BMS_U_Nenn"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.BMS_U_Vor)
        Me.GroupBox8.Controls.Add(Me.BMS_U_Pack)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'BMS_U_Vor
        '
        Me.BMS_U_Vor.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Vor.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Vor.Level = 0.0!
        Me.BMS_U_Vor.Level2 = 0.0!
        Me.BMS_U_Vor.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.BMS_U_Vor, "BMS_U_Vor")
        Me.BMS_U_Vor.MaxLevel = 60.0!
        Me.BMS_U_Vor.MinLevel = 0.0!
        Me.BMS_U_Vor.Name = "BMS_U_Vor"
        Me.BMS_U_Vor.UnitText = "V"
        '
        'BMS_U_Pack
        '
        Me.BMS_U_Pack.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Pack.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Pack.Level = 0.0!
        Me.BMS_U_Pack.Level2 = 0.0!
        Me.BMS_U_Pack.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Pack, "BMS_U_Pack")
        Me.BMS_U_Pack.MaxLevel = 60.0!
        Me.BMS_U_Pack.MinLevel = 0.0!
        Me.BMS_U_Pack.Name = "BMS_U_Pack"
        Me.BMS_U_Pack.UnitText = "V"
        '
        'BMS_Firmware
        '
        resources.ApplyResources(Me.BMS_Firmware, "BMS_Firmware")
        Me.BMS_Firmware.Name = "BMS_Firmware"
        '
        'Label76
        '
        resources.ApplyResources(Me.Label76, "Label76")
        Me.Label76.Name = "Label76"
        '
        'BMS_Serial
        '
        resources.ApplyResources(Me.BMS_Serial, "BMS_Serial")
        Me.BMS_Serial.Name = "BMS_Serial"
        '
        'Label66
        '
        resources.ApplyResources(Me.Label66, "Label66")
        Me.Label66.Name = "Label66"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.BMS_SOH)
        Me.GroupBox6.Controls.Add(Me.BMS_C100)
        Me.GroupBox6.Controls.Add(Me.BMS_E)
        Me.GroupBox6.Controls.Add(Me.BMS_C)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'BMS_SOH
        '
        Me.BMS_SOH.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_SOH.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_SOH.Level = 0.0!
        Me.BMS_SOH.Level2 = 0.0!
        Me.BMS_SOH.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.BMS_SOH, "BMS_SOH")
        Me.BMS_SOH.MaxLevel = 100.0!
        Me.BMS_SOH.MinLevel = 0.0!
        Me.BMS_SOH.Name = "BMS_SOH"
        Me.BMS_SOH.UnitText = "%"
        '
        'BMS_C100
        '
        Me.BMS_C100.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_C100.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_C100.Level = 0.0!
        Me.BMS_C100.Level2 = 0.0!
        Me.BMS_C100.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.BMS_C100, "BMS_C100")
        Me.BMS_C100.MaxLevel = 100.0!
        Me.BMS_C100.MinLevel = 0.0!
        Me.BMS_C100.Name = "BMS_C100"
        Me.BMS_C100.UnitText = "%"
        '
        'BMS_E
        '
        Me.BMS_E.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_E.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_E.Level = 0.0!
        Me.BMS_E.Level2 = 0.0!
        Me.BMS_E.LevelFormatString = "##0.0"
        Me.BMS_E.LevelIndikatorWidth = 45
        resources.ApplyResources(Me.BMS_E, "BMS_E")
        Me.BMS_E.MaxLevel = 30.0!
        Me.BMS_E.MinLevel = 0.0!
        Me.BMS_E.Name = "BMS_E"
        Me.BMS_E.UnitText = "Wh"
        '
        'BMS_C
        '
        Me.BMS_C.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_C.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_C.Level = 0.0!
        Me.BMS_C.Level2 = 0.0!
        Me.BMS_C.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.BMS_C, "BMS_C")
        Me.BMS_C.MaxLevel = 21.0!
        Me.BMS_C.MinLevel = 0.0!
        Me.BMS_C.Name = "BMS_C"
        Me.BMS_C.UnitText = "Ah"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.BMS_I_c)
        Me.GroupBox3.Controls.Add(Me.BMS_I_d)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'BMS_I_c
        '
        Me.BMS_I_c.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_I_c.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_I_c.Level = 0.0!
        Me.BMS_I_c.Level2 = 0.0!
        Me.BMS_I_c.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.BMS_I_c, "BMS_I_c")
        Me.BMS_I_c.MaxLevel = 30.0!
        Me.BMS_I_c.MinLevel = -30.0!
        Me.BMS_I_c.Name = "BMS_I_c"
        Me.BMS_I_c.UnitText = "A"
        '
        'BMS_I_d
        '
        Me.BMS_I_d.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_I_d.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_I_d.Level = 0.0!
        Me.BMS_I_d.Level2 = 0.0!
        Me.BMS_I_d.LevelFormatString = "##0.0"
        resources.ApplyResources(Me.BMS_I_d, "BMS_I_d")
        Me.BMS_I_d.MaxLevel = 400.0!
        Me.BMS_I_d.MinLevel = -400.0!
        Me.BMS_I_d.Name = "BMS_I_d"
        Me.BMS_I_d.UnitText = "A"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BMS_T_C2)
        Me.GroupBox2.Controls.Add(Me.BMS_T_C1)
        Me.GroupBox2.Controls.Add(Me.BMS_T_C)
        Me.GroupBox2.Controls.Add(Me.BMS_T_PS)
        Me.GroupBox2.Controls.Add(Me.BMS_T_A5)
        Me.GroupBox2.Controls.Add(Me.BMS_T_A4)
        Me.GroupBox2.Controls.Add(Me.BMS_T_A3)
        Me.GroupBox2.Controls.Add(Me.BMS_T_A2)
        Me.GroupBox2.Controls.Add(Me.BMS_T_A1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'BMS_T_C2
        '
        Me.BMS_T_C2.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_C2.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_C2.Level = 0.0!
        Me.BMS_T_C2.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_C2, "BMS_T_C2")
        Me.BMS_T_C2.MaxLevel = 120.0!
        Me.BMS_T_C2.MinLevel = 0.0!
        Me.BMS_T_C2.Name = "BMS_T_C2"
        Me.BMS_T_C2.UnitText = "°C"
        '
        'BMS_T_C1
        '
        Me.BMS_T_C1.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_C1.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_C1.Level = 0.0!
        Me.BMS_T_C1.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_C1, "BMS_T_C1")
        Me.BMS_T_C1.MaxLevel = 120.0!
        Me.BMS_T_C1.MinLevel = 0.0!
        Me.BMS_T_C1.Name = "BMS_T_C1"
        Me.BMS_T_C1.UnitText = "°C"
        '
        'BMS_T_C
        '
        Me.BMS_T_C.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_C.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_C.Level = 0.0!
        Me.BMS_T_C.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_C, "BMS_T_C")
        Me.BMS_T_C.MaxLevel = 120.0!
        Me.BMS_T_C.MinLevel = 0.0!
        Me.BMS_T_C.Name = "BMS_T_C"
        Me.BMS_T_C.UnitText = "°C"
        '
        'BMS_T_PS
        '
        Me.BMS_T_PS.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_PS.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_PS.Level = 0.0!
        Me.BMS_T_PS.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_PS, "BMS_T_PS")
        Me.BMS_T_PS.MaxLevel = 120.0!
        Me.BMS_T_PS.MinLevel = 0.0!
        Me.BMS_T_PS.Name = "BMS_T_PS"
        Me.BMS_T_PS.UnitText = "°C"
        '
        'BMS_T_A5
        '
        Me.BMS_T_A5.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_A5.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_A5.Level = -30.0!
        Me.BMS_T_A5.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_A5, "BMS_T_A5")
        Me.BMS_T_A5.MaxLevel = 85.0!
        Me.BMS_T_A5.MiddleMode = False
        Me.BMS_T_A5.MinLevel = -30.0!
        Me.BMS_T_A5.Name = "BMS_T_A5"
        Me.BMS_T_A5.UnitText = "°C"
        '
        'BMS_T_A4
        '
        Me.BMS_T_A4.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_A4.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_A4.Level = -30.0!
        Me.BMS_T_A4.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_A4, "BMS_T_A4")
        Me.BMS_T_A4.MaxLevel = 85.0!
        Me.BMS_T_A4.MiddleMode = False
        Me.BMS_T_A4.MinLevel = -30.0!
        Me.BMS_T_A4.Name = "BMS_T_A4"
        Me.BMS_T_A4.UnitText = "°C"
        '
        'BMS_T_A3
        '
        Me.BMS_T_A3.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_A3.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_A3.Level = -30.0!
        Me.BMS_T_A3.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_A3, "BMS_T_A3")
        Me.BMS_T_A3.MaxLevel = 85.0!
        Me.BMS_T_A3.MiddleMode = False
        Me.BMS_T_A3.MinLevel = -30.0!
        Me.BMS_T_A3.Name = "BMS_T_A3"
        Me.BMS_T_A3.UnitText = "°C"
        '
        'BMS_T_A2
        '
        Me.BMS_T_A2.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_A2.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_A2.Level = -30.0!
        Me.BMS_T_A2.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_A2, "BMS_T_A2")
        Me.BMS_T_A2.MaxLevel = 85.0!
        Me.BMS_T_A2.MiddleMode = False
        Me.BMS_T_A2.MinLevel = -30.0!
        Me.BMS_T_A2.Name = "BMS_T_A2"
        Me.BMS_T_A2.UnitText = "°C"
        '
        'BMS_T_A1
        '
        Me.BMS_T_A1.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_T_A1.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_T_A1.Level = -30.0!
        Me.BMS_T_A1.Level2 = 0.0!
        resources.ApplyResources(Me.BMS_T_A1, "BMS_T_A1")
        Me.BMS_T_A1.MaxLevel = 85.0!
        Me.BMS_T_A1.MiddleMode = False
        Me.BMS_T_A1.MinLevel = -30.0!
        Me.BMS_T_A1.Name = "BMS_T_A1"
        Me.BMS_T_A1.UnitText = "°C"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z18)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z18)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z17)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z17)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z16)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z16)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z15)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z15)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z14)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z13)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z12)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z11)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z10)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z09)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z08)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z07)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z06)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z05)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z04)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z03)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z02)
        Me.GroupBox1.Controls.Add(Me.BMS_Bal_Z01)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z14)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z13)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z12)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z11)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z10)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z9)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z8)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z7)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z6)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z5)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z4)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z3)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z2)
        Me.GroupBox1.Controls.Add(Me.BMS_U_Z1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'BMS_Bal_Z18
        '
        Me.BMS_Bal_Z18.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z18, "BMS_Bal_Z18")
        Me.BMS_Bal_Z18.Name = "BMS_Bal_Z18"
        Me.BMS_Bal_Z18.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z18.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_U_Z18
        '
        Me.BMS_U_Z18.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.BMS_U_Z18, "BMS_U_Z18")
        Me.BMS_U_Z18.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z18.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z18.Level = 0.0!
        Me.BMS_U_Z18.Level2 = 0.0!
        Me.BMS_U_Z18.LevelFormatString = "##0.000"
        Me.BMS_U_Z18.MaxLevel = 4.2!
        Me.BMS_U_Z18.MinLevel = 2.0!
        Me.BMS_U_Z18.Name = "BMS_U_Z18"
        Me.BMS_U_Z18.UnitText = "V"
        '
        'BMS_Bal_Z17
        '
        Me.BMS_Bal_Z17.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z17, "BMS_Bal_Z17")
        Me.BMS_Bal_Z17.Name = "BMS_Bal_Z17"
        Me.BMS_Bal_Z17.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z17.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_U_Z17
        '
        Me.BMS_U_Z17.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.BMS_U_Z17, "BMS_U_Z17")
        Me.BMS_U_Z17.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z17.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z17.Level = 0.0!
        Me.BMS_U_Z17.Level2 = 0.0!
        Me.BMS_U_Z17.LevelFormatString = "##0.000"
        Me.BMS_U_Z17.MaxLevel = 4.2!
        Me.BMS_U_Z17.MinLevel = 2.0!
        Me.BMS_U_Z17.Name = "BMS_U_Z17"
        Me.BMS_U_Z17.UnitText = "V"
        '
        'BMS_Bal_Z16
        '
        Me.BMS_Bal_Z16.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z16, "BMS_Bal_Z16")
        Me.BMS_Bal_Z16.Name = "BMS_Bal_Z16"
        Me.BMS_Bal_Z16.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z16.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_U_Z16
        '
        Me.BMS_U_Z16.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.BMS_U_Z16, "BMS_U_Z16")
        Me.BMS_U_Z16.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z16.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z16.Level = 0.0!
        Me.BMS_U_Z16.Level2 = 0.0!
        Me.BMS_U_Z16.LevelFormatString = "##0.000"
        Me.BMS_U_Z16.MaxLevel = 4.2!
        Me.BMS_U_Z16.MinLevel = 2.0!
        Me.BMS_U_Z16.Name = "BMS_U_Z16"
        Me.BMS_U_Z16.UnitText = "V"
        '
        'BMS_Bal_Z15
        '
        Me.BMS_Bal_Z15.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z15, "BMS_Bal_Z15")
        Me.BMS_Bal_Z15.Name = "BMS_Bal_Z15"
        Me.BMS_Bal_Z15.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z15.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_U_Z15
        '
        resources.ApplyResources(Me.BMS_U_Z15, "BMS_U_Z15")
        Me.BMS_U_Z15.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z15.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z15.Level = 0.0!
        Me.BMS_U_Z15.Level2 = 0.0!
        Me.BMS_U_Z15.LevelFormatString = "##0.000"
        Me.BMS_U_Z15.MaxLevel = 4.2!
        Me.BMS_U_Z15.MinLevel = 2.0!
        Me.BMS_U_Z15.Name = "BMS_U_Z15"
        Me.BMS_U_Z15.UnitText = "V"
        '
        'BMS_Bal_Z14
        '
        Me.BMS_Bal_Z14.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z14, "BMS_Bal_Z14")
        Me.BMS_Bal_Z14.Name = "BMS_Bal_Z14"
        Me.BMS_Bal_Z14.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z14.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z13
        '
        Me.BMS_Bal_Z13.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z13, "BMS_Bal_Z13")
        Me.BMS_Bal_Z13.Name = "BMS_Bal_Z13"
        Me.BMS_Bal_Z13.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z13.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z12
        '
        Me.BMS_Bal_Z12.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z12, "BMS_Bal_Z12")
        Me.BMS_Bal_Z12.Name = "BMS_Bal_Z12"
        Me.BMS_Bal_Z12.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z12.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z11
        '
        Me.BMS_Bal_Z11.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z11, "BMS_Bal_Z11")
        Me.BMS_Bal_Z11.Name = "BMS_Bal_Z11"
        Me.BMS_Bal_Z11.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z11.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z10
        '
        Me.BMS_Bal_Z10.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z10, "BMS_Bal_Z10")
        Me.BMS_Bal_Z10.Name = "BMS_Bal_Z10"
        Me.BMS_Bal_Z10.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z10.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z09
        '
        Me.BMS_Bal_Z09.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z09, "BMS_Bal_Z09")
        Me.BMS_Bal_Z09.Name = "BMS_Bal_Z09"
        Me.BMS_Bal_Z09.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z09.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z08
        '
        Me.BMS_Bal_Z08.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z08, "BMS_Bal_Z08")
        Me.BMS_Bal_Z08.Name = "BMS_Bal_Z08"
        Me.BMS_Bal_Z08.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z08.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z07
        '
        Me.BMS_Bal_Z07.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z07, "BMS_Bal_Z07")
        Me.BMS_Bal_Z07.Name = "BMS_Bal_Z07"
        Me.BMS_Bal_Z07.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z07.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z06
        '
        Me.BMS_Bal_Z06.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z06, "BMS_Bal_Z06")
        Me.BMS_Bal_Z06.Name = "BMS_Bal_Z06"
        Me.BMS_Bal_Z06.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z06.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z05
        '
        Me.BMS_Bal_Z05.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z05, "BMS_Bal_Z05")
        Me.BMS_Bal_Z05.Name = "BMS_Bal_Z05"
        Me.BMS_Bal_Z05.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z05.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z04
        '
        Me.BMS_Bal_Z04.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z04, "BMS_Bal_Z04")
        Me.BMS_Bal_Z04.Name = "BMS_Bal_Z04"
        Me.BMS_Bal_Z04.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z04.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z03
        '
        Me.BMS_Bal_Z03.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z03, "BMS_Bal_Z03")
        Me.BMS_Bal_Z03.Name = "BMS_Bal_Z03"
        Me.BMS_Bal_Z03.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z03.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z02
        '
        Me.BMS_Bal_Z02.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z02, "BMS_Bal_Z02")
        Me.BMS_Bal_Z02.Name = "BMS_Bal_Z02"
        Me.BMS_Bal_Z02.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z02.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Bal_Z01
        '
        Me.BMS_Bal_Z01.Bezeichnung = Nothing
        resources.ApplyResources(Me.BMS_Bal_Z01, "BMS_Bal_Z01")
        Me.BMS_Bal_Z01.Name = "BMS_Bal_Z01"
        Me.BMS_Bal_Z01.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Bal_Z01.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_U_Z14
        '
        Me.BMS_U_Z14.BackColor = System.Drawing.SystemColors.Control
        Me.BMS_U_Z14.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z14.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z14.Level = 0.0!
        Me.BMS_U_Z14.Level2 = 0.0!
        Me.BMS_U_Z14.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z14, "BMS_U_Z14")
        Me.BMS_U_Z14.MaxLevel = 4.2!
        Me.BMS_U_Z14.MinLevel = 2.0!
        Me.BMS_U_Z14.Name = "BMS_U_Z14"
        Me.BMS_U_Z14.UnitText = "V"
        '
        'BMS_U_Z13
        '
        Me.BMS_U_Z13.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z13.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z13.Level = 0.0!
        Me.BMS_U_Z13.Level2 = 0.0!
        Me.BMS_U_Z13.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z13, "BMS_U_Z13")
        Me.BMS_U_Z13.MaxLevel = 4.2!
        Me.BMS_U_Z13.MinLevel = 2.0!
        Me.BMS_U_Z13.Name = "BMS_U_Z13"
        Me.BMS_U_Z13.UnitText = "V"
        '
        'BMS_U_Z12
        '
        Me.BMS_U_Z12.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z12.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z12.Level = 0.0!
        Me.BMS_U_Z12.Level2 = 0.0!
        Me.BMS_U_Z12.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z12, "BMS_U_Z12")
        Me.BMS_U_Z12.MaxLevel = 4.2!
        Me.BMS_U_Z12.MinLevel = 2.0!
        Me.BMS_U_Z12.Name = "BMS_U_Z12"
        Me.BMS_U_Z12.UnitText = "V"
        '
        'BMS_U_Z11
        '
        Me.BMS_U_Z11.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z11.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z11.Level = 0.0!
        Me.BMS_U_Z11.Level2 = 0.0!
        Me.BMS_U_Z11.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z11, "BMS_U_Z11")
        Me.BMS_U_Z11.MaxLevel = 4.2!
        Me.BMS_U_Z11.MinLevel = 2.0!
        Me.BMS_U_Z11.Name = "BMS_U_Z11"
        Me.BMS_U_Z11.UnitText = "V"
        '
        'BMS_U_Z10
        '
        Me.BMS_U_Z10.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z10.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z10.Level = 0.0!
        Me.BMS_U_Z10.Level2 = 0.0!
        Me.BMS_U_Z10.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z10, "BMS_U_Z10")
        Me.BMS_U_Z10.MaxLevel = 4.2!
        Me.BMS_U_Z10.MinLevel = 2.0!
        Me.BMS_U_Z10.Name = "BMS_U_Z10"
        Me.BMS_U_Z10.UnitText = "V"
        '
        'BMS_U_Z9
        '
        Me.BMS_U_Z9.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z9.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z9.Level = 0.0!
        Me.BMS_U_Z9.Level2 = 0.0!
        Me.BMS_U_Z9.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z9, "BMS_U_Z9")
        Me.BMS_U_Z9.MaxLevel = 4.2!
        Me.BMS_U_Z9.MinLevel = 2.0!
        Me.BMS_U_Z9.Name = "BMS_U_Z9"
        Me.BMS_U_Z9.UnitText = "V"
        '
        'BMS_U_Z8
        '
        Me.BMS_U_Z8.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z8.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z8.Level = 0.0!
        Me.BMS_U_Z8.Level2 = 0.0!
        Me.BMS_U_Z8.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z8, "BMS_U_Z8")
        Me.BMS_U_Z8.MaxLevel = 4.2!
        Me.BMS_U_Z8.MinLevel = 2.0!
        Me.BMS_U_Z8.Name = "BMS_U_Z8"
        Me.BMS_U_Z8.UnitText = "V"
        '
        'BMS_U_Z7
        '
        Me.BMS_U_Z7.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z7.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z7.Level = 0.0!
        Me.BMS_U_Z7.Level2 = 0.0!
        Me.BMS_U_Z7.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z7, "BMS_U_Z7")
        Me.BMS_U_Z7.MaxLevel = 4.2!
        Me.BMS_U_Z7.MinLevel = 2.0!
        Me.BMS_U_Z7.Name = "BMS_U_Z7"
        Me.BMS_U_Z7.UnitText = "V"
        '
        'BMS_U_Z6
        '
        Me.BMS_U_Z6.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z6.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z6.Level = 0.0!
        Me.BMS_U_Z6.Level2 = 0.0!
        Me.BMS_U_Z6.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z6, "BMS_U_Z6")
        Me.BMS_U_Z6.MaxLevel = 4.2!
        Me.BMS_U_Z6.MinLevel = 2.0!
        Me.BMS_U_Z6.Name = "BMS_U_Z6"
        Me.BMS_U_Z6.UnitText = "V"
        '
        'BMS_U_Z5
        '
        Me.BMS_U_Z5.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z5.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z5.Level = 0.0!
        Me.BMS_U_Z5.Level2 = 0.0!
        Me.BMS_U_Z5.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z5, "BMS_U_Z5")
        Me.BMS_U_Z5.MaxLevel = 4.2!
        Me.BMS_U_Z5.MinLevel = 2.0!
        Me.BMS_U_Z5.Name = "BMS_U_Z5"
        Me.BMS_U_Z5.UnitText = "V"
        '
        'BMS_U_Z4
        '
        Me.BMS_U_Z4.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z4.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z4.Level = 0.0!
        Me.BMS_U_Z4.Level2 = 0.0!
        Me.BMS_U_Z4.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z4, "BMS_U_Z4")
        Me.BMS_U_Z4.MaxLevel = 4.2!
        Me.BMS_U_Z4.MinLevel = 2.0!
        Me.BMS_U_Z4.Name = "BMS_U_Z4"
        Me.BMS_U_Z4.UnitText = "V"
        '
        'BMS_U_Z3
        '
        Me.BMS_U_Z3.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z3.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z3.Level = 0.0!
        Me.BMS_U_Z3.Level2 = 0.0!
        Me.BMS_U_Z3.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z3, "BMS_U_Z3")
        Me.BMS_U_Z3.MaxLevel = 4.2!
        Me.BMS_U_Z3.MinLevel = 2.0!
        Me.BMS_U_Z3.Name = "BMS_U_Z3"
        Me.BMS_U_Z3.UnitText = "V"
        '
        'BMS_U_Z2
        '
        Me.BMS_U_Z2.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z2.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z2.Level = 0.0!
        Me.BMS_U_Z2.Level2 = 0.0!
        Me.BMS_U_Z2.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z2, "BMS_U_Z2")
        Me.BMS_U_Z2.MaxLevel = 4.2!
        Me.BMS_U_Z2.MinLevel = 2.0!
        Me.BMS_U_Z2.Name = "BMS_U_Z2"
        Me.BMS_U_Z2.UnitText = "V"
        '
        'BMS_U_Z1
        '
        Me.BMS_U_Z1.FillColorNegative = System.Drawing.Color.Blue
        Me.BMS_U_Z1.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.BMS_U_Z1.Level = 0.0!
        Me.BMS_U_Z1.Level2 = 0.0!
        Me.BMS_U_Z1.LevelFormatString = "##0.000"
        resources.ApplyResources(Me.BMS_U_Z1, "BMS_U_Z1")
        Me.BMS_U_Z1.MaxLevel = 4.2!
        Me.BMS_U_Z1.MinLevel = 2.0!
        Me.BMS_U_Z1.Name = "BMS_U_Z1"
        Me.BMS_U_Z1.UnitText = "V"
        '
        'BMS_Error_31
        '
        Me.BMS_Error_31.Bezeichnung = "st ltc t"
        resources.ApplyResources(Me.BMS_Error_31, "BMS_Error_31")
        Me.BMS_Error_31.Name = "BMS_Error_31"
        Me.BMS_Error_31.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_31.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_30
        '
        Me.BMS_Error_30.Bezeichnung = "st ltc b"
        resources.ApplyResources(Me.BMS_Error_30, "BMS_Error_30")
        Me.BMS_Error_30.Name = "BMS_Error_30"
        Me.BMS_Error_30.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_30.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_29
        '
        Me.BMS_Error_29.Bezeichnung = "crc ltc t"
        resources.ApplyResources(Me.BMS_Error_29, "BMS_Error_29")
        Me.BMS_Error_29.Name = "BMS_Error_29"
        Me.BMS_Error_29.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_29.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_28
        '
        Me.BMS_Error_28.Bezeichnung = "crc ltc b"
        resources.ApplyResources(Me.BMS_Error_28, "BMS_Error_28")
        Me.BMS_Error_28.Name = "BMS_Error_28"
        Me.BMS_Error_28.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_28.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_27
        '
        Me.BMS_Error_27.Bezeichnung = "MC communication"
        resources.ApplyResources(Me.BMS_Error_27, "BMS_Error_27")
        Me.BMS_Error_27.Name = "BMS_Error_27"
        Me.BMS_Error_27.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_27.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_26
        '
        Me.BMS_Error_26.Bezeichnung = "temp charger"
        resources.ApplyResources(Me.BMS_Error_26, "BMS_Error_26")
        Me.BMS_Error_26.Name = "BMS_Error_26"
        Me.BMS_Error_26.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_26.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_25
        '
        Me.BMS_Error_25.Bezeichnung = "temp char. open wire"
        resources.ApplyResources(Me.BMS_Error_25, "BMS_Error_25")
        Me.BMS_Error_25.Name = "BMS_Error_25"
        Me.BMS_Error_25.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_25.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_24
        '
        Me.BMS_Error_24.Bezeichnung = "charge protection Ah > 150%"
        resources.ApplyResources(Me.BMS_Error_24, "BMS_Error_24")
        Me.BMS_Error_24.Name = "BMS_Error_24"
        Me.BMS_Error_24.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_24.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_23
        '
        Me.BMS_Error_23.Bezeichnung = "temp accu min"
        resources.ApplyResources(Me.BMS_Error_23, "BMS_Error_23")
        Me.BMS_Error_23.Name = "BMS_Error_23"
        Me.BMS_Error_23.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_23.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_22
        '
        Me.BMS_Error_22.Bezeichnung = "temp accu max"
        resources.ApplyResources(Me.BMS_Error_22, "BMS_Error_22")
        Me.BMS_Error_22.Name = "BMS_Error_22"
        Me.BMS_Error_22.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_22.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_21
        '
        Me.BMS_Error_21.Bezeichnung = "temp accu off"
        resources.ApplyResources(Me.BMS_Error_21, "BMS_Error_21")
        Me.BMS_Error_21.Name = "BMS_Error_21"
        Me.BMS_Error_21.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_21.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_20
        '
        Me.BMS_Error_20.Bezeichnung = "temp accu open wire"
        resources.ApplyResources(Me.BMS_Error_20, "BMS_Error_20")
        Me.BMS_Error_20.Name = "BMS_Error_20"
        Me.BMS_Error_20.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_20.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_19
        '
        Me.BMS_Error_19.Bezeichnung = "temp accu charge"
        resources.ApplyResources(Me.BMS_Error_19, "BMS_Error_19")
        Me.BMS_Error_19.Name = "BMS_Error_19"
        Me.BMS_Error_19.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_19.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_18
        '
        Me.BMS_Error_18.Bezeichnung = "temp ps off"
        resources.ApplyResources(Me.BMS_Error_18, "BMS_Error_18")
        Me.BMS_Error_18.Name = "BMS_Error_18"
        Me.BMS_Error_18.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_18.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_17
        '
        Me.BMS_Error_17.Bezeichnung = "temp ps reduce"
        resources.ApplyResources(Me.BMS_Error_17, "BMS_Error_17")
        Me.BMS_Error_17.Name = "BMS_Error_17"
        Me.BMS_Error_17.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_17.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_16
        '
        Me.BMS_Error_16.Bezeichnung = "temp ps open wire"
        resources.ApplyResources(Me.BMS_Error_16, "BMS_Error_16")
        Me.BMS_Error_16.Name = "BMS_Error_16"
        Me.BMS_Error_16.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_16.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_15
        '
        Me.BMS_Status_15.Bezeichnung = "life bit "
        resources.ApplyResources(Me.BMS_Status_15, "BMS_Status_15")
        Me.BMS_Status_15.Name = "BMS_Status_15"
        Me.BMS_Status_15.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_15.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_14
        '
        Me.BMS_Status_14.Bezeichnung = "logged in"
        resources.ApplyResources(Me.BMS_Status_14, "BMS_Status_14")
        Me.BMS_Status_14.Name = "BMS_Status_14"
        Me.BMS_Status_14.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_14.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_13
        '
        Me.BMS_Status_13.Bezeichnung = "Hibernate"
        resources.ApplyResources(Me.BMS_Status_13, "BMS_Status_13")
        Me.BMS_Status_13.Name = "BMS_Status_13"
        Me.BMS_Status_13.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_13.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_12
        '
        Me.BMS_Status_12.Bezeichnung = "Pollmaster MC"
        resources.ApplyResources(Me.BMS_Status_12, "BMS_Status_12")
        Me.BMS_Status_12.Name = "BMS_Status_12"
        Me.BMS_Status_12.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_12.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_11
        '
        Me.BMS_Status_11.Bezeichnung = "controller on"
        resources.ApplyResources(Me.BMS_Status_11, "BMS_Status_11")
        Me.BMS_Status_11.Name = "BMS_Status_11"
        Me.BMS_Status_11.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_11.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_10
        '
        Me.BMS_Status_10.Bezeichnung = "charger on"
        resources.ApplyResources(Me.BMS_Status_10, "BMS_Status_10")
        Me.BMS_Status_10.Name = "BMS_Status_10"
        Me.BMS_Status_10.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_10.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_00
        '
        Me.BMS_Status_00.Bezeichnung = "U discharge end"
        resources.ApplyResources(Me.BMS_Status_00, "BMS_Status_00")
        Me.BMS_Status_00.Name = "BMS_Status_00"
        Me.BMS_Status_00.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_00.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_09
        '
        Me.BMS_Status_09.Bezeichnung = "battery power on"
        resources.ApplyResources(Me.BMS_Status_09, "BMS_Status_09")
        Me.BMS_Status_09.Name = "BMS_Status_09"
        Me.BMS_Status_09.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_09.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_08
        '
        Me.BMS_Status_08.Bezeichnung = "prepower on"
        resources.ApplyResources(Me.BMS_Status_08, "BMS_Status_08")
        Me.BMS_Status_08.Name = "BMS_Status_08"
        Me.BMS_Status_08.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_08.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_07
        '
        Me.BMS_Status_07.Bezeichnung = "error power reduce"
        resources.ApplyResources(Me.BMS_Status_07, "BMS_Status_07")
        Me.BMS_Status_07.Name = "BMS_Status_07"
        Me.BMS_Status_07.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_07.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_06
        '
        Me.BMS_Status_06.Bezeichnung = "error power off"
        resources.ApplyResources(Me.BMS_Status_06, "BMS_Status_06")
        Me.BMS_Status_06.Name = "BMS_Status_06"
        Me.BMS_Status_06.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_06.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_05
        '
        Me.BMS_Status_05.Bezeichnung = "error charger off"
        resources.ApplyResources(Me.BMS_Status_05, "BMS_Status_05")
        Me.BMS_Status_05.Name = "BMS_Status_05"
        Me.BMS_Status_05.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_05.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_04
        '
        Me.BMS_Status_04.Bezeichnung = "Error Controller off"
        resources.ApplyResources(Me.BMS_Status_04, "BMS_Status_04")
        Me.BMS_Status_04.Name = "BMS_Status_04"
        Me.BMS_Status_04.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_04.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_03
        '
        Me.BMS_Status_03.Bezeichnung = "balancer req"
        resources.ApplyResources(Me.BMS_Status_03, "BMS_Status_03")
        Me.BMS_Status_03.Name = "BMS_Status_03"
        Me.BMS_Status_03.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_03.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_02
        '
        Me.BMS_Status_02.Bezeichnung = "balancer on"
        resources.ApplyResources(Me.BMS_Status_02, "BMS_Status_02")
        Me.BMS_Status_02.Name = "BMS_Status_02"
        Me.BMS_Status_02.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_02.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Status_01
        '
        Me.BMS_Status_01.Bezeichnung = "U charge end"
        resources.ApplyResources(Me.BMS_Status_01, "BMS_Status_01")
        Me.BMS_Status_01.Name = "BMS_Status_01"
        Me.BMS_Status_01.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Status_01.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_15
        '
        Me.BMS_Error_15.Bezeichnung = "I²T"
        resources.ApplyResources(Me.BMS_Error_15, "BMS_Error_15")
        Me.BMS_Error_15.Name = "BMS_Error_15"
        Me.BMS_Error_15.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_15.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_14
        '
        Me.BMS_Error_14.Bezeichnung = "emergency off"
        resources.ApplyResources(Me.BMS_Error_14, "BMS_Error_14")
        Me.BMS_Error_14.Name = "BMS_Error_14"
        Me.BMS_Error_14.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_14.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_13
        '
        Me.BMS_Error_13.Bezeichnung = "discharge end"
        resources.ApplyResources(Me.BMS_Error_13, "BMS_Error_13")
        Me.BMS_Error_13.Name = "BMS_Error_13"
        Me.BMS_Error_13.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_13.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_12
        '
        Me.BMS_Error_12.Bezeichnung = "discharge sensor"
        resources.ApplyResources(Me.BMS_Error_12, "BMS_Error_12")
        Me.BMS_Error_12.Name = "BMS_Error_12"
        Me.BMS_Error_12.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_12.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_11
        '
        Me.BMS_Error_11.Bezeichnung = "charger sensor"
        resources.ApplyResources(Me.BMS_Error_11, "BMS_Error_11")
        Me.BMS_Error_11.Name = "BMS_Error_11"
        Me.BMS_Error_11.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_11.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_10
        '
        Me.BMS_Error_10.Bezeichnung = "I discharge off"
        resources.ApplyResources(Me.BMS_Error_10, "BMS_Error_10")
        Me.BMS_Error_10.Name = "BMS_Error_10"
        Me.BMS_Error_10.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_10.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_00
        '
        Me.BMS_Error_00.Bezeichnung = "serial number"
        resources.ApplyResources(Me.BMS_Error_00, "BMS_Error_00")
        Me.BMS_Error_00.Name = "BMS_Error_00"
        Me.BMS_Error_00.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_00.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_09
        '
        Me.BMS_Error_09.Bezeichnung = "I discharge max"
        resources.ApplyResources(Me.BMS_Error_09, "BMS_Error_09")
        Me.BMS_Error_09.Name = "BMS_Error_09"
        Me.BMS_Error_09.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_09.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_08
        '
        Me.BMS_Error_08.Bezeichnung = "I charge max"
        resources.ApplyResources(Me.BMS_Error_08, "BMS_Error_08")
        Me.BMS_Error_08.Name = "BMS_Error_08"
        Me.BMS_Error_08.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_08.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_07
        '
        Me.BMS_Error_07.Bezeichnung = "I charge short"
        resources.ApplyResources(Me.BMS_Error_07, "BMS_Error_07")
        Me.BMS_Error_07.Name = "BMS_Error_07"
        Me.BMS_Error_07.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_07.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_06
        '
        Me.BMS_Error_06.Bezeichnung = "Reserve"
        resources.ApplyResources(Me.BMS_Error_06, "BMS_Error_06")
        Me.BMS_Error_06.Name = "BMS_Error_06"
        Me.BMS_Error_06.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_06.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_05
        '
        Me.BMS_Error_05.Bezeichnung = "T_sense accu spikes"
        resources.ApplyResources(Me.BMS_Error_05, "BMS_Error_05")
        Me.BMS_Error_05.Name = "BMS_Error_05"
        Me.BMS_Error_05.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_05.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_04
        '
        Me.BMS_Error_04.Bezeichnung = "short power"
        resources.ApplyResources(Me.BMS_Error_04, "BMS_Error_04")
        Me.BMS_Error_04.Name = "BMS_Error_04"
        Me.BMS_Error_04.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_04.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_03
        '
        Me.BMS_Error_03.Bezeichnung = "short preload"
        resources.ApplyResources(Me.BMS_Error_03, "BMS_Error_03")
        Me.BMS_Error_03.Name = "BMS_Error_03"
        Me.BMS_Error_03.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_03.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_02
        '
        Me.BMS_Error_02.Bezeichnung = "U discharge deep"
        resources.ApplyResources(Me.BMS_Error_02, "BMS_Error_02")
        Me.BMS_Error_02.Name = "BMS_Error_02"
        Me.BMS_Error_02.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_02.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'BMS_Error_01
        '
        Me.BMS_Error_01.Bezeichnung = "parameter"
        resources.ApplyResources(Me.BMS_Error_01, "BMS_Error_01")
        Me.BMS_Error_01.Name = "BMS_Error_01"
        Me.BMS_Error_01.Status = VisualControlls.Indikator.EStatus.hellrot
        Me.BMS_Error_01.Status2 = VisualControlls.Indikator.EStatus.hellrot
        '
        'TabPageSerialMonitor
        '
        Me.TabPageSerialMonitor.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageSerialMonitor.Controls.Add(Me.btnSave)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnConDiscon)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnReboot)
        Me.TabPageSerialMonitor.Controls.Add(Me.PictureBox2)
        Me.TabPageSerialMonitor.Controls.Add(Me.NumericUpDown1)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnMenu)
        Me.TabPageSerialMonitor.Controls.Add(Me.pbSerialSend)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnExecute)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnQuit)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnExit)
        Me.TabPageSerialMonitor.Controls.Add(Me.cbPi300ParameterSet)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnLoadXls)
        Me.TabPageSerialMonitor.Controls.Add(Me.btnSend)
        Me.TabPageSerialMonitor.Controls.Add(Me.Label1)
        Me.TabPageSerialMonitor.Controls.Add(Me.tbSendCommand)
        Me.TabPageSerialMonitor.Controls.Add(Me.tbSerialOutput)
        resources.ApplyResources(Me.TabPageSerialMonitor, "TabPageSerialMonitor")
        Me.TabPageSerialMonitor.Name = "TabPageSerialMonitor"
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnConDiscon
        '
        resources.ApplyResources(Me.btnConDiscon, "btnConDiscon")
        Me.btnConDiscon.Name = "btnConDiscon"
        Me.btnConDiscon.UseVisualStyleBackColor = True
        '
        'btnReboot
        '
        resources.ApplyResources(Me.btnReboot, "btnReboot")
        Me.btnReboot.Name = "btnReboot"
        Me.btnReboot.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.DecimalPlaces = 1
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'btnMenu
        '
        resources.ApplyResources(Me.btnMenu, "btnMenu")
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.UseVisualStyleBackColor = True
        '
        'pbSerialSend
        '
        resources.ApplyResources(Me.pbSerialSend, "pbSerialSend")
        Me.pbSerialSend.Name = "pbSerialSend"
        '
        'btnExecute
        '
        resources.ApplyResources(Me.btnExecute, "btnExecute")
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        resources.ApplyResources(Me.btnQuit, "btnQuit")
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        resources.ApplyResources(Me.btnExit, "btnExit")
        Me.btnExit.Name = "btnExit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'cbPi300ParameterSet
        '
        resources.ApplyResources(Me.cbPi300ParameterSet, "cbPi300ParameterSet")
        Me.cbPi300ParameterSet.FormattingEnabled = True
        Me.cbPi300ParameterSet.Name = "cbPi300ParameterSet"
        '
        'btnLoadXls
        '
        resources.ApplyResources(Me.btnLoadXls, "btnLoadXls")
        Me.btnLoadXls.Name = "btnLoadXls"
        Me.btnLoadXls.UseVisualStyleBackColor = True
        '
        'btnSend
        '
        resources.ApplyResources(Me.btnSend, "btnSend")
        Me.btnSend.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSend.Name = "btnSend"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tbSendCommand
        '
        resources.ApplyResources(Me.tbSendCommand, "tbSendCommand")
        Me.tbSendCommand.Name = "tbSendCommand"
        '
        'tbSerialOutput
        '
        resources.ApplyResources(Me.tbSerialOutput, "tbSerialOutput")
        Me.tbSerialOutput.Name = "tbSerialOutput"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label65)
        Me.GroupBox7.Controls.Add(Me.BMS_NrOfCells)
        Me.GroupBox7.Controls.Add(Me.Label82)
        Me.GroupBox7.Controls.Add(Me.BMS_SlowSpareByte)
        Me.GroupBox7.Controls.Add(Me.Label88)
        Me.GroupBox7.Controls.Add(Me.BMS_SlowSpareDint)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Label65
        '
        resources.ApplyResources(Me.Label65, "Label65")
        Me.Label65.Name = "Label65"
        '
        'BMS_NrOfCells
        '
        resources.ApplyResources(Me.BMS_NrOfCells, "BMS_NrOfCells")
        Me.BMS_NrOfCells.Name = "BMS_NrOfCells"
        '
        'Label82
        '
        resources.ApplyResources(Me.Label82, "Label82")
        Me.Label82.Name = "Label82"
        '
        'BMS_SlowSpareByte
        '
        resources.ApplyResources(Me.BMS_SlowSpareByte, "BMS_SlowSpareByte")
        Me.BMS_SlowSpareByte.Name = "BMS_SlowSpareByte"
        '
        'Label88
        '
        resources.ApplyResources(Me.Label88, "Label88")
        Me.Label88.Name = "Label88"
        '
        'BMS_SlowSpareDint
        '
        resources.ApplyResources(Me.BMS_SlowSpareDint, "BMS_SlowSpareDint")
        Me.BMS_SlowSpareDint.Name = "BMS_SlowSpareDint"
        '
        'TDisconnect
        '
        Me.TDisconnect.Interval = 500
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        resources.ApplyResources(Me.LoadToolStripMenuItem, "LoadToolStripMenuItem")
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MainWindow
        '
        Me.AcceptButton = Me.btnSend
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.gpTraceView)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MainWindow"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.nudTraceView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpTraceView.ResumeLayout(False)
        Me.gpTraceView.PerformLayout()
        CType(Me.tbTraceView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageMotorData.ResumeLayout(False)
        Me.GroupBoxData.ResumeLayout(False)
        Me.GroupBoxData.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.tcAdiControl.ResumeLayout(False)
        Me.TabPageAdiManual.ResumeLayout(False)
        Me.TabPageAdiManual.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pbFormel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAdiTorque, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAdiValue4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAdiValue3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAdiValue2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAdiValue1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbAdiRpm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAdiSequence.ResumeLayout(False)
        Me.TabPageAdiSequence.PerformLayout()
        CType(Me.nudNrOfAdiCycles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvAdi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxControl.ResumeLayout(False)
        Me.GroupBoxError.ResumeLayout(False)
        Me.GroupBoxError.PerformLayout()
        Me.TabPageBSM.ResumeLayout(False)
        Me.TabPageBSM.PerformLayout()
        Me.gpTotal.ResumeLayout(False)
        Me.gpTotal.PerformLayout()
        Me.gpCurrent.ResumeLayout(False)
        Me.gpCurrent.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPageSerialMonitor.ResumeLayout(False)
        Me.TabPageSerialMonitor.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
