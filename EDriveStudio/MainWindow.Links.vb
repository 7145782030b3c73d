' Drives two panels of the main form: a battery management (BMS) panel and a motor controller
' panel fed by one or two serial channels. The communication objects raise events, and each
' handler here wraps its UI work in a delegate and runs it on the form's thread with Me.Invoke
' before any control is touched. ConnectADI checks the ports, zeroes every reference and opens the
' channels. Each data event then filters efficiency values, refreshes the view and may store a
' trace sample. Channel 1 paces trace recording through the shared RecordingAdi2Request flag,
' while WaitForFirstComData, TraceActive and AppCloseRequestAdiCom tie connect, data, close and
' shutdown together.
Imports [Shared]
Imports [Shared].Model
Imports Portable.Licensing
Imports VisualControlls

Partial Public Class MainWindow
    Inherits System.Windows.Forms.Form


#Region " BMS View "


    ''' <summary>
    ''' Puts every BMS control back into a neutral state without reading BmsData, so it works with
    ''' no connection. Gauges go to zero, balancing, status and error indicators all go to Red, and
    ''' text fields go to "0" or "0.0".
    ''' </summary>
    Private Sub ResetBmsView()

        BMS_U_Pack.Level = 0                        ' Gesamtspannung "Pack"

        BMS_U_Vor.Level = 0

        BMS_U_Z1.Level = 0                          ' Zelle 1
        BMS_U_Z2.Level = 0                          ' Zelle 2
        BMS_U_Z3.Level = 0                          ' Zelle 3
        BMS_U_Z4.Level = 0                          ' Zelle 4
        BMS_U_Z5.Level = 0                          ' Zelle 5
        BMS_U_Z6.Level = 0                          ' Zelle 6
        BMS_U_Z7.Level = 0                          ' Zelle 7
        BMS_U_Z8.Level = 0                          ' Zelle 8
        BMS_U_Z9.Level = 0                          ' Zelle 9
        BMS_U_Z10.Level = 0                         ' Zelle 10
        BMS_U_Z11.Level = 0                         ' Zelle 11
        BMS_U_Z12.Level = 0                         ' Zelle 12
        BMS_U_Z13.Level = 0                         ' Zelle 13
        BMS_U_Z14.Level = 0                         ' Zelle 14
        BMS_U_Z15.Level = 0                         ' Zelle 15
        BMS_U_Z16.Level = 0                         ' Zelle 16
        BMS_U_Z17.Level = 0                         ' Zelle 17
        BMS_U_Z18.Level = 0                         ' Zelle 18
        ' The A1 to A5 temperature gauges reset to their own MinLevel rather than 0, so a scale
        ' whose minimum is above zero still gets a value inside its range.
        BMS_T_A1.Level = BMS_T_A1.MinLevel          ' Temperatur A1
        BMS_T_A2.Level = BMS_T_A2.MinLevel          ' Temperatur A2
        BMS_T_A3.Level = BMS_T_A3.MinLevel          ' Temperatur A3
        BMS_T_A4.Level = BMS_T_A4.MinLevel          ' Temperatur A4
        BMS_T_A5.Level = BMS_T_A5.MinLevel          ' Temperatur A5
        BMS_T_PS.Level = 0                          ' Temperatur im PowerSplitter
        BMS_T_C.Level = 0                           ' Temperatur C *Neu
        BMS_T_C1.Level = 0                          ' Temperatur C1
        BMS_T_C2.Level = 0                          ' Temperatur C2
        BMS_I_d.Level = 0                           ' Strom entladen (discharge)
        BMS_I_c.Level = 0                           ' Strom laden (charge)

        BMS_C.Level = 0                             ' Aktuelle Restladung[Ah]
        BMS_C100.Level = 0                          ' Ursprüngliche Ladung [Ah]
        BMS_E.Level = 0                             ' Energieinhalt[kWh]
        BMS_SOH.Level = 0                           ' Ladungszustand in Prozent

        ' Red is the reset state for every balancing, status and error indicator in this routine,
        ' not only for the balancing lamps.
        BMS_Bal_Z01.Status = Indikator.EStatus.Red  ' Balancing Zelle 1
        BMS_Bal_Z02.Status = Indikator.EStatus.Red  ' Balancing Zelle 2
        BMS_Bal_Z03.Status = Indikator.EStatus.Red  ' Balancing Zelle 3
        BMS_Bal_Z04.Status = Indikator.EStatus.Red  ' Balancing Zelle 4
        BMS_Bal_Z05.Status = Indikator.EStatus.Red  ' Balancing Zelle 5
        BMS_Bal_Z06.Status = Indikator.EStatus.Red  ' Balancing Zelle 6
        BMS_Bal_Z07.Status = Indikator.EStatus.Red  ' Balancing Zelle 7
        BMS_Bal_Z08.Status = Indikator.EStatus.Red  ' Balancing Zelle 8
        BMS_Bal_Z09.Status = Indikator.EStatus.Red  ' Balancing Zelle 9
        BMS_Bal_Z10.Status = Indikator.EStatus.Red  ' Balancing Zelle 10
        BMS_Bal_Z11.Status = Indikator.EStatus.Red  ' Balancing Zelle 11
        BMS_Bal_Z12.Status = Indikator.EStatus.Red  ' Balancing Zelle 12
        BMS_Bal_Z13.Status = Indikator.EStatus.Red  ' Balancing Zelle 13
        BMS_Bal_Z14.Status = Indikator.EStatus.Red  ' Balancing Zelle 14
        BMS_Bal_Z15.Status = Indikator.EStatus.Red  ' Balancing Zelle 15
        BMS_Bal_Z16.Status = Indikator.EStatus.Red  ' Balancing Zelle 16
        BMS_Bal_Z17.Status = Indikator.EStatus.Red  ' Balancing Zelle 17
        BMS_Bal_Z18.Status = Indikator.EStatus.Red  ' Balancing Zelle 18

        ' FastData
        BMS_Serial.Text = "0"                       ' Seriennummer
        BMS_Firmware.Text = "0"                     ' Applikation Versions Nummer
        BMS_D_MinMax.Text = "0"                     ' Spannungsdifferenz der min-max Zellen
        ' Fields for fractional quantities (nominal values, energies) reset to "0.0", while counts
        ' and identifiers reset to "0".
        BMS_C_Nenn.Text = "0.0"                     ' Nenn Kapazität
        BMS_U_Nenn.Text = "0.0"                     ' Nenn Spannung
        BMS_LoadCycles.Text = "0"                   ' Ladezyklen
        BMS_C_Charge.Text = "0"                     ' Ladung [Ah]
        BMS_C_Discharge.Text = "0"                  ' Entladung [Ah]
        BMS_E_Charge.Text = "0.0"                   ' Ladeenergie [kWh]
        BMS_E_Discharge.Text = "0.0"                ' Entladeenergie [kWh]
        BMS_Status_00.Status = Indikator.EStatus.Red    ' Statusbit 00: MainOut
        BMS_Status_01.Status = Indikator.EStatus.Red    ' Statusbit 01: Unterspannung
        BMS_Status_02.Status = Indikator.EStatus.Red    ' Statusbit 02: Überspannung
        BMS_Status_03.Status = Indikator.EStatus.Red    ' Statusbit 03: Überstrom Entladen
        BMS_Status_04.Status = Indikator.EStatus.Red    ' Statusbit 04: Überstrom Laden
        BMS_Status_05.Status = Indikator.EStatus.Red    ' Statusbit 05: Überhitzung
        BMS_Status_06.Status = Indikator.EStatus.Red    ' Statusbit 06: Unterhitzung
        BMS_Status_07.Status = Indikator.EStatus.Red    ' Statusbit 07: Unterhitzung der Pma50 Karte
        BMS_Status_08.Status = Indikator.EStatus.Red    ' Statusbit 08: ADE855 ALARM Bit 1 Status
        BMS_Status_09.Status = Indikator.EStatus.Red    ' Statusbit 09: Kapazität unter kritischen Schwellwert
        BMS_Status_10.Status = Indikator.EStatus.Red    ' Statusbit 10: CheckSumme NV Speicher fehlerhaft
        BMS_Status_11.Status = Indikator.EStatus.Red    ' Statusbit 11: OffsetAutoZero Calibrierung wurde durchgeführt.
        BMS_Status_12.Status = Indikator.EStatus.Red    ' Statusbit 12
        BMS_Status_13.Status = Indikator.EStatus.Red    ' Statusbit 13
        BMS_Status_14.Status = Indikator.EStatus.Red    ' Statusbit 14
        BMS_Status_15.Status = Indikator.EStatus.Red    ' Statusbit 15


        BMS_Error_00.Status = Indikator.EStatus.Red     ' Fehler 00: Checksumme
        BMS_Error_01.Status = Indikator.EStatus.Red     ' Fehler 01: Reset
        BMS_Error_02.Status = Indikator.EStatus.Red     ' Fehler 02: Strommessung
        BMS_Error_03.Status = Indikator.EStatus.Red     ' Fehler 03: Vorladerelais defekt
        BMS_Error_04.Status = Indikator.EStatus.Red     ' Fehler 04: Ladekreis nicht geschlossen
        BMS_Error_05.Status = Indikator.EStatus.Red     ' Fehler 05: Laden nicht möglich
        BMS_Error_06.Status = Indikator.EStatus.Red     ' Fehler 06: Hintenstellung erforderlich
        BMS_Error_07.Status = Indikator.EStatus.Red     ' Fehler 07: Powersplitter defekt
        BMS_Error_08.Status = Indikator.EStatus.Red     ' Fehler 08: Z1
        BMS_Error_09.Status = Indikator.EStatus.Red     ' Fehler 09: Z2
        BMS_Error_10.Status = Indikator.EStatus.Red     ' Fehler 10: Z3
        BMS_Error_11.Status = Indikator.EStatus.Red     ' Fehler 11: Z4
        BMS_Error_12.Status = Indikator.EStatus.Red     ' Fehler 12: Z5
        BMS_Error_13.Status = Indikator.EStatus.Red     ' Fehler 13: Z6
        BMS_Error_14.Status = Indikator.EStatus.Red     ' Fehler 14: Z7
        BMS_Error_15.Status = Indikator.EStatus.Red     ' Fehler 15: Z8
        BMS_Error_16.Status = Indikator.EStatus.Red     ' Fehler 16: Z9
        BMS_Error_17.Status = Indikator.EStatus.Red     ' Fehler 17: Z10
        BMS_Error_18.Status = Indikator.EStatus.Red     ' Fehler 18: Z11
        BMS_Error_19.Status = Indikator.EStatus.Red     ' Fehler 19: Z12
        BMS_Error_20.Status = Indikator.EStatus.Red     ' Fehler 20: Z13
        BMS_Error_21.Status = Indikator.EStatus.Red     ' Fehler 21: Z14
        BMS_Error_22.Status = Indikator.EStatus.Red     ' Fehler 22: Z15
        BMS_Error_23.Status = Indikator.EStatus.Red     ' Fehler 23: Z16
        BMS_Error_24.Status = Indikator.EStatus.Red     ' Fehler 24: Z17
        BMS_Error_25.Status = Indikator.EStatus.Red     ' Fehler 25: Z18
        BMS_Error_26.Status = Indikator.EStatus.Red     ' Fehler 26: A1 und A2 Hi
        BMS_Error_27.Status = Indikator.EStatus.Red     ' Fehler 27: A2 und A5 Hi
        BMS_Error_28.Status = Indikator.EStatus.Red     ' Fehler 28: A1 Hi
        BMS_Error_29.Status = Indikator.EStatus.Red     ' Fehler 29: A2 Hi
        BMS_Error_30.Status = Indikator.EStatus.Red     ' Fehler 30: A3 Hi
        BMS_Error_31.Status = Indikator.EStatus.Red     ' Fehler 31: A4 Hi

        BMS_SK_Betriebsart.Text = "0"
        BMS_SK_Entladen.Text = "0"
        BMS_SK_Laden.Text = "0"

        ' SlowData
        BMS_SlowSpareDint.Text = "0"
        BMS_SlowSpareByte.Text = "0"

    End Sub

#End Region

#Region "BMS com"

    ''' <summary>
    ''' Colors the bar of cell Index by comparing it with the lowest and highest cell indexes in
    ''' BmsData. For example, with U_LowCellIdx = 3 and U_HighCellIdx = 7, cell 3 is DodgerBlue,
    ''' cell 7 is Orange and cell 5 is LimeGreen. If both indexes point at the same cell, the ElseIf
    ''' matches first and that cell is blue.
    ''' </summary>
    Private Function GetBMSVerticalFillColor(Index As Integer) As Drawing.Color
        If (Index <> BmsData.U_LowCellIdx) AndAlso (Index <> BmsData.U_HighCellIdx) Then
            Return Color.LimeGreen
        ElseIf Index = BmsData.U_LowCellIdx Then
            Return Color.DodgerBlue
        Else
            Return Color.Orange
        End If
    End Function

    ''' <summary>
    ''' Runs on the UI thread through AllParaRequestedEvent and does nothing unless BmsComLoggedIn
    ''' is set. It loads the device parameters into the modal dialog and, only when the user
    ''' confirms with OK, sends back just the entries whose edited value differs from the current
    ''' one.
    ''' </summary>
    Private Sub AllParaRequested()
        If BmsComLoggedIn = False Then
            Exit Sub
        End If

        dlgBmsPara.WriteBmsPara(BCom.Para)
        dlgBmsPara.Text = "BMS Parameter"
        If dlgBmsPara.ShowDialog = DialogResult.OK Then
            ' The loop bound comes from BCom.Para, while the dialog's own parameter set is indexed
            ' with the same keys, so both sets must hold at least that many entries.
            Dim Max As Integer = BCom.Para.Para.Count - 1
            For i As Integer = 0 To Max
                If dlgBmsPara.Parameter.Para(CUShort(i)).Current <> dlgBmsPara.Parameter.Para(CUShort(i)).EditValue Then
                    ' The command code is the parameter index offset by 101, so parameter 0 is
                    ' sent as command 101 and parameter 5 as command 106.
                    BCom.SendRequest(CType(i + 101, BMS_Com.Command), CInt(dlgBmsPara.Parameter.Para(CUShort(i)).EditValue))
                    ' The local copy is updated as soon as the request is sent, so the next time
                    ' the dialog opens the entry counts as unchanged. No reply from the device is
                    ' checked here.
                    BCom.Para.Para(CUShort(i)).Current = dlgBmsPara.Parameter.Para(CUShort(i)).EditValue
                End If
            Next
            ' Runs whenever the dialog closes with OK, even when no parameter differed and nothing
            ' was sent.
            BCom.SetNextReadDataSlow()
        End If
    End Sub

    ''' <summary>
    ''' Handles ReadParaOk and is skipped while dlgBmsPara is Nothing, because AllParaRequested
    ''' works on that dialog. Invoke is synchronous and the dialog is modal, so the thread that
    ''' raised the event waits until the user closes it.
    ''' </summary>
    Private Sub AllParaRequestedEvent() Handles BCom.ReadParaOk
        Dim d As AllParaRequestedDelegate = New AllParaRequestedDelegate(AddressOf AllParaRequested)
        If dlgBmsPara IsNot Nothing Then
            Me.Invoke(d)
        End If
    End Sub


    ' Communication Errors
    Private Sub ComError() Handles BCom.ComPortFault
        ' Stops the trace and closes the port first, then clears BmsComActive before
        ' UpdateControls, so the refreshed controls see the disconnected state.
        TraceStop()
        BCom.CloseComPort()
        BmsComActive = False
        UpdateControls()
    End Sub

