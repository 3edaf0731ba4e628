' Sets up the configuration window on load, closes both serial ports and the application on exit,
' and tracks edits to the device settings and the choice of a device type from the menu. Each edit
' handler pauses Scheduler, copies the control's value into a shared field and compares it with
' the matching _old field. It colors the control red when they differ and black when they match. A
' Static flag per handler lets each setting add at most one to CountValuesChange and take it back
' when the value returns. The menu handlers load a device type only while ConnectedMerker is
' False.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region "Form Load"

    Sub Form3Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GroupBox3.Visible = False
        NumericUpDown_Basesetpoint.Enabled = False
        SetpointText.Enabled = False
        TempUnitChangeBase = True
        ' For Mono: it stacks these controls in the Designer's order when Form3 is shown, but leaves
        ' each empty label, which has no window then, where it stands, and the controls after it fall
        ' under it. Sending each to the back once here, before the labels below are emptied, keeps
        ' the Designer's order. On Windows the order stays as it is.
        For Each Child As Control In Controls.Cast(Of Control).ToArray()
            Child.SendToBack()
        Next
        ' "Please select" stays until a menu item writes a model name here;
        ' ComboBox_SmartAck_SelectedIndexChanged later matches these exact texts to choose the EEP
        ' label.
        Label5.Text = "Please select"
        Label_FirmwareVersion.Text = ""
        Label_EnOceanID.Text = ""
        Label_Frequenz.Text = ""
        Label32.Text = ""

        Label33.Location = New Point(40, 131)
        Label32.Location = New Point(135, 130)

        ' Stop sets Enabled back to False, so after these two lines Timer1 is not running; it is
        ' left for other code to start.
        Timer1.Enabled = True
        Timer1.Stop()

        Buttons_deaktiv()

        Me.CenterToScreen()

        Load_Startup_Defaultparameter()
        GroupBox2.Visible = False
        Label8.Visible = False
        ' Any state other than 16 is reset to 2 with the progress bar hidden; at 16 the state is
        ' kept and the bar is shown.
        If Not (STATEMACHINE = 16) Then
            STATEMACHINE = 2
            ProgressBar1.Visible = False
        Else
            ProgressBar1.Visible = True
        End If

        ' Scheduler starts last, after the defaults are loaded and STATEMACHINE is set.
        Scheduler.Start()

    End Sub
#End Region

#Region "Exit Programm"
    'Programmende 
    Private Sub Form3_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each port is closed only when it is open, so this handler also works when the Exit
        ' button has already closed them.
        If SearchPort.IsOpen Then
            SearchPort.Close()
        End If
        If CommunicationPort.IsOpen Then
            CommunicationPort.Close()
        End If
        ' Application.Exit closes this form again; Mono does not stop that recursion itself.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub
    'Programmabbruch Knopf "Exit"
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Application.Exit raises FormClosing with CloseReason.ApplicationExitCall; that handler
        ' then finds both ports closed and does not call Exit again.
        If SearchPort.IsOpen Then
            SearchPort.Close()
        End If
        If CommunicationPort.IsOpen Then
            CommunicationPort.Close()
        End If
        Application.Exit()
    End Sub
#End Region

