Imports System.IO
Imports SR06LCD_Konfigurationssoftware
Imports Xunit

''' <summary>Connect, device watch, read, write, reset, defaults, shipping mode and factory mode
''' against the simulated device, and the frame rules they rest on.</summary>
Public Class DeviceTests

    ''' <summary>
    ''' The three values follow the simulated device's arguments in order: device type 0, firmware
    ''' byte 51 and EnOcean ID 0180A1B2; the tests read type 0 back as SR06 LCD 2T.
    ''' </summary>
    Private Const Device2T As String = "0 51 0180A1B2"

    ''' <summary>Changes the wake-up time in its field and writes the parameters to the device.</summary>
    Private Shared Sub WriteWakeUp(App As Running, Value As Integer)
        App.Run(Sub() App.Form.NumericUpDown_WakeUp.Value = Value)
        App.ForgetReplies()
        App.Run(Sub() App.Form.Button6.PerformClick())
        ' Button6 sends the settings with command 30. The simulated device copies bytes 4 to 12 of
        ' that frame into its settings and echoes them, so byte 8 of the reply is the wake-up time
        ' the device now holds.
        Assert.Equal(Value, App.LastReply(&H30)(8))
        ' The write counts as done only once the state machine is back at 0 and the field has
        ' turned black again; the next step must not read or click before then.
        Running.WaitFor(Function() STATEMACHINE = 0 AndAlso App.Read(Function() App.Form.NumericUpDown_WakeUp.ForeColor) = Color.Black)
    End Sub

    ''' <summary>
    ''' Every check of a form control in these tests goes through App.Read, as this one does for the
    ''' wake-up value.
    ''' </summary>
    Private Shared Function WakeUpField(App As Running) As Decimal
        Return App.Read(Function() App.Form.NumericUpDown_WakeUp.Value)
    End Function

    <Fact>
    Public Sub ConnectLoadsTheDeviceSettingsOnYesAndTheTypeDefaultsOnNo()
        ' Connect(False) leaves the type defaults in the fields, so the write below is what gives
        ' the device a wake-up time other than 100.
        Using App As New Running("128 51 0180A10B")
            App.Connect(False)
            WriteWakeUp(App, 150)

            ' After the restart, Connect(True) loads the device's own settings, so the field shows
            ' the 150 written earlier rather than the default 100.
            App.Restart()
            App.Connect(True)
            Assert.Equal(150D, WakeUpField(App))
            Assert.Equal("0180A10B", App.Read(Function() App.Form.Label_EnOceanID.Text))
            Assert.Equal("868MHz", App.Read(Function() App.Form.Label_Frequenz.Text))
            ' Firmware byte 51 is hex 33, which the label shows as 3.3.
            Assert.Equal("3.3", App.Read(Function() App.Form.Label_FirmwareVersion.Text))
            Assert.Equal("SR06 LCD rH 2T", App.Read(Function() App.Form.Label5.Text))
            Assert.Equal("EEP: A5-10-12", App.Read(Function() App.Form.EEP_Label.Text))

            ' Find COM Port searches again and connects anew.
            App.Run(Sub() App.Form.Button8.PerformClick())
            ' Answering No this time puts the default 100 in the field, while the 40 reply still
            ' carries 150: the simulated device changes its settings only on 30 and 50, so 40
            ' merely reads them.
            App.Connect(False)
            Assert.Equal(100D, WakeUpField(App))
            Assert.Equal(150, App.LastReply(&H40)(8))
        End Using
    End Sub

    <Fact>
    Public Sub ReadParametersPutsTheDeviceSettingsOverAnEditedField()
        Using App As New Running(Device2T)
            App.Connect(False)
            App.Run(Sub() App.Form.NumericUpDown_WakeUp.Value = 150)
            ' One edited field counts as exactly one change.
            Assert.Equal(1, CountValuesChange)

            App.Run(Sub() App.Form.Button4.PerformClick())
            ' Button4 reads the parameters. The field returns to the device's 100 and, matching
            ' the device again, turns black.
            Running.WaitFor(Function() WakeUpField(App) = 100D)
            Assert.Equal(Color.Black, App.Read(Function() App.Form.NumericUpDown_WakeUp.ForeColor))

            ' A device in °F: its base setpoint and correction replace the edited ones as well.
            App.Run(Sub() App.Form.ComboBox_Temp_Unit.SelectedItem = " °F")
            WriteWakeUp(App, 120)
            ' After the write in °F, the device's correction of 3 is shown as 3 × 1.8 = 5.4.
            Assert.Equal(5.4D, App.Read(Function() App.Form.NumericUpDown_Setpoint_Shift.Value))
            App.Run(Sub()
                        App.Form.NumericUpDown_Basesetpoint.Value = 25
                        App.Form.NumericUpDown_Setpoint_Shift.Value = 12.6D
                    End Sub)
            ' The read replaces both edits. The correction returns to 5.4 and the base setpoint to
            ' the device's 21, which the setpoint text shows as 21 × 1.8 + 32 = 69.8.
            App.Run(Sub() App.Form.Button4.PerformClick())
            Running.WaitFor(Function() App.Read(Function() App.Form.NumericUpDown_Setpoint_Shift.Value) = 5.4D)
            Assert.Equal(21D, App.Read(Function() App.Form.NumericUpDown_Basesetpoint.Value))
            Assert.Equal("69.8", App.Read(Function() App.Form.SetpointText.Text))
        End Using
    End Sub

    <Fact>
    Public Sub WriteParametersSendsTheChangedFieldAndWritesItsLog()
        ' The test expects exactly one new file in this folder after a single write, so it counts
        ' the files before the app starts.
        Dim LogFolder As String = "C:/Program Files (x86)/Dornevia/SR06LCD/LOG"
        Dim Before As Integer = Directory.GetFiles(LogFolder).Length
        Using App As New Running(Device2T)
            App.Connect(False)
            App.Run(Sub() App.Form.NumericUpDown_WakeUp.Value = 150)
            ' A field whose value differs from the loaded one is shown red.
            Assert.Equal(Color.Red, App.Read(Function() App.Form.NumericUpDown_WakeUp.ForeColor))

            ' Writing 150 clears the change count, since the field now matches what the device
            ' holds.
            WriteWakeUp(App, 150)
            Assert.Equal(0, CountValuesChange)
        End Using
        ' The newest file by last write time is taken as the log of this write; its type, ID and
        ' wake-up lines are then checked.
        Dim Log As String = File.ReadAllText(Directory.GetFiles(LogFolder).OrderBy(Function(Name) File.GetLastWriteTime(Name)).Last())
        Assert.Equal(Before + 1, Directory.GetFiles(LogFolder).Length)
        Assert.Contains("Device-Type:      SR06 LCD 2T", Log)
        Assert.Contains("EnOcean-ID:       0180A1B2", Log)
        Assert.Contains("WakeUp Time:                150s", Log)
    End Sub

    <Fact>
    Public Sub FactoryResetRestoresTheDeviceAndTheFields()
        Using App As New Running(Device2T)
            App.Connect(False)
            WriteWakeUp(App, 150)

            ' Button3 sends command 50, on which the simulated device restores its factory
            ' settings, so its reply already carries wake-up 100 before the field follows.
            App.Run(Sub() App.Form.Button3.PerformClick())
            Assert.Equal(100, App.LastReply(&H50)(8))
            Running.WaitFor(Function() WakeUpField(App) = 100D)
        End Using
    End Sub

    <Fact>
    Public Sub DefaultSettingsPutTheDefaultsInTheFields()
        Using App As New Running(Device2T)
            App.Connect(False)
            App.Run(Sub()
                        App.Form.NumericUpDown_WakeUp.Value = 150
                        App.Form.ComboBox_Setpoint_Type.SelectedItem = " absolute"
                    End Sub)

            ' Button1 fills the fields with the type defaults without talking to the device. Both
            ' edits are undone and no field counts as changed.
            App.Run(Sub() App.Form.Button1.PerformClick())
            Assert.Equal(100D, WakeUpField(App))
            Assert.Equal(" relative", App.Read(Function() App.Form.ComboBox_Setpoint_Type.Text))
            Assert.Equal(0, CountValuesChange)
        End Using
    End Sub

    <Fact>
    Public Sub ShippingModeTogglesOnAndOff()
        Using App As New Running(Device2T)
            App.Connect(False)
            ' The simulated device starts in shipping mode 3, which the form shows as Deactivated.
            Assert.Equal("Deactivated", App.Read(Function() App.Form.Label32.Text))

            App.Run(Sub() App.Form.Button5.PerformClick())
            Running.WaitFor(Function() App.Read(Function() App.Form.Label32.Text) = "Activated")
            ' Command 60 with 2 switches the mode on. The simulated device accepts only 2 or 3 and
            ' answers with the mode it holds in byte 3.
            Assert.Equal(2, App.LastReply(&H60)(3))
            Assert.Equal("Disable Shipping Mode", App.Read(Function() App.Form.Button5.Text))

            App.Run(Sub() App.Form.Button5.PerformClick())
            Running.WaitFor(Function() App.Read(Function() App.Form.Label32.Text) = "Deactivated")
            Assert.Equal(3, App.LastReply(&H60)(3))
            Assert.Equal("Activate Shipping Mode", App.Read(Function() App.Form.Button5.Text))
        End Using
    End Sub

    <Fact>
    Public Sub FactoryModeWritesACalibrationValueAndANegativeOffset()
        Using App As New Running(Device2T)
            App.Connect(False)
            ' Six clicks on the picture open factory mode, shown by GroupBox2 and a red form
            ' background.
            For Click As Integer = 1 To 6
                App.Click(App.Form.PictureBox4)
            Next
            Assert.True(App.Read(Function() App.Form.GroupBox2.Visible))
            Assert.Equal(Color.Red, App.Read(Function() App.Form.BackColor))

            App.Run(Sub() App.Form.NumericUpDown1.Value = 12)
            App.Run(Sub() App.Form.Button7.PerformClick())
            ' The simulated device echoes a 66 frame whole, so byte 3 of the reply is the
            ' calibration byte the program sent.
            Assert.Equal(12, App.LastReply(&H66)(3))

            App.Run(Sub()
                        App.Form.RadioButton2.Checked = True
                        App.Form.NumericUpDown1.Value = -0.31372D
                    End Sub)
            App.Run(Sub() App.Form.Button7.PerformClick())
            ' With RadioButton2 checked, the negative value goes out as F4, which is -12 read as a
            ' signed byte.
            Assert.Equal(&HF4, App.LastReply(&H66)(3))
        End Using
    End Sub

    <Fact>
    Public Sub FactoryModeStaysClosedBelowFirmware32WhereAutoOccStaysOffered()
        ' With type 2 and firmware byte 31, six clicks leave factory mode closed, and the auto
        ' occupancy selector stays visible on TabPage3.
        Using App As New Running("2 31 0180A1B2")
            App.Connect(True)
            For Click As Integer = 1 To 6
                App.Click(App.Form.PictureBox4)
            Next
            Assert.False(App.Read(Function() App.Form.GroupBox2.Visible))
            Assert.Equal(SystemColors.Window, App.Read(Function() App.Form.BackColor))
            Assert.True(App.Read(Function()
                                     ' A control on a tab page that is not selected reports
                                     ' Visible as False, so the page is selected before the check.
                                     App.Form.TabControl1.SelectedTab = App.Form.TabPage3
                                     Return App.Form.ComboBox_Auto_OCC.Visible
                                 End Function))
        End Using
    End Sub

    <Fact>
    Public Sub DeviceWatchReportsAnUnpluggedDeviceAndReconnectsWhenItAnswersAgain()
        Using App As New Running(Device2T)
            App.Connect(False)
            ' Once this file exists, the simulated device reads and answers nothing, and the
            ' device watch reports the loss.
            File.WriteAllText(Running.Unplugged, "")
            Assert.Equal("Gerät getrennt", App.Answer("OK"))
            ' The test waits for state 13 before checking that the type label has gone back to
            ' Nicht gewählt.
            Running.WaitFor(Function() STATEMACHINE = 13)
            Assert.Equal("Nicht gewählt", App.Read(Function() App.Form.Label5.Text))

            ' Deleting the file lets the device answer again; the watch reports it found, and a
            ' fresh connect follows.
            File.Delete(Running.Unplugged)
            Assert.Equal("Found device", App.Answer("OK"))
            App.Connect(False)
            Assert.Equal("SR06 LCD 2T", App.Read(Function() App.Form.Label5.Text))
        End Using
    End Sub

    <Fact>
    Public Sub AnotherDeviceTypeIsRefusedWhileConnected()
        Using App As New Running(Device2T)
            App.Connect(False)
            ' Begin is used where the click opens a message box, which Answer then closes with OK.
            App.Begin(Sub() App.Form.SR06LCDRH2TToolStripMenuItem.PerformClick())
            Assert.Equal("Gerät verbunden, ändern des Gerätetyps nicht möglich", App.Answer("OK"))
            Assert.Equal("SR06 LCD 2T", App.Read(Function() App.Form.Label5.Text))
            ' The refusal leaves DeviceTypeLoad at 0, the type code Device2T connected with.
            Assert.Equal(0, DeviceTypeLoad)
        End Using
    End Sub

    <Fact>
    Public Sub WriteParameterChangeKeepsTheLowByteOfAChecksumPast255()
        ' The values are set directly in the program's shared fields, with no device involved.
        WakeUp = 200 : Heartbeat = 100 : Basesetpoint = 30 : SetpointCorrection = 10 : TempUnit = False
        DisplayDelay = 6 : HystereseTemp = 15 : HystereseHumi = 15 : FanStagesAvailable = &H1F
        DeviceTypeLoad = &H81 : FirmwareVersion = &H33 : DisplayValueAtStateOn = 2 : DisplayState = True
        Write_Parameter_Change()
        Dim Sum As Integer = 0
        For Index As Integer = 2 To 14
            Sum += SendValues(Index)
        Next
        ' Byte 2 is 30 (48) and byte 3 is 81 (129), already 177 before wake-up 200 is added. The
        ' sum of bytes 2 to 14 therefore passes 255, and the checksum byte keeps only its low 8
        ' bits.
        Assert.True(Sum > 255)
        Assert.Equal(Sum And &HFF, CInt(SendValues(15)))
        Assert.Equal(New Byte() {&HA5, &H5A, &H30, &H81}, SendValues.Take(4).ToArray())
        ' Temperature and humidity hysteresis of 15 each share byte 11 as FF, just as 5 and 5 make
        ' the factory 55.
        Assert.Equal(&HFF, CInt(SendValues(11)))
    End Sub

    ''' <summary>Puts a frame into the receive buffer with its checksum plus the given error.</summary>
    Private Shared Sub Receive(Frame As Byte(), ChecksumError As Integer)
        ' The checksum is the low byte of bytes 2 to 14 plus ChecksumError, so an error of 1 puts
        ' it one off while every other byte stays valid.
        Frame(0) = &HA5 : Frame(1) = &H5A
        Dim Sum As Integer = ChecksumError
        For Index As Integer = 2 To 14
            Sum += Frame(Index)
        Next
        Frame(15) = CByte(Sum And &HFF)
        ' The frame is copied over ReceiveValues, the buffer the ready handlers read next.
        Frame.CopyTo(ReceiveValues, 0)
    End Sub

    <Fact>
    Public Sub RepliesWithAWrongChecksumAreIgnored()
        Using App As New Running()
            ' Feed gives an ID reply (10) and then a read reply (40), each followed by its
            ' handler, with the same checksum error on both.
            Dim Feed = Sub(ChecksumError As Integer) App.Run(Sub()
                                                                 Receive(New Byte() {0, 0, &H10, 1, &H80, &HA1, &HB2, 0, 0, 0, 0, 0, 0, 1, 0, 0}, ChecksumError)
                                                                 ID_READ_READY()
                                                                 Receive(New Byte() {0, 0, &H40, &H80, &H12, &H38, 21, 3, 100, 10, 3, &H55, &H1F, &H33, 0, 0}, ChecksumError)
                                                                 Config_Read_Ready()
                                                             End Sub)
            ' No reply at all leaves the cleared buffer, whose checksum byte 0 must not pass either.
            App.Run(Sub()
                        ' A cleared buffer sums to 0 over bytes 2 to 14, which equals its checksum
                        ' byte, so the sum alone would accept it; the program must still refuse
                        ' it.
                        Array.Clear(ReceiveValues, 0, 16)
                        ID_READ_READY()
                        Config_Read_Ready()
                    End Sub)
            ' One off, neither reply is taken: no ID, the type label unchanged, not connected and
            ' no type code.
            Feed(1)
            Assert.Equal("", App.Read(Function() App.Form.Label_EnOceanID.Text))
            Assert.Equal("Please select", App.Read(Function() App.Form.Label5.Text))
            Assert.False(ConnectedMerker)
            Assert.Equal(0, DeviceTypeLoad)

            ' With correct checksums, ID bytes 01 80 A1 B2 become 0180A1B2, and type byte 80
            ' becomes SR06 LCD rH 2T.
            Feed(0)
            Assert.Equal("0180A1B2", App.Read(Function() App.Form.Label_EnOceanID.Text))
            Assert.Equal("SR06 LCD rH 2T", App.Read(Function() App.Form.Label5.Text))
            Assert.Equal(&H80, DeviceTypeLoad)
        End Using
    End Sub

    <Theory>
    <InlineData(4, "SR06 LCD 2T+", 0)>
    <InlineData(132, "SR06 LCD rH 2T+", 128)>
    Public Sub PlusTypesReadAsTheirBaseType(Code As Byte, Label As String, ReadAs As Integer)
        Using App As New Running()
            App.Run(Sub()
                        ' A 50 reply, as after a factory reset, is taken by the config handler
                        ' just like a read reply.
                        Receive(New Byte() {0, 0, &H50, Code, &H12, &H38, 21, 3, 100, 10, 3, &H55, &H1F, &H33, 0, 0}, 0)
                        Config_Read_Ready()
                    End Sub)
            Assert.Equal(Label, App.Read(Function() App.Form.Label5.Text))
            Assert.Equal("EEP: A5-10-" & If(ReadAs = 0, "03", "12") & " / F6-02-01", App.Read(Function() App.Form.EEP_Label.Text))
            Assert.Equal(ReadAs, DeviceTypeLoad)
        End Using
    End Sub

End Class
