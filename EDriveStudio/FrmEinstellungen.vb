' Edits serial-port choices and display settings in a dialog, checking the input as the user
' types. The caller assigns VisSettings before the form loads. Load copies its values into the
' controls and only then sets Loaded, after which every edit is parsed straight back into the same
' VisSettings object. SettingsOk tells whether the port selection is usable, and VisSettingsOk
' whether all display fields parsed and passed their range checks; the OK button follows
' VisSettingsOk. SettingsOk is computed again when the form closes, so the caller can read it
' afterwards.
Imports [Shared].Model

Public Class FrmEinstellungen
    Public Property SettingsOk As Boolean
    Public Property VisSettings As VisuSettings
    Public Property VisSettingsOk As Boolean
    ''' <summary>
    ''' Stays False while Load fills the controls and again once closing begins, so change events
    ''' fired then do not parse half-filled boxes back into VisSettings.
    ''' </summary>
    Private Loaded As Boolean

    ''' <summary>
    ''' With two channels, both ports must be chosen and must differ, so COM3 with COM3 gives False;
    ''' with one channel only the first port matters.
    ''' </summary>
    Private Sub cbPort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbPort.SelectedIndexChanged, cbPort2.SelectedIndexChanged
        If cbDualChannel.Checked Then
            SettingsOk = (cbPort.SelectedItem <> cbPort2.SelectedItem) AndAlso (cbPort.SelectedItem IsNot Nothing) AndAlso (cbPort2.SelectedItem IsNot Nothing)
        Else
            SettingsOk = cbPort.SelectedItem IsNot Nothing
        End If
    End Sub

    Private Sub FrmEinstellungen_Load(sender As Object, e As EventArgs) Handles Me.Load
        If cbDualChannel.Checked Then
            SettingsOk = (cbPort.SelectedItem <> cbPort2.SelectedItem) AndAlso (cbPort.SelectedItem IsNot Nothing) AndAlso (cbPort2.SelectedItem IsNot Nothing)
        Else
            SettingsOk = cbPort.SelectedItem IsNot Nothing
        End If
        ' The boxes are about to be filled from VisSettings itself, so the values start out as
        ' accepted.
        VisSettingsOk = True

        cbPort2.Enabled = cbDualChannel.Checked
        cbBaudrate2.Enabled = cbDualChannel.Checked
        cbDatenbits2.Enabled = cbDualChannel.Checked
        cbStopbits2.Enabled = cbDualChannel.Checked
        cbParitaet2.Enabled = cbDualChannel.Checked

        ' Each assignment below raises a change event, and CheckVisSettings ignores these until
        ' Loaded is set at the end.
        tbAccuCurrentMin.Text = VisSettings.AccuCurrentMin
        tbAccuCurrentMax.Text = VisSettings.AccuCurrentMax
        tbMotorCurrentMin.Text = VisSettings.MotorCurrentMin
        tbMotorCurrentMax.Text = VisSettings.MotorCurrentMax
        tbTorqueMin.Text = VisSettings.TorqueMin
        tbTorqueMax.Text = VisSettings.TorqueMax
        tbPowerMin.Text = VisSettings.PowerMin
        tbPowerMax.Text = VisSettings.PowerMax
        tbSpeedMin.Text = VisSettings.SpeedMin
        tbSpeedMax.Text = VisSettings.SpeedMax
        tbTsOffset.Text = VisSettings.TsOffset
        tbTsFactor.Text = VisSettings.TsFactor
        tbTsUnit.Text = VisSettings.TsUnit
        ' NumericUpDown throws if EffFilter lies outside the control's Minimum to Maximum range.
        nudEffFilter.Value = VisSettings.EffFilter
        tbMeppMin.Text = VisSettings.MeppMin
        tbMeppMax.Text = VisSettings.MeppMax
        tbMeppDivisor.Text = VisSettings.MeppDivisor
        cbTorqueSelect.Text = VisSettings.TorqueSelect
        cbEfficiency.Checked = VisSettings.EnableEfficiency

        Loaded = True
    End Sub

    ''' <summary>
    ''' Only switches the second-channel controls on or off; SettingsOk is not recomputed here,
    ''' which is why FormClosing evaluates it again.
    ''' </summary>
    Private Sub cbDualChannel_CheckedChanged(sender As Object, e As EventArgs) Handles cbDualChannel.CheckedChanged
        cbPort2.Enabled = cbDualChannel.Checked
        cbBaudrate2.Enabled = cbDualChannel.Checked
        cbDatenbits2.Enabled = cbDualChannel.Checked
        cbStopbits2.Enabled = cbDualChannel.Checked
        cbParitaet2.Enabled = cbDualChannel.Checked
    End Sub

    Private Sub CheckVisSettings(sender As Object, e As EventArgs) Handles tbAccuCurrentMin.TextChanged, tbAccuCurrentMax.TextChanged, tbMotorCurrentMin.TextChanged, tbMotorCurrentMax.TextChanged,
        tbTorqueMin.TextChanged, tbTorqueMax.TextChanged, tbPowerMin.TextChanged, tbPowerMax.TextChanged, tbSpeedMin.TextChanged, tbSpeedMax.TextChanged,
        tbTsUnit.TextChanged, tbTsUnit.TabIndexChanged, tbTsOffset.TextChanged, tbTsOffset.TabIndexChanged, tbTsFactor.TextChanged, tbTsFactor.TabIndexChanged,
         tbMeppMin.TextChanged, tbMeppMax.TextChanged, tbMeppDivisor.TextChanged, nudEffFilter.ValueChanged, cbTorqueSelect.SelectedValueChanged
        If Not Loaded Then Return
        ' TryParse writes through to the VisSettings property and stores 0 when parsing fails.
        ' AndAlso stops at the first failed check, so the fields after it keep their old values.
        ' For example, AccuCurrentMin 10 and Max 5 both parse, then 10 < 5 fails and VisSettingsOk
        ' becomes False, while both numbers are already stored in VisSettings.
        VisSettingsOk = Integer.TryParse(tbAccuCurrentMin.Text, VisSettings.AccuCurrentMin) AndAlso
                        Integer.TryParse(tbAccuCurrentMax.Text, VisSettings.AccuCurrentMax) AndAlso
                        Integer.TryParse(tbMotorCurrentMin.Text, VisSettings.MotorCurrentMin) AndAlso
                        Integer.TryParse(tbMotorCurrentMax.Text, VisSettings.MotorCurrentMax) AndAlso
                        Integer.TryParse(tbTorqueMin.Text, VisSettings.TorqueMin) AndAlso
                        Integer.TryParse(tbTorqueMax.Text, VisSettings.TorqueMax) AndAlso
                        Integer.TryParse(tbPowerMin.Text, VisSettings.PowerMin) AndAlso
                        Integer.TryParse(tbPowerMax.Text, VisSettings.PowerMax) AndAlso
                        Integer.TryParse(tbSpeedMin.Text, VisSettings.SpeedMin) AndAlso
                        Integer.TryParse(tbSpeedMax.Text, VisSettings.SpeedMax) AndAlso
                        VisSettings.AccuCurrentMin < VisSettings.AccuCurrentMax AndAlso
                        VisSettings.MotorCurrentMin < VisSettings.MotorCurrentMax AndAlso
                        VisSettings.TorqueMin < VisSettings.TorqueMax AndAlso
                        VisSettings.PowerMin < VisSettings.PowerMax AndAlso
                        VisSettings.SpeedMin < VisSettings.SpeedMax AndAlso
                        Integer.TryParse(tbTsOffset.Text, VisSettings.TsOffset) AndAlso
                        Double.TryParse(tbTsFactor.Text, VisSettings.TsFactor) AndAlso
                        Not String.IsNullOrEmpty(tbTsUnit.Text) AndAlso
                        UInteger.TryParse(tbMeppDivisor.Text, VisSettings.MeppDivisor) AndAlso
                        UInteger.TryParse(tbMeppMin.Text, VisSettings.MeppMin) AndAlso
                        UInteger.TryParse(tbMeppMax.Text, VisSettings.MeppMax) AndAlso
                        VisSettings.MeppMin < VisSettings.MeppMax AndAlso VisSettings.MeppDivisor >= 0 AndAlso VisSettings.MeppDivisor <= 100000000
        ' Any failing check disables OK until the input is valid again.
        btnOk.Enabled = VisSettingsOk
        ' The unit, torque selection and filter are not checked above, so they are copied only
        ' once every numeric check has passed.
        If VisSettingsOk Then
            VisSettings.TsUnit = tbTsUnit.Text
            VisSettings.TorqueSelect = cbTorqueSelect.Text
            VisSettings.EffFilter = nudEffFilter.Value

        End If
    End Sub

    Private Sub FrmEinstellungen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing Loaded stops late change events during teardown from writing into VisSettings.
        ' The port check repeats because switching dual-channel mode does not update SettingsOk.
        Loaded = False
        If cbDualChannel.Checked Then
            SettingsOk = (cbPort.SelectedItem <> cbPort2.SelectedItem) AndAlso (cbPort.SelectedItem IsNot Nothing) AndAlso (cbPort2.SelectedItem IsNot Nothing)
        Else
            SettingsOk = cbPort.SelectedItem IsNot Nothing
        End If
    End Sub

    ''' <summary>
    ''' Unlike the fields in CheckVisSettings, this writes to VisSettings at once, even while Load
    ''' is still filling the controls.
    ''' </summary>
    Private Sub cbEfficiency_CheckedChanged(sender As Object, e As EventArgs) Handles cbEfficiency.CheckedChanged
        If cbEfficiency.Checked Then
            gbAdjustEfficiency.Enabled = True
        Else
            gbAdjustEfficiency.Enabled = False
        End If
        VisSettings.EnableEfficiency = cbEfficiency.Checked
    End Sub

    Private Sub TabPage3_Click(sender As Object, e As EventArgs) Handles TabPage3.Click

    End Sub
End Class