#Region "NumericUpDown Changed"

    ''' <summary>
    ''' The base setpoint is compared even before ReadOutComplete, unlike wake-up, heartbeat and
    ''' display delay. For example, with Basesetpoint_old at 21, changing to 22 adds one to
    ''' CountValuesChange, changing to 23 adds nothing more, and changing back to 21 takes the one
    ''' away.
    ''' </summary>
    Private Sub NumericUpDown_Basesetpoint_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Basesetpoint.ValueChanged
        Scheduler.Stop()
        ' A Static local keeps its value between calls and is set to False only on the first call.
        ' It records whether this setting is currently counted in CountValuesChange, so repeated
        ' changes count once.
        Static AflagBasesetpoint As Boolean = False
        ' Convert.ToInt32 on a Decimal rounds to the nearest whole number, with midpoints to even,
        ' so a fractional value is compared as an integer.
        Basesetpoint = Convert.ToInt32(NumericUpDown_Basesetpoint.Value)
        If (Basesetpoint_old <> Basesetpoint) Then
            SetpointText.ForeColor = Color.Red
            If AflagBasesetpoint = False Then
                CountValuesChange += 1
                AflagBasesetpoint = True
            End If
        Else
            SetpointText.ForeColor = Color.Black
            If AflagBasesetpoint = True Then
                CountValuesChange -= 1
                AflagBasesetpoint = False
            End If
        End If
        ' TAB_TEMP_AKTUALIZE runs on every change, whether or not the value now differs from the
        ' old one.
        TAB_TEMP_AKTUALIZE()
        Scheduler.Start()
    End Sub

    Private Sub NumericUpDown_Setpoint_Shift_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Setpoint_Shift.ValueChanged
        Scheduler.Stop()
        Static AflagSetpoint_Shift As Boolean = False
        ' Uses the same counting as the base setpoint: the flag adds one when SetpointCorrection
        ' first differs from SetpointCorrection_old and removes it when they match again.
        SetpointCorrection = Convert.ToInt32(NumericUpDown_Setpoint_Shift.Value)
        If (SetpointCorrection_old <> SetpointCorrection) Then
            NumericUpDown_Setpoint_Shift.ForeColor = Color.Red
            If AflagSetpoint_Shift = False Then
                CountValuesChange += 1
                AflagSetpoint_Shift = True
            End If
        Else
            NumericUpDown_Setpoint_Shift.ForeColor = Color.Black
            If AflagSetpoint_Shift = True Then
                CountValuesChange -= 1
                AflagSetpoint_Shift = False
            End If
        End If
        ' TempUnitChangeShift is cleared on each change before TAB_TEMP_AKTUALIZE runs; the base
        ' setpoint handler leaves TempUnitChangeBase as it is.
        TempUnitChangeShift = False
        TAB_TEMP_AKTUALIZE()
        Scheduler.Start()
    End Sub

    Private Sub NumericUpDown_WakeUp_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_WakeUp.ValueChanged
        Scheduler.Stop()
        Static AflagWakeup As Boolean = False

        ' Before the readout is complete, WakeUp and CountValuesChange are left untouched, so
        ' values written into the control at that stage are not counted as edits; only the total
        ' text below is updated.
        If ReadOutComplete = True Then
            WakeUp = Convert.ToInt32(NumericUpDown_WakeUp.Value)
            If (WakeUp_old <> WakeUp) Then
                NumericUpDown_WakeUp.ForeColor = Color.Red
                If AflagWakeup = False Then
                    CountValuesChange += 1
                    AflagWakeup = True
                End If
            Else
                NumericUpDown_WakeUp.ForeColor = Color.Black
                If AflagWakeup = True Then
                    CountValuesChange -= 1
                    AflagWakeup = False
                End If
            End If
        End If
        ' The total interval is wake-up times heartbeat, shown in seconds and in minutes to one
        ' decimal. For example, 10 × 30 = 300 s / 5 min, and 7 × 13 = 91 s / 1.5 min. The values
        ' are Decimal, so Math.Round rounds midpoints to even: 75 s gives 1.2 min. This runs even
        ' before the readout is complete, and the same formula is in
        ' NumericUpDown_HeartBeat_ValueChanged; both must stay alike.
        TextBox4.Text = NumericUpDown_WakeUp.Value * NumericUpDown_HeartBeat.Value & " s  /  " & Math.Round((NumericUpDown_WakeUp.Value * NumericUpDown_HeartBeat.Value) / 60, 1) & " min"
        Scheduler.Start()
    End Sub

    Private Sub NumericUpDown_HeartBeat_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_HeartBeat.ValueChanged
        Scheduler.Stop()
        Static AflagHeartbeat As Boolean = False
        ' Heartbeat follows the same readout gate and flag counting as WakeUp.
        If ReadOutComplete = True Then
            Heartbeat = Convert.ToInt32(NumericUpDown_HeartBeat.Value)
            If (Heartbeat_old <> Heartbeat) Then
                NumericUpDown_HeartBeat.ForeColor = Color.Red
                If AflagHeartbeat = False Then
                    CountValuesChange += 1
                    AflagHeartbeat = True
                End If
            Else
                NumericUpDown_HeartBeat.ForeColor = Color.Black
                If AflagHeartbeat = True Then
                    CountValuesChange -= 1
                    AflagHeartbeat = False
                End If
            End If
        End If
        ' Keep this identical to the formula in NumericUpDown_WakeUp_ValueChanged, so the total is
        ' the same whichever of the two fields changed.
        TextBox4.Text = NumericUpDown_WakeUp.Value * NumericUpDown_HeartBeat.Value & " s  /  " & Math.Round((NumericUpDown_WakeUp.Value * NumericUpDown_HeartBeat.Value) / 60, 1) & " min"
        Scheduler.Start()

    End Sub

    ''' <summary>
    ''' Display delay uses the same readout gate and counting as wake-up and heartbeat, but has no
    ''' derived display.
    ''' </summary>
    Private Sub NumericUpDown_DSP_Delay_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_DSP_Delay.ValueChanged
        Scheduler.Stop()
        Static AflagDisplayDelay As Boolean = False

        If ReadOutComplete = True Then
            DisplayDelay = Convert.ToInt32(NumericUpDown_DSP_Delay.Value)
            If (DisplayDelay_old <> DisplayDelay) Then
                NumericUpDown_DSP_Delay.ForeColor = Color.Red
                If AflagDisplayDelay = False Then
                    CountValuesChange += 1
                    AflagDisplayDelay = True
                End If
            Else
                NumericUpDown_DSP_Delay.ForeColor = Color.Black
                If AflagDisplayDelay = True Then
                    CountValuesChange -= 1
                    AflagDisplayDelay = False
                End If
            End If
        End If

        Scheduler.Start()
    End Sub

