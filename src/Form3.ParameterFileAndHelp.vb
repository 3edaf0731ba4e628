' Handles the form's parameter-file, exit, print and help actions, plus a hidden service mode. The
' open handler reads a text file line by line and checks that its device name matches Label5. It
' then range-checks three values and writes each value into its control. The control's value is
' then copied into a working variable and its _old twin. The nested StripNumbers class reduces a
' line to the digits it contains for the numeric fields. Service mode is unlocked by repeated
' clicks on PictureBox4 and widens the ranges that the loader's check and Value assignments
' enforce.
Partial Public Class Form3
	Inherits System.Windows.Forms.Form

	Public Class StripNumbers
		Dim _source As String
		Public Sub New(ByVal Source As String)
			_source = Source
		End Sub
		Public ReadOnly Property GetNumbers() As String
			Get
				Return ExtractNumbers()
			End Get
		End Property
		''' <summary>
		''' Keeps every character for which Char.IsDigit is true and drops everything else, so a
		''' sign or decimal point is lost: "Wake-up: 120 s" gives "120", "-5" gives "5" and "21.5"
		''' gives "215". Digits in the label part of a line are joined to the value, which is why
		''' some callers cut the line first. An empty source or any exception gives "".
		''' </summary>
		Private Function ExtractNumbers() As String
			Try
				Dim Result As New System.Text.StringBuilder
				If _source <> "" Then
					For Each c As Char In _source
						If Char.IsDigit(c) = True Then 'checks whether c is a digit or not
							Result.Append(c) 'adds the digit to the Result
						End If
					Next
					Return Result.ToString
				Else
					Return ""
				End If
			Catch
				Return ""
			End Try
		End Function
	End Class
	''' <summary>
	''' Loading Params
	''' </summary>
	Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
		OpenFileDialog1.InitialDirectory = "C:\Program Files (x86)\Dornevia\SR06LCD\Projects\"
		' Clearing the name means a cancelled dialog leaves FileName empty, which fails the
		' extension test below and shows the invalid-file message.
		OpenFileDialog1.FileName = ""
		OpenFileDialog1.ShowDialog()
		Dim Bool_Correctfile As Boolean
		Dim Parfile_Alllines_Load() As String
		Dim Lines_Parameter_read As Integer

		Dim Reader_File As String = OpenFileDialog1.FileName
		Lines_Parameter_read = 0
		Bool_Correctfile = False
		' The extension is compared without case, so a name ending in ".PAR" is taken too.
		If OpenFileDialog1.FileName.EndsWith(".par", StringComparison.OrdinalIgnoreCase) Then
			Parfile_Alllines_Load = System.IO.File.ReadAllLines(Reader_File)
			' Parameter lines start at index 5, and later reads reach index 5 + 34 = 39, so the
			' file needs at least 40 lines.
			Lines_Parameter_read = 5
			Bool_Correctfile = True
		Else
			MsgBox("Selected file is not a valid parameter file.", MsgBoxStyle.Critical, "Incorrect file format")
			Bool_Correctfile = False
		End If

		If (Bool_Correctfile) Then 'valid parameter file
			Dim ParFile_DeviceName As String = Parfile_Alllines_Load(0).Remove(0, 13) 'Device Name
			If (Label5.Text = ParFile_DeviceName) Then 'Device Type


				' Each Value assignment throws if the number lies outside the range set by the
				' defaults or by service mode. A file saved in service mode can hold a wake-up,
				' heartbeat or display delay outside the normal ranges; it is refused before any
				' control or variable is changed.
				Dim Value_Numbers As New StripNumbers(Parfile_Alllines_Load(Lines_Parameter_read))
				' The delay value sits at offset 11 but is parsed here, ahead of its turn, so it
				' can take part in the range check before anything is written.
				Dim Value_Numbers1 As New StripNumbers(Parfile_Alllines_Load(Lines_Parameter_read + 1))
				Dim Value_Numbers4 As New StripNumbers(Parfile_Alllines_Load(Lines_Parameter_read + 11))
				If CInt(Value_Numbers.GetNumbers) < NumericUpDown_WakeUp.Minimum Or CInt(Value_Numbers1.GetNumbers) < NumericUpDown_HeartBeat.Minimum Or CInt(Value_Numbers4.GetNumbers) > NumericUpDown_DSP_Delay.Maximum Then
					MsgBox("Parameter values lie outside the permitted range.", MsgBoxStyle.Critical, "Incorrect file format")
					Exit Sub
				End If
				' Each variable is read back from the control rather than from the parsed number,
				' so it holds exactly what the control accepted. The _old copy is set to the same
				' value, so a freshly loaded parameter starts out equal to its baseline.
				NumericUpDown_WakeUp.Value = CInt(Value_Numbers.GetNumbers)
				WakeUp = Convert.ToInt32(NumericUpDown_WakeUp.Value)
				WakeUp_old = WakeUp

				NumericUpDown_HeartBeat.Value = CInt(Value_Numbers1.GetNumbers)
				Heartbeat = Convert.ToInt32(NumericUpDown_HeartBeat.Value)
				Heartbeat_old = Heartbeat


				' Only the text before the first "/" is kept, so digits after a slash do not join
				' the number. For example, "5 / 0.5" becomes "5 " and then 5.
				Parfile_Alllines_Load(Lines_Parameter_read + 2) = Parfile_Alllines_Load(Lines_Parameter_read + 2).Split("/").First
				Dim Value_Numbers2 As New StripNumbers(Parfile_Alllines_Load(Lines_Parameter_read + 2))
				NumericUpDown_Hysterese_Temp.Value = CInt(Value_Numbers2.GetNumbers)
				HystereseTemp = Convert.ToInt32(NumericUpDown_Hysterese_Temp.Value)
				HystereseTemp_old = HystereseTemp

				Parfile_Alllines_Load(Lines_Parameter_read + 3) = Parfile_Alllines_Load(Lines_Parameter_read + 3).Split("/").First
				Dim Value_Numbers3 As New StripNumbers(Parfile_Alllines_Load(Lines_Parameter_read + 3))
				NumericUpDown_Hysterese_Humi.Value = CInt(Value_Numbers3.GetNumbers)
				HystereseHumi = Convert.ToInt32(NumericUpDown_Hysterese_Humi.Value)
				HystereseHumi_old = HystereseHumi

				' The value text starts at column 27 of these lines. The combo box text drives the
				' flag: any text containing "inactive" gives 0, anything else gives 1.
				ComboBox_SmartAck.Text = Parfile_Alllines_Load(Lines_Parameter_read + 4).Remove(0, 27)
				If (ComboBox_SmartAck.Text.Contains("inactive")) Then
					DirectionMode = 0
				Else
					DirectionMode = 1
				End If
				DirectionMode_old = DirectionMode
				ComboBox_Checksum.Text = Parfile_Alllines_Load(Lines_Parameter_read + 5).Remove(0, 27)
				' Only text containing "CRC8" selects type 1. Every other checksum text gives 0.
				If (ComboBox_Checksum.Text.Contains("CRC8")) Then
					ChecksumType = 1
				Else
					ChecksumType = 0
				End If
				ChecksumType_old = ChecksumType

				ComboBox_Auto_OCC.Text = Parfile_Alllines_Load(Lines_Parameter_read + 6).Remove(0, 27)
				If (ComboBox_Auto_OCC.Text.Contains("inactive")) Then
					AutoOcc = 0
				Else
					AutoOcc = 1
				End If
				AutoOcc_old = AutoOcc

				' Assigned from the number parsed and checked earlier.
				NumericUpDown_DSP_Delay.Value = CInt(Value_Numbers4.GetNumbers)
				DisplayDelay = Convert.ToInt32(NumericUpDown_DSP_Delay.Value)
				DisplayDelay_old = DisplayDelay

				' Only "always on" maps to 1. Every other display state text maps to 0.
				ComboBox_DSP_State.Text = Parfile_Alllines_Load(Lines_Parameter_read + 12).Remove(0, 27)
				If (ComboBox_DSP_State.Text.Contains("always on")) Then
					DisplayState = 1
				Else
					DisplayState = 0
				End If
				DisplayState_old = DisplayState
				' Only the combo box text is set here. No working variable is updated for this
				' field.
				ComboBox_DSP_ON_State.Text = Parfile_Alllines_Load(Lines_Parameter_read + 13).Remove(0, 27)

				' Each of these lines counts as enabled only if it contains "Enabled". Any other
				' text unchecks the box.
				If (Parfile_Alllines_Load(Lines_Parameter_read + 14).Contains("Enabled")) Then
					CheckBox_Temp.Checked = True
				Else
					CheckBox_Temp.Checked = False

				End If
				If (Parfile_Alllines_Load(Lines_Parameter_read + 15).Contains("Enabled")) Then
					CheckBox_Humi.Checked = True
				Else
					CheckBox_Humi.Checked = False
				End If
				If (Parfile_Alllines_Load(Lines_Parameter_read + 16).Contains("Enabled")) Then
					CheckBox_Fanstage.Checked = True
				Else
					CheckBox_Fanstage.Checked = False
				End If

				' As with the display-on state, only the text is restored.
				ComboBox_Show_OCC.Text = Parfile_Alllines_Load(Lines_Parameter_read + 17).Remove(0, 27)

				' The unit at offset 25 is read before the setpoint lines at 22 and 23, because it
				' decides how those lines are parsed.
				If (Parfile_Alllines_Load(Lines_Parameter_read + 25).Contains("°C")) Then
					ComboBox_Temp_Unit.Text = " °C"
				Else
					ComboBox_Temp_Unit.Text = " °F"
				End If
				Dim ParFile_Basesetpoint As Decimal = Nothing
				Dim ParFile_Basesetpoint_String As String = Nothing
				If (ComboBox_Temp_Unit.Text = " °F") Then 'Display Fahrenheit


					' The Fahrenheit setpoint value starts at column 28. Cutting at "°" removes
					' the unit suffix, and the remaining text is converted to Decimal.
					ParFile_Basesetpoint_String = Parfile_Alllines_Load(Lines_Parameter_read + 22).Remove(0, 28)
					ParFile_Basesetpoint_String = ParFile_Basesetpoint_String.Split("°").First
					ParFile_Basesetpoint = ParFile_Basesetpoint_String

					' The control holds Celsius, so the Fahrenheit value is converted as (F − 32)
					' / 1.8 and rounded by CInt. For example, 72 °F gives 40 / 1.8 = 22.2, stored
					' as 22.
					NumericUpDown_Basesetpoint.Value = CInt((Convert.ToInt32(ParFile_Basesetpoint - 32)) / 1.8)
					'Strange issue with NumericUpDown maximum for Device Type 125
					If (DeviceTypeLoad <> 125) Then
						' The text box shows the Fahrenheit value as read from the file, not the
						' converted one.
						SetpointText.Text = ParFile_Basesetpoint
					End If

					' The shift value starts at column 31. It is passed as a string and converted
					' implicitly on assignment.
					ParFile_Basesetpoint_String = Parfile_Alllines_Load(Lines_Parameter_read + 23).Remove(0, 31)
					ParFile_Basesetpoint_String = ParFile_Basesetpoint_String.Split("°").First
					NumericUpDown_Setpoint_Shift.Value = ParFile_Basesetpoint_String
				Else
					' In Celsius the setpoint goes through StripNumbers, so only whole-number
					' setpoints keep their meaning. For example, "21" gives 21.
					Dim Value_Numbers5 As New StripNumbers(Parfile_Alllines_Load(Lines_Parameter_read + 22))
					NumericUpDown_Basesetpoint.Value = CInt(Value_Numbers5.GetNumbers)


					ParFile_Basesetpoint_String = Parfile_Alllines_Load(Lines_Parameter_read + 23).Remove(0, 31)
					ParFile_Basesetpoint_String = ParFile_Basesetpoint_String.Split("°").First
					NumericUpDown_Setpoint_Shift.Value = CInt(ParFile_Basesetpoint_String)

				End If

				' Any line containing "relative" selects relative. Any other text selects
				' absolute.
				If (Parfile_Alllines_Load(Lines_Parameter_read + 24).Contains("relative")) Then
					ComboBox_Setpoint_Type.Text = " relative"
				Else
					ComboBox_Setpoint_Type.Text = " absolute"
				End If

				' The five fan stage flags sit at offsets 30 to 34 and follow the same "Enabled"
				' rule.
				If (Parfile_Alllines_Load(Lines_Parameter_read + 30).Contains("Enabled")) Then
					CheckBox_Fanstage_Auto.Checked = True
				Else
					CheckBox_Fanstage_Auto.Checked = False
				End If
				If (Parfile_Alllines_Load(Lines_Parameter_read + 31).Contains("Enabled")) Then
					CheckBox_Fanstage_0.Checked = True
				Else
					CheckBox_Fanstage_0.Checked = False
				End If
				If (Parfile_Alllines_Load(Lines_Parameter_read + 32).Contains("Enabled")) Then
					CheckBox_Fanstage_1.Checked = True
				Else
					CheckBox_Fanstage_1.Checked = False
				End If
				If (Parfile_Alllines_Load(Lines_Parameter_read + 33).Contains("Enabled")) Then
					CheckBox_Fanstage_2.Checked = True
				Else
					CheckBox_Fanstage_2.Checked = False
				End If
				If (Parfile_Alllines_Load(Lines_Parameter_read + 34).Contains("Enabled")) Then
					CheckBox_Fanstage_3.Checked = True
				Else
					CheckBox_Fanstage_3.Checked = False
				End If
			Else
				' Shown when the file's device name differs from the connected device in Label5.
				' Nothing is loaded in that case.
				MsgBox("Connected device does not support these parameters", MsgBoxStyle.Critical, "Device Type Error")
			End If
		End If
	End Sub

	''' <summary>
	''' Closing Program
	''' </summary>
	Private Sub BeendenToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        ' Both serial ports are closed, if open, before the application ends.
        If (SearchPort.IsOpen) Then
            SearchPort.Close()
        End If

        If (CommunicationPort.IsOpen) Then
            CommunicationPort.Close()
        End If

        Application.Exit()
	End Sub

	''' <summary>
	''' Printing Parameters
	''' </summary>
	Private Sub ParameterDruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParameterDruckenToolStripMenuItem.Click
		Speichern_Drucken("Parameter_Drucken")
	End Sub


    ''' <summary>
    ''' The Static counter keeps its value across clicks and counts only when FirmwareVersion is 32
    ''' or higher. The sixth counted click enables service mode: it shows GroupBox2, hides this
    ''' picture box and turns the form red. It also widens the wake-up range from 100–255 to 1–255,
    ''' the heartbeat range from 10–255 to 1–255 and the delay maximum from 6 to 255.
    ''' </summary>
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        Static countbutton_debug As Integer = 0
        If (FirmwareVersion >= 32) Then
            countbutton_debug += 1
            If (countbutton_debug >= 6) Then
                Label8.Visible = True
                PictureBox4.Visible = False
                RadioButton1.Checked = True
                GroupBox2.Visible = True

                NumericUpDown_WakeUp.Maximum = 255
                NumericUpDown_WakeUp.Minimum = 1
                NumericUpDown_HeartBeat.Maximum = 255
                NumericUpDown_HeartBeat.Minimum = 1

                NumericUpDown_DSP_Delay.Maximum = 255
                NumericUpDown_DSP_Delay.Minimum = 1

                BackColor = Color.Red
            End If
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim url As String = "http://www.sensor-vendor.example/download-archive/EasySens%20-%20Sender/Raumbedienger%C3%A4te/SR06%20LCD/Produktbl%C3%A4tter/SR06_LCD_EasySens_Datenblatt_de.pdf"
        ' Process.Start with a web address hands it to the shell, which opens the datasheet in the
        ' default browser.
        Process.Start(url)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
		' The mailto link opens the default mail client with a prefilled subject and an empty
		' body.
		Dim mailHyperlink As String = "mailto:support@sensor-vendor.example?subject=Anfrage SR06 LCD Konfigurationssoftware&body="
		Process.Start(mailHyperlink)
    End Sub

	''' <summary>
	''' Closes the help panel and re-enables the three menu items that were locked while it was
	''' shown.
	''' </summary>
	Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
		ToolStripMenuItem1.Enabled = True
		GerätetypToolStripMenuItem.Enabled = True
		HilfeToolStripMenuItem.Enabled = True
        GroupBox3.Visible = False
        GroupBox3.Enabled = False
	End Sub

	''' <summary>
	''' Shows the help panel and disables the menus until Button11 closes it again.
	''' </summary>
	Private Sub HilfeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem.Click
		ToolStripMenuItem1.Enabled = False
		GerätetypToolStripMenuItem.Enabled = False
		HilfeToolStripMenuItem.Enabled = False
		GroupBox3.Visible = True
        GroupBox3.Enabled = True
	End Sub
End Class
