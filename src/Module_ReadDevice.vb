''' <summary>
''' Talks to a serial device: it sends fixed request frames, finds the port where a device answers,
''' and decodes 16-byte replies into shared globals and Form3 controls. SendCommand clears
''' ReceiveValues and writes one of six buffers to Form3.CommunicationPort; ID_READ_READY and
''' Config_Read_Ready then read the reply from ReceiveValues. Runtime_COM_Search probes each port
''' with its own SerialPort and sets STATEMACHINE to 2 on a valid ID reply, or to 16 if no port
''' gives one. Every reply check uses the header A5 5A, a type byte, and a byte 15 equal to the low
''' byte of the sum of bytes 2 to 14.
''' </summary>
Module Module_ReadDevice
    'Sendet einen 12 Byte langen Befehl an das Device
    Sub SendCommand(ByVal Command) 'Unterscheidet ob Befehl zum Auslesen der ID,der Konfiguration der LEDFarben oder der Logik
        ' Zeroing the reply buffer means a stale reply from an earlier command cannot pass the A5
        ' 5A header test in the parsers.
        Array.Clear(ReceiveValues, 0, 16)
        Form3.SearchPort.Close()
        Form3.CommunicationPort.Close()
        ' Both ports are closed first, so the write always goes out on a freshly opened
        ' CommunicationPort, whatever state an earlier command left it in.
        Form3.CommunicationPort.Open()
        If Form3.CommunicationPort.IsOpen Then
            ' Dropping unread input ensures that the bytes arriving after this write belong to
            ' this command's reply.
            Form3.CommunicationPort.DiscardInBuffer()
            ' Only the values 1 to 6 write anything; any other value leaves the port open and the
            ' reply buffer cleared.
            If Command = 1 Then
                Form3.CommunicationPort.Write(ReadIDByteArray, 0, ReadIDByteArray.Length)
            ElseIf Command = 2 Then
                Form3.CommunicationPort.Write(ReadConfigByteArray, 0, ReadConfigByteArray.Length)
            ElseIf Command = 3 Then
                Form3.CommunicationPort.Write(SendValues, 0, SendValues.Length)
            ElseIf Command = 4 Then
                Form3.CommunicationPort.Write(ResetByteArray, 0, ResetByteArray.Length)
            ElseIf Command = 5 Then
                Form3.CommunicationPort.Write(SendShipping, 0, SendShipping.Length)
            ElseIf Command = 6 Then
                Form3.CommunicationPort.Write(SendKalib, 0, SendKalib.Length)
            End If


        End If
    End Sub
    'Sucht den COM-Port, an dem ein Device auf die ID-Abfrage antwortet
    Sub Runtime_COM_Search()
        Dim Reply(15) As Byte
        Dim Checksum As Integer
        Dim Ports() As String = System.IO.Ports.SerialPort.GetPortNames()

        Form3.SearchPort.Close()
        Form3.CommunicationPort.Close()
        ' With one step per port, the bar is full after the last probe; with no ports the loop is
        ' skipped and the state becomes 16.
        Form3.ProgressBar1.Maximum = Ports.Length
        Form3.ProgressBar1.Value = 0
        For Each PortName As String In Ports
            Form3.ProgressBar1.Value += 1
            ' Same line settings as state 2; a port that fails to open or answer is passed over.
            Try
                ' Using closes each probe port before the next one is tried, even when Open, Write
                ' or Read throws.
                Using Probe As New System.IO.Ports.SerialPort(PortName, 9600, System.IO.Ports.Parity.None, 8, System.IO.Ports.StopBits.One)
                    Probe.WriteTimeout = 500
                    ' A silent port raises a timeout after about half a second, which the Catch
                    ' turns into a skip.
                    Probe.ReadTimeout = 500
                    Probe.Open()
                    Probe.DiscardInBuffer()
                    Probe.Write(ReadIDByteArray, 0, ReadIDByteArray.Length)
                    Dim Count As Integer = 0
                    ' Read may return fewer bytes than asked, so the offset advances until 16 are
                    ' in; e.g. a first Read of 10 bytes leaves 6 to fetch at offset 10.
                    While Count < 16
                        Count += Probe.Read(Reply, Count, 16 - Count)
                    End While
                End Using
            Catch ex As Exception
                Continue For
            End Try
            ' The checksum is the low byte of the sum of bytes 2 to 14; e.g. a sum of &H1F3 must
            ' match &HF3 in byte 15.
            Checksum = 0
            For Index As Integer = 2 To 14
                Checksum += Reply(Index)
            Next
            If Reply(0) = &HA5 And Reply(1) = &H5A And Reply(2) = &H10 And (Checksum And &HFF) = Reply(15) Then
                ' The first port that gives a valid ID reply wins: its name is kept, the state
                ' moves to 2, the no-port timer and search flag are cleared, and no later ports
                ' are probed.
                MyComPort = PortName
                STATEMACHINE = 2
                Form3.TimerNoCOM.Stop()
                SearchMerker = False
                Form3.ProgressBar1.Visible = False
                Exit Sub
            End If
        Next
        ' Reached only when no port gave a valid reply.
        STATEMACHINE = 16
    End Sub
    Sub ID_READ_READY() 'Auswerten der Rückmeldung der ID
        Dim Checksum As Integer

        ' An ID reply carries type byte &H10 and is checked with the same sum of bytes 2 to 14
        ' used in the port search.
        If ReceiveValues(0) = &HA5 And ReceiveValues(1) = &H5A And ReceiveValues(2) = &H10 Then
            Checksum = ReceiveValues(3) + ReceiveValues(4) + ReceiveValues(5) + ReceiveValues(6) + ReceiveValues(7) + ReceiveValues(8) + ReceiveValues(9) + ReceiveValues(10) + ReceiveValues(11) + ReceiveValues(12) + ReceiveValues(13) + ReceiveValues(14) + ReceiveValues(2)
            Checksum = Checksum And &HFF
        Else
            ' -1 can never equal a byte value, so a wrong header skips all of the display updates
            ' below.
            Checksum = -1
        End If

        If Checksum = ReceiveValues(15) Then
            ' Each ID byte is padded to two hex digits.
            If ReceiveValues(3) < 16 Then
                Form3.TextBox5.Text = "0" ' Nur eine Hex Stelle
                Form3.TextBox5.AppendText(UCase(Convert.ToString(ReceiveValues(3), 16)))
            Else
                Form3.TextBox5.Text = UCase(Convert.ToString(ReceiveValues(3), 16))
            End If

            Form3.TextBox5.AppendText(UCase(Convert.ToString(ReceiveValues(4), 16).PadLeft(2, "0"c)))
            Form3.TextBox5.AppendText(UCase(Convert.ToString(ReceiveValues(5), 16).PadLeft(2, "0"c)))
            Form3.TextBox5.AppendText(UCase(Convert.ToString(ReceiveValues(6), 16).PadLeft(2, "0"c)))
            ' TextBox5 only serves to build the text, which is copied to the label;
            ' Config_Read_Ready overwrites it with the firmware string. Bytes 3 to 6 give eight
            ' hex digits, e.g. 0A FF 01 23 shows as 0AFF0123.
            Form3.Label_EnOceanID.Text = Form3.TextBox5.Text

            ' Byte 13 codes 1 to 4 choose the band; any other code leaves the previous label text
            ' in place.
            If ReceiveValues(13) = &H1 Then
                Form3.Label_Frequenz.Text = "868MHz"
            ElseIf ReceiveValues(13) = &H2 Then
                Form3.Label_Frequenz.Text = "902MHz"
            ElseIf ReceiveValues(13) = &H3 Then
                Form3.Label_Frequenz.Text = "928MHz"
            ElseIf ReceiveValues(13) = &H4 Then
                Form3.Label_Frequenz.Text = "315MHz"

            End If
            ' Only a value of exactly 1 in byte 12 sets the flag; every other value clears it.
            If ReceiveValues(12) = &H1 Then
                BatterieFlag = True
            Else
                BatterieFlag = False
            End If
            ' The connected flag is set only after a reply whose checksum matched.
            ConnectedMerker = True
            Form3.Label_FirmwareVersion.Refresh()
            Form3.Label_EnOceanID.Refresh()
            Form3.Label_Frequenz.Refresh()
            Form3.Label32.Refresh()



        End If
    End Sub
    Sub Config_Read_Ready() 'Auswerten der Rückmeldung der Einstellungen
        Dim Checksum As Integer
        ' A settings reply has header A5 5A followed by &H40 or &H50. Any other header sets the
        ' checksum to -1, which no checksum byte matches.
        If ReceiveValues(0) = &HA5 And ReceiveValues(1) = &H5A And (ReceiveValues(2) = &H40 Or ReceiveValues(2) = &H50) Then
            ' Same sum rule as the ID reply: bytes 2 to 14, masked to the low byte.
            Checksum = ReceiveValues(2) + ReceiveValues(3) + ReceiveValues(4) + ReceiveValues(5) + ReceiveValues(6) + ReceiveValues(7) + ReceiveValues(8) + ReceiveValues(9) + ReceiveValues(10) + ReceiveValues(11) + ReceiveValues(12) + ReceiveValues(13) + ReceiveValues(14)
            Checksum = Checksum And &HFF
        Else
            Checksum = -1
        End If
        If Checksum = ReceiveValues(15) Then
            ' Byte 3 selects the device type and byte 13 holds the firmware version.
            DeviceTypeLoad = ReceiveValues(3)
            FirmwareVersion = ReceiveValues(13)
            ' The label is moved back to its default position on every read, so the left shift
            ' used for the two longer 2T+ texts does not carry over to other types.
            Form3.EEP_Label.Location = New Point(362, 219)
            ' A type code not listed here leaves the name, picture and EEP text from the previous
            ' read unchanged.
            Select Case DeviceTypeLoad
                Case 0
                    Form3.Label5.Text = "SR06 LCD 2T"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T
                    Form3.EEP_Label.Text = "EEP: A5-10-03"
                Case 1
                    Form3.Label5.Text = "SR06 LCD 4T Typ1"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ1
                    Form3.EEP_Label.Text = "EEP: A5-10-04"
                Case 2
                    Form3.Label5.Text = "SR06 LCD 4T Typ2"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ2
                    Form3.EEP_Label.Text = "EEP: A5-10-02"
                Case 3
                    Form3.Label5.Text = "SR06 LCD 4T Typ3"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ3
                    Form3.EEP_Label.Text = "EEP: A5-10-06"
                Case 4
                    Form3.Label5.Text = "SR06 LCD 2T+"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T_plus1
                    Form3.EEP_Label.Location = New Point(328, 219)
                    Form3.EEP_Label.Text = "EEP: A5-10-03 / F6-02-01"
                    ' After its own name and picture are set, the 2T+ type is stored as the base
                    ' type 0, so code reading DeviceTypeLoad handles it as the plain 2T; type 132
                    ' is mapped to 128 the same way.
                    DeviceTypeLoad = 0
                Case 125
                    Form3.Label5.Text = "SR06 LCD 2T Typ Varenta"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T
                    Form3.EEP_Label.Text = "EEP: A5-10-03"
                Case 126
                    Form3.Label5.Text = "SR06 LCD 4T Typ Zenlelin"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ_Zenlelin
                    Form3.EEP_Label.Text = ""
                Case 128
                    Form3.Label5.Text = "SR06 LCD rH 2T"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T
                    Form3.EEP_Label.Text = "EEP: A5-10-12"
                Case 129
                    Form3.Label5.Text = "SR06 LCD rH 4T Typ1"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ1
                    Form3.EEP_Label.Text = "EEP: A5-10-22"
                Case 130
                    Form3.Label5.Text = "SR06 LCD rH 4T Typ2"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ2
                    Form3.EEP_Label.Text = "EEP: A5-10-23"
                Case 131
                    Form3.Label5.Text = "SR06 LCD rH 4T Typ3"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ3
                    Form3.EEP_Label.Text = "EEP: A5-10-11"
                Case 254
                    Form3.Label5.Text = "SR06 LCD rH 4T Typ Zenlelin"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ_Zenlelin
                    Form3.EEP_Label.Text = ""
                Case 132
                    Form3.Label5.Text = "SR06 LCD rH 2T+"
                    Form3.PictureBox3.BackgroundImage = My.Resources.SR06_LCD_2T_plus1
                    Form3.EEP_Label.Location = New Point(328, 219)
                    Form3.EEP_Label.Text = "EEP: A5-10-12 / F6-02-01"
                    DeviceTypeLoad = 128
            End Select
            Dim FirmwareDigit As Integer
            ' The high nibble is the major digit and the low nibble the minor digit; e.g. &H23
            ' gives 2 after dividing &H20 by 16, and the text 2.3.
            FirmwareDigit = FirmwareVersion And &HF0 'Maskieren beider Halbbytes
            FirmwareDigit = FirmwareDigit / 16
            Form3.TextBox5.Text = FirmwareDigit
            Form3.TextBox5.AppendText(".")
            FirmwareDigit = FirmwareVersion And &HF
            Form3.TextBox5.AppendText(FirmwareDigit)
            Form3.Label_FirmwareVersion.Text = Form3.TextBox5.Text
            ' A version below &H20, that is a major digit of 0 or 1, puts the two labels in a
            ' different layout.
            If FirmwareVersion < &H20 Then
                Form3.Label33.Location = New Point(40, 131)
                Form3.Label32.Location = New Point(135, 130)
            Else
                Form3.Label33.Location = New Point(40, 151)
                Form3.Label32.Location = New Point(135, 151)
            End If

            ' Settings are parsed only when ReadParameterFlag is set; each value is also copied
            ' into its _old variable, so both hold the device value right after a read.
            If ReadParameterFlag = True Then 'Parameter können jetzt eingelesen werden
                WakeUp = ReceiveValues(8)
                Heartbeat = ReceiveValues(9)
                'ReceiveValues(10) DisplayDelay
                HystereseTemp = ReceiveValues(11) And &HF
                ' Byte 11 packs two hysteresis values: &H35 gives 5 for temperature and 3 for
                ' humidity.
                HystereseHumi = (ReceiveValues(11) And &HF0) >> 4
                ' Single bits are isolated by mask and shift: bit 2 of byte 5 gives the direction
                ' mode, bit 6 the checksum type, and bit 1 of byte 4 gives auto occupancy.
                DirectionMode = ((ReceiveValues(5) And &H4) >> 2)
                ChecksumType = ((ReceiveValues(5) And &H40) >> 6)
                AutoOcc = ((ReceiveValues(4) And &H2) >> 1)

                WakeUp_old = WakeUp
                Heartbeat_old = Heartbeat
                HystereseTemp_old = HystereseTemp
                HystereseHumi_old = HystereseHumi
                DirectionMode_old = DirectionMode
                ChecksumType_old = ChecksumType
                AutoOcc_old = AutoOcc

                KalibValue = ReceiveValues(14)
                If (KalibValue And &H80) = &H80 Then
                    ' Byte 14 is a two's-complement signed value: &HFE has bit 7 set, Not gives
                    ' &H01 after masking, plus 1 gives 2, and the control shows -2.
                    KalibValue = (Not (KalibValue) And &HFF) + 1
                    Form3.NumericUpDown1.Text = "-" & KalibValue
                Else
                    Form3.NumericUpDown1.Text = KalibValue
                End If

                DisplayDelay = ReceiveValues(10)
                DisplayState = ((ReceiveValues(4) And &H8) >> 3) '0,2 sind von vorher AUS
                ' The high nibble of byte 4 gives the display value; 0 and 2 both map to 2, and
                ' other values pass through, e.g. &H35 gives 3.
                If (((ReceiveValues(4) And &HF0) >> 4) = 0) Or (((ReceiveValues(4) And &HF0) >> 4) = 2) Then
                    DisplayValueAtStateOn = 2
                Else
                    DisplayValueAtStateOn = ((ReceiveValues(4) And &HF0) >> 4)
                End If
                ' Bits 3 to 5 of byte 5 give a value from 0 to 7, and bit 7 gives the occupancy
                ' symbol flag.
                DSPToggleValues = ((ReceiveValues(5) And &H38) >> 3) '0,2
                ShowOCCSymbol = ((ReceiveValues(5) And &H80) >> 7)

                DisplayDelay_old = DisplayDelay
                DisplayState_old = DisplayState
                DisplayValueAtStateOn_old = DisplayValueAtStateOn
                DSPToggleValues_old = DSPToggleValues
                ShowOCCSymbol_old = ShowOCCSymbol

                ' Bit 1 of byte 5 is the setpoint type and bit 0 the unit, where 0 means Celsius.
                SetpointType = ((ReceiveValues(5) And &H2) >> 1)
                TempUnit = (ReceiveValues(5) And &H1)
                Basesetpoint = ReceiveValues(6)
                If TempUnit = False Then 'Celsius
                    SetpointCorrection = ReceiveValues(7)
                Else 'Fahrenheit
                    ' The Celsius correction is scaled by 9/5 for Fahrenheit, so a stored 5
                    ' becomes 9.
                    SetpointCorrection = ReceiveValues(7) * (9 / 5) '5°C entspricht 9°F
                End If


                ' When this test fails, the scale control and its label are hidden and TempScale
                ' is forced to 0; when it passes, bit 2 of byte 4 gives the scale.
                If FirmwareVersion >= &H14D Then
                    TempScale = ((ReceiveValues(4) And &H4) >> 2)
                Else
                    Form3.ComboBox_Temp_Scale.Text = " 8 bit"
                    Form3.ComboBox_Temp_Scale.Visible = False
                    Form3.Label14.Visible = False
                    TempScale = 0
                End If
                Basesetpoint_old = Basesetpoint
                SetpointCorrection_old = SetpointCorrection
                SetpointType_old = SetpointType
                TempUnit_old = TempUnit
                TempScale_old = TempScale

                ' Byte 12 gives the number of fan stages available.
                FanStagesAvailable = ReceiveValues(12)
                FanStagesAvailable_old = FanStagesAvailable
                ' The change counter is reset, so a fresh read starts with no pending changes
                ' counted.
                CountValuesChange = 0

            End If
        End If
    End Sub

End Module
