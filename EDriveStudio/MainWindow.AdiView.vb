' Drives the ADI page of the main window. UpdateADI2 copies the second channel's telemetry
' (AdiData2, AddData2, AdiGpsData2) into gauges, labels and indicator lamps, and mirrors
' controller setpoints back into the input controls when no request is running. ResetAdiView
' zeroes both channels' displays, but only after an update has set AdiViewInProgress, and it
' clears that flag so repeated resets do nothing until the next update. The two
' CalcEfficiencyValues overloads derive efficiency, power factor and MEPP from one sample and
' average them over recent trace samples. The remaining handlers keep each text box and its
' trackbar in step, validate typed values and pass accepted changes to SetAdiReferenceManual or
' SetAdiReferenceCalc.
#Region "Directives/References"

#Region "Imports"

Imports System.Math
Imports System.Threading
Imports System.Timers
Imports System.IO.Ports
Imports EDriveStudio.My.Resources
Imports Microsoft.Win32
Imports AdiTrace
Imports [Shared].Model
Imports VisualControlls

#End Region

#End Region

Partial Public Class MainWindow
    Inherits Form

#Region "ADI"

#Region "General"

#Region "Update display"
    ''' <summary>
    ''' Fills only the second-channel side of each display (Level2, Status2 and the labels ending in
    ''' 2 or _2) from AdiData2, AddData2 and AdiGpsData2, which must already hold the latest values.
    ''' </summary>
    Private Sub UpdateADI2()
        ' Setting this flag is what allows the next ResetAdiView call to clear the view; without
        ' an update first, a reset does nothing.
        AdiViewInProgress = True
        MD_Sollwert.Level2 = AdiData2.P06_PwmValue
        MD_Spannung.Level2 = AdiData2.P07_McLinkVoltage
        MD_Strom.Level2 = AdiData2.P08_BatteryCurrent
        MD_StromM.Level2 = AdiData2.P14_MotorCurrent
        ' Torque is derived, not measured, by scaling motor current with kt; for example, 20 A
        ' with kt 0.05 shows 1.0.
        MD_Moment1.Level2 = AdiData2.P14_MotorCurrent * kt
        ' Electrical power is link voltage times battery current, e.g. 50 V and 15 A give 750.
        MD_Leistung.Level2 = AdiData2.P08_BatteryCurrent * AdiData2.P07_McLinkVoltage
        MD_Drehzahl.Level2 = AdiData2.P09_MotorRpm
        MD_TempAkku.Level2 = AdiData2.P10_TempBattery
        MD_TempMotor.Level2 = AdiData2.P11_TempMotor
        MD_TempFC.Level2 = AdiData2.P12_TempController
        MD_Variometer.Level2 = AddData2.VerticalVelocityIndicator
        MD_Potiwert.Level2 = AdiData2.P21_Throttle
        MD_BmsStatuswort2.Text = AdiData2.P13_BmsStatusword
        ' "0.0" forces one decimal, so a capacity of 2.345 appears as "2.3".
        MD_EntnahmeAH2.Text = AdiData2.P15_BatteryCapacity.ToString("0.0")
        MD_EntnahmeWH2.Text = AddData2.OutputCapacity.ToString("0.0")
        MD_Betriebsminuten2.Text = AdiData2.P16_OperationTime
        MD_Motorlaufzeit2.Text = AddData2.MotorRuntime
        MD_HoeheA1_2.Text = AddData2.AboveGroundLevelA1.ToString("0.0")
        MD_HoeheA2_2.Text = AddData2.AltitudeStart.ToString("0.0")
        MD_HoeheA3_2.Text = AddData2.AboveGroundLevelA3.ToString("0.0")
        MD_Groundspeed_2.Text = AddData2.Groundspeed.ToString("0.0")
        ' Shows the magnitude of the acceleration vector, sqrt(Gx²+Gy²+Gz²), scaled by
        ' AdiDurationMax; for Gx 3, Gy 4, Gz 0 the magnitude before scaling is 5.
        MD_Acc.Level2 = Sqrt(AddData2.Gx * AddData2.Gx + AddData2.Gy * AddData2.Gy + AddData2.Gz * AddData2.Gz) / AdiDurationMax

        ' Each warning and error word is shown as eight hex digits with leading zeros, so 255
        ' becomes "000000FF", matching the "00000000" that ResetAdiView writes.
        MD_WarnPi300_2.Text = String.Format("{0:X8}", AdiData2.WarnwordMC300)
        MD_ErrorPi300_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordMC300)
        MD_ErrorBms01_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms01)
        MD_ErrorBms02_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms02)
        MD_ErrorBms03_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms03)
        MD_ErrorBms04_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms04)
        MD_ErrorBms05_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms05)
        MD_ErrorBms06_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms06)
        MD_ErrorBms07_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms07)
        MD_ErrorBms08_2.Text = String.Format("{0:X8}", AdiData2.ErrorwordBms08)
        MD_TMotor1_2.Text = AdiData2.Temp1Motor
        MD_TMotor2_2.Text = AdiData2.Temp2Motor
        MD_TMotorCalc_2.Text = AdiData2.TempMotorCalc
        MD_TMC300_1_2.Text = AdiData2.TempSteller1
        MD_TMC300_2_2.Text = AdiData2.TempSteller2
        ' Torque sensor reading with offset removed and factor applied, shown as a positive
        ' number: P22 520, offset 500, factor 0.1 gives 2.0, and P22 480 also gives 2.0.
        MD_P22_1.Text = Abs((AdiData2.P22_TorqueSensor - VisSettings.TsOffset) * VisSettings.TsFactor).ToString("0.0")

        ' Status bits light green when set; SelectStatusColor turns each bit and colour name into
        ' the indicator state.
        MD_Freigabe.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit00_Enable, "Green")
        MD_Fernsteuerung.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit01_RemoteControl, "Green")
        MD_TasteGruen.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit02_Button, "Green")
        MD_Bit3.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit03_Reverse, "Green")
        MD_Lifebit.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit04_Livebit, "Green")
        MD_Reduce.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit05_BmsLimit, "Green")
        MD_Bit6.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit06_StatusPinF3, "Green")
        MD_Bit7.Status2 = SelectStatusColor(AdiData2.StatusBits.Bit07_StatusPinF4, "Green")

        ' Error bits use red, so faults stand out from the green status row above.
        MD_Unterspannung.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit00_LowVoltage, "Red")
        MD_UebertempSteller.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit01_OvertempAmp, "Red")
        MD_UebertempMotor.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit02_OvertempDrive, "Red")
        MD_UebertempAkku.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit03_OvertempAccu, "Red")
        MD_Ueberstrom.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit04_Overcurrent, "Red")
        MD_Abschaltung.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit05_ShutOff, "Red")
        MD_FreigabeExtern.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit06_EnableExternal, "Red")
        MD_PotiNichtAufMin.Status2 = SelectStatusColor(AdiData2.ErrorBits.Bit07_ThrottleNotAtMin, "Red")

        ' EffValueEff2, EffValuePf2 and EffValueMepp2 are computed elsewhere; with efficiency
        ' disabled the gauges show fixed zeros instead of stale values.
        If VisSettings.EnableEfficiency = True Then
            MD_Eff.Level2 = EffValueEff2.ToString("0.0")
            MD_Pf.Level2 = EffValuePf2.ToString("0.0")
            MD_MEPP.Level2 = Math.Round(EffValueMepp2).ToString
        Else
            MD_Eff.Level2 = "0.0"
            MD_Pf.Level2 = "0.0"
            MD_MEPP.Level2 = "0"
        End If

        ' GPS labels change only when a GPS object exists and has a non-empty latitude; otherwise
        ' the previous position stays on screen.
        If AdiGpsData2 IsNot Nothing Then
            If AdiGpsData2.GpsLat <> "" Then
                MD_GpsLat2.Text = AdiGpsData2.GpsLat
                MD_GpsLon2.Text = AdiGpsData2.GpsLon
                MD_GpsHmsl2.Text = AdiGpsData2.GpsHmsl
                MD_GpsTimestamp2.Text = AdiGpsData2.GpsTimestamp
            End If
        End If

        'adi request control data if no request actually running
        If TraceExists = True Then
            ' Controller setpoints are copied back only while a trace exists and neither
            ' communication channel is busy, so values being sent are not overwritten.
            If AdiCom.ComActive = False AndAlso AdiCom2.ComActive = False Then
                If Not CData Is Nothing Then
                    tboxAdiRpm.Text = CData.McSetpoint
                    ' Setting a trackbar's Value in code does not raise its Scroll event, so these
                    ' copies do not trigger SetAdiReferenceManual.
                    tbAdiRpm.Value = CData.McSetpoint
                    tboxAdiTorque.Text = CData.McTorque
                    tbAdiTorque.Value = CData.McTorque
                    tBoxAdiValue1.Text = CData.McValue1
                    tbAdiValue1.Value = CData.McValue1
                    tBoxAdiValue2.Text = CData.McValue2
                    tbAdiValue2.Value = CData.McValue2
                    tBoxAdiValue3.Text = CData.McValue3
                    tbAdiValue3.Value = CData.McValue3
                    tBoxAdiValue4.Text = CData.McValue4
                    tbAdiValue4.Value = CData.McValue4
                End If

            End If
        End If

        ' The trace counter label follows the language flag and is refreshed only while a trace is
        ' running.
        If TraceActive Then
            If LanguageUS = False Then
                lblTrace.Text = "Trace läuft - " + TraceCounter.ToString
            Else
                lblTrace.Text = "Trace running - " + TraceCounter.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns both channels' displays, the setpoint controls and the GPS labels to zero or blank,
    ''' then clears AdiViewInProgress.
    ''' </summary>
    Private Sub ResetAdiView()
        ' Logs the calling thread's name to help tell which thread asked for the reset.
        Debug.WriteLine("ResetAdiView from:" + Thread.CurrentThread.Name)
        ' Skips all work unless UpdateADI2 has run since the last reset, so repeated calls cost
        ' nothing.
        If AdiViewInProgress = True Then
            tboxAdiRpm.Text = 0
            tbAdiRpm.Value = 0
            tboxAdiTorque.Text = 0
            tbAdiTorque.Value = 0
            tBoxAdiValue1.Text = 0
            tbAdiValue1.Value = 0
            tBoxAdiValue2.Text = 0
            tbAdiValue2.Value = 0
            tBoxAdiValue3.Text = 0
            tbAdiValue3.Value = 0
            tBoxAdiValue4.Text = 0
            tbAdiValue4.Value = 0
            MD_Sollwert.Level = 0.0
            MD_Spannung.Level = 0.0
            MD_Strom.Level = 0.0
            MD_StromM.Level = 0.0
            MD_Moment1.Level = 0.0
            MD_Leistung.Level = 0.0
            MD_Drehzahl.Level = 0.0
            lblDrehzahl.Text = "0"
            lblAdiTorque.Text = "0"
            MD_TempAkku.Level = 0.0
            MD_TempMotor.Level = 0.0
            MD_TempFC.Level = 0.0
            MD_Variometer.Level = 0.0
            MD_Potiwert.Level = 0.0
            MD_BmsStatuswort.Text = "0.0"
            MD_EntnahmeAH.Text = "0.0"
            MD_EntnahmeWH.Text = "0.0"
            MD_Betriebsminuten.Text = "0.0"
            MD_Motorlaufzeit.Text = "0.0"
            MD_HoeheA1.Text = "0.0"
            MD_HoeheA2.Text = "0.0"
            MD_HoeheA3.Text = "0.0"
            MD_Groundspeed.Text = "0.0"
            MD_Acc.Level = 0.0
            MD_WarnPi300.Text = "00000000"
            MD_ErrorPi300.Text = "00000000"
            MD_ErrorBms01.Text = "00000000"
            MD_ErrorBms02.Text = "00000000"
            MD_ErrorBms03.Text = "00000000"
            MD_ErrorBms04.Text = "00000000"
            MD_ErrorBms05.Text = "00000000"
            MD_ErrorBms06.Text = "00000000"
            MD_ErrorBms07.Text = "00000000"
            MD_ErrorBms08.Text = "00000000"
            MD_TMotor1.Text = "0"
            MD_TMotor2.Text = "0"
            MD_TMotorCalc.Text = "0"
            MD_TMC300_1.Text = "0"
            MD_TMC300_2.Text = "0"
            MD_P22.Text = "0.0"

            ' Indicator lamps go to Off rather than to their red or green state, so no bit looks
            ' set after a reset.
            MD_Freigabe.Status = Indikator.EStatus.Off
            MD_Fernsteuerung.Status = Indikator.EStatus.Off
            MD_TasteGruen.Status = Indikator.EStatus.Off
            MD_Bit3.Status = Indikator.EStatus.Off
            MD_Lifebit.Status = Indikator.EStatus.Off
            MD_Reduce.Status = Indikator.EStatus.Off
            MD_Bit6.Status = Indikator.EStatus.Off
            MD_Bit7.Status = Indikator.EStatus.Off

            MD_Unterspannung.Status = Indikator.EStatus.Off
            MD_UebertempSteller.Status = Indikator.EStatus.Off
            MD_UebertempMotor.Status = Indikator.EStatus.Off
            MD_UebertempAkku.Status = Indikator.EStatus.Off
            MD_Ueberstrom.Status = Indikator.EStatus.Off
            MD_Abschaltung.Status = Indikator.EStatus.Off
            MD_FreigabeExtern.Status = Indikator.EStatus.Off
            MD_PotiNichtAufMin.Status = Indikator.EStatus.Off

            MD_Eff.Level = 0.0
            MD_Pf.Level = 0.0
            MD_MEPP.Level = 0.0

            MD_GpsLat.Text = ""
            MD_GpsLon.Text = ""
            MD_GpsHmsl.Text = ""
            MD_GpsTimestamp.Text = ""

            ' From here on the second-channel values are cleared, matching the fields UpdateADI2
            ' writes.
            MD_Sollwert.Level2 = 0.0
            MD_Spannung.Level2 = 0.0
            MD_Strom.Level2 = 0.0
            MD_StromM.Level2 = 0.0
            MD_Moment1.Level2 = 0.0
            MD_Leistung.Level2 = 0.0
            MD_Drehzahl.Level2 = 0.0
            MD_TempAkku.Level2 = 0.0
            MD_TempMotor.Level2 = 0.0
            MD_TempFC.Level2 = 0.0
            MD_Variometer.Level2 = 0.0
            MD_Potiwert.Level2 = 0.0
            MD_BmsStatuswort.Text = "0"
            MD_EntnahmeAH.Text = "0.0"
            MD_EntnahmeWH.Text = "0.0"
            MD_Betriebsminuten.Text = "0"
            MD_Motorlaufzeit.Text = "0"
            MD_HoeheA1.Text = "0.0"
            MD_HoeheA2.Text = "0.0"
            MD_HoeheA3.Text = "0.0"
            MD_Betriebsminuten2.Text = "0"
            MD_BmsStatuswort2.Text = "0"
            MD_EntnahmeAH2.Text = "0.0"
            MD_EntnahmeWH2.Text = "0.0"
            MD_Motorlaufzeit2.Text = "0"
            MD_HoeheA1_2.Text = "0.0"
            MD_HoeheA2_2.Text = "0.0"
            MD_HoeheA3_2.Text = "0.0"
            MD_Groundspeed_2.Text = "0.0"
            MD_Acc.Level2 = 0.0

            MD_WarnPi300_2.Text = "00000000"
            MD_ErrorPi300_2.Text = "00000000"
            MD_ErrorBms01_2.Text = "00000000"
            MD_ErrorBms02_2.Text = "00000000"
            MD_ErrorBms03_2.Text = "00000000"
            MD_ErrorBms04_2.Text = "00000000"
            MD_ErrorBms05_2.Text = "00000000"
            MD_ErrorBms06_2.Text = "00000000"
            MD_ErrorBms07_2.Text = "00000000"
            MD_ErrorBms08_2.Text = "00000000"
            MD_TMotor1_2.Text = "0"
            MD_TMotor2_2.Text = "0"
            MD_TMotorCalc_2.Text = "0"
            MD_TMC300_1_2.Text = "0"
            MD_TMC300_2_2.Text = "0"
            MD_P22_1.Text = "0.0"

            MD_Freigabe.Status2 = Indikator.EStatus.Off
            MD_Fernsteuerung.Status2 = Indikator.EStatus.Off
            MD_TasteGruen.Status2 = Indikator.EStatus.Off
            MD_Bit3.Status2 = Indikator.EStatus.Off
            MD_Lifebit.Status2 = Indikator.EStatus.Off
            MD_Reduce.Status2 = Indikator.EStatus.Off
            MD_Bit6.Status2 = Indikator.EStatus.Off
            MD_Bit7.Status2 = Indikator.EStatus.Off

            MD_Unterspannung.Status2 = Indikator.EStatus.Off
            MD_UebertempSteller.Status2 = Indikator.EStatus.Off
            MD_UebertempMotor.Status2 = Indikator.EStatus.Off
            MD_UebertempAkku.Status2 = Indikator.EStatus.Off
            MD_Ueberstrom.Status2 = Indikator.EStatus.Off
            MD_Abschaltung.Status2 = Indikator.EStatus.Off
            MD_FreigabeExtern.Status2 = Indikator.EStatus.Off
            MD_PotiNichtAufMin.Status2 = Indikator.EStatus.Off

            MD_Eff.Level2 = 0.0
            MD_Pf.Level2 = 0.0
            MD_MEPP.Level2 = 0.0

            MD_GpsLat2.Text = ""
            MD_GpsLon2.Text = ""
            MD_GpsHmsl2.Text = ""
            MD_GpsTimestamp2.Text = ""

            ' Clearing the flag makes later resets do nothing until the next UpdateADI2.
            AdiViewInProgress = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Holds the three derived values passed between the two CalcEfficiencyValues overloads; a new
    ''' instance starts with all three at zero.
    ''' </summary>
    Private Structure EfficiencyData
        Implements IDisposable
        Dim Efficiency As Double
        Dim PowerFactor As Double
        Dim MEPP As Double

        ''' <summary>
        ''' Dispose does nothing; the structure holds only doubles.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Structure

    ''' <summary>
    ''' Averages efficiency, power factor and MEPP over the last EffFilter trace samples of one
    ''' channel, ending at traceIndex, and records the newest sample's data in AdiTestData.
    ''' </summary>
    Private Function CalcEfficiencyValues(ByVal traceIndex As Integer, ChannelNr As Integer) As EfficiencyData
        Dim effdat As New EfficiencyData
        Dim sumEfficiency As Double
        Dim sumPowerFactor As Double
        Dim sumMepp As Double
        Dim mdata As EfficiencyData
        ' Gets replaced by each GetData result; ChannelNr selects that sample's entry.
        Dim _cData() As AdiChannelData = {Nothing, Nothing, Nothing}
        Dim efffilter As Object

        ' The window walks backwards over EffFilter samples ending at traceIndex. Example:
        ' traceIndex 10 and EffFilter 4 visit 10, 9, 8, 7. With EffFilter 0 the loop never runs
        ' and the result is all zeros. Positions before the start of the trace add zeros.
        For i = traceIndex To traceIndex - (VisSettings.EffFilter - 1) Step -1
            If i >= 0 Then
                ' Each trace position returns one entry per channel; a channel without data at
                ' that position is Nothing.
                _cData = AdiTraceData.GetData(i)
                If Not _cData(ChannelNr) Is Nothing Then
                    mdata = CalcEfficiencyValues(_cData(ChannelNr).AdiData)
                    ' Only the newest sample in the window, the one at traceIndex, is kept in
                    ' AdiTestData.
                    If i = traceIndex Then AdiTestData = _cData(ChannelNr).AdiData
                Else
                    ' A missing channel sample adds zeros but still counts in the divisor;
                    ' efficiencies 80, 82, missing, 84 with EffFilter 4 average to 61.5.
                    mdata.Efficiency = 0.0
                    mdata.PowerFactor = 0.0
                    mdata.MEPP = 0.0
                End If
                sumEfficiency += +mdata.Efficiency
                sumPowerFactor += +mdata.PowerFactor
                sumMepp += +mdata.MEPP
            End If
        Next

        ' The divisor is the configured window size, not the number of samples found, and a window
        ' of 0 is turned into 1 to avoid dividing by zero.
        efffilter = CType(VisSettings.EffFilter, Double)
        If efffilter = 0 Then efffilter = 1.0
        effdat.Efficiency = sumEfficiency / efffilter
        effdat.PowerFactor = sumPowerFactor / efffilter
        effdat.MEPP = sumMepp / efffilter

        Return effdat
    End Function

    ''' <summary>
    ''' Derives efficiency, power factor and MEPP in percent-style units from one sample, and clamps
    ''' every result at zero from below.
    ''' </summary>
    Private Function CalcEfficiencyValues(ByVal data As AdiData) As EfficiencyData
        Dim eff As New EfficiencyData
        Dim _torque As Double

        ' Torque source is picked by the TorqueSelect name: "Torque_c" uses motor current times
        ' kt, "Torque_mr" and "Torque_ml" use the sensor with opposite sign, and any other name
        ' leaves torque at zero.
        If VisSettings.TorqueSelect = "Torque_c" Then _torque = data.P14_MotorCurrent * kt
        ' A sensor factor of 0 forces torque to zero for every selection, including "Torque_c".
        If VisSettings.TsFactor <> 0 Then
            If VisSettings.TorqueSelect = "Torque_mr" Then _torque = (VisSettings.TsOffset - data.P22_TorqueSensor) * VisSettings.TsFactor
            If VisSettings.TorqueSelect = "Torque_ml" Then _torque = (data.P22_TorqueSensor - VisSettings.TsOffset) * VisSettings.TsFactor
        Else
            _torque = 0
        End If

        Dim eeff, epf As Double
        Dim power_el, power_el_eff As Double
        Dim power_mech As Double
        Dim power_mepp As Double

        ' Mechanical power is torque times rpm divided by 9.552; torque 2 at 3000 rpm gives about
        ' 628.1.
        power_mech = _torque * data.P09_MotorRpm / 9.552
        ' Efficiency is computed only when electrical input power is positive; with 628.1
        ' mechanical and 50 V by 15 A (750) it is about 83.8%.
        If data.P07_McLinkVoltage * data.P08_BatteryCurrent > 0 Then
            eeff = power_mech / (data.P07_McLinkVoltage * data.P08_BatteryCurrent) * 100
        Else
            eeff = 0
        End If

        power_el = data.P07_McLinkVoltage * data.P08_BatteryCurrent
        ' The reference power scales voltage times motor current by the PWM duty as a fraction of
        ' AdiDurationMax; at full duty, 50 V and 20 A give 1000.
        power_el_eff = data.P07_McLinkVoltage * data.P14_MotorCurrent * (data.P06_PwmValue / AdiDurationMax)

        ' MEPP is rpm cubed over electrical power: 3000 rpm and 750 give 3.6e7 before the divisor.
        If power_el <> 0 Then
            power_mepp = data.P09_MotorRpm ^ 3 / power_el
        Else
            power_mepp = 0
        End If

        ' Power factor compares battery power with the reference power: 750 over 1000 gives 75%.
        If power_el_eff <> 0 Then
            epf = power_el / power_el_eff * 100
        Else
            epf = 0
        End If

        ' The divisor test uses CULng, so a setting that rounds to zero, such as 0.3, leaves MEPP
        ' undivided; with 1e6 the 3.6e7 example becomes 36.
        If CULng(VisSettings.MeppDivisor) <> 0 Then eff.MEPP = power_mepp / VisSettings.MeppDivisor Else eff.MEPP = power_mepp

        ' Negative results, for example from reversed current or torque, are shown as zero.
        If eff.MEPP < 0 Then eff.MEPP = 0

        eff.Efficiency = eeff

        If eff.Efficiency < 0 Then eff.Efficiency = 0

        eff.PowerFactor = epf
        If eff.PowerFactor < 0 Then eff.PowerFactor = 0

        Return eff
    End Function

