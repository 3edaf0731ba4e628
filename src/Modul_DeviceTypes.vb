''' <summary>
''' Fills the form Form3 from module-level parameter values, then arranges which controls are shown
''' for the current DeviceTypeLoad and FirmwareVersion. Device_Types_Load puts the stored values
''' into the controls and builds the setpoint range texts from them. Device_Types_Manual does the
''' same layout work but puts fixed defaults into most fields. Both end by setting every field's
''' text colour to black and copying each setting into its _old twin, so other code can compare the
''' current values with the ones loaded. A setting corrected before that copy therefore counts as
''' unchanged.
''' </summary>
Public Module Modul_DeviceTypes

    Public Sub Device_Types_Load()

        ' Assigning NumericUpDown.Value outside the control's Minimum..Maximum throws
        ' ArgumentOutOfRangeException, so the stored WakeUp, Heartbeat and hysteresis values must
        ' fit the limits the controls already have.
        Form3.NumericUpDown_WakeUp.Value = WakeUp
        Form3.NumericUpDown_HeartBeat.Value = Heartbeat
        Form3.NumericUpDown_Hysterese_Temp.Value = HystereseTemp
        Form3.NumericUpDown_Hysterese_Humi.Value = HystereseHumi
        ' With DirectionMode on, the checksum is not a free choice: ChecksumType is forced to True
        ' (CRC8) and the combo is locked. The _old copy is taken later, so this forced value does
        ' not count as a change.
        If DirectionMode = False Then
            Form3.ComboBox_SmartAck.Text = " inactive"
            If ChecksumType = False Then
                Form3.ComboBox_Checksum.Text = " simple checksum"
            ElseIf ChecksumType = True Then
                Form3.ComboBox_Checksum.Text = " CRC8"
            End If

        ElseIf DirectionMode = True Then
            Form3.ComboBox_Checksum.Enabled = False
            Form3.ComboBox_SmartAck.Text = " active"
            Form3.ComboBox_Checksum.Text = " CRC8"
            ChecksumType = True
        End If
        ' The VB And/Or here act on Booleans and evaluate both sides. For example, DeviceTypeLoad
        ' = &H7E with FirmwareVersion = 20 gives (False And True) Or False = False, so the Else
        ' branch runs. Any type other than &H7E/&HFE, or firmware 32 and up, uses the stored
        ' AutoOcc.
        If ((DeviceTypeLoad <> &H7E) And (DeviceTypeLoad <> &HFE)) Or FirmwareVersion >= 32 Then
            If AutoOcc = False Then
                Form3.ComboBox_Auto_OCC.Text = " inactive"
            ElseIf AutoOcc = True Then
                Form3.ComboBox_Auto_OCC.Text = " active"
            End If
        Else
            ' For &H7E/&HFE below firmware 32, AutoOcc is fixed to active, and the combo and its
            ' label are hidden. AutoOcc_old is set too, so this matches the later snapshot.
            Form3.ComboBox_Auto_OCC.Text = " active"
            AutoOcc = True
            AutoOcc_old = True
            Form3.ComboBox_Auto_OCC.Visible = False
            Form3.Label21.Visible = False
        End If

        ' DisplayDelay is assigned directly, so it too must lie within the delay control's limits.
        Form3.NumericUpDown_DSP_Delay.Value = DisplayDelay
        ' In "on after keypress" mode the ON-state choice is hidden. The group box is moved up
        ' into the gap, and DisplayValueAtStateOn is reset to 1 (Setpoint). Before the snapshot is
        ' taken, this reset becomes the loaded value.
        If DisplayState = False Then
            Form3.ComboBox_DSP_State.Text = " on after keypress"
            Form3.ComboBox_DSP_ON_State.Visible = False
            Form3.Label25.Visible = False
            Form3.GroupBox1.Location = New System.Drawing.Point(30, 150)
            DisplayValueAtStateOn = 1
            Form3.ComboBox_DSP_ON_State.Text = " Setpoint"

        ElseIf DisplayState = True Then
            Form3.ComboBox_DSP_State.Text = " always on"

            ' Codes 1 to 4 map to the four list entries. Any other value leaves the combo text as
            ' it was.
            If DisplayValueAtStateOn = 1 Then
                Form3.ComboBox_DSP_ON_State.Text = " Setpoint"
            ElseIf DisplayValueAtStateOn = 2 Then
                Form3.ComboBox_DSP_ON_State.Text = " Temperatur"
            ElseIf DisplayValueAtStateOn = 3 Then
                Form3.ComboBox_DSP_ON_State.Text = " Feuchte"
            ElseIf DisplayValueAtStateOn = 4 Then
                Form3.ComboBox_DSP_ON_State.Text = " Lüfterstufe"
            End If
        End If

        ' DSPToggleValues is a bit field: bit 0 is temperature, bit 1 humidity, bit 2 fan stage.
        ' The shift binds tighter than <>, so each line tests one bit. For example, 5 (binary 101)
        ' checks Temp and Fanstage but not Humi.
        Form3.CheckBox_Temp.Checked = (DSPToggleValues And &H1) <> 0
        Form3.CheckBox_Humi.Checked = (DSPToggleValues And &H2) >> 1 <> 0
        Form3.CheckBox_Fanstage.Checked = (DSPToggleValues And &H4) >> 2 <> 0

        If ShowOCCSymbol = False Then
            Form3.ComboBox_Show_OCC.Text = " inactive"
        ElseIf ShowOCCSymbol = True Then
            Form3.ComboBox_Show_OCC.Text = " active"
        End If

        ' The setpoint texts read the controls' current values. The controls get Basesetpoint and
        ' SetpointCorrection only further below, and a value that changes there rebuilds the texts.
        If SetpointType = False Then
            ' A relative setpoint has no absolute base, so the base field and its text are
            ' disabled.
            Form3.ComboBox_Setpoint_Type.Text = " relative"
            Form3.NumericUpDown_Basesetpoint.Enabled = False
            Form3.SetpointText.Enabled = False
            If TempUnit = False Then
                ' Type &H7D gets a fixed setpoint text at the end of this method, so the computed
                ' text is skipped for it.
                If DeviceTypeLoad <> &H7D Then
                    Form3.SetpointText.Text = CStr(Form3.NumericUpDown_Basesetpoint.Value)
                End If
                ' The relative range is symmetric around zero. A shift of 3 gives "-3.0 ... 3.0".
                ' The °F branch below omits the ".0".
                Form3.TextBox1.Text = "-" + CStr(Form3.NumericUpDown_Setpoint_Shift.Value) + ".0 ... " + CStr(Form3.NumericUpDown_Setpoint_Shift.Value) + ".0"
            Else
                If DeviceTypeLoad <> &H7D Then
                    ' °C to °F as C * 1.8 + 32. A base of 20 shows as 68.
                    Form3.SetpointText.Text = CStr((Form3.NumericUpDown_Basesetpoint.Value * 1.8) + 32)
                End If
                Form3.TextBox1.Text = "-" + CStr(Form3.NumericUpDown_Setpoint_Shift.Value) + " ... " + CStr(Form3.NumericUpDown_Setpoint_Shift.Value)
            End If
        ElseIf SetpointType = True Then
            Form3.ComboBox_Setpoint_Type.Text = " absolute"
            Form3.NumericUpDown_Basesetpoint.Enabled = True
            Form3.SetpointText.Enabled = True
            If TempUnit = False Then
                If DeviceTypeLoad <> &H7D Then
                    Form3.SetpointText.Text = CStr(Form3.NumericUpDown_Basesetpoint.Value)
                End If
                ' The absolute range is base minus shift up to base plus shift. Base 21 with shift
                ' 3 gives "18.0°C  ...  24.0°C".
                Form3.TextBox1.Text = CStr(Form3.NumericUpDown_Basesetpoint.Value - Form3.NumericUpDown_Setpoint_Shift.Value) + ".0°C  ...  " + CStr(Form3.NumericUpDown_Basesetpoint.Value + Form3.NumericUpDown_Setpoint_Shift.Value) + ".0°C"
            Else
                If DeviceTypeLoad <> &H7D Then
                    Form3.SetpointText.Text = CStr(Form3.NumericUpDown_Basesetpoint.Value * 1.8 + 32)
                End If
                ' Only the base is converted. The shift control already holds °F steps in this
                ' mode. A base of 20 with shift 3.6 gives 64.4°F to 71.6°F.
                Form3.TextBox1.Text = CStr(Form3.NumericUpDown_Basesetpoint.Value * 1.8 + 32 - Form3.NumericUpDown_Setpoint_Shift.Value) + "°F  ...  " + CStr(Form3.NumericUpDown_Basesetpoint.Value * 1.8 + 32 + Form3.NumericUpDown_Setpoint_Shift.Value) + "°F"
            End If
        End If

        ' Minimum, Maximum, DecimalPlaces and Increment are set before Value, so the value is
        ' checked against the limits for the chosen unit. In °C, Basesetpoint must be 15 to 30 and
        ' SetpointCorrection 1 to 10, or the assignment throws.
        If TempUnit = False Then
            Form3.ComboBox_Temp_Unit.Text = " °C"
            Form3.NumericUpDown_Basesetpoint.Maximum = 30
            Form3.NumericUpDown_Basesetpoint.Minimum = 15
            Form3.NumericUpDown_Setpoint_Shift.Maximum = 10
            Form3.NumericUpDown_Setpoint_Shift.Minimum = 1
            Form3.NumericUpDown_Setpoint_Shift.DecimalPlaces = 0
            Form3.NumericUpDown_Setpoint_Shift.Increment = 1
            Form3.NumericUpDown_Basesetpoint.Value = Basesetpoint
            Form3.NumericUpDown_Setpoint_Shift.Value = SetpointCorrection

        ElseIf TempUnit = True Then
            ' Only the shift limits change for °F. The base control keeps whatever limits it
            ' already has, and Basesetpoint is assigned as stored.
            Form3.ComboBox_Temp_Unit.Text = " °F"
            ' °F shift steps are 1.8, so 1.8 to 18 °F covers the same 1 to 10 K as the °C range.
            Form3.NumericUpDown_Setpoint_Shift.Maximum = 18
            Form3.NumericUpDown_Setpoint_Shift.Minimum = 1.8D
            Form3.NumericUpDown_Setpoint_Shift.DecimalPlaces = 1
            Form3.NumericUpDown_Setpoint_Shift.Increment = 1.8D
            ' The stored correction is in whole steps and is converted to °F here. A correction of
            ' 3 becomes Math.Round(3 / 1.8) * 1.8 = 2 * 1.8 = 3.6.
            Form3.NumericUpDown_Basesetpoint.Value = Basesetpoint
            ' In whole steps, as Write_Parameter_Change sends it: the field's handler keeps only the
            ' whole number of an edited °F shift, e.g. 5 for 5.4.
            Form3.NumericUpDown_Setpoint_Shift.Value = Math.Round(SetpointCorrection / 1.8) * 1.8
        End If


        ' The temperature scale choice exists only from firmware 333 on. Below that the combo is
        ' hidden and TempScale is forced to False before the snapshot.
        If FirmwareVersion >= 333 Then
            Form3.ComboBox_Temp_Scale.Visible = True
            Form3.Label14.Visible = True
            If TempScale = True Then
                Form3.ComboBox_Temp_Scale.Text = " 10 bit"
            Else
                Form3.ComboBox_Temp_Scale.Text = "  8 bit"
            End If
        Else
            Form3.ComboBox_Temp_Scale.Text = " 8 bit"
            Form3.ComboBox_Temp_Scale.Visible = False
            Form3.Label14.Visible = False
            TempScale = False
        End If

        ' FanStagesAvailable is a bit field: bit 0 is Auto, and bits 1 to 4 are stages 0 to 3. For
        ' example, &H13 (binary 10011) checks Auto, stage 0 and stage 3.
        Form3.CheckBox_Fanstage_Auto.Checked = (FanStagesAvailable And &H1) <> 0
        Form3.CheckBox_Fanstage_0.Checked = (FanStagesAvailable And &H2) >> 1 <> 0
        Form3.CheckBox_Fanstage_1.Checked = (FanStagesAvailable And &H4) >> 2 <> 0
        Form3.CheckBox_Fanstage_2.Checked = (FanStagesAvailable And &H8) >> 3 <> 0
        Form3.CheckBox_Fanstage_3.Checked = (FanStagesAvailable And &H10) >> 4 <> 0

        '###################################################################
        ' Eigenschaften ein- oder ausblenden, abhängig vom Devicetyp begin
        '###################################################################


        '###################################################################
        ' Eigenschaften, die im Smart Ack fehlen, ausblenden begin
        '###################################################################

        If DeviceTypeLoad = &H0 Or DeviceTypeLoad = &H1 Or DeviceTypeLoad = &H2 Or DeviceTypeLoad = &H3 Or DeviceTypeLoad = &H7E Or DeviceTypeLoad = &H7D Then

            ' Types &H00 to &H03, &H7E and &H7D have no humidity settings. The humidity fields are
            ' hidden, and the " Feuchte" entry is taken out of the ON-state list. The fan stage
            ' checkbox moves up into the freed row.
            Form3.NumericUpDown_Hysterese_Humi.Visible = False
            Form3.TextBox3.Visible = False
            Form3.Label36.Visible = False
            Form3.Label18.Visible = False
            Form3.CheckBox_Humi.Visible = False
            Form3.ComboBox_DSP_ON_State.Items.Remove(" Feuchte")
            Form3.CheckBox_Fanstage.Location = New System.Drawing.Point(17, 52)
            Form3.TextBox3.Visible = False
            Form3.Label36.Visible = False

        ElseIf DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &HFE Then

            ' Types with bit 7 set (&H80 to &H83 and &HFE) show the humidity fields again. Because
            ' an earlier load may have removed them, hidden controls and list entries have to be
            ' restored here rather than assumed present.
            Form3.NumericUpDown_Hysterese_Humi.Visible = True
            Form3.TextBox3.Visible = True
            Form3.Label36.Visible = True
            Form3.Label18.Visible = True
            Form3.CheckBox_Humi.Visible = True
            Dim Index0 As Integer
            ' " Feuchte" is put back right after " Temperatur", keeping the list order Setpoint,
            ' Temperatur, Feuchte, Lüfterstufe. If " Temperatur" is missing, IndexOf gives -1 and
            ' the entry goes to index 0.
            Index0 = Form3.ComboBox_DSP_ON_State.Items.IndexOf(" Temperatur")
            If Not Form3.ComboBox_DSP_ON_State.Items.Contains(" Feuchte") Then
                Form3.ComboBox_DSP_ON_State.Items.Insert(Index0 + 1, " Feuchte")
            End If
            ' Moved back down so it sits below the visible humidity checkbox.
            Form3.CheckBox_Fanstage.Location = New System.Drawing.Point(17, 75)

        End If

        If DeviceTypeLoad = &H0 Or DeviceTypeLoad = &H3 Or DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &H7E Or DeviceTypeLoad = &HFE Or DeviceTypeLoad = &H7D Then
            ' These types have no fan stages. The fan controls are hidden, the fan stage tab is
            ' removed from the tab control, and " Lüfterstufe" is dropped from the ON-state list.
            Form3.CheckBox_Fanstage.Visible = False
            Form3.CheckBox_Fanstage_Auto.Visible = False
            Form3.CheckBox_Fanstage_0.Visible = False
            Form3.CheckBox_Fanstage_1.Visible = False
            Form3.CheckBox_Fanstage_2.Visible = False
            Form3.CheckBox_Fanstage_3.Visible = False
            Form3.TabControl1.TabPages.Remove(Form3.TabPage4)
            Form3.ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
        ElseIf DeviceTypeLoad = &H1 Or DeviceTypeLoad = &H2 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Then
            ' Fan stage types restore what a previous load for another type may have removed.
            Form3.CheckBox_Fanstage.Visible = True
            Form3.CheckBox_Fanstage_Auto.Visible = True
            Form3.CheckBox_Fanstage_0.Visible = True
            Form3.CheckBox_Fanstage_1.Visible = True
            Form3.CheckBox_Fanstage_2.Visible = True
            Form3.CheckBox_Fanstage_3.Visible = True
            ' The Contains check prevents adding the page twice when the same type loads again.
            ' TabPages.Add appends, so the restored page becomes the last tab.
            If Not Form3.TabControl1.TabPages.Contains(Form3.TabPage4) Then
                Form3.TabControl1.TabPages.Add(Form3.TabPage4)
            End If
            Dim index As Integer
            ' Count is the index one past the end, so " Lüfterstufe" is appended as the last
            ' entry.
            index = Form3.ComboBox_DSP_ON_State.Items.Count
            If Not Form3.ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") Then
                Form3.ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
            End If
        End If

        '################################################################### Show_Occ für smart Ack
        If DeviceTypeLoad = &H0 Or DeviceTypeLoad = &H1 Or DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Then
            ' For types &H00, &H01, &H80 and &H81, the OCC symbol option is shown only while
            ' DirectionMode is on. Auto OCC is always hidden, which overrides the visibility set
            ' near the start of this method. Type &H7D matches neither branch and keeps the
            ' earlier visibility.
            If DirectionMode = True Then
                Form3.ComboBox_Show_OCC.Visible = True
                Form3.Label22.Visible = True
            ElseIf DirectionMode = False Then
                Form3.ComboBox_Show_OCC.Visible = False
                Form3.Label22.Visible = False
            End If
            Form3.ComboBox_Auto_OCC.Visible = False
            Form3.Label21.Visible = False
            '################################################################### smart Ack abhängige Items
        ElseIf DeviceTypeLoad = &H2 Or DeviceTypeLoad = &H3 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &H7E Or DeviceTypeLoad = &HFE Then

            ' The firmware test repeats the earlier AutoOcc rule, so these types keep Auto OCC
            ' hidden under the same condition that forced it active.
            Form3.ComboBox_Show_OCC.Visible = False
            Form3.Label22.Visible = False
            If (DeviceTypeLoad = &H7E Or DeviceTypeLoad = &HFE) And FirmwareVersion < 32 Then
                Form3.ComboBox_Auto_OCC.Visible = False
                Form3.Label21.Visible = False
            Else
                Form3.ComboBox_Auto_OCC.Visible = True
                Form3.Label21.Visible = True
            End If
        End If

        '###################################################################
        ' Eigenschaften ein- oder ausblenden, abhängig vom Devicetyp end
        '###################################################################


        Form3.TextBox4.Text = CStr(Form3.NumericUpDown_WakeUp.Value * Form3.NumericUpDown_HeartBeat.Value) + " s  /  " + CStr(Math.Round(Form3.NumericUpDown_WakeUp.Value * Form3.NumericUpDown_HeartBeat.Value / 60, 1)) + " min"

        ' Every loaded field starts with black text, whatever colour an earlier session left on
        ' it.
        Form3.NumericUpDown_WakeUp.ForeColor = Color.Black
        Form3.NumericUpDown_HeartBeat.ForeColor = Color.Black
        Form3.NumericUpDown_Hysterese_Temp.ForeColor = Color.Black
        Form3.NumericUpDown_Hysterese_Humi.ForeColor = Color.Black
        Form3.ComboBox_SmartAck.ForeColor = Color.Black
        Form3.ComboBox_Checksum.ForeColor = Color.Black
        Form3.ComboBox_Auto_OCC.ForeColor = Color.Black
        Form3.NumericUpDown_DSP_Delay.ForeColor = Color.Black
        Form3.ComboBox_DSP_State.ForeColor = Color.Black
        Form3.ComboBox_DSP_ON_State.ForeColor = Color.Black
        Form3.CheckBox_Temp.ForeColor = Color.Black
        Form3.CheckBox_Humi.ForeColor = Color.Black
        Form3.CheckBox_Fanstage.ForeColor = Color.Black
        Form3.ComboBox_Show_OCC.ForeColor = Color.Black
        Form3.NumericUpDown_Basesetpoint.ForeColor = Color.Black
        Form3.SetpointText.ForeColor = Color.Black
        Form3.NumericUpDown_Setpoint_Shift.ForeColor = Color.Black
        Form3.ComboBox_Setpoint_Type.ForeColor = Color.Black
        Form3.ComboBox_Temp_Unit.ForeColor = Color.Black
        Form3.ComboBox_Temp_Scale.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_Auto.ForeColor = Color.Black
        Form3.Label26.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_0.ForeColor = Color.Black
        Form3.Label27.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_1.ForeColor = Color.Black
        Form3.Label28.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_2.ForeColor = Color.Black
        Form3.Label29.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_3.ForeColor = Color.Black
        Form3.Label30.ForeColor = Color.Black

        '### Zwischenspeichern, um fest zu stellen, ob geändert begin
        WakeUp_old = WakeUp
        ' The copies are taken after all the forced corrections above (ChecksumType, AutoOcc,
        ' DisplayValueAtStateOn, TempScale), so those corrections match the snapshot and are not
        ' seen as edits.
        Heartbeat_old = Heartbeat
        HystereseTemp_old = HystereseTemp
        HystereseHumi_old = HystereseHumi
        DirectionMode_old = DirectionMode
        ChecksumType_old = ChecksumType
        AutoOcc_old = AutoOcc
        DisplayDelay_old = DisplayDelay
        DisplayState_old = DisplayState
        DisplayValueAtStateOn_old = DisplayValueAtStateOn
        DSPToggleValues_old = DSPToggleValues
        ShowOCCSymbol_old = ShowOCCSymbol
        Basesetpoint_old = Basesetpoint
        SetpointCorrection_old = SetpointCorrection
        SetpointType_old = SetpointType
        TempUnit_old = TempUnit
        TempScale_old = TempScale
        FanStagesAvailable_old = FanStagesAvailable

        ' Type &H7D runs after the snapshot and overrides only the display. It shows a fixed 68 °F
        ' absolute setpoint with a shift of 7, and locks the setpoint, unit and Smart Ack fields.
        ' The module variables and their _old copies keep the values read above.
        If DeviceTypeLoad = &H7D Then
            Form3.SetpointText.Text = "68"
            Form3.SetpointText.Enabled = False
            Form3.NumericUpDown_Basesetpoint.Visible = False
            Form3.NumericUpDown_Setpoint_Shift.Value = 7
            Form3.NumericUpDown_Setpoint_Shift.Enabled = False
            Form3.ComboBox_Setpoint_Type.Text = " absolute"
            Form3.ComboBox_Setpoint_Type.Enabled = False
            Form3.ComboBox_Temp_Unit.Text = " °F"
            Form3.ComboBox_Temp_Unit.Enabled = False
            ' This is set after the shift value, so any range text rebuilt by that value's change
            ' replaces nothing here; this fixed text is the one left in the box.
            Form3.TextBox1.Text = " 61°F ... 68°F ... 75°F"
            Form3.TextBox1.Enabled = False
            Form3.ComboBox_SmartAck.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Puts fixed defaults into the form instead of stored values. The numeric defaults for
    ''' wake-up, heartbeat, hysteresis and display delay go only into the controls. The flag
    ''' settings go into both the module variables and the controls, and the snapshot at the end
    ''' copies the module variables.
    ''' </summary>
    Public Sub Device_Types_Manual()

        Form3.NumericUpDown_WakeUp.Value = 100
        Form3.NumericUpDown_HeartBeat.Value = 10
        Form3.NumericUpDown_Hysterese_Temp.Value = 5
        Form3.NumericUpDown_Hysterese_Humi.Value = 5
        DirectionMode = False
        Form3.ComboBox_SmartAck.Text = " inactive"
        ChecksumType = False
        Form3.ComboBox_Checksum.Text = " simple checksum"
        AutoOcc = True
        Form3.ComboBox_Auto_OCC.Text = " active"
        Form3.NumericUpDown_DSP_Delay.Value = 3
        DisplayState = False
        Form3.ComboBox_DSP_State.Text = " on after keypress"
        ' These are the same "on after keypress" layout steps as in the load routine, applied
        ' unconditionally.
        Form3.ComboBox_DSP_ON_State.Visible = False
        Form3.Label25.Visible = False
        Form3.GroupBox1.Location = New System.Drawing.Point(30, 150)
        DisplayValueAtStateOn = 1
        Form3.ComboBox_DSP_ON_State.Text = " Setpoint"
        ' The toggle checkboxes still come from the current DSPToggleValues bits, not from a
        ' default.
        Form3.CheckBox_Temp.Checked = (DSPToggleValues And &H1) <> 0
        Form3.CheckBox_Humi.Checked = (DSPToggleValues And &H2) >> 1 <> 0
        Form3.CheckBox_Fanstage.Checked = (DSPToggleValues And &H4) >> 2 <> 0
        ShowOCCSymbol = False
        Form3.ComboBox_Show_OCC.Text = " inactive"
        SetpointType = False
        Form3.ComboBox_Setpoint_Type.Text = " relative"
        Form3.NumericUpDown_Basesetpoint.Enabled = False
        ' The range text is built from the shift control's current value, before
        ' SetpointCorrection is assigned further below.
        Form3.TextBox1.Text = "-" + CStr(Form3.NumericUpDown_Setpoint_Shift.Value) + ".0 ... " + CStr(Form3.NumericUpDown_Setpoint_Shift.Value) + ".0"
        TempUnit = False
        Form3.ComboBox_Temp_Unit.Text = " °C"
        ' The °C limits are set before the stored Basesetpoint and SetpointCorrection are
        ' assigned, so both must fit 15 to 30 and 1 to 10.
        Form3.NumericUpDown_Basesetpoint.Maximum = 30
        Form3.NumericUpDown_Basesetpoint.Minimum = 15
        Form3.NumericUpDown_Setpoint_Shift.Maximum = 10
        Form3.NumericUpDown_Setpoint_Shift.Minimum = 1
        Form3.NumericUpDown_Setpoint_Shift.DecimalPlaces = 0
        Form3.NumericUpDown_Setpoint_Shift.Increment = 1
        Form3.NumericUpDown_Basesetpoint.Value = Basesetpoint
        Form3.NumericUpDown_Setpoint_Shift.Value = SetpointCorrection

        ' This is the same firmware rule for the temperature scale as in the load routine.
        If FirmwareVersion >= 333 Then
            Form3.ComboBox_Temp_Scale.Visible = True
            Form3.Label14.Visible = True
            If TempScale = True Then
                Form3.ComboBox_Temp_Scale.Text = " 10 bit"
            Else
                Form3.ComboBox_Temp_Scale.Text = "  8 bit"
            End If
        Else
            Form3.ComboBox_Temp_Scale.Text = " 8 bit"
            Form3.ComboBox_Temp_Scale.Visible = False
            Form3.Label14.Visible = False
            TempScale = False
        End If

        '###################################################################
        ' Eigenschaften ein- oder ausblenden, abhängig vom Devicetyp begin
        '###################################################################

        Form3.CheckBox_Fanstage_Auto.Checked = True
        ' All fan stage boxes are checked, but FanStagesAvailable itself is left unchanged, so its
        ' _old copy records the previous bit field.
        Form3.CheckBox_Fanstage_0.Checked = True
        Form3.CheckBox_Fanstage_1.Checked = True
        Form3.CheckBox_Fanstage_2.Checked = True
        Form3.CheckBox_Fanstage_3.Checked = True

        '###################################################################
        ' Eigenschaften, die im Smart Ack fehlen, ausblenden begin
        '###################################################################

        If DeviceTypeLoad = &H0 Or DeviceTypeLoad = &H1 Or DeviceTypeLoad = &H2 Or DeviceTypeLoad = &H3 Or DeviceTypeLoad = &H7E Then
            ' Unlike the load routine, &H7D is not in this list or the ones below. For that type
            ' none of these branches changes the layout.
            Form3.NumericUpDown_Hysterese_Humi.Visible = False
            Form3.TextBox3.Visible = False
            Form3.Label36.Visible = False
            Form3.Label18.Visible = False
            Form3.CheckBox_Humi.Visible = False
            Form3.ComboBox_DSP_ON_State.Items.Remove(" Feuchte")
            Form3.CheckBox_Fanstage.Location = New System.Drawing.Point(17, 52)

        ElseIf DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &HFE Then

            ' Restores the humidity fields and the " Feuchte" entry after " Temperatur", as the
            ' load routine does.
            Form3.NumericUpDown_Hysterese_Humi.Visible = True
            Form3.TextBox3.Visible = True
            Form3.Label36.Visible = True
            Form3.Label18.Visible = True
            Form3.CheckBox_Humi.Visible = True
            Dim Index0 As Integer
            Index0 = Form3.ComboBox_DSP_ON_State.Items.IndexOf(" Temperatur")
            If Not Form3.ComboBox_DSP_ON_State.Items.Contains(" Feuchte") Then
                Form3.ComboBox_DSP_ON_State.Items.Insert(Index0 + 1, " Feuchte")
            End If
            Form3.CheckBox_Fanstage.Location = New System.Drawing.Point(17, 75)

        End If

        If DeviceTypeLoad = &H0 Or DeviceTypeLoad = &H3 Or DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &H7E Or DeviceTypeLoad = &HFE Then
            ' Fan stage controls are hidden, and the tab and list entry are removed for types
            ' without fan stages.
            Form3.CheckBox_Fanstage.Visible = False
            Form3.CheckBox_Fanstage_Auto.Visible = False
            Form3.CheckBox_Fanstage_0.Visible = False
            Form3.CheckBox_Fanstage_1.Visible = False
            Form3.CheckBox_Fanstage_2.Visible = False
            Form3.CheckBox_Fanstage_3.Visible = False
            Form3.TabControl1.TabPages.Remove(Form3.TabPage4)
            Form3.ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
        ElseIf DeviceTypeLoad = &H1 Or DeviceTypeLoad = &H2 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Then
            ' The Contains checks keep repeated calls from adding the tab or the list entry twice.
            Form3.CheckBox_Fanstage.Visible = True
            Form3.CheckBox_Fanstage_Auto.Visible = True
            Form3.CheckBox_Fanstage_0.Visible = True
            Form3.CheckBox_Fanstage_1.Visible = True
            Form3.CheckBox_Fanstage_2.Visible = True
            Form3.CheckBox_Fanstage_3.Visible = True
            If Not Form3.TabControl1.TabPages.Contains(Form3.TabPage4) Then
                Form3.TabControl1.TabPages.Add(Form3.TabPage4)
            End If
            Dim index As Integer
            index = Form3.ComboBox_DSP_ON_State.Items.Count
            If Not Form3.ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") Then
                Form3.ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
            End If
        End If

        '################################################################### Show_Occ für smart Ack
        If DeviceTypeLoad = &H0 Or DeviceTypeLoad = &H1 Or DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Then
            ' The OCC symbol is shown only with DirectionMode on. DirectionMode was set to False
            ' above, so here it is always hidden.
            If DirectionMode = True Then
                Form3.ComboBox_Show_OCC.Visible = True
                Form3.Label22.Visible = True
            ElseIf DirectionMode = False Then
                Form3.ComboBox_Show_OCC.Visible = False
                Form3.Label22.Visible = False
            End If
            Form3.ComboBox_Auto_OCC.Visible = False
            Form3.Label21.Visible = False
            '################################################################### smart Ack abhängige Items
        ElseIf DeviceTypeLoad = &H2 Or DeviceTypeLoad = &H3 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &H7E Or DeviceTypeLoad = &HFE Then
            Form3.ComboBox_Show_OCC.Visible = False
            Form3.Label22.Visible = False
            ' Here Auto OCC is shown for &H7E and &HFE without the firmware test the load routine
            ' applies.
            Form3.ComboBox_Auto_OCC.Visible = True
            Form3.Label21.Visible = True

        End If

        '###################################################################
        ' Eigenschaften ein- oder ausblenden, abhängig vom Devicetyp end
        '###################################################################

        Dim FirmwareDigit As Integer

        ' The low byte of FirmwareVersion is split into nibbles and shown as "high.low". For
        ' example, &H21 gives &H20 / &H10 = 2 and &H1 = 1, so "2.1". The division produces a
        ' Double that is converted back to Integer, and since the masked value is a multiple of 16
        ' the result is exact.
        FirmwareDigit = (FirmwareVersion And &HF0)
        FirmwareDigit = FirmwareDigit / &H10
        Form3.TextBox5.Text = CStr(FirmwareDigit)
        Form3.TextBox5.AppendText(".")
        FirmwareDigit = (FirmwareVersion And &HF)
        Form3.TextBox5.AppendText(CStr(FirmwareDigit))

        ' Without a connection the version label stays empty, even though TextBox5 still holds the
        ' formatted version.
        If Not ConnectedMerker Then
            Form3.Label_FirmwareVersion.Text = ""
        Else
            Form3.Label_FirmwareVersion.Text = Form3.TextBox5.Text
        End If

        ' Resets every field's text colour to black, as after a load.
        Form3.NumericUpDown_WakeUp.ForeColor = Color.Black
        Form3.NumericUpDown_HeartBeat.ForeColor = Color.Black
        Form3.NumericUpDown_Hysterese_Temp.ForeColor = Color.Black
        Form3.NumericUpDown_Hysterese_Humi.ForeColor = Color.Black
        Form3.ComboBox_SmartAck.ForeColor = Color.Black
        Form3.ComboBox_Checksum.ForeColor = Color.Black
        Form3.ComboBox_Auto_OCC.ForeColor = Color.Black
        Form3.NumericUpDown_DSP_Delay.ForeColor = Color.Black
        Form3.ComboBox_DSP_State.ForeColor = Color.Black
        Form3.ComboBox_DSP_ON_State.ForeColor = Color.Black
        Form3.CheckBox_Temp.ForeColor = Color.Black
        Form3.CheckBox_Humi.ForeColor = Color.Black
        Form3.CheckBox_Fanstage.ForeColor = Color.Black
        Form3.ComboBox_Show_OCC.ForeColor = Color.Black
        Form3.NumericUpDown_Basesetpoint.ForeColor = Color.Black
        Form3.SetpointText.ForeColor = Color.Black
        Form3.NumericUpDown_Setpoint_Shift.ForeColor = Color.Black
        Form3.ComboBox_Setpoint_Type.ForeColor = Color.Black
        Form3.ComboBox_Temp_Unit.ForeColor = Color.Black
        Form3.ComboBox_Temp_Scale.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_Auto.ForeColor = Color.Black
        Form3.Label26.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_0.ForeColor = Color.Black
        Form3.Label27.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_1.ForeColor = Color.Black
        Form3.Label28.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_2.ForeColor = Color.Black
        Form3.Label29.ForeColor = Color.Black
        Form3.CheckBox_Fanstage_3.ForeColor = Color.Black
        Form3.Label30.ForeColor = Color.Black

        '### Zwischenspeichern, um fest zu stellen, ob geändert begin
        WakeUp_old = WakeUp
        Heartbeat_old = Heartbeat
        HystereseTemp_old = HystereseTemp
        HystereseHumi_old = HystereseHumi
        DirectionMode_old = DirectionMode
        ChecksumType_old = ChecksumType
        AutoOcc_old = AutoOcc
        DisplayDelay_old = DisplayDelay
        DisplayState_old = DisplayState
        DisplayValueAtStateOn_old = DisplayValueAtStateOn
        DSPToggleValues_old = DSPToggleValues
        ShowOCCSymbol_old = ShowOCCSymbol
        Basesetpoint_old = Basesetpoint
        SetpointCorrection_old = SetpointCorrection
        SetpointType_old = SetpointType
        TempUnit_old = TempUnit
        TempScale_old = TempScale
        FanStagesAvailable_old = FanStagesAvailable


    End Sub

End Module
