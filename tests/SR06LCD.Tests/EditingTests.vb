Imports System.Windows.Forms
Imports SR06LCD_Konfigurationssoftware
Imports Xunit

''' <summary>Editing the settings after a connect to the simulated device.</summary>
Public Class EditingTests

    ''' <summary>
    ''' Starts the simulated device with the given type, firmware byte 51 and ID 0180A1B2, then
    ''' connects answering No, so the fields hold the type defaults; the caller's Using disposes it.
    ''' </summary>
    Private Shared Function Connected(DeviceType As Integer) As Running
        Dim App As New Running(DeviceType & " 51 0180A1B2")
        App.Connect(False)
        Return App
    End Function

    ''' <summary>
    ''' WinForms reports Visible as False for a control on an unselected tab page, so the page is
    ''' selected inside the same read before the control is checked.
    ''' </summary>
    Private Shared Function Shown(App As Running, Page As TabPage, Target As Control) As Boolean
        Return App.Read(Function()
                            App.Form.TabControl1.SelectedTab = Page
                            Return Target.Visible
                        End Function)
    End Function

    <Fact>
    Public Sub AChangedFieldTurnsRedAndCountsOnceUntilItIsBack()
        Using App = Connected(0)
            ' The count is checked against its value right after connecting, not against zero.
            Dim Before As Integer = CountValuesChange
            App.Run(Sub() App.Form.NumericUpDown_HeartBeat.Value = 20)
            ' A second change to the same field does not count again.
            App.Run(Sub() App.Form.NumericUpDown_HeartBeat.Value = 30)
            Assert.Equal(Color.Red, App.Read(Function() App.Form.NumericUpDown_HeartBeat.ForeColor))
            Assert.Equal(Before + 1, CountValuesChange)

            ' Back at the loaded value 10, the field turns black and the count drops back by one.
            App.Run(Sub() App.Form.NumericUpDown_HeartBeat.Value = 10)
            Assert.Equal(Color.Black, App.Read(Function() App.Form.NumericUpDown_HeartBeat.ForeColor))
            Assert.Equal(Before, CountValuesChange)

            App.Run(Sub() App.Form.NumericUpDown_HeartBeat.Value = 30)
            App.Run(Sub() App.Form.Button6.PerformClick())
            ' Byte 9 of the write echo is the heartbeat, next to the wake-up time in byte 8.
            Assert.Equal(30, App.LastReply(&H30)(9))
        End Using
    End Sub

    <Fact>
    Public Sub UnitChangeConvertsTheSetpointTextsBothWays()
        Using App = Connected(0)
            ' A correction of 5 °C becomes 5 × 1.8 = 9 °F, and the relative range text follows as
            ' -9.0 ... 9.0.
            App.Run(Sub() App.Form.NumericUpDown_Setpoint_Shift.Value = 5)
            App.Run(Sub() App.Form.ComboBox_Temp_Unit.SelectedItem = " °F")
            Assert.Equal(9D, App.Read(Function() App.Form.NumericUpDown_Setpoint_Shift.Value))
            Assert.Equal("Basesetpoint (°F)", App.Read(Function() App.Form.Label11.Text))
            Assert.Equal("Setpointcorrection +/- (°F)", App.Read(Function() App.Form.Label12.Text))
            Assert.Equal("-9.0 ... 9.0", App.Read(Function() App.Form.TextBox1.Text))
            ' The base setpoint of 21 °C shows as 21 × 1.8 + 32 = 69.8.
            Assert.Equal("69.8", App.Read(Function() App.Form.SetpointText.Text))
            Assert.True(TempUnit)

            App.Run(Sub() App.Form.ComboBox_Setpoint_Type.SelectedItem = " absolute")
            ' The absolute range is the setpoint ± 9.0: 69.8 − 9.0 = 60.8 up to 69.8 + 9.0 = 78.8.
            Assert.Equal("60.8°F  ...  78.8°F", App.Read(Function() App.Form.TextBox1.Text))

            App.Run(Sub() App.Form.ComboBox_Temp_Unit.SelectedItem = " °C")
            ' Back in °C the correction is 5 again, so the absolute range is 21 ± 5, giving 16.0
            ' to 26.0.
            Assert.Equal(5D, App.Read(Function() App.Form.NumericUpDown_Setpoint_Shift.Value))
            Assert.Equal("Basesetpoint (°C)", App.Read(Function() App.Form.Label11.Text))
            Assert.Equal("16.0°C  ...  26.0°C", App.Read(Function() App.Form.TextBox1.Text))
            Assert.Equal("21", App.Read(Function() App.Form.SetpointText.Text))
            Assert.False(TempUnit)
        End Using
    End Sub

    <Theory>
    <InlineData(128, "2.1°C")>
    <InlineData(0, "2.0°C")>
    Public Sub HysteresisAndIntervalTextsFollowTheirFields(DeviceType As Integer, TemperatureText As String)
        Using App = Connected(DeviceType)
            App.Run(Sub()
                        App.Form.NumericUpDown_Hysterese_Temp.Value = 13
                        App.Form.NumericUpDown_Hysterese_Humi.Value = 9
                        App.Form.NumericUpDown_WakeUp.Value = 120
                        App.Form.NumericUpDown_HeartBeat.Value = 15
                    End Sub)
            Assert.Equal(TemperatureText, App.Read(Function() App.Form.TextBox2.Text))
            ' A humidity hysteresis of 9 reads 3.6 %rH for both types.
            Assert.Equal("3.6 %rH", App.Read(Function() App.Form.TextBox3.Text))
            ' The interval is wake-up times heartbeat: 120 × 15 = 1800 s, which is 30 min.
            Assert.Equal("1800 s  /  30 min", App.Read(Function() App.Form.TextBox4.Text))
        End Using
    End Sub

    <Theory>
    <InlineData(0, True, "EEP: D2-11-01", "EEP: A5-10-03")>
    <InlineData(2, False, "EEP: D2-11-05", "EEP: A5-10-02")>
    Public Sub SmartAckLocksTheChecksumAndSwitchesTheProfile(DeviceType As Integer, OccOffered As Boolean, Active As String, Inactive As String)
        Using App = Connected(DeviceType)
            ' Smart acknowledge forces CRC8 and locks the checksum selector. Both flags become
            ' True, and the EEP label switches to a profile that depends on the type.
            App.Run(Sub() App.Form.ComboBox_SmartAck.SelectedItem = " active")
            Assert.Equal(" CRC8", App.Read(Function() App.Form.ComboBox_Checksum.Text))
            Assert.False(App.Read(Function() App.Form.ComboBox_Checksum.Enabled))
            Assert.True(ChecksumType And DirectionMode)
            Assert.Equal(Active, App.Read(Function() App.Form.EEP_Label.Text))
            ' Only type 0 offers the occupancy display selector while smart acknowledge is on.
            Assert.Equal(OccOffered, Shown(App, App.Form.TabPage2, App.Form.ComboBox_Show_OCC))

            ' Switching it off restores the simple checksum, unlocks the selector and clears both
            ' flags. For both types it also hides the occupancy selector.
            App.Run(Sub() App.Form.ComboBox_SmartAck.SelectedItem = " inactive")
            Assert.Equal(" simple checksum", App.Read(Function() App.Form.ComboBox_Checksum.Text))
            Assert.True(App.Read(Function() App.Form.ComboBox_Checksum.Enabled))
            Assert.False(ChecksumType Or DirectionMode)
            Assert.Equal(Inactive, App.Read(Function() App.Form.EEP_Label.Text))
            Assert.False(Shown(App, App.Form.TabPage2, App.Form.ComboBox_Show_OCC))
        End Using
    End Sub

    <Fact>
    Public Sub DisplayStateShowsTheOnStateSelectorWhoseValueLocksItsToggle()
        Using App = Connected(128)
            ' Always on reveals the on-state selector with Setpoint preselected and moves
            ' GroupBox1 down from y 150 to 210.
            App.Run(Sub() App.Form.ComboBox_DSP_State.SelectedItem = " always on")
            Assert.True(Shown(App, App.Form.TabPage2, App.Form.ComboBox_DSP_ON_State))
            Assert.Equal(" Setpoint", App.Read(Function() App.Form.ComboBox_DSP_ON_State.Text))
            Assert.Equal(New Point(30, 210), App.Read(Function() App.Form.GroupBox1.Location))
            Assert.True(DisplayState)

            App.Run(Sub() App.Form.ComboBox_DSP_ON_State.SelectedItem = " Temperatur")
            ' The value chosen for the on state has its own toggle disabled; choosing another
            ' value enables the previous toggle again.
            Assert.False(App.Read(Function() App.Form.CheckBox_Temp.Enabled))
            App.Run(Sub() App.Form.ComboBox_DSP_ON_State.SelectedItem = " Feuchte")
            Assert.False(App.Read(Function() App.Form.CheckBox_Humi.Enabled))
            Assert.True(App.Read(Function() App.Form.CheckBox_Temp.Enabled))
            ' Feuchte is stored as on-state value 3.
            Assert.Equal(3, DisplayValueAtStateOn)

            ' Written, changed and read back, the device's on-state value selects its item again.
            App.Run(Sub() App.Form.Button6.PerformClick())
            ' Only the upper five bits of byte 4 are checked, masked with F8; they must read 38
            ' once Feuchte is written with the display always on.
            Assert.Equal(&H38, App.LastReply(&H30)(4) And &HF8)
            Running.WaitFor(Function() STATEMACHINE = 0)
            ' The selection is changed only in the form, then Button4 reads the device, which must
            ' select Feuchte again from the written value and disable its toggle.
            App.Run(Sub() App.Form.ComboBox_DSP_ON_State.SelectedItem = " Temperatur")
            App.Run(Sub() App.Form.Button4.PerformClick())
            Running.WaitFor(Function() Equals(App.Read(Function() App.Form.ComboBox_DSP_ON_State.SelectedItem), " Feuchte"))
            Assert.False(App.Read(Function() App.Form.CheckBox_Humi.Enabled))

            ' On after keypress hides the selector, moves GroupBox1 back and clears DisplayState.
            App.Run(Sub() App.Form.ComboBox_DSP_State.SelectedItem = " on after keypress")
            Assert.False(Shown(App, App.Form.TabPage2, App.Form.ComboBox_DSP_ON_State))
            Assert.Equal(New Point(30, 150), App.Read(Function() App.Form.GroupBox1.Location))
            Assert.False(DisplayState)
        End Using
    End Sub

    <Fact>
    Public Sub FanStagesAllOffTakeTheFanToggleAway()
        Using App = Connected(1)
            App.Run(Sub()
                        ' With the auto stage and stages 0 to 3 all unchecked, no stage is
                        ' available. The fan toggle is then unchecked and disabled, and
                        ' Lüfterstufe leaves the on-state list.
                        App.Form.CheckBox_Fanstage_Auto.Checked = False
                        App.Form.CheckBox_Fanstage_0.Checked = False
                        App.Form.CheckBox_Fanstage_1.Checked = False
                        App.Form.CheckBox_Fanstage_2.Checked = False
                        App.Form.CheckBox_Fanstage_3.Checked = False
                    End Sub)
            Assert.Equal(0, FanStagesAvailable)
            Assert.False(App.Read(Function() App.Form.CheckBox_Fanstage.Checked Or App.Form.CheckBox_Fanstage.Enabled))
            Assert.DoesNotContain(" Lüfterstufe", App.Read(Function() App.Form.ComboBox_DSP_ON_State.Items.Cast(Of String)().ToArray()))

            ' Checking stage 1 alone sets FanStagesAvailable to 4 and brings the toggle and the
            ' list entry back.
            App.Run(Sub() App.Form.CheckBox_Fanstage_1.Checked = True)
            Assert.Equal(4, FanStagesAvailable)
            Assert.True(App.Read(Function() App.Form.CheckBox_Fanstage.Checked And App.Form.CheckBox_Fanstage.Enabled))
            Assert.Contains(" Lüfterstufe", App.Read(Function() App.Form.ComboBox_DSP_ON_State.Items.Cast(Of String)().ToArray()))
        End Using
    End Sub

End Class
