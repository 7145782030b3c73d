' Drives the battery-management (BMS) page of the main form and some shared form helpers: trace
' menu and label text, dual-channel display switching, file error messages and command-line flags.
' Events raised by BCom arrive in the handlers near the end, which record trace samples and then
' use Me.Invoke to run the matching display method on the form's thread. BmsViewDataChanged must
' run before BMSShowViewData, because it stores BmsData and NrOfCells, which the display method
' then reads. Any text shown to the user is German when LanguageUS is False and English otherwise.
Imports System.IO
Imports BmsTrace
Imports [Shared].Model
Imports MotorController
Imports System.Math
Imports AdiTrace

Partial Public Class MainWindow
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Update the ADI and BMS trace button and label
  ''' </summary>
  Private Sub UpdateTraceViewControls()
    ' Menu text depends only on TraceActive; the label further down also looks at ExportActive.
    ' Once recording has stopped, an export in progress takes priority over an empty label.
    If TraceActive Then
      'Trace is Running
      If LanguageUS = False Then
        MenuTraceStartStop.Text = "Trace stoppen"
      Else
        MenuTraceStartStop.Text = "stop Trace"
      End If
    Else
      'Trace is not Running
      If LanguageUS = False Then
        MenuTraceStartStop.Text = "Trace starten"
      Else
        MenuTraceStartStop.Text = "start Trace"
      End If
    End If

    'Set the Trace Label
    If TraceActive Then
      If LanguageUS = False Then
        ' While a trace runs, this label has no counter yet; BMSShowViewData adds TraceCounter on
        ' each data refresh.
        lblTrace.Text = "Trace läuft - "
      Else
        lblTrace.Text = "Trace running - "
      End If
    Else
      If (ExportActive) Then
        If LanguageUS = False Then
          lblTrace.Text = "exportiere Tracedaten..."
        Else
          lblTrace.Text = "export Tracedata..."
        End If
      Else
        ' Cleared only when no trace is recording and no export is running.
        lblTrace.Text = ""
      End If
    End If
  End Sub

  ''' <summary>
  ''' Enable and disable the DualSignal Mode of ADI Variables
  ''' </summary>
  Private Sub SetDualMode(ByVal DualChannel As Boolean)
    ' Level-type controls get DoubleLevel and status-type controls get DoubleStatus. Either way,
    ' the flag makes an existing control show a second channel instead of needing a separate
    ' control.
    MD_Abschaltung.DoubleStatus = DualChannel
    MD_Bit3.DoubleStatus = DualChannel
    MD_Bit6.DoubleStatus = DualChannel
    MD_Bit7.DoubleStatus = DualChannel
    MD_Drehzahl.DoubleLevel = DualChannel
    MD_Fernsteuerung.DoubleStatus = DualChannel
    MD_Freigabe.DoubleStatus = DualChannel
    MD_FreigabeExtern.DoubleStatus = DualChannel
    MD_Leistung.DoubleLevel = DualChannel
    MD_Lifebit.DoubleStatus = DualChannel
    MD_Moment1.DoubleLevel = DualChannel
    MD_PotiNichtAufMin.DoubleStatus = DualChannel
    MD_Potiwert.DoubleLevel = DualChannel
    MD_Reduce.DoubleStatus = DualChannel
    MD_Sollwert.DoubleLevel = DualChannel
    MD_Spannung.DoubleLevel = DualChannel
    MD_Strom.DoubleLevel = DualChannel
    MD_StromM.DoubleLevel = DualChannel
    MD_TasteGruen.DoubleStatus = DualChannel
    MD_TempAkku.DoubleLevel = DualChannel
    MD_TempFC.DoubleLevel = DualChannel
    MD_TempMotor.DoubleLevel = DualChannel
    MD_Ueberstrom.DoubleStatus = DualChannel
    MD_UebertempAkku.DoubleStatus = DualChannel
    MD_UebertempMotor.DoubleStatus = DualChannel
    MD_UebertempSteller.DoubleStatus = DualChannel
    MD_Unterspannung.DoubleStatus = DualChannel
    MD_Variometer.DoubleLevel = DualChannel

    ' These values have separate second-channel controls, so dual mode only shows or hides them.
    MD_Betriebsminuten2.Visible = DualChannel
    MD_BmsStatuswort2.Visible = DualChannel
    MD_EntnahmeAH2.Visible = DualChannel
    MD_EntnahmeWH2.Visible = DualChannel
    MD_Motorlaufzeit2.Visible = DualChannel
    MD_HoeheA1_2.Visible = DualChannel
    MD_HoeheA2_2.Visible = DualChannel
    MD_HoeheA3_2.Visible = DualChannel
    MD_Groundspeed_2.Visible = DualChannel

    MD_Acc.DoubleLevel = DualChannel

    MD_WarnPi300_2.Visible = DualChannel
    MD_ErrorPi300_2.Visible = DualChannel

    MD_ErrorBms01_2.Visible = DualChannel
    MD_ErrorBms02_2.Visible = DualChannel
    MD_ErrorBms03_2.Visible = DualChannel
    MD_ErrorBms04_2.Visible = DualChannel
    MD_ErrorBms05_2.Visible = DualChannel
    MD_ErrorBms06_2.Visible = DualChannel
    MD_ErrorBms07_2.Visible = DualChannel
    MD_ErrorBms08_2.Visible = DualChannel

    MD_TMotor1_2.Visible = DualChannel
    MD_TMotor2_2.Visible = DualChannel
    MD_TMotorCalc_2.Visible = DualChannel
    MD_TMC300_1_2.Visible = DualChannel
    MD_TMC300_2_2.Visible = DualChannel

    MD_Eff.DoubleLevel = DualChannel
    MD_Pf.DoubleLevel = DualChannel
    MD_MEPP.DoubleLevel = DualChannel

    ' The checkbox is read only when this method runs. A later change to cbEnableAdiControl has no
    ' effect on this control until SetDualMode is called again.
    MD_P22_1.Visible = DualChannel And cbEnableAdiControl.Checked

    lblTraceView2.Visible = DualChannel

  End Sub

  ''' <summary>
  ''' Central Error Handling for File Exceptions
  ''' </summary>
  Private Sub IoErrorHandler(ByVal e As Exception, ByVal Datei As String)
    ' TypeOf also matches subclasses of FileNotFoundException. That case gets a short message
    ' without e.Message; every other exception adds e.Message on a new line after the file name.
    If TypeOf e Is FileNotFoundException Then
      If LanguageUS = False Then
        MessageBox.Show("Die Datei: " + Datei + " wurde nicht gefunden", "Fehler beim Dateizugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Else
        MessageBox.Show("File: " + Datei + " not found", "Error during file access", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    Else
      If LanguageUS = False Then
        MessageBox.Show("Fehler beim Zugriff auf die Datei: " + Datei + vbNewLine + e.Message, "Fehler beim Dateizugriff", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Else
        MessageBox.Show("File access error: " + Datei + vbNewLine + e.Message, "Error during file access", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Parse Commandline args for Debug and developer Mode
  ''' </summary>
  Private Sub GetCommandLineArgs()
    Dim arg As String
    Dim argIndex As Integer
    Dim arguments() As String
    ' Only DebugMode is reset here; DeveloperMode, _isServer and _isClient keep their current
    ' values unless a matching argument sets them.
    DebugMode = False

    ' Index 0 of this array is the program path. It is checked like the other entries, so it only
    ' sets a flag if it exactly equals one of the keywords.
    arguments = Environment.GetCommandLineArgs
    ' The unmodified argument array is kept in theArgs; only the local copy below is lowercased.
    theArgs = arguments
    For argIndex = 0 To arguments.Length - 1
      ' Matching ignores case and surrounding spaces, so " Debug " and "DEBUG" both set DebugMode.
      arg = arguments(argIndex).ToLower
      ' Versuchen, die Übergabeparameter zu interpretieren
      If arg.Trim.ToLower = "debug" Then
        DebugMode = True
      End If
      If arg.Trim.ToLower = "developer" Then
        DeveloperMode = True
      End If
      If arg.Trim.ToLower = "server" Then
        ' Server and client clear each other. If both appear, the one later on the command line
        ' wins; for example "client server" leaves _isServer True and _isClient False.
        _isServer = True
        _isClient = False
      End If
      If arg.Trim.ToLower = "client" Then
        _isClient = True
        _isServer = False
      End If
    Next
  End Sub

  ''' <summary>
  ''' The display update at the end goes through Me.Invoke, which waits until BMSShowViewData has
  ''' finished on the form's thread. The trace sample is taken first, from BCom.Data at that moment.
  ''' </summary>
  Private Sub BmsViewDataChanged() Handles BCom.ViewDataChanged
    BmsData = BCom.Data

    If TraceActive Then
      ' CheckRecordingInterval decides whether this update is recorded, so not every data event
      ' adds a trace sample.
      If CheckRecordingInterval(False) = True Then
        TraceExists = True
        ' A new BmsData instance is filled field by field, so each sample in BmsTraceData is its
        ' own object. It is not the same instance as BCom.Data, whose fields are overwritten by
        ' later updates.
        Dim TraceData As New BmsData
        TraceData.U_AccuPack = BCom.Data.U_AccuPack
        TraceData.U_Cell_01 = BCom.Data.U_Cell_01
        TraceData.U_Cell_02 = BCom.Data.U_Cell_02
        TraceData.U_Cell_03 = BCom.Data.U_Cell_03
        TraceData.U_Cell_04 = BCom.Data.U_Cell_04
        TraceData.U_Cell_05 = BCom.Data.U_Cell_05
        TraceData.U_Cell_06 = BCom.Data.U_Cell_06
        TraceData.U_Cell_07 = BCom.Data.U_Cell_07
        TraceData.U_Cell_08 = BCom.Data.U_Cell_08
        TraceData.U_Cell_09 = BCom.Data.U_Cell_09
        TraceData.U_Cell_10 = BCom.Data.U_Cell_10
        TraceData.U_Cell_11 = BCom.Data.U_Cell_11
        TraceData.U_Cell_12 = BCom.Data.U_Cell_12
        TraceData.U_Cell_13 = BCom.Data.U_Cell_13
        TraceData.U_Cell_14 = BCom.Data.U_Cell_14
        TraceData.U_Cell_15 = BCom.Data.U_Cell_15
        TraceData.U_Cell_16 = BCom.Data.U_Cell_16
        TraceData.U_Cell_17 = BCom.Data.U_Cell_17
        TraceData.U_Cell_18 = BCom.Data.U_Cell_18
        TraceData.Balancer = BCom.Data.Balancer
        TraceData.U_LowCell = BCom.Data.U_LowCell
        TraceData.U_LowCellIdx = BCom.Data.U_LowCellIdx
        TraceData.U_HighCell = BCom.Data.U_HighCell
        TraceData.U_HighCellIdx = BCom.Data.U_HighCellIdx
        TraceData.Ud_LowHigh = BCom.Data.Ud_LowHigh
        TraceData.U_PreLoad = BCom.Data.U_PreLoad
        TraceData.I_Load = BCom.Data.I_Load
        TraceData.I_Unload = BCom.Data.I_Unload
        TraceData.T_Accu_01 = BCom.Data.T_Accu_01
        TraceData.T_Accu_02 = BCom.Data.T_Accu_02
        TraceData.T_Accu_03 = BCom.Data.T_Accu_03
        TraceData.T_Accu_04 = BCom.Data.T_Accu_04
        TraceData.T_Accu_05 = BCom.Data.T_Accu_05
        TraceData.T_Charger = BCom.Data.T_Charger
        TraceData.T_Powerswitch = BCom.Data.T_Powerswitch
        TraceData.T_LTC1 = BCom.Data.T_LTC1
        TraceData.T_LTC2 = BCom.Data.T_LTC2
        TraceData.c_ist_derated = BCom.Data.c_ist_derated
        TraceData.c_prom_derated = BCom.Data.c_prom_derated
        TraceData.e_ist_derated = BCom.Data.e_ist_derated
        TraceData.e_ist_unrated = BCom.Data.e_ist_unrated
        TraceData.c_ist_unrated = BCom.Data.c_ist_unrated
        TraceData.c_prom_unrated = BCom.Data.c_prom_unrated
        TraceData.sk_betriebsart = BCom.Data.sk_betriebsart
        TraceData.sk_entladen = BCom.Data.sk_entladen
        TraceData.sk_laden = BCom.Data.sk_laden
        TraceData.ErrorDword = BCom.Data.ErrorDword
        TraceData.Statusword = BCom.Data.Statusword
        TraceData.Serialnumber = BCom.Data.Serialnumber
        TraceData.C_Nenn = BCom.Data.C_Nenn
        TraceData.U_Nenn = BCom.Data.U_Nenn
        TraceData.NrOfLoadCycles = BCom.Data.NrOfLoadCycles
        TraceData.C_SumLoad = BCom.Data.C_SumLoad
        TraceData.C_SumUnload = BCom.Data.C_SumUnload
        TraceData.E_SumLoad = BCom.Data.E_SumLoad
        TraceData.E_SumUnload = BCom.Data.E_SumUnload
        TraceData.Firmwareversion = BCom.Data.Firmwareversion
        TraceData.slow_spare_dint = BCom.Data.slow_spare_dint
        TraceData.slow_soh = BCom.Data.slow_soh
        TraceData.slow_spare_byte = BCom.Data.slow_spare_byte
        TraceData.Timestamp = BCom.Data.Timestamp
        BmsTraceData.AddData(TraceData)
        'Increment the Tracebuffer Counter
        BmsTraceCounter += 1
        TraceCounter += 1
      End If
    End If
    'Number of Cells is in Parameter 0x15
    NrOfCells = BCom.Para.Para(ParaId.zahl_von_zellen).Current

    ' NrOfCells must be set before this call, because BMSShowViewData uses it to enable cells 15
    ' to 18 and to scale the energy maximum.
    Dim MyDelegate As New BShowViewData(AddressOf BMSShowViewData)
    Me.Invoke(MyDelegate)
  End Sub

  Private Sub BmsComPortStatusChanged() Handles BCom.StatusChanged
    ' Same pattern as the data handler: the status work runs on the form's thread through Invoke.
    Dim MyDelegate As New BComPortStatusChanged(AddressOf BmsStatusChange)
    Me.Invoke(MyDelegate)
  End Sub

  Private Sub BmsNoSerial() Handles BCom.NoSerialOnBMS
    Dim MyDelegate As New BNoSerial(AddressOf BmsNoSerialNumber)
    Me.Invoke(MyDelegate)
  End Sub

  Private Sub BmsStatusChange()
    ' Both flags are copied from BCom before UpdateControls runs, so the controls see the current
    ' connection and login state.
    BmsComActive = BCom.ComStatusOK
    BmsComLoggedIn = BCom.LoggedIn

    Debug.WriteLine("BMS-Status changed:" & BmsComActive.ToString)

    UpdateControls()
  End Sub

  Private Sub BmsNoSerialNumber()
    ' The connection is marked active before the question is asked, so the controls look connected
    ' while the dialog is open.
    BmsComActive = True
    UpdateControls()
    Dim AskResult As DialogResult
    If LanguageUS = False Then
      AskResult = MessageBox.Show("Das BMS verfügt über keine Seriennummer!" & vbNewLine & "Wollen Sie eine vergeben ? ", "BMS Seriennummer", MessageBoxButtons.YesNo)
    Else
      AskResult = MessageBox.Show("The BMS has no serial number!" & vbNewLine & "Do you want to set serial number ? ", "BMS serial number", MessageBoxButtons.YesNo)
    End If

    If AskResult = Windows.Forms.DialogResult.Yes Then
      Dim SN As Integer
      Dim bSNResult As Boolean

      ' The loop only ends after a successful integer parse. An empty or cancelled InputBox fails
      ' the parse, shows the invalid message and asks again. Negative numbers parse and are sent
      ' unchanged.
      Do
        If LanguageUS = False Then
          bSNResult = Integer.TryParse(InputBox("Bitte Seriennummer eigeben"), SN)
        Else
          bSNResult = Integer.TryParse(InputBox("Please enter serial number"), SN)
        End If

        If bSNResult = True Then
          BCom.SendRequest(BMS_Com.Command.BMS_WR_SERNR, SN)
        Else
          If LanguageUS = False Then
            MsgBox("Die Seriennummer ist ungültig")
          Else
            MsgBox("The serial number is invalid")
          End If
        End If
      Loop Until bSNResult = True
    Else
      ' Declining does not disconnect here. It starts the TDisconnect timer, and Disconnect runs
      ' from the timer's Tick after this method has returned.
      TDisconnect.Enabled = True
    End If

  End Sub

  Private Sub TDisconnect_Tick() Handles TDisconnect.Tick
    ' The timer is disabled before Disconnect, so each time it is enabled it fires once.
    TDisconnect.Enabled = False
    Disconnect()
  End Sub

  Private Sub BMSShowViewData()
    ' The login state is also checked on every data refresh, so UpdateControls runs whenever it
    ' changes, even without a StatusChanged event.
    If BmsComLoggedIn <> BCom.LoggedIn Then
      BmsComLoggedIn = BCom.LoggedIn
      UpdateControls()
    End If

    'Enable/Disable VBar Z15...Z18
    BMS_U_Z15.Enabled = NrOfCells >= 15
    ' Cells 15 to 18 are enabled based on the cell count. For example, NrOfCells = 16 enables Z15
    ' and Z16 and disables Z17 and Z18.
    BMS_U_Z16.Enabled = NrOfCells >= 16
    BMS_U_Z17.Enabled = NrOfCells >= 17
    BMS_U_Z18.Enabled = NrOfCells >= 18

    'Enable/Disable Balancereye Z15...Z18
    BMS_Bal_Z15.Enabled = NrOfCells >= 15
    ' The balancer LEDs for cells 15 to 18 follow the same cell-count rule as the voltage bars.
    BMS_Bal_Z16.Enabled = NrOfCells >= 16
    BMS_Bal_Z17.Enabled = NrOfCells >= 17
    BMS_Bal_Z18.Enabled = NrOfCells >= 18

    'Set VBar Colors
    BMS_U_Pack.Level = BmsData.U_AccuPack / AdiDurationMax
    BMS_U_Vor.Level = BmsData.U_PreLoad / AdiDurationMax

    ' The fill color for each cell comes from GetBMSVerticalFillColor with the 1-based cell
    ' number. It is set for all 18 bars, including disabled ones.
    BMS_U_Z1.FillColorPositive = GetBMSVerticalFillColor(1)
    BMS_U_Z2.FillColorPositive = GetBMSVerticalFillColor(2)
    BMS_U_Z3.FillColorPositive = GetBMSVerticalFillColor(3)
    BMS_U_Z4.FillColorPositive = GetBMSVerticalFillColor(4)
    BMS_U_Z5.FillColorPositive = GetBMSVerticalFillColor(5)
    BMS_U_Z6.FillColorPositive = GetBMSVerticalFillColor(6)
    BMS_U_Z7.FillColorPositive = GetBMSVerticalFillColor(7)
    BMS_U_Z8.FillColorPositive = GetBMSVerticalFillColor(8)
    BMS_U_Z9.FillColorPositive = GetBMSVerticalFillColor(9)
    BMS_U_Z10.FillColorPositive = GetBMSVerticalFillColor(10)
    BMS_U_Z11.FillColorPositive = GetBMSVerticalFillColor(11)
    BMS_U_Z12.FillColorPositive = GetBMSVerticalFillColor(12)
    BMS_U_Z13.FillColorPositive = GetBMSVerticalFillColor(13)
    BMS_U_Z14.FillColorPositive = GetBMSVerticalFillColor(14)
    BMS_U_Z15.FillColorPositive = GetBMSVerticalFillColor(15)
    BMS_U_Z16.FillColorPositive = GetBMSVerticalFillColor(16)
    BMS_U_Z17.FillColorPositive = GetBMSVerticalFillColor(17)
    BMS_U_Z18.FillColorPositive = GetBMSVerticalFillColor(18)

    'Set Cell Voltage
    BMS_U_Z1.Level = BmsData.U_Cell_01 / AdiDurationMax
    BMS_U_Z2.Level = BmsData.U_Cell_02 / AdiDurationMax
    BMS_U_Z3.Level = BmsData.U_Cell_03 / AdiDurationMax
    BMS_U_Z4.Level = BmsData.U_Cell_04 / AdiDurationMax
    BMS_U_Z5.Level = BmsData.U_Cell_05 / AdiDurationMax
    BMS_U_Z6.Level = BmsData.U_Cell_06 / AdiDurationMax
    BMS_U_Z7.Level = BmsData.U_Cell_07 / AdiDurationMax
    BMS_U_Z8.Level = BmsData.U_Cell_08 / AdiDurationMax
    BMS_U_Z9.Level = BmsData.U_Cell_09 / AdiDurationMax
    BMS_U_Z10.Level = BmsData.U_Cell_10 / AdiDurationMax
    BMS_U_Z11.Level = BmsData.U_Cell_11 / AdiDurationMax
    BMS_U_Z12.Level = BmsData.U_Cell_12 / AdiDurationMax
    BMS_U_Z13.Level = BmsData.U_Cell_13 / AdiDurationMax
    BMS_U_Z14.Level = BmsData.U_Cell_14 / AdiDurationMax
    BMS_U_Z15.Level = BmsData.U_Cell_15 / AdiDurationMax
    BMS_U_Z16.Level = BmsData.U_Cell_16 / AdiDurationMax
    BMS_U_Z17.Level = BmsData.U_Cell_17 / AdiDurationMax
    BMS_U_Z18.Level = BmsData.U_Cell_18 / AdiDurationMax

    'Set Temp
    BMS_T_A1.Level = BmsData.T_Accu_01
    BMS_T_A2.Level = BmsData.T_Accu_02
    BMS_T_A3.Level = BmsData.T_Accu_03
    BMS_T_A4.Level = BmsData.T_Accu_04
    BMS_T_A5.Level = BmsData.T_Accu_05
    BMS_T_PS.Level = BmsData.T_Powerswitch
    BMS_T_C.Level = BmsData.T_Charger
    BMS_T_C1.Level = BmsData.T_LTC1
    BMS_T_C2.Level = BmsData.T_LTC2

    'Set Current 
    BMS_I_d.Level = BmsData.I_Unload / 10
    BMS_I_c.Level = BmsData.I_Load / 10

    'Set Caprazity
    BMS_C.Level = BmsData.c_ist_derated / AdiDurationMax
    ' The bar maximum is the nominal capacity, scaled the same way as the actual capacity, so the
    ' bar shows actual against nominal.
    BMS_C.MaxLevel = BmsData.C_Nenn / AdiDurationMax
    BMS_C100.Level = BmsData.c_prom_derated / 10

    'Set Energy
    BMS_E.MaxLevel = (BmsData.U_Nenn * BmsData.C_Nenn) / 1000000.0 * NrOfCells
    BMS_E.Level = BmsData.e_ist_derated / AdiDurationMax

    'Set SOH
    BMS_SOH.Level = BmsData.slow_soh / 10

    'Set the Balancereye-Led
    BMS_Bal_Z01.Status = SelectStatusColor(BmsData.BalancerBit(0), "Red")
    BMS_Bal_Z02.Status = SelectStatusColor(BmsData.BalancerBit(1), "Red")
    BMS_Bal_Z03.Status = SelectStatusColor(BmsData.BalancerBit(2), "Red")
    BMS_Bal_Z04.Status = SelectStatusColor(BmsData.BalancerBit(3), "Red")
    BMS_Bal_Z05.Status = SelectStatusColor(BmsData.BalancerBit(4), "Red")
    BMS_Bal_Z06.Status = SelectStatusColor(BmsData.BalancerBit(5), "Red")
    BMS_Bal_Z07.Status = SelectStatusColor(BmsData.BalancerBit(6), "Red")
    BMS_Bal_Z08.Status = SelectStatusColor(BmsData.BalancerBit(7), "Red")
    BMS_Bal_Z09.Status = SelectStatusColor(BmsData.BalancerBit(8), "Red")
    BMS_Bal_Z10.Status = SelectStatusColor(BmsData.BalancerBit(9), "Red")
    BMS_Bal_Z11.Status = SelectStatusColor(BmsData.BalancerBit(10), "Red")
    BMS_Bal_Z12.Status = SelectStatusColor(BmsData.BalancerBit(11), "Red")
    BMS_Bal_Z13.Status = SelectStatusColor(BmsData.BalancerBit(12), "Red")
    BMS_Bal_Z14.Status = SelectStatusColor(BmsData.BalancerBit(13), "Red")
    BMS_Bal_Z15.Status = SelectStatusColor(BmsData.BalancerBit(14), "Red")
    BMS_Bal_Z16.Status = SelectStatusColor(BmsData.BalancerBit(15), "Red")
    BMS_Bal_Z17.Status = SelectStatusColor(BmsData.BalancerBit(16), "Red")
    BMS_Bal_Z18.Status = SelectStatusColor(BmsData.BalancerBit(17), "Red")

    'SerialNumber
    BMS_Serial.Text = BmsData.Serialnumber.ToString
    BMS_Firmware.Text = BmsData.Firmwareversion
    BMS_D_MinMax.Text = BmsData.Ud_LowHigh.ToString
    BMS_C_Nenn.Text = (BmsData.C_Nenn / AdiDurationMax).ToString("0.0")
    BMS_U_Nenn.Text = (BmsData.U_Nenn / AdiDurationMax).ToString("0.0")
    ' Cycles are stored in hundredths; for example, 1234 shows as "12.34". The charge and energy
    ' sums below are in tenths, so 4567 shows as "456.7".
    BMS_LoadCycles.Text = (BmsData.NrOfLoadCycles / 100.0).ToString("0.00")
    BMS_C_Charge.Text = (BmsData.C_SumLoad / 10.0).ToString("0.0")
    BMS_C_Discharge.Text = (BmsData.C_SumUnload / 10.0).ToString("0.0")
    BMS_E_Charge.Text = (BmsData.E_SumLoad / 10.0).ToString("0.0")
    BMS_E_Discharge.Text = (BmsData.E_SumUnload / 10.0).ToString("0.0")

    'Set Status
    BMS_Status_00.Status = SelectStatusColor(BmsData.StatusBits(0), "Green")
    BMS_Status_01.Status = SelectStatusColor(BmsData.StatusBits(1), "Green")
    BMS_Status_02.Status = SelectStatusColor(BmsData.StatusBits(2), "Green")
    BMS_Status_03.Status = SelectStatusColor(BmsData.StatusBits(3), "Green")
    BMS_Status_04.Status = SelectStatusColor(BmsData.StatusBits(4), "Green")
    BMS_Status_05.Status = SelectStatusColor(BmsData.StatusBits(5), "Green")
    BMS_Status_06.Status = SelectStatusColor(BmsData.StatusBits(6), "Green")
    BMS_Status_07.Status = SelectStatusColor(BmsData.StatusBits(7), "Green")
    BMS_Status_08.Status = SelectStatusColor(BmsData.StatusBits(8), "Green")
    BMS_Status_09.Status = SelectStatusColor(BmsData.StatusBits(9), "Green")
    BMS_Status_10.Status = SelectStatusColor(BmsData.StatusBits(10), "Green")
    BMS_Status_11.Status = SelectStatusColor(BmsData.StatusBits(11), "Green")
    BMS_Status_12.Status = SelectStatusColor(BmsData.StatusBits(12), "Green")
    BMS_Status_13.Status = SelectStatusColor(BmsData.StatusBits(13), "Green")
    BMS_Status_14.Status = SelectStatusColor(BmsData.StatusBits(14), "Green")
    BMS_Status_15.Status = SelectStatusColor(BmsData.StatusBits(15), "Green")

    'Set Error
    BMS_Error_00.Status = SelectStatusColor(BmsData.ErrorBits(0), "Red")
    BMS_Error_01.Status = SelectStatusColor(BmsData.ErrorBits(1), "Red")
    BMS_Error_02.Status = SelectStatusColor(BmsData.ErrorBits(2), "Red")
    BMS_Error_03.Status = SelectStatusColor(BmsData.ErrorBits(3), "Red")
    BMS_Error_04.Status = SelectStatusColor(BmsData.ErrorBits(4), "Red")
    BMS_Error_05.Status = SelectStatusColor(BmsData.ErrorBits(5), "Red")
    BMS_Error_06.Status = SelectStatusColor(BmsData.ErrorBits(6), "Red")
    BMS_Error_07.Status = SelectStatusColor(BmsData.ErrorBits(7), "Red")
    BMS_Error_08.Status = SelectStatusColor(BmsData.ErrorBits(8), "Red")
    BMS_Error_09.Status = SelectStatusColor(BmsData.ErrorBits(9), "Red")
    BMS_Error_10.Status = SelectStatusColor(BmsData.ErrorBits(10), "Red")
    BMS_Error_11.Status = SelectStatusColor(BmsData.ErrorBits(11), "Red")
    BMS_Error_12.Status = SelectStatusColor(BmsData.ErrorBits(12), "Red")
    BMS_Error_13.Status = SelectStatusColor(BmsData.ErrorBits(13), "Red")
    BMS_Error_14.Status = SelectStatusColor(BmsData.ErrorBits(14), "Red")
    BMS_Error_15.Status = SelectStatusColor(BmsData.ErrorBits(15), "Red")
    BMS_Error_16.Status = SelectStatusColor(BmsData.ErrorBits(16), "Red")
    BMS_Error_17.Status = SelectStatusColor(BmsData.ErrorBits(17), "Red")
    BMS_Error_18.Status = SelectStatusColor(BmsData.ErrorBits(18), "Red")
    BMS_Error_19.Status = SelectStatusColor(BmsData.ErrorBits(19), "Red")
    BMS_Error_20.Status = SelectStatusColor(BmsData.ErrorBits(20), "Red")
    BMS_Error_21.Status = SelectStatusColor(BmsData.ErrorBits(21), "Red")
    BMS_Error_22.Status = SelectStatusColor(BmsData.ErrorBits(22), "Red")
    BMS_Error_23.Status = SelectStatusColor(BmsData.ErrorBits(23), "Red")
    BMS_Error_24.Status = SelectStatusColor(BmsData.ErrorBits(24), "Red")
    BMS_Error_25.Status = SelectStatusColor(BmsData.ErrorBits(25), "Red")
    BMS_Error_26.Status = SelectStatusColor(BmsData.ErrorBits(26), "Red")
    BMS_Error_27.Status = SelectStatusColor(BmsData.ErrorBits(27), "Red")
    BMS_Error_28.Status = SelectStatusColor(BmsData.ErrorBits(28), "Red")
    BMS_Error_29.Status = SelectStatusColor(BmsData.ErrorBits(29), "Red")
    BMS_Error_30.Status = SelectStatusColor(BmsData.ErrorBits(30), "Red")
    BMS_Error_31.Status = SelectStatusColor(BmsData.ErrorBits(31), "Red")

    'Set slow control
    BMS_SK_Betriebsart.Text = BmsData.sk_betriebsart
    BMS_SK_Entladen.Text = BmsData.sk_entladen
    BMS_SK_Laden.Text = BmsData.sk_laden

    'Set Spare Byten and DWORD
    BMS_SlowSpareDint.Text = BmsData.slow_spare_dint
    BMS_SlowSpareByte.Text = BmsData.slow_spare_byte

    ' This shows the cell count read from parameter zahl_von_zellen in the last data event.
    BMS_NrOfCells.Text = NrOfCells

    'Update the Tracebuffer Trace Label
    If TraceActive = True Then
      ' The counter is appended on every refresh; UpdateTraceViewControls sets the same prefix
      ' without it.
      If LanguageUS = False Then
        lblTrace.Text = "Trace läuft - " + TraceCounter.ToString
      Else
        lblTrace.Text = "Trace running - " + TraceCounter.ToString
      End If
    End If
  End Sub

  Private Sub BCom_ResetView() Handles BCom.ResetView
    Dim MyDelegate As New BResetView(AddressOf ResetBmsView)
    ' Once AppCloseRequestBCom is set, the reset is skipped and no Invoke is made on a form that
    ' is shutting down.
    If AppCloseRequestBCom = False Then
      Me.Invoke(MyDelegate)
    End If
  End Sub

End Class