#End Region

#Region "Combobox2"

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' The texts are compared exactly, including the leading space. Any other text leaves
    ''' DirectionMode unchanged, and only the comparison at the end runs.
    ''' </summary>
    Private Sub ComboBox_SmartAck_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_SmartAck.SelectedIndexChanged
        Scheduler.Stop()
        Static AflagDirectionMode As Boolean = False
        ' Turning this on forces the CRC8 checksum and disables the checksum choice. Turning it
        ' off re-enables the choice and resets it to the simple checksum.
        If ComboBox_SmartAck.Text = " active" Then
            ComboBox_Checksum.Enabled = False
            ComboBox_Checksum.Text = " CRC8"
            ChecksumType = True
            DirectionMode = True
            ' The OCC setting is offered only for DeviceTypeLoad 0, 1, 128 or 129. When it is
            ' shown, ShowOCCSymbol is restored from ShowOCCSymbol_old.
            If DeviceTypeLoad = 0 Or DeviceTypeLoad = 1 Or DeviceTypeLoad = 128 Or DeviceTypeLoad = 129 Then
                ComboBox_Show_OCC.Visible = True
                Label22.Visible = True
                If ShowOCCSymbol_old = True Then
                    ComboBox_Show_OCC.Text = " active"
                    ShowOCCSymbol = True
                ElseIf ShowOCCSymbol_old = False Then
                    ComboBox_Show_OCC.Text = " inactive"
                    ShowOCCSymbol = False
                End If
            Else
                ComboBox_Show_OCC.Visible = False
                Label22.Visible = False
            End If
            ' The EEP text depends on the model name in Label5 and on this mode. For example,
            ' "SR06 LCD 2T" shows D2-11-01 when active and A5-10-03 when inactive.
            If (Label5.Text = "SR06 LCD 2T") Then
                EEP_Label.Text = "EEP: D2-11-01"
            ElseIf (Label5.Text = "SR06 LCD 4T Typ1") Then
                EEP_Label.Text = "EEP: D2-11-03"
            ElseIf (Label5.Text = "SR06 LCD 4T Typ2") Then
                EEP_Label.Text = "EEP: D2-11-05"
            ElseIf (Label5.Text = "SR06 LCD 4T Typ3") Then
                EEP_Label.Text = "EEP: D2-11-07"
            ElseIf (Label5.Text = "SR06 LCD rH 2T") Then
                EEP_Label.Text = "EEP: D2-11-02"
            ElseIf (Label5.Text = "SR06 LCD rH 4T Typ1") Then
                EEP_Label.Text = "EEP: D2-11-04"
            ElseIf (Label5.Text = "SR06 LCD rH 4T Typ2") Then
                EEP_Label.Text = "EEP: D2-11-06"
            ElseIf (Label5.Text = "SR06 LCD rH 4T Typ3") Then
                EEP_Label.Text = "EEP: D2-11-08"
            End If
        ElseIf ComboBox_SmartAck.Text = " inactive" Then
            ComboBox_Checksum.Enabled = True
            ComboBox_Checksum.Text = " simple checksum"
            ComboBox_Show_OCC.Visible = False
            ' Clearing ShowOCCSymbol_old here means a later switch back to " active" restores OCC
            ' as " inactive", not as it was read.
            ShowOCCSymbol_old = False
            ComboBox_Show_OCC.Text = " inactive"
            ShowOCCSymbol = False
            ChecksumType = False
            DirectionMode = False
            Label22.Visible = False
            If (Label5.Text = "SR06 LCD 2T") Then
                EEP_Label.Text = "EEP: A5-10-03"
            ElseIf (Label5.Text = "SR06 LCD 4T Typ1") Then
                EEP_Label.Text = "EEP: A5-10-04"
            ElseIf (Label5.Text = "SR06 LCD 4T Typ2") Then
                EEP_Label.Text = "EEP: A5-10-02"
            ElseIf (Label5.Text = "SR06 LCD 4T Typ3") Then
                EEP_Label.Text = "EEP: A5-10-06"
            ElseIf (Label5.Text = "SR06 LCD rH 2T") Then
                EEP_Label.Text = "EEP: A5-10-12"
            ElseIf (Label5.Text = "SR06 LCD rH 4T Typ1") Then
                EEP_Label.Text = "EEP: A5-10-22"
            ElseIf (Label5.Text = "SR06 LCD rH 4T Typ2") Then
                EEP_Label.Text = "EEP: A5-10-23"
            ElseIf (Label5.Text = "SR06 LCD rH 4T Typ3") Then
                EEP_Label.Text = "EEP: A5-10-11"
            End If
        End If

        ' The tracked value is DirectionMode, not the combo text, so a text that matches neither
        ' branch cannot change the count.
        If (DirectionMode_old <> DirectionMode) Then
            ComboBox_SmartAck.ForeColor = Color.Red
            If AflagDirectionMode = False Then
                CountValuesChange += 1
                AflagDirectionMode = True
            End If
        Else
            ComboBox_SmartAck.ForeColor = Color.Black
            If AflagDirectionMode = True Then
                CountValuesChange -= 1
                AflagDirectionMode = False
            End If
        End If

        Scheduler.Start()
    End Sub

