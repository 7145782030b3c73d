<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmViewMotorData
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
        Me.GroupBoxData = New System.Windows.Forms.GroupBox()
        Me.MD_StromM = New VisualControlls.VerticalLevel()
        Me.MD_Moment1 = New VisualControlls.VerticalLevel()
        Me.MD_Potiwert = New VisualControlls.VerticalLevel()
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
        Me.MD_Unterspannung = New VisualControlls.Indikator()
        Me.MD_PotiNichtAufMin = New VisualControlls.Indikator()
        Me.MD_UebertempSteller = New VisualControlls.Indikator()
        Me.MD_FreigabeExtern = New VisualControlls.Indikator()
        Me.MD_UebertempMotor = New VisualControlls.Indikator()
        Me.MD_Abschaltung = New VisualControlls.Indikator()
        Me.MD_UebertempAkku = New VisualControlls.Indikator()
        Me.MD_Ueberstrom = New VisualControlls.Indikator()
        Me.MD_EntnahmeWH2 = New System.Windows.Forms.Label()
        Me.MD_Motorlaufzeit2 = New System.Windows.Forms.Label()
        Me.MD_HoeheA3_2 = New System.Windows.Forms.Label()
        Me.MD_HoeheA1_2 = New System.Windows.Forms.Label()
        Me.MD_Betriebsminuten2 = New System.Windows.Forms.Label()
        Me.MD_EntnahmeAH2 = New System.Windows.Forms.Label()
        Me.MD_BmsStatuswort2 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.MD_EntnahmeWH = New System.Windows.Forms.Label()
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
        Me.GroupBoxData.SuspendLayout()
        Me.GroupBoxControl.SuspendLayout()
        Me.GroupBoxError.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxData
        '
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeWH2)
        Me.GroupBoxData.Controls.Add(Me.MD_Motorlaufzeit2)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA3_2)
        Me.GroupBoxData.Controls.Add(Me.MD_HoeheA1_2)
        Me.GroupBoxData.Controls.Add(Me.MD_Betriebsminuten2)
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeAH2)
        Me.GroupBoxData.Controls.Add(Me.MD_BmsStatuswort2)
        Me.GroupBoxData.Controls.Add(Me.Label53)
        Me.GroupBoxData.Controls.Add(Me.MD_EntnahmeWH)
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
        Me.GroupBoxData.Controls.Add(Me.MD_StromM)
        Me.GroupBoxData.Controls.Add(Me.MD_Moment1)
        Me.GroupBoxData.Controls.Add(Me.MD_Potiwert)
        Me.GroupBoxData.Controls.Add(Me.MD_Sollwert)
        Me.GroupBoxData.Controls.Add(Me.MD_Spannung)
        Me.GroupBoxData.Controls.Add(Me.MD_Strom)
        Me.GroupBoxData.Controls.Add(Me.MD_Variometer)
        Me.GroupBoxData.Controls.Add(Me.MD_TempFC)
        Me.GroupBoxData.Controls.Add(Me.MD_Drehzahl)
        Me.GroupBoxData.Controls.Add(Me.MD_Leistung)
        Me.GroupBoxData.Controls.Add(Me.MD_TempMotor)
        Me.GroupBoxData.Controls.Add(Me.MD_TempAkku)
        Me.GroupBoxData.Location = New System.Drawing.Point(164, 26)
        Me.GroupBoxData.Name = "GroupBoxData"
        Me.GroupBoxData.Size = New System.Drawing.Size(1144, 569)
        Me.GroupBoxData.TabIndex = 37
        Me.GroupBoxData.TabStop = False
        Me.GroupBoxData.Text = "Data"
        '
        'MD_StromM
        '
        Me.MD_StromM.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_StromM.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_StromM.Level = 0!
        Me.MD_StromM.Level2 = 0!
        Me.MD_StromM.Location = New System.Drawing.Point(290, 35)
        Me.MD_StromM.MaxLevel = 350!
        Me.MD_StromM.MinLevel = 0!
        Me.MD_StromM.Name = "MD_StromM"
        Me.MD_StromM.Size = New System.Drawing.Size(79, 200)
        Me.MD_StromM.TabIndex = 45
        Me.MD_StromM.Text = "Motorstrom"
        Me.MD_StromM.UnitText = "A"
        '
        'MD_Moment1
        '
        Me.MD_Moment1.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Moment1.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Moment1.Level = 0!
        Me.MD_Moment1.Level2 = 0!
        Me.MD_Moment1.LevelFormatString = "##0.0"
        Me.MD_Moment1.Location = New System.Drawing.Point(395, 35)
        Me.MD_Moment1.MaxLevel = 72!
        Me.MD_Moment1.MinLevel = 0!
        Me.MD_Moment1.Name = "MD_Moment1"
        Me.MD_Moment1.Size = New System.Drawing.Size(65, 200)
        Me.MD_Moment1.TabIndex = 44
        Me.MD_Moment1.Text = "Moment"
        Me.MD_Moment1.UnitText = "Nm"
        '
        'MD_Potiwert
        '
        Me.MD_Potiwert.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Potiwert.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Potiwert.Level = 0!
        Me.MD_Potiwert.Level2 = 0!
        Me.MD_Potiwert.Location = New System.Drawing.Point(1060, 35)
        Me.MD_Potiwert.MaxLevel = 100!
        Me.MD_Potiwert.MinLevel = 0!
        Me.MD_Potiwert.Name = "MD_Potiwert"
        Me.MD_Potiwert.Size = New System.Drawing.Size(68, 200)
        Me.MD_Potiwert.TabIndex = 41
        Me.MD_Potiwert.Text = "Potiwert"
        Me.MD_Potiwert.UnitText = "%"
        '
        'MD_Sollwert
        '
        Me.MD_Sollwert.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Sollwert.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Sollwert.Level = 0!
        Me.MD_Sollwert.Level2 = 0!
        Me.MD_Sollwert.Location = New System.Drawing.Point(15, 35)
        Me.MD_Sollwert.MaxLevel = 1700!
        Me.MD_Sollwert.MinLevel = 1000!
        Me.MD_Sollwert.Name = "MD_Sollwert"
        Me.MD_Sollwert.Size = New System.Drawing.Size(74, 200)
        Me.MD_Sollwert.TabIndex = 7
        Me.MD_Sollwert.Text = "Sollwert"
        Me.MD_Sollwert.UnitText = "µs"
        '
        'MD_Spannung
        '
        Me.MD_Spannung.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Spannung.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Spannung.Level = 0!
        Me.MD_Spannung.Level2 = 0!
        Me.MD_Spannung.LevelFormatString = "##0.0"
        Me.MD_Spannung.Location = New System.Drawing.Point(89, 35)
        Me.MD_Spannung.MaxLevel = 60!
        Me.MD_Spannung.MinLevel = 40!
        Me.MD_Spannung.Name = "MD_Spannung"
        Me.MD_Spannung.Size = New System.Drawing.Size(97, 200)
        Me.MD_Spannung.TabIndex = 8
        Me.MD_Spannung.Text = "Akkuspannung"
        Me.MD_Spannung.UnitText = "V"
        '
        'MD_Strom
        '
        Me.MD_Strom.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Strom.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Strom.Level = 0!
        Me.MD_Strom.Level2 = 0!
        Me.MD_Strom.Location = New System.Drawing.Point(197, 35)
        Me.MD_Strom.MaxLevel = 350!
        Me.MD_Strom.MinLevel = 0!
        Me.MD_Strom.Name = "MD_Strom"
        Me.MD_Strom.Size = New System.Drawing.Size(79, 200)
        Me.MD_Strom.TabIndex = 9
        Me.MD_Strom.Text = "Akkustrom"
        Me.MD_Strom.UnitText = "A"
        '
        'MD_Variometer
        '
        Me.MD_Variometer.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Variometer.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Variometer.Level = 0!
        Me.MD_Variometer.Level2 = 0!
        Me.MD_Variometer.LevelFormatString = "##0.0"
        Me.MD_Variometer.Location = New System.Drawing.Point(956, 35)
        Me.MD_Variometer.MaxLevel = 4!
        Me.MD_Variometer.MinLevel = -4!
        Me.MD_Variometer.Name = "MD_Variometer"
        Me.MD_Variometer.Size = New System.Drawing.Size(73, 200)
        Me.MD_Variometer.TabIndex = 10
        Me.MD_Variometer.Text = "Variometer"
        Me.MD_Variometer.UnitText = "m/s"
        '
        'MD_TempFC
        '
        Me.MD_TempFC.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_TempFC.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_TempFC.Level = 0!
        Me.MD_TempFC.Level2 = 0!
        Me.MD_TempFC.Location = New System.Drawing.Point(857, 35)
        Me.MD_TempFC.MaxLevel = 90!
        Me.MD_TempFC.MinLevel = 0!
        Me.MD_TempFC.Name = "MD_TempFC"
        Me.MD_TempFC.Size = New System.Drawing.Size(75, 200)
        Me.MD_TempFC.TabIndex = 14
        Me.MD_TempFC.Text = "Temp PI300"
        Me.MD_TempFC.UnitText = "°C"
        '
        'MD_Drehzahl
        '
        Me.MD_Drehzahl.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Drehzahl.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Drehzahl.Level = 0!
        Me.MD_Drehzahl.Level2 = 0!
        Me.MD_Drehzahl.Location = New System.Drawing.Point(582, 35)
        Me.MD_Drehzahl.MaxLevel = 2500!
        Me.MD_Drehzahl.MinLevel = 0!
        Me.MD_Drehzahl.Name = "MD_Drehzahl"
        Me.MD_Drehzahl.Size = New System.Drawing.Size(77, 200)
        Me.MD_Drehzahl.TabIndex = 6
        Me.MD_Drehzahl.Text = "Drehzahl"
        Me.MD_Drehzahl.UnitText = "1/min"
        '
        'MD_Leistung
        '
        Me.MD_Leistung.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_Leistung.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_Leistung.Level = 0!
        Me.MD_Leistung.Level2 = 0!
        Me.MD_Leistung.Location = New System.Drawing.Point(495, 35)
        Me.MD_Leistung.MaxLevel = 20000!
        Me.MD_Leistung.MinLevel = 0!
        Me.MD_Leistung.Name = "MD_Leistung"
        Me.MD_Leistung.Size = New System.Drawing.Size(96, 200)
        Me.MD_Leistung.TabIndex = 11
        Me.MD_Leistung.Text = "Power"
        Me.MD_Leistung.UnitText = "VA"
        '
        'MD_TempMotor
        '
        Me.MD_TempMotor.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_TempMotor.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_TempMotor.Level = 0!
        Me.MD_TempMotor.Level2 = 0!
        Me.MD_TempMotor.Location = New System.Drawing.Point(763, 35)
        Me.MD_TempMotor.MaxLevel = 110!
        Me.MD_TempMotor.MinLevel = 0!
        Me.MD_TempMotor.Name = "MD_TempMotor"
        Me.MD_TempMotor.Size = New System.Drawing.Size(82, 200)
        Me.MD_TempMotor.TabIndex = 13
        Me.MD_TempMotor.Text = "Temp Motor"
        Me.MD_TempMotor.UnitText = "°C"
        '
        'MD_TempAkku
        '
        Me.MD_TempAkku.FillColorNegative = System.Drawing.Color.Blue
        Me.MD_TempAkku.FillColorPositive = System.Drawing.Color.LimeGreen
        Me.MD_TempAkku.Level = 0!
        Me.MD_TempAkku.Level2 = 0!
        Me.MD_TempAkku.Location = New System.Drawing.Point(670, 35)
        Me.MD_TempAkku.MaxLevel = 65!
        Me.MD_TempAkku.MinLevel = 0!
        Me.MD_TempAkku.Name = "MD_TempAkku"
        Me.MD_TempAkku.Size = New System.Drawing.Size(72, 200)
        Me.MD_TempAkku.TabIndex = 12
        Me.MD_TempAkku.Text = "Temp Akku"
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
        Me.GroupBoxControl.Location = New System.Drawing.Point(5, 26)
        Me.GroupBoxControl.Name = "GroupBoxControl"
        Me.GroupBoxControl.Size = New System.Drawing.Size(150, 260)
        Me.GroupBoxControl.TabIndex = 36
        Me.GroupBoxControl.TabStop = False
        Me.GroupBoxControl.Text = "Control"
        '
        'MD_Bit7
        '
        Me.MD_Bit7.Bezeichnung = "Bit 7"
        Me.MD_Bit7.Location = New System.Drawing.Point(10, 175)
        Me.MD_Bit7.Name = "MD_Bit7"
        Me.MD_Bit7.Size = New System.Drawing.Size(46, 15)
        Me.MD_Bit7.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Bit7.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Bit7.TabIndex = 24
        Me.MD_Bit7.Text = "Indikator1"
        '
        'MD_Bit6
        '
        Me.MD_Bit6.Bezeichnung = "Bit 6"
        Me.MD_Bit6.Location = New System.Drawing.Point(10, 154)
        Me.MD_Bit6.Name = "MD_Bit6"
        Me.MD_Bit6.Size = New System.Drawing.Size(46, 15)
        Me.MD_Bit6.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Bit6.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Bit6.TabIndex = 23
        Me.MD_Bit6.Text = "Indikator1"
        '
        'MD_Reduce
        '
        Me.MD_Reduce.Bezeichnung = "BMS-Reduce"
        Me.MD_Reduce.Location = New System.Drawing.Point(10, 133)
        Me.MD_Reduce.Name = "MD_Reduce"
        Me.MD_Reduce.Size = New System.Drawing.Size(89, 15)
        Me.MD_Reduce.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Reduce.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Reduce.TabIndex = 22
        Me.MD_Reduce.Text = "Bit 5"
        '
        'MD_Freigabe
        '
        Me.MD_Freigabe.Bezeichnung = "Freigabe"
        Me.MD_Freigabe.Location = New System.Drawing.Point(10, 25)
        Me.MD_Freigabe.Name = "MD_Freigabe"
        Me.MD_Freigabe.Size = New System.Drawing.Size(67, 15)
        Me.MD_Freigabe.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Freigabe.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Freigabe.TabIndex = 20
        '
        'MD_Lifebit
        '
        Me.MD_Lifebit.Bezeichnung = "BMS-Comm-Livebit"
        Me.MD_Lifebit.Location = New System.Drawing.Point(10, 109)
        Me.MD_Lifebit.Name = "MD_Lifebit"
        Me.MD_Lifebit.Size = New System.Drawing.Size(119, 15)
        Me.MD_Lifebit.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Lifebit.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Lifebit.TabIndex = 17
        Me.MD_Lifebit.Text = "Indikator1"
        '
        'MD_Bit3
        '
        Me.MD_Bit3.Bezeichnung = "Reverse"
        Me.MD_Bit3.Location = New System.Drawing.Point(10, 88)
        Me.MD_Bit3.Name = "MD_Bit3"
        Me.MD_Bit3.Size = New System.Drawing.Size(64, 15)
        Me.MD_Bit3.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Bit3.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Bit3.TabIndex = 21
        Me.MD_Bit3.Text = "Indikator1"
        '
        'MD_TasteGruen
        '
        Me.MD_TasteGruen.Bezeichnung = "Taste 'aktivieren'"
        Me.MD_TasteGruen.Location = New System.Drawing.Point(10, 67)
        Me.MD_TasteGruen.Name = "MD_TasteGruen"
        Me.MD_TasteGruen.Size = New System.Drawing.Size(105, 15)
        Me.MD_TasteGruen.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_TasteGruen.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_TasteGruen.TabIndex = 18
        Me.MD_TasteGruen.Text = "Indikator1"
        '
        'MD_Fernsteuerung
        '
        Me.MD_Fernsteuerung.Bezeichnung = "Automatik"
        Me.MD_Fernsteuerung.Location = New System.Drawing.Point(10, 46)
        Me.MD_Fernsteuerung.Name = "MD_Fernsteuerung"
        Me.MD_Fernsteuerung.Size = New System.Drawing.Size(72, 15)
        Me.MD_Fernsteuerung.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Fernsteuerung.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Fernsteuerung.TabIndex = 19
        Me.MD_Fernsteuerung.Text = "Indikator1"
        '
        'GroupBoxError
        '
        Me.GroupBoxError.Controls.Add(Me.MD_Unterspannung)
        Me.GroupBoxError.Controls.Add(Me.MD_PotiNichtAufMin)
        Me.GroupBoxError.Controls.Add(Me.MD_UebertempSteller)
        Me.GroupBoxError.Controls.Add(Me.MD_FreigabeExtern)
        Me.GroupBoxError.Controls.Add(Me.MD_UebertempMotor)
        Me.GroupBoxError.Controls.Add(Me.MD_Abschaltung)
        Me.GroupBoxError.Controls.Add(Me.MD_UebertempAkku)
        Me.GroupBoxError.Controls.Add(Me.MD_Ueberstrom)
        Me.GroupBoxError.Location = New System.Drawing.Point(5, 335)
        Me.GroupBoxError.Name = "GroupBoxError"
        Me.GroupBoxError.Size = New System.Drawing.Size(150, 260)
        Me.GroupBoxError.TabIndex = 35
        Me.GroupBoxError.TabStop = False
        Me.GroupBoxError.Text = "Error"
        '
        'MD_Unterspannung
        '
        Me.MD_Unterspannung.Bezeichnung = "Unterspannung"
        Me.MD_Unterspannung.Location = New System.Drawing.Point(10, 25)
        Me.MD_Unterspannung.Name = "MD_Unterspannung"
        Me.MD_Unterspannung.Size = New System.Drawing.Size(99, 15)
        Me.MD_Unterspannung.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Unterspannung.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Unterspannung.TabIndex = 22
        '
        'MD_PotiNichtAufMin
        '
        Me.MD_PotiNichtAufMin.Bezeichnung = "Poti nicht auf minimum"
        Me.MD_PotiNichtAufMin.Location = New System.Drawing.Point(10, 175)
        Me.MD_PotiNichtAufMin.Name = "MD_PotiNichtAufMin"
        Me.MD_PotiNichtAufMin.Size = New System.Drawing.Size(135, 15)
        Me.MD_PotiNichtAufMin.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_PotiNichtAufMin.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_PotiNichtAufMin.TabIndex = 29
        '
        'MD_UebertempSteller
        '
        Me.MD_UebertempSteller.Bezeichnung = "Übertemperatur Steller"
        Me.MD_UebertempSteller.Location = New System.Drawing.Point(10, 46)
        Me.MD_UebertempSteller.Name = "MD_UebertempSteller"
        Me.MD_UebertempSteller.Size = New System.Drawing.Size(135, 15)
        Me.MD_UebertempSteller.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_UebertempSteller.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_UebertempSteller.TabIndex = 23
        '
        'MD_FreigabeExtern
        '
        Me.MD_FreigabeExtern.Bezeichnung = "Freigabe extern"
        Me.MD_FreigabeExtern.Location = New System.Drawing.Point(10, 154)
        Me.MD_FreigabeExtern.Name = "MD_FreigabeExtern"
        Me.MD_FreigabeExtern.Size = New System.Drawing.Size(100, 15)
        Me.MD_FreigabeExtern.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_FreigabeExtern.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_FreigabeExtern.TabIndex = 28
        '
        'MD_UebertempMotor
        '
        Me.MD_UebertempMotor.Bezeichnung = "Übertemperatur Motor"
        Me.MD_UebertempMotor.Location = New System.Drawing.Point(10, 67)
        Me.MD_UebertempMotor.Name = "MD_UebertempMotor"
        Me.MD_UebertempMotor.Size = New System.Drawing.Size(132, 15)
        Me.MD_UebertempMotor.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_UebertempMotor.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_UebertempMotor.TabIndex = 24
        '
        'MD_Abschaltung
        '
        Me.MD_Abschaltung.Bezeichnung = "Abschaltung"
        Me.MD_Abschaltung.Location = New System.Drawing.Point(10, 133)
        Me.MD_Abschaltung.Name = "MD_Abschaltung"
        Me.MD_Abschaltung.Size = New System.Drawing.Size(84, 15)
        Me.MD_Abschaltung.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Abschaltung.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Abschaltung.TabIndex = 27
        '
        'MD_UebertempAkku
        '
        Me.MD_UebertempAkku.Bezeichnung = "Übertemperatur Akku"
        Me.MD_UebertempAkku.Location = New System.Drawing.Point(10, 88)
        Me.MD_UebertempAkku.Name = "MD_UebertempAkku"
        Me.MD_UebertempAkku.Size = New System.Drawing.Size(128, 15)
        Me.MD_UebertempAkku.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_UebertempAkku.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_UebertempAkku.TabIndex = 25
        '
        'MD_Ueberstrom
        '
        Me.MD_Ueberstrom.Bezeichnung = "Überstrom"
        Me.MD_Ueberstrom.Location = New System.Drawing.Point(10, 109)
        Me.MD_Ueberstrom.Name = "MD_Ueberstrom"
        Me.MD_Ueberstrom.Size = New System.Drawing.Size(75, 15)
        Me.MD_Ueberstrom.Status = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Ueberstrom.Status2 = VisualControlls.Indikator.EStatus.Aus
        Me.MD_Ueberstrom.TabIndex = 26
        '
        'MD_EntnahmeWH2
        '
        Me.MD_EntnahmeWH2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_EntnahmeWH2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_EntnahmeWH2.Location = New System.Drawing.Point(294, 356)
        Me.MD_EntnahmeWH2.Name = "MD_EntnahmeWH2"
        Me.MD_EntnahmeWH2.Size = New System.Drawing.Size(60, 17)
        Me.MD_EntnahmeWH2.TabIndex = 76
        Me.MD_EntnahmeWH2.Text = "0.0"
        '
        'MD_Motorlaufzeit2
        '
        Me.MD_Motorlaufzeit2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_Motorlaufzeit2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_Motorlaufzeit2.Location = New System.Drawing.Point(294, 384)
        Me.MD_Motorlaufzeit2.Name = "MD_Motorlaufzeit2"
        Me.MD_Motorlaufzeit2.Size = New System.Drawing.Size(60, 17)
        Me.MD_Motorlaufzeit2.TabIndex = 75
        Me.MD_Motorlaufzeit2.Text = "0"
        '
        'MD_HoeheA3_2
        '
        Me.MD_HoeheA3_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_HoeheA3_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_HoeheA3_2.Location = New System.Drawing.Point(297, 515)
        Me.MD_HoeheA3_2.Name = "MD_HoeheA3_2"
        Me.MD_HoeheA3_2.Size = New System.Drawing.Size(60, 17)
        Me.MD_HoeheA3_2.TabIndex = 74
        Me.MD_HoeheA3_2.Text = "0.0"
        '
        'MD_HoeheA1_2
        '
        Me.MD_HoeheA1_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_HoeheA1_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_HoeheA1_2.Location = New System.Drawing.Point(294, 412)
        Me.MD_HoeheA1_2.Name = "MD_HoeheA1_2"
        Me.MD_HoeheA1_2.Size = New System.Drawing.Size(60, 17)
        Me.MD_HoeheA1_2.TabIndex = 73
        Me.MD_HoeheA1_2.Text = "0.0"
        '
        'MD_Betriebsminuten2
        '
        Me.MD_Betriebsminuten2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_Betriebsminuten2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_Betriebsminuten2.Location = New System.Drawing.Point(294, 272)
        Me.MD_Betriebsminuten2.Name = "MD_Betriebsminuten2"
        Me.MD_Betriebsminuten2.Size = New System.Drawing.Size(60, 17)
        Me.MD_Betriebsminuten2.TabIndex = 72
        Me.MD_Betriebsminuten2.Text = "0"
        '
        'MD_EntnahmeAH2
        '
        Me.MD_EntnahmeAH2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_EntnahmeAH2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_EntnahmeAH2.Location = New System.Drawing.Point(294, 328)
        Me.MD_EntnahmeAH2.Name = "MD_EntnahmeAH2"
        Me.MD_EntnahmeAH2.Size = New System.Drawing.Size(60, 17)
        Me.MD_EntnahmeAH2.TabIndex = 71
        Me.MD_EntnahmeAH2.Text = "0.0"
        '
        'MD_BmsStatuswort2
        '
        Me.MD_BmsStatuswort2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_BmsStatuswort2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_BmsStatuswort2.Location = New System.Drawing.Point(294, 300)
        Me.MD_BmsStatuswort2.Name = "MD_BmsStatuswort2"
        Me.MD_BmsStatuswort2.Size = New System.Drawing.Size(60, 17)
        Me.MD_BmsStatuswort2.TabIndex = 70
        Me.MD_BmsStatuswort2.Text = "0"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label53.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label53.Location = New System.Drawing.Point(21, 356)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(177, 17)
        Me.Label53.TabIndex = 69
        Me.Label53.Text = "Entnommene Energie [Wh]"
        '
        'MD_EntnahmeWH
        '
        Me.MD_EntnahmeWH.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_EntnahmeWH.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_EntnahmeWH.Location = New System.Drawing.Point(223, 356)
        Me.MD_EntnahmeWH.Name = "MD_EntnahmeWH"
        Me.MD_EntnahmeWH.Size = New System.Drawing.Size(60, 17)
        Me.MD_EntnahmeWH.TabIndex = 68
        Me.MD_EntnahmeWH.Text = "0.0"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label77.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label77.Location = New System.Drawing.Point(21, 384)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(123, 17)
        Me.Label77.TabIndex = 67
        Me.Label77.Text = "Motorlaufzeit [min]"
        '
        'MD_Motorlaufzeit
        '
        Me.MD_Motorlaufzeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_Motorlaufzeit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_Motorlaufzeit.Location = New System.Drawing.Point(223, 384)
        Me.MD_Motorlaufzeit.Name = "MD_Motorlaufzeit"
        Me.MD_Motorlaufzeit.Size = New System.Drawing.Size(60, 17)
        Me.MD_Motorlaufzeit.TabIndex = 66
        Me.MD_Motorlaufzeit.Text = "0"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(21, 515)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(147, 17)
        Me.Label42.TabIndex = 65
        Me.Label42.Text = "Höhe A3 kumuliert [m]"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label51.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label51.Location = New System.Drawing.Point(21, 412)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(86, 17)
        Me.Label51.TabIndex = 64
        Me.Label51.Text = "Höhe A1 [m]"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label55.Location = New System.Drawing.Point(21, 272)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(194, 17)
        Me.Label55.TabIndex = 63
        Me.Label55.Text = "Betriebsminuten gesamt [min]"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label57.Location = New System.Drawing.Point(21, 328)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(134, 17)
        Me.Label57.TabIndex = 62
        Me.Label57.Text = "State of charge [Ah]"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label58.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label58.Location = New System.Drawing.Point(21, 300)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(107, 17)
        Me.Label58.TabIndex = 61
        Me.Label58.Text = "BMS Statuswort"
        '
        'MD_HoeheA3
        '
        Me.MD_HoeheA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_HoeheA3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_HoeheA3.Location = New System.Drawing.Point(226, 515)
        Me.MD_HoeheA3.Name = "MD_HoeheA3"
        Me.MD_HoeheA3.Size = New System.Drawing.Size(60, 17)
        Me.MD_HoeheA3.TabIndex = 60
        Me.MD_HoeheA3.Text = "0.0"
        '
        'MD_HoeheA1
        '
        Me.MD_HoeheA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_HoeheA1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_HoeheA1.Location = New System.Drawing.Point(223, 412)
        Me.MD_HoeheA1.Name = "MD_HoeheA1"
        Me.MD_HoeheA1.Size = New System.Drawing.Size(60, 17)
        Me.MD_HoeheA1.TabIndex = 59
        Me.MD_HoeheA1.Text = "0.0"
        '
        'MD_Betriebsminuten
        '
        Me.MD_Betriebsminuten.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_Betriebsminuten.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_Betriebsminuten.Location = New System.Drawing.Point(223, 272)
        Me.MD_Betriebsminuten.Name = "MD_Betriebsminuten"
        Me.MD_Betriebsminuten.Size = New System.Drawing.Size(60, 17)
        Me.MD_Betriebsminuten.TabIndex = 58
        Me.MD_Betriebsminuten.Text = "0"
        '
        'MD_EntnahmeAH
        '
        Me.MD_EntnahmeAH.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_EntnahmeAH.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_EntnahmeAH.Location = New System.Drawing.Point(223, 328)
        Me.MD_EntnahmeAH.Name = "MD_EntnahmeAH"
        Me.MD_EntnahmeAH.Size = New System.Drawing.Size(60, 17)
        Me.MD_EntnahmeAH.TabIndex = 57
        Me.MD_EntnahmeAH.Text = "0.0"
        '
        'MD_BmsStatuswort
        '
        Me.MD_BmsStatuswort.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.MD_BmsStatuswort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.MD_BmsStatuswort.Location = New System.Drawing.Point(223, 300)
        Me.MD_BmsStatuswort.Name = "MD_BmsStatuswort"
        Me.MD_BmsStatuswort.Size = New System.Drawing.Size(60, 17)
        Me.MD_BmsStatuswort.TabIndex = 56
        Me.MD_BmsStatuswort.Text = "0"
        '
        'FrmViewMotorData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1320, 620)
        Me.Controls.Add(Me.GroupBoxData)
        Me.Controls.Add(Me.GroupBoxControl)
        Me.Controls.Add(Me.GroupBoxError)
        Me.Name = "FrmViewMotorData"
        Me.Text = "Motor-Daten"
        Me.GroupBoxData.ResumeLayout(False)
        Me.GroupBoxData.PerformLayout()
        Me.GroupBoxControl.ResumeLayout(False)
        Me.GroupBoxError.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxData As System.Windows.Forms.GroupBox
    Friend WithEvents MD_Moment1 As VisualControlls.VerticalLevel
    Friend WithEvents MD_Potiwert As VisualControlls.VerticalLevel
    Friend WithEvents MD_Sollwert As VisualControlls.VerticalLevel
    Friend WithEvents MD_Spannung As VisualControlls.VerticalLevel
    Friend WithEvents MD_Strom As VisualControlls.VerticalLevel
    Friend WithEvents MD_Variometer As VisualControlls.VerticalLevel
    Friend WithEvents MD_TempFC As VisualControlls.VerticalLevel
    Friend WithEvents MD_Drehzahl As VisualControlls.VerticalLevel
    Friend WithEvents MD_Leistung As VisualControlls.VerticalLevel
    Friend WithEvents MD_TempMotor As VisualControlls.VerticalLevel
    Friend WithEvents MD_TempAkku As VisualControlls.VerticalLevel
    Friend WithEvents GroupBoxControl As System.Windows.Forms.GroupBox
    Friend WithEvents MD_Bit7 As VisualControlls.Indikator
    Friend WithEvents MD_Bit6 As VisualControlls.Indikator
    Friend WithEvents MD_Reduce As VisualControlls.Indikator
    Friend WithEvents MD_Freigabe As VisualControlls.Indikator
    Friend WithEvents MD_Lifebit As VisualControlls.Indikator
    Friend WithEvents MD_Bit3 As VisualControlls.Indikator
    Friend WithEvents MD_TasteGruen As VisualControlls.Indikator
    Friend WithEvents MD_Fernsteuerung As VisualControlls.Indikator
    Friend WithEvents GroupBoxError As System.Windows.Forms.GroupBox
    Friend WithEvents MD_Unterspannung As VisualControlls.Indikator
    Friend WithEvents MD_PotiNichtAufMin As VisualControlls.Indikator
    Friend WithEvents MD_UebertempSteller As VisualControlls.Indikator
    Friend WithEvents MD_FreigabeExtern As VisualControlls.Indikator
    Friend WithEvents MD_UebertempMotor As VisualControlls.Indikator
    Friend WithEvents MD_Abschaltung As VisualControlls.Indikator
    Friend WithEvents MD_UebertempAkku As VisualControlls.Indikator
    Friend WithEvents MD_Ueberstrom As VisualControlls.Indikator
    Friend WithEvents MD_StromM As VisualControlls.VerticalLevel
    Friend WithEvents MD_EntnahmeWH2 As System.Windows.Forms.Label
    Friend WithEvents MD_Motorlaufzeit2 As System.Windows.Forms.Label
    Friend WithEvents MD_HoeheA3_2 As System.Windows.Forms.Label
    Friend WithEvents MD_HoeheA1_2 As System.Windows.Forms.Label
    Friend WithEvents MD_Betriebsminuten2 As System.Windows.Forms.Label
    Friend WithEvents MD_EntnahmeAH2 As System.Windows.Forms.Label
    Friend WithEvents MD_BmsStatuswort2 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents MD_EntnahmeWH As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents MD_Motorlaufzeit As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents MD_HoeheA3 As System.Windows.Forms.Label
    Friend WithEvents MD_HoeheA1 As System.Windows.Forms.Label
    Friend WithEvents MD_Betriebsminuten As System.Windows.Forms.Label
    Friend WithEvents MD_EntnahmeAH As System.Windows.Forms.Label
    Friend WithEvents MD_BmsStatuswort As System.Windows.Forms.Label
End Class
