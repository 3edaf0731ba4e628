''' <summary>
''' Sets Form3's numeric ranges and default values at startup. Each working variable and its _old
''' copy get the same starting value, and the change counter is reset. Ranges are assigned before
''' values, because a NumericUpDown throws when given a value outside its bounds. Setpoint, unit,
''' scale and fan stage defaults apply only when DeviceTypeLoad is not 125. Otherwise those controls
''' keep their current contents.
''' </summary>
Module Modul_Defaultparameter

	''' <summary>
	''' Loading the startup Parameters
	''' </summary>
	Public Sub Load_Startup_Defaultparameter()

		Form3.NumericUpDown1.Maximum = 127
		' Range −128 to 127, starting at 0.
		Form3.NumericUpDown1.Minimum = -128
		Form3.NumericUpDown1.Value = 0


		' These normal ranges are what the file loader checks against unless service mode has
		' widened them.
		Form3.NumericUpDown_Basesetpoint.Maximum = 30
		Form3.NumericUpDown_Basesetpoint.Minimum = 15
		Form3.NumericUpDown_Setpoint_Shift.Maximum = 10
		Form3.NumericUpDown_Setpoint_Shift.Minimum = 1
		Form3.NumericUpDown_WakeUp.Maximum = 255
		Form3.NumericUpDown_WakeUp.Minimum = 100
		Form3.NumericUpDown_HeartBeat.Maximum = 255
		Form3.NumericUpDown_HeartBeat.Minimum = 10

		Form3.NumericUpDown_DSP_Delay.Maximum = 6
		Form3.NumericUpDown_DSP_Delay.Minimum = 1


		Form3.NumericUpDown_Hysterese_Temp.Minimum = 2
		Form3.NumericUpDown_Hysterese_Temp.Maximum = 15
		Form3.NumericUpDown_Hysterese_Humi.Minimum = 2
		Form3.NumericUpDown_Hysterese_Humi.Maximum = 15


		' Each default must lie inside the range set above: 100 in 100–255, 10 in 10–255, 5 in
		' 2–15, and 3 in 1–6.
		Form3.NumericUpDown_WakeUp.Value = 100
		WakeUp = Convert.ToInt32(Form3.NumericUpDown_WakeUp.Value)
		WakeUp_old = WakeUp
		Form3.NumericUpDown_HeartBeat.Value = 10
		Heartbeat = Convert.ToInt32(Form3.NumericUpDown_HeartBeat.Value)
		Heartbeat_old = Heartbeat
		Form3.NumericUpDown_Hysterese_Temp.Value = 5
		HystereseTemp = Convert.ToInt32(Form3.NumericUpDown_Hysterese_Temp.Value)
		HystereseTemp_old = HystereseTemp
		Form3.NumericUpDown_Hysterese_Humi.Value = 5
		HystereseHumi = Convert.ToInt32(Form3.NumericUpDown_Hysterese_Humi.Value)
		HystereseHumi_old = HystereseHumi
		Form3.ComboBox_SmartAck.Text = " inactive"
		' The combo box texts use the same words the file loader tests for, such as "inactive" and
		' "active", so the defaults and loaded values match.
		DirectionMode = False
		DirectionMode_old = DirectionMode
		Form3.ComboBox_Checksum.Text = " simple checksum"
		ChecksumType = False
		ChecksumType_old = ChecksumType
		Form3.ComboBox_Auto_OCC.Text = " active"
		AutoOcc = True
		AutoOcc_old = AutoOcc

		Form3.NumericUpDown_DSP_Delay.Value = 3
		DisplayDelay = Convert.ToInt32(Form3.NumericUpDown_DSP_Delay.Value)
		DisplayDelay_old = DisplayDelay
		Form3.ComboBox_DSP_State.Text = " on after keypress"
		DisplayState = False
		DisplayState_old = DisplayState
		Form3.ComboBox_DSP_ON_State.Text = " Setpoint"
		' The value 1 is paired with the " Setpoint" text set on the line above.
		DisplayValueAtStateOn = 1
		DisplayValueAtStateOn_old = DisplayValueAtStateOn
		Form3.ComboBox_Show_OCC.Text = " inactive"
		ShowOCCSymbol = False
		ShowOCCSymbol_old = ShowOCCSymbol
		' The show-OCC setting is hidden from the user at startup and keeps its "inactive"
		' default.
		Form3.ComboBox_Show_OCC.Visible = False


		Form3.CheckBox_Temp.Checked = True
		Form3.CheckBox_Humi.Checked = True
		Form3.CheckBox_Fanstage.Checked = True


		Form3.CheckBox_Temp.Enabled = True
		Form3.CheckBox_Humi.Enabled = True
		Form3.CheckBox_Fanstage.Enabled = True

		' This value is set together with the three display checkboxes, all checked above, and its
		' _old copy is set to match.
		DSPToggleValues = 7

		DSPToggleValues_old = DSPToggleValues

		If (DeviceTypeLoad <> 125) Then 'Not LCD Modul

			' 21 lies inside the 15–30 setpoint range, and the shift of 3 lies inside 1–10.
			Form3.NumericUpDown_Basesetpoint.Value = 21
			Basesetpoint = Convert.ToInt32(Form3.NumericUpDown_Basesetpoint.Value)
			Basesetpoint_old = Basesetpoint
			Form3.NumericUpDown_Setpoint_Shift.Value = 3
			SetpointCorrection = Convert.ToDouble(Form3.NumericUpDown_Setpoint_Shift.Value)
			SetpointCorrection_old = SetpointCorrection
			Form3.ComboBox_Setpoint_Type.Text = " relative"
			SetpointType = False
			SetpointType_old = SetpointType
			Form3.ComboBox_Temp_Unit.Text = " °C"
			TempUnit = False
			TempUnit_old = TempUnit
			Form3.ComboBox_Temp_Scale.Text = "  8 bit"
			TempScale = False
			TempScale_old = TempScale

			' The setpoint text box starts disabled. The file loader may still write a Fahrenheit
			' value into it.
			Form3.SetpointText.Enabled = False


			Form3.CheckBox_Fanstage_Auto.Checked = True
			Form3.CheckBox_Fanstage_0.Checked = True
			Form3.CheckBox_Fanstage_1.Checked = True
			Form3.CheckBox_Fanstage_2.Checked = True
			Form3.CheckBox_Fanstage_3.Checked = True

			' This value is set together with the five fan stage checkboxes, all checked above,
			' and its _old copy is set to match.
			FanStagesAvailable = 31
			FanStagesAvailable_old = FanStagesAvailable


		End If


		' Reset last, after every control and variable has been assigned, so the count starts at
		' zero.
		CountValuesChange = 0
	End Sub


End Module