#End Region

#Region "ADI Sollwert"

    ''' <summary>
    ''' Moving the trackbar writes its value into the text box and sends the new reference only when
    ''' the two differ, so an unchanged position does not resend.
    ''' </summary>
    Private Sub tbAdiRpm_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdiRpm.Scroll
        If tboxAdiRpm.Text <> tbAdiRpm.Value.ToString Then
            tboxAdiRpm.Text = tbAdiRpm.Value.ToString
            SetAdiReferenceManual()
        End If
    End Sub

    ''' <summary>
    ''' Applies typed rpm only if it parses as an integer between 0 and AdiSetpointMax; other text
    ''' stays in the box and the trackbar keeps its old value.
    ''' </summary>
    Private Sub tboxAdiRpm_Leave(sender As Object, e As EventArgs) Handles tboxAdiRpm.Leave
        Dim x As Integer
        If tbAdiRpm.Value.ToString <> tboxAdiRpm.Text Then
            If Integer.TryParse(tboxAdiRpm.Text, x) Then
                If x >= 0 AndAlso x <= AdiSetpointMax Then
                    tbAdiRpm.Value = tboxAdiRpm.Text : SetAdiReferenceManual()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the trackbar, which fires this box's Leave handler and so applies the
    ''' typed value.
    ''' </summary>
    Private Sub tboxAdiRpm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tboxAdiRpm.KeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = tbAdiRpm
    End Sub

    ''' <summary>
    ''' Same sync as the rpm trackbar, for the torque reference.
    ''' </summary>
    Private Sub tbAdiTorque_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdiTorque.Scroll
        If tboxAdiTorque.Text <> tbAdiTorque.Value.ToString Then
            tboxAdiTorque.Text = tbAdiTorque.Value.ToString
            SetAdiReferenceManual()
        End If
    End Sub

    ''' <summary>
    ''' Torque input accepts integers from 0 to 100; anything else is ignored without an error mark.
    ''' </summary>
    Private Sub tboxAdiTorque_Leave(sender As Object, e As EventArgs) Handles tboxAdiTorque.Leave
        Dim x As Integer
        If tbAdiTorque.Value.ToString <> tboxAdiTorque.Text Then
            If Integer.TryParse(tboxAdiTorque.Text, x) Then
                If x >= 0 AndAlso x <= 100 Then
                    tbAdiTorque.Value = tboxAdiTorque.Text : SetAdiReferenceManual()
                End If
            End If
        End If
    End Sub

    Private Sub tboxAdiTorque_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tboxAdiTorque.KeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = tbAdiTorque
    End Sub

    ''' <summary>
    ''' Enter moves focus to the trackbar, which triggers Leave and applies the value.
    ''' </summary>
    Private Sub tBoxAdiValue1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tBoxAdiValue1.KeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = tbAdiValue1
    End Sub

    ''' <summary>
    ''' Accepts integers from 0 to 100 and pushes them to the trackbar and the reference; the Value2
    ''' to Value4 handlers below follow the same pattern.
    ''' </summary>
    Private Sub tBoxAdiValue1_Leave(sender As Object, e As EventArgs) Handles tBoxAdiValue1.Leave
        Dim x As Integer
        If tbAdiValue1.Value.ToString <> tBoxAdiValue1.Text Then
            If Integer.TryParse(tBoxAdiValue1.Text, x) Then
                If x >= 0 AndAlso x <= 100 Then
                    tbAdiValue1.Value = tBoxAdiValue1.Text : SetAdiReferenceManual()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the trackbar position into its text box and sends the reference only when they
    ''' differ.
    ''' </summary>
    Private Sub tbAdiValue1_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdiValue1.Scroll
        If tBoxAdiValue1.Text <> tbAdiValue1.Value.ToString Then
            tBoxAdiValue1.Text = tbAdiValue1.Value.ToString
            SetAdiReferenceManual()
        End If
    End Sub

    Private Sub tBoxAdiValue2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tBoxAdiValue2.KeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = tbAdiValue2
    End Sub

    Private Sub tBoxAdiValue2_Leave(sender As Object, e As EventArgs) Handles tBoxAdiValue2.Leave
        Dim x As Integer
        If tbAdiValue2.Value.ToString <> tBoxAdiValue2.Text Then
            If Integer.TryParse(tBoxAdiValue2.Text, x) Then
                If x >= 0 AndAlso x <= 100 Then
                    tbAdiValue2.Value = tBoxAdiValue2.Text : SetAdiReferenceManual()
                End If
            End If
        End If
    End Sub

    Private Sub tbAdiValue2_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdiValue2.Scroll
        If tBoxAdiValue2.Text <> tbAdiValue2.Value.ToString Then
            tBoxAdiValue2.Text = tbAdiValue2.Value.ToString
            SetAdiReferenceManual()
        End If
    End Sub

    Private Sub tBoxAdiValue3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tBoxAdiValue3.KeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = tbAdiValue3
    End Sub

    Private Sub tBoxAdiValue3_Leave(sender As Object, e As EventArgs) Handles tBoxAdiValue3.Leave
        Dim x As Integer
        If tbAdiValue3.Value.ToString <> tBoxAdiValue3.Text Then
            If Integer.TryParse(tBoxAdiValue3.Text, x) Then
                If x >= 0 AndAlso x <= 100 Then
                    tbAdiValue3.Value = tBoxAdiValue3.Text : SetAdiReferenceManual()
                End If
            End If
        End If
    End Sub

    Private Sub tbAdiValue3_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdiValue3.Scroll
        If tBoxAdiValue3.Text <> tbAdiValue3.Value.ToString Then
            tBoxAdiValue3.Text = tbAdiValue3.Value.ToString
            SetAdiReferenceManual()
        End If
    End Sub

    Private Sub tBoxAdiValue4_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tBoxAdiValue4.KeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = tbAdiValue4
    End Sub

    Private Sub tBoxAdiValue4_Leave(sender As Object, e As EventArgs) Handles tBoxAdiValue4.Leave
        Dim x As Integer
        If tbAdiValue4.Value.ToString <> tBoxAdiValue4.Text Then
            If Integer.TryParse(tBoxAdiValue4.Text, x) Then
                If x >= 0 AndAlso x <= 100 Then
                    tbAdiValue4.Value = tBoxAdiValue4.Text : SetAdiReferenceManual()
                End If
            End If
        End If
    End Sub

    Private Sub tbAdiValue4_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles tbAdiValue4.Scroll
        If tBoxAdiValue4.Text <> tbAdiValue4.Value.ToString Then
            tBoxAdiValue4.Text = tbAdiValue4.Value.ToString
            SetAdiReferenceManual()
        End If
    End Sub

    ''' <summary>
    ''' Rated speed must parse as a number from 10.0 to 20000.0 inclusive; an accepted value is
    ''' stored, the error mark cleared and the calculated reference rebuilt.
    ''' </summary>
    Private Sub tbAdiNenn_Leave(sender As Object, e As EventArgs) Handles tbAdiNenn.Leave
        Dim x As Double
        If Double.TryParse(tbAdiNenn.Text, x) Then
            If x >= 10.0 AndAlso x <= 20000.0 Then
                AdiNenndrehzahl = x
                ErrorProvider1.SetError(tbAdiNenn, "")
                SetAdiReferenceCalc()
            Else
                ' On bad input focus is pulled back to the box and its text selected, so the user
                ' cannot leave until the value is fixed.
                ActiveControl = tbAdiNenn
                ErrorProvider1.SetError(tbAdiNenn, "Value must be >=10.0 and <20000.0")
                tbAdiNenn.SelectAll()
            End If
        Else
            ActiveControl = tbAdiNenn
            ErrorProvider1.SetError(tbAdiNenn, "Value not a number")
            tbAdiNenn.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Clicking selects all text so a new value can be typed over the old one.
    ''' </summary>
    Private Sub tbAdiNenn_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbAdiNenn.MouseClick
        tbAdiNenn.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter clears the active control, which raises Leave and so runs the validation above.
    ''' </summary>
    Private Sub tbAdiNenn_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles tbAdiNenn.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' The exponent is validated the same way as rated speed, then stored in AdiExponent and used
    ''' to rebuild the calculated reference.
    ''' </summary>
    Private Sub tbAdiExp_Leave(sender As Object, e As EventArgs) Handles tbAdiExp.Leave
        Dim x As Double
        If Double.TryParse(tbAdiExp.Text, x) Then
            ' Magnitude must be from 0.01 to 10.0 with either sign, so 0 and small values such as
            ' 0.005 are rejected while -2 is accepted.
            If (x >= 0.01 AndAlso x <= 10.0) Or (x <= -0.01 AndAlso x >= -10.0) Then
                AdiExponent = x
                ErrorProvider1.SetError(tbAdiExp, "")
                SetAdiReferenceCalc()
            Else

                ActiveControl = tbAdiExp
                ErrorProvider1.SetError(tbAdiExp, "Value must be >=-10.0 and <=10.0")
                tbAdiExp.SelectAll()
            End If
        Else

            ActiveControl = tbAdiExp
            ErrorProvider1.SetError(tbAdiExp, "Value not a number")
            tbAdiExp.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Selects all text on click, as the rated speed box does.
    ''' </summary>
    Private Sub tbAdiExp_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbAdiExp.MouseClick
        tbAdiExp.SelectAll()
    End Sub

#End Region

#End Region

End Class