#End Region

#Region " com ADI "

    ''' <summary>
    ''' Opens the motor controller channels only if the configured port names exist on this machine.
    ''' Before opening, it zeroes all manual references in the UI and in both channel objects.
    ''' </summary>
    Private Sub ConnectADI()
        Dim PortList As String()
        PortList = IO.Ports.SerialPort.GetPortNames()
        ' Aborts when no ports exist, when channel 1's port is missing, or, in dual-channel mode,
        ' when channel 2's port is missing. For example, with ports {COM3} and AdiCom on COM3,
        ' single mode passes, but dual mode with AdiCom2 on COM4 fails.
        If (PortList.Length = 0) Or
                Not (PortList.Contains(AdiCom.ComPort) And ((DualChannel And PortList.Contains(AdiCom2.ComPort)) Or (Not DualChannel))) Then
            ' The error text follows LanguageUS: German when it is False, English when it is True.
            If Not LanguageUS Then
                MessageBox.Show("Die Com-Port Einstellungen sind nicht korrekt!", "Verbinden", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("The com port settings are not correct!", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        ' Assigning the integer 0 to Text relies on implicit conversion and shows "0". Each text
        ' box is zeroed together with its paired track bar.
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

        ' References are zeroed on both channel objects whether or not DualChannel is set.
        AdiCom.SpeedReference = 0
        AdiCom.TorqueReference = 0
        AdiCom.Value1 = 0
        AdiCom.Value2 = 0
        AdiCom.Value3 = 0
        AdiCom.Value4 = 0
        AdiCom2.SpeedReference = 0
        AdiCom2.TorqueReference = 0
        AdiCom2.Value1 = 0
        AdiCom2.Value2 = 0
        AdiCom2.Value3 = 0
        AdiCom2.Value4 = 0

        ' Control is enabled only when the license has the "MotorControl" attribute and the
        ' checkbox is ticked. AndAlso skips reading the checkbox when the license check fails.
        AdiCom.EnableControl = Lic.ValidateLicenseAttibute("MotorControl") AndAlso cbEnableAdiControl.Checked
        AdiCom2.EnableControl = Lic.ValidateLicenseAttibute("MotorControl") AndAlso cbEnableAdiControl.Checked
        ' Set before the ports open, so the first data event on each channel restarts its
        ' moving-mean filters instead of averaging in values from an earlier session.
        WaitForFirstComData = True
        WaitForFirstComData2 = True
        AdiCom.OpenComPort()
        If DualChannel Then
            AdiCom2.OpenComPort()
        End If
    End Sub

    ''' <summary>
    ''' On each channel-1 update, it copies RequestData into AdiData and computes efficiency on the
    ''' raising thread. It then invokes UpdateADI, so the view reads finished values, and finally
    ''' decides whether to store a trace sample.
    ''' </summary>
    Private Sub AdiViewDataChanged() Handles AdiCom.ViewDataChanged
        ' Show new Adi values.

        Dim d As AdiShowViewData = New AdiShowViewData(AddressOf UpdateADI)
        AdiData = AdiCom.RequestData
        If VisSettings.EnableEfficiency = True Then
            Dim e As EfficiencyData = CalcEfficiencyValues(AdiData)
            ' On the first sample after connecting, ClearAndPushNextValue drops the old history
            ' and takes VisSettings.EffFilter as its window argument. CUShort throws if that
            ' setting is negative or above 65535. Every later sample is only pushed.
            If WaitForFirstComData Then
                EffValueEff = MeanCalcEff.ClearAndPushNextValue(e.Efficiency, CUShort(VisSettings.EffFilter))
                EffValuePf = MeanCalcPf.ClearAndPushNextValue(e.PowerFactor, CUShort(VisSettings.EffFilter))
                WaitForFirstComData = False
            Else
                EffValueEff = MeanCalcEff.PushNextValue(e.Efficiency)
                EffValuePf = MeanCalcPf.PushNextValue(e.PowerFactor)
            End If
            ' MEPP bypasses the mean filter and always shows the latest computed value.
            EffValueMepp = e.MEPP
        End If

        ' Invoke blocks until UpdateADI has finished, so the trace step below always runs after
        ' the view has been refreshed.
        Me.Invoke(d)

        ' Channel 1 alone decides when a sample is due. It then sets RecordingAdi2Request so
        ' channel 2 stores exactly one matching sample.
        If TraceActive AndAlso (CheckRecordingInterval(False) = True) Then
            TraceExists = True
            RecordingAdi2Request = True
            ' Takes a snapshot of the references currently held by channel 1 and stores it with
            ' channel id 1 next to the measured data.
            Dim CData As [Shared].Model.ControlData = New [Shared].Model.ControlData
            CData.McSetpoint = AdiCom.SpeedReference
            CData.McTorque = AdiCom.TorqueReference
            CData.McValue1 = AdiCom.Value1
            CData.McValue2 = AdiCom.Value2
            CData.McValue3 = AdiCom.Value3
            CData.McValue4 = AdiCom.Value4
            AdiTraceData.AddData(1, AdiData, CData)
            ' TraceCounter counts samples from both channels, while AdiTraceCounter1 counts only
            ' channel 1. If channel 2 answers every request, 5 paired samples give TraceCounter =
            ' 10.
            TraceCounter += CUInt(1)
            AdiTraceCounter1 += CUInt(1)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the channel-1 handler, but with its own data field, filters and first-sample flag.
    ''' </summary>
    Private Sub AdiViewDataChanged2() Handles AdiCom2.ViewDataChanged
        ' Show new adi values in the window
        Dim d As AdiShowViewData2 = New AdiShowViewData2(AddressOf UpdateADI2)
        AdiData2 = AdiCom2.RequestData
        If VisSettings.EnableEfficiency Then
            Dim e As EfficiencyData = CalcEfficiencyValues(AdiData2)
            If WaitForFirstComData2 Then
                EffValueEff2 = MeanCalcEff2.ClearAndPushNextValue(e.Efficiency, CUShort(VisSettings.EffFilter))
                EffValuePf2 = MeanCalcPf2.ClearAndPushNextValue(e.PowerFactor, CUShort(VisSettings.EffFilter))
                WaitForFirstComData2 = False
            Else
                EffValueEff2 = MeanCalcEff2.PushNextValue(e.Efficiency)
                EffValuePf2 = MeanCalcPf2.PushNextValue(e.PowerFactor)
            End If
            EffValueMepp2 = e.MEPP
        End If

        Me.Invoke(d)

        ' Stores a sample only when channel 1 has requested one, and clears the request so that
        ' request yields a single sample. Extra channel-2 updates are not recorded, and two
        ' channel-1 requests before one channel-2 update still yield only one channel-2 sample.
        If TraceActive = True AndAlso RecordingAdi2Request = True Then
            TraceExists = True
            RecordingAdi2Request = False
            Dim CData As [Shared].Model.ControlData = New [Shared].Model.ControlData
            CData.McSetpoint = AdiCom2.SpeedReference
            CData.McTorque = AdiCom2.TorqueReference
            CData.McValue1 = AdiCom2.Value1
            CData.McValue2 = AdiCom2.Value2
            CData.McValue3 = AdiCom2.Value3
            CData.McValue4 = AdiCom2.Value4
            AdiTraceData.AddData(2, AdiData2, CData)
            TraceCounter += CUInt(1)
            AdiTraceCounter2 += CUInt(1)
        End If
    End Sub

    ''' <summary>
    ''' Both channels' status events end in the same AdiStatusChange, run on the UI thread.
    ''' </summary>
    Private Sub AComPortStatusChanged() Handles AdiCom.StatusChanged
        Dim d As AdiComPortStatusChanged = New AdiComPortStatusChanged(AddressOf AdiStatusChange)
        Me.Invoke(d)
    End Sub

    Private Sub AComPortStatusChanged2() Handles AdiCom2.StatusChanged
        Dim d As AdiComPortStatusChanged2 = New AdiComPortStatusChanged2(AddressOf AdiStatusChange)
        Me.Invoke(d)
    End Sub

    Private Sub AdiStatusChange()
        UpdateControls()
    End Sub

    Private Sub CloseAdiCom()

        AdiCom.CloseComPort()
    End Sub

    Private Sub CloseAdiCom2()

        AdiCom2.CloseComPort()
    End Sub

    ''' <summary>
    ''' Any exception raised by Invoke is discarded. Invoke throws, for example, once the form's
    ''' handle is gone during shutdown.
    ''' </summary>
    Private Sub AdiCom_ComClosed() Handles AdiCom.ComClosed
        Dim d As AComClosed = New AComClosed(AddressOf AppCloseAdiCom)
        Try
            Me.Invoke(d)
        Catch
        End Try
    End Sub

    Private Sub AdiCom2_ComClosed() Handles AdiCom2.ComClosed
        Dim d As AComClosed2 = New AComClosed2(AddressOf AppCloseAdiCom)
        Try
            Me.Invoke(d)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Clears the first-sample flags of both channels, whichever one closed. It closes the form if
    ''' an application close was waiting for the port, and then clears the disconnect request.
    ''' </summary>
    Private Sub AppCloseAdiCom()
        WaitForFirstComData = False
        WaitForFirstComData2 = False
        If AppCloseRequestAdiCom = True Then
            Me.Close()
        End If
        AdiComDisconnectRequest = False
    End Sub

    ''' <summary>
    ''' The view is reset only when no application close is pending, so nothing is invoked on a form
    ''' that is shutting down.
    ''' </summary>
    Private Sub AdiCom_ResetView() Handles AdiCom.ResetView
        Dim d As AdiResetView = New AdiResetView(AddressOf ResetAdiView)
        If AppCloseRequestAdiCom = False Then
            Me.Invoke(d)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and copies the current AdiData and AddData values into gauges, text
    ''' fields and indicators.
    ''' </summary>
    Private Sub UpdateADI()
        ' Darstellung im neuen View

        AdiViewInProgress = True

        MD_Sollwert.Level = CSng(AdiData.P06_PwmValue)
        MD_Spannung.Level = CSng(AdiData.P07_McLinkVoltage)
        MD_Strom.Level = CSng(AdiData.P08_BatteryCurrent)
        MD_StromM.Level = CSng(AdiData.P14_MotorCurrent)
        ' Torque is estimated as motor current times kt; for example, 20 with kt = 0.05 gives 1.0.
        MD_Moment1.Level = CSng(CDbl(AdiData.P14_MotorCurrent) * kt)
        ' Power is battery current times link voltage; for example, 12.5 × 48 gives 600.
        MD_Leistung.Level = CSng(AdiData.P08_BatteryCurrent * AdiData.P07_McLinkVoltage)
        MD_Drehzahl.Level = CSng(AdiData.P09_MotorRpm)
        ' CUInt rounds to the nearest whole number and throws OverflowException on a negative
        ' value.
        lblDrehzahl.Text = CStr(CUInt(AdiData.P09_MotorRpm))

        ' The reference is recalculated only while the rbCalc option is selected.
        If rbCalc.Checked Then
            SetAdiReferenceCalc()
        End If

        MD_TempAkku.Level = CSng(AdiData.P10_TempBattery)
        MD_TempMotor.Level = CSng(AdiData.P11_TempMotor)
        MD_TempFC.Level = CSng(AdiData.P12_TempController)
        MD_Variometer.Level = CSng(AddData.VerticalVelocityIndicator)
        MD_Potiwert.Level = CSng(AdiData.P21_Throttle)

        MD_BmsStatuswort.Text = CStr(CUInt(AdiData.P13_BmsStatusword))
        MD_EntnahmeAH.Text = AdiData.P15_BatteryCapacity.ToString("0.0")
        MD_EntnahmeWH.Text = AddData.OutputCapacity.ToString("0.0")
        MD_Betriebsminuten.Text = CStr(CUInt(AdiData.P16_OperationTime))
        MD_Motorlaufzeit.Text = CStr(CUInt(AddData.MotorRuntime))
        MD_HoeheA1.Text = AddData.AboveGroundLevelA1.ToString("0.0")
        MD_HoeheA2.Text = AddData.AltitudeStart.ToString("0.0")
        MD_HoeheA3.Text = AddData.AboveGroundLevelA3.ToString("0.0")
        MD_Groundspeed.Text = AddData.Groundspeed.ToString("0.0")
        ' The bar shows the magnitude of the acceleration vector divided by AdiDurationMax. For
        ' example, Gx = 0, Gy = 3 and Gz = 4 give a magnitude of 5 before the division.
        MD_Acc.Level = CSng(Math.Sqrt(AddData.Gx * AddData.Gx + AddData.Gy * AddData.Gy + AddData.Gz * AddData.Gz) / AdiDurationMax)

        ' Each word is shown as eight uppercase hex digits with leading zeros, so 255 appears as
        ' 000000FF.
        MD_WarnPi300.Text = String.Format("{0:X8}", AdiData.WarnwordMC300)
        MD_ErrorPi300.Text = String.Format("{0:X8}", AdiData.ErrorwordMC300)
        MD_ErrorBms01.Text = String.Format("{0:X8}", AdiData.ErrorwordBms01)
        MD_ErrorBms02.Text = String.Format("{0:X8}", AdiData.ErrorwordBms02)
        MD_ErrorBms03.Text = String.Format("{0:X8}", AdiData.ErrorwordBms03)
        MD_ErrorBms04.Text = String.Format("{0:X8}", AdiData.ErrorwordBms04)
        MD_ErrorBms05.Text = String.Format("{0:X8}", AdiData.ErrorwordBms05)
        MD_ErrorBms06.Text = String.Format("{0:X8}", AdiData.ErrorwordBms06)
        MD_ErrorBms07.Text = String.Format("{0:X8}", AdiData.ErrorwordBms07)
        MD_ErrorBms08.Text = String.Format("{0:X8}", AdiData.ErrorwordBms08)

        MD_TMotor1.Text = CStr(AdiData.Temp1Motor)
        MD_TMotor2.Text = CStr(AdiData.Temp2Motor)
        MD_TMotorCalc.Text = CStr(AdiData.TempMotorCalc)
        MD_TMC300_1.Text = CStr(AdiData.TempSteller1)
        MD_TMC300_2.Text = CStr(AdiData.TempSteller2)
        ' The torque sensor value is (raw - TsOffset) × TsFactor with the sign dropped. With
        ' offset 500 and factor 0.5, raw 512 gives 6.0 and raw 488 also gives 6.0.
        MD_P22.Text = Math.Abs((AdiData.P22_TorqueSensor - VisSettings.TsOffset) * VisSettings.TsFactor).ToString("0.0")

        ' Status bits pass "Green" as the color name to SelectStatusColor, while the error bits
        ' below pass "Red".
        MD_Freigabe.Status = SelectStatusColor(AdiData.StatusBits.Bit00_Enable, "Green")
        MD_Fernsteuerung.Status = SelectStatusColor(AdiData.StatusBits.Bit01_RemoteControl, "Green")
        MD_TasteGruen.Status = SelectStatusColor(AdiData.StatusBits.Bit02_Button, "Green")
        MD_Bit3.Status = SelectStatusColor(AdiData.StatusBits.Bit03_Reverse, "Green")
        MD_Lifebit.Status = SelectStatusColor(AdiData.StatusBits.Bit04_Livebit, "Green")
        MD_Reduce.Status = SelectStatusColor(AdiData.StatusBits.Bit05_BmsLimit, "Green")
        MD_Bit6.Status = SelectStatusColor(AdiData.StatusBits.Bit06_StatusPinF3, "Green")
        MD_Bit7.Status = SelectStatusColor(AdiData.StatusBits.Bit07_StatusPinF4, "Green")

        MD_Unterspannung.Status = SelectStatusColor(AdiData.ErrorBits.Bit00_LowVoltage, "Red")
        MD_UebertempSteller.Status = SelectStatusColor(AdiData.ErrorBits.Bit01_OvertempAmp, "Red")
        MD_UebertempMotor.Status = SelectStatusColor(AdiData.ErrorBits.Bit02_OvertempDrive, "Red")
        MD_UebertempAkku.Status = SelectStatusColor(AdiData.ErrorBits.Bit03_OvertempAccu, "Red")
        MD_Ueberstrom.Status = SelectStatusColor(AdiData.ErrorBits.Bit04_Overcurrent, "Red")
        MD_Abschaltung.Status = SelectStatusColor(AdiData.ErrorBits.Bit05_ShutOff, "Red")
        MD_FreigabeExtern.Status = SelectStatusColor(AdiData.ErrorBits.Bit06_EnableExternal, "Red")
        MD_PotiNichtAufMin.Status = SelectStatusColor(AdiData.ErrorBits.Bit07_ThrottleNotAtMin, "Red")

        If VisSettings.EnableEfficiency = True Then
            ' The filtered value is formatted to one decimal and parsed back, so the gauge shows
            ' 87.5 for 87.46. Both steps use the current culture.
            MD_Eff.Level = CSng(EffValueEff.ToString("0.0"))
            MD_Pf.Level = CSng(EffValuePf.ToString("0.0"))
            ' Math.Round rounds halves to even by default, so 2.5 becomes 2. With efficiency
            ' disabled, the else branch sets all three gauges to 0.
            MD_MEPP.Level = CSng(Math.Round(EffValueMepp).ToString)
        Else
            MD_Eff.Level = CSng("0.0")
            MD_Pf.Level = CSng("0.0")
            MD_MEPP.Level = CSng("0")
        End If

        ' GPS fields are refreshed only when the object exists and the latitude is non-empty.
        ' Otherwise the previous text stays on screen.
        If AdiGpsData IsNot Nothing Then
            If AdiGpsData.GpsLat <> "" Then
                MD_GpsLat.Text = AdiGpsData.GpsLat
                MD_GpsLon.Text = AdiGpsData.GpsLon
                MD_GpsHmsl.Text = AdiGpsData.GpsHmsl
                MD_GpsTimestamp.Text = AdiGpsData.GpsTimestamp
            End If
        End If

        ' When a trace exists and neither channel is active, the reference controls are filled
        ' from CData instead of keeping the zeros set at connect time.
        If (TraceExists = True) AndAlso (AdiCom.ComActive = False) AndAlso (AdiCom2.ComActive = False) Then
            If CData IsNot Nothing Then
                tboxAdiRpm.Text = CStr(CUInt(CData.McSetpoint))
                tbAdiRpm.Value = CInt(CData.McSetpoint)
                tboxAdiTorque.Text = CStr(CData.McTorque)
                tbAdiTorque.Value = CInt(CData.McTorque)
                tBoxAdiValue1.Text = CStr(CData.McValue1)
                tbAdiValue1.Value = CInt(CData.McValue1)
                tBoxAdiValue2.Text = CStr(CData.McValue2)
                tbAdiValue2.Value = CInt(CData.McValue2)
                tBoxAdiValue3.Text = CStr(CData.McValue3)
                tbAdiValue3.Value = CInt(CData.McValue3)
                tBoxAdiValue4.Text = CStr(CData.McValue4)
                tbAdiValue4.Value = CInt(CData.McValue4)
            End If
        End If

        ' The label shows the combined sample count in the selected language and is left untouched
        ' once the trace stops.
        If TraceActive = True Then
            If LanguageUS = False Then
                lblTrace.Text = "Trace" & " läuft - " & TraceCounter.ToString
            Else
                lblTrace.Text = "Trace running - " & TraceCounter.ToString
            End If
        End If

    End Sub

#End Region


End Class