#End Region

#Region "DSP-State Combobox"

    ''' <summary>
    ''' " on after keypress" hides the on-state choice, forces Setpoint (1) and moves GroupBox1 up
    ''' to y 150. " always on" shows the choice, moves the group to y 210 and restores the value
    ''' from DisplayValueAtStateOn_old.
    ''' </summary>
    Private Sub ComboBox_DSP_State_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DSP_State.SelectedIndexChanged
        Scheduler.Stop()
        Static AflagDisplayState As Boolean = False
        If ComboBox_DSP_State.Text = " on after keypress" Then
            ComboBox_DSP_ON_State.Visible = False
            ComboBox_DSP_ON_State.Text = " Setpoint"
            DisplayValueAtStateOn = 1
            Label25.Visible = False
            GroupBox1.Location = New Point(30, 150)
            DisplayState = False
        ElseIf ComboBox_DSP_State.Text = " always on" Then
            ComboBox_DSP_ON_State.Visible = True

            ' For each restored value 1 to 4, Temp and Humi are checked, and the box for the value
            ' shown on the display is disabled so it stays checked. If DisplayValueAtStateOn_old
            ' is outside 1 to 4, DisplayValueAtStateOn and the boxes keep their current state.
            If DisplayValueAtStateOn_old = 1 Then
                DisplayValueAtStateOn = 1
                ComboBox_DSP_ON_State.Text = " Setpoint"
                CheckBox_Temp.Checked = True
                CheckBox_Temp.Enabled = True
                CheckBox_Humi.Checked = True
                CheckBox_Humi.Enabled = True
                ' CheckBox_Fanstage is checked only when at least one fan stage box is already
                ' checked. Otherwise it keeps its current state.
                If CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                    CheckBox_Fanstage.Checked = True
                    CheckBox_Fanstage.Enabled = True
                End If
            ElseIf DisplayValueAtStateOn_old = 2 Then
                DisplayValueAtStateOn = 2
                ComboBox_DSP_ON_State.Text = " Temperatur"
                CheckBox_Temp.Checked = True
                CheckBox_Temp.Enabled = False
                CheckBox_Humi.Checked = True
                CheckBox_Humi.Enabled = True
                If CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                    CheckBox_Fanstage.Checked = True
                    CheckBox_Fanstage.Enabled = True
                End If
            ElseIf DisplayValueAtStateOn_old = 3 Then
                DisplayValueAtStateOn = 3
                ComboBox_DSP_ON_State.Text = " Feuchte"
                CheckBox_Temp.Checked = True
                CheckBox_Temp.Enabled = True
                CheckBox_Humi.Checked = True
                CheckBox_Humi.Enabled = False
                If CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                    CheckBox_Fanstage.Checked = True
                    CheckBox_Fanstage.Enabled = True
                End If
            ElseIf DisplayValueAtStateOn_old = 4 Then
                DisplayValueAtStateOn = 4
                ComboBox_DSP_ON_State.Text = " Lüfterstufe"
                CheckBox_Temp.Checked = True
                CheckBox_Temp.Enabled = True
                CheckBox_Humi.Checked = True
                CheckBox_Humi.Enabled = True
                If CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                    CheckBox_Fanstage.Checked = True
                    CheckBox_Fanstage.Enabled = False
                End If
            End If
            ' DisplayState changes only for the two known texts, so the comparison below uses the
            ' last known state otherwise.
            Label25.Visible = True
            GroupBox1.Location = New Point(30, 210)
            DisplayState = True
        End If
        If (DisplayState_old <> DisplayState) Then
            ComboBox_DSP_State.ForeColor = Color.Red

            If AflagDisplayState = False Then
                CountValuesChange += 1
                AflagDisplayState = True
            End If
        Else
            ComboBox_DSP_State.ForeColor = Color.Black
            If AflagDisplayState = True Then
                CountValuesChange -= 1
                AflagDisplayState = False
            End If

        End If
        Scheduler.Start()
    End Sub

    ''' <summary>
    ''' Each text maps to a value: Setpoint 1, Temperatur 2, Feuchte 3, Lüfterstufe 4. The checkbox
    ''' for the value shown on the display is checked and disabled so it cannot be cleared. Setpoint
    ''' checks and enables all three boxes.
    ''' </summary>
    Private Sub ComboBox_DSP_ON_State_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_DSP_ON_State.SelectedIndexChanged
        Scheduler.Stop()
        Static AflagDisplayState_at_On As Boolean = False
        If ComboBox_DSP_ON_State.Text = " Temperatur" Then
            CheckBox_Temp.Checked = True
            CheckBox_Temp.Enabled = False
            CheckBox_Humi.Enabled = True
            CheckBox_Fanstage.Enabled = True
            DisplayValueAtStateOn = 2
        ElseIf ComboBox_DSP_ON_State.Text = " Feuchte" Then
            CheckBox_Humi.Checked = True
            CheckBox_Temp.Enabled = True
            CheckBox_Humi.Enabled = False
            CheckBox_Fanstage.Enabled = True
            DisplayValueAtStateOn = 3

        ElseIf ComboBox_DSP_ON_State.Text = " Lüfterstufe" Then
            CheckBox_Fanstage.Checked = True
            CheckBox_Temp.Enabled = True
            CheckBox_Humi.Enabled = True
            CheckBox_Fanstage.Enabled = False
            DisplayValueAtStateOn = 4

        ElseIf ComboBox_DSP_ON_State.Text = " Setpoint" Then
            CheckBox_Temp.Checked = True
            CheckBox_Humi.Checked = True
            CheckBox_Fanstage.Checked = True
            CheckBox_Temp.Enabled = True
            CheckBox_Humi.Enabled = True
            CheckBox_Fanstage.Enabled = True
            DisplayValueAtStateOn = 1
        End If
        ' The count follows DisplayValueAtStateOn against DisplayValueAtStateOn_old. The display
        ' state handler may also set the value, but only this handler's flag counts it.
        If (DisplayValueAtStateOn_old <> DisplayValueAtStateOn) Then
            ComboBox_DSP_ON_State.ForeColor = Color.Red
            If AflagDisplayState_at_On = False Then
                CountValuesChange += 1
                AflagDisplayState_at_On = True
            End If
        Else
            ComboBox_DSP_ON_State.ForeColor = Color.Black
            If AflagDisplayState_at_On = True Then
                CountValuesChange -= 1
                AflagDisplayState_at_On = False
            End If
        End If
        Scheduler.Start()
    End Sub

#End Region

#Region "Toolstripmenu auswahl Lade_Parameter"

    Private Sub SR06LCD2TToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SR06LCD2TToolStripMenuItem.Click
        ' The type becomes DeviceTypeLoad only while no device is connected. Otherwise
        ' DeviceConnectedMessage compares DeviceTypeManual with the connected type.
        DeviceTypeManual = 0
        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual
            ' DeviceTypeLoad is assigned before the defaults and type setup are reloaded, and the
            ' model name and EEP label are written after them.
            Load_Startup_Defaultparameter()
            Device_Types_Load()
            TabControl1.Visible = True
            Label5.Text = "SR06 LCD 2T"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T
            ' A5-10-03 matches the " inactive" branch of the SmartAck handler for this model.
            EEP_Label.Text = "EEP: A5-10-03"
        Else
            DeviceConnectedMessage()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same type number 0, setup call and EEP text as SR06 LCD 2T; only the model text and
    ''' picture differ.
    ''' </summary>
    Private Sub SR06LCD2TToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SR06LCD2TToolStripMenuItem1.Click
        DeviceTypeManual = 0
        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual
            Load_Startup_Defaultparameter()
            Device_Types_Load()
            TabControl1.Visible = True
            Label5.Text = "SR06 LCD 2T+"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T_plus1
            EEP_Label.Text = "EEP: A5-10-03"
        Else
            DeviceConnectedMessage()
        End If
    End Sub
    ''' <summary>
    ''' The 4T models use Device_Types_Manual instead of Device_Types_Load.
    ''' </summary>
    Private Sub SR06LCD4TTyp1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SR06LCD4TTyp1ToolStripMenuItem.Click
        ' Type 1 shows A5-10-04, which matches the " inactive" branch for "SR06 LCD 4T Typ1".
        DeviceTypeManual = 1
        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual
            Load_Startup_Defaultparameter()
            Device_Types_Manual()
            TabControl1.Visible = True
            Label5.Text = "SR06 LCD 4T Typ1"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ1
            EEP_Label.Text = "EEP: A5-10-04"
        Else
            DeviceConnectedMessage()
        End If
    End Sub

    ''' <summary>
    ''' Type 2 follows the same steps as Typ1. Its A5-10-02 label matches the " inactive" branch for
    ''' "SR06 LCD 4T Typ2".
    ''' </summary>
    Private Sub SR06LCD4TTyp2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SR06LCD4TTyp2ToolStripMenuItem.Click
        DeviceTypeManual = 2
        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual
            Load_Startup_Defaultparameter()
            Device_Types_Manual()
            TabControl1.Visible = True
            Label5.Text = "SR06 LCD 4T Typ2"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ2
            EEP_Label.Text = "EEP: A5-10-02"
        Else
            DeviceConnectedMessage()
        End If
    End Sub
#End Region

End Class
