''' <summary>
''' Builds and exchanges fixed 16-byte frames with a device over Form3.SearchPort. Each frame starts
''' A5 5A and ends in a checksum that is the low byte of the sum of bytes 2 through 14.
''' Write_Parameter_Change packs module-level settings into SendValues. The other three methods
''' write a prepared frame, poll for the reply, check it and act on it. Replies are stored back to
''' front, so ReceiveValues(i) holds frame byte 15 - i. DeviceReset unpacks settings from the same
''' bytes and bits Write_Parameter_Change packs them into.
''' </summary>
Module WriteConfig

    Public Sub Write_Parameter_Change()
        ' Clearing the whole buffer means nothing from an earlier frame survives into this one.
        Array.Clear(SendValues, 0, 16)

        SendValues(0) = &HA5
        SendValues(1) = &H5A
        SendValues(2) = &H30
        SendValues(3) = DeviceTypeLoad
        ' Bit layout: display value from bit 4 up, DisplayState bit 3, TempScale bit 2, AutoOcc
        ' bit 1, bit 0 left zero. Where a flag is Boolean, the minus turns True (-1) into 1 so it
        ' sets a single bit.
        SendValues(4) = (DisplayValueAtStateOn << 4) Or (-DisplayState << 3) Or (-TempScale << 2) Or (-AutoOcc << 1)
        ' ShowOCCSymbol bit 7, ChecksumType bit 6, DSPToggleValues bits 3 to 5, DirectionMode bit
        ' 2, SetpointType bit 1, TempUnit bit 0; DeviceReset reads them back from
        ' ReceiveValues(10) with the same masks.
        SendValues(5) = (-ShowOCCSymbol << 7) Or (-ChecksumType << 6) Or (DSPToggleValues << 3) Or (-DirectionMode << 2) Or (-SetpointType << 1) Or (-TempUnit)
        SendValues(6) = Basesetpoint
        If TempUnit = False Then      'Celsius
            SendValues(7) = CByte(Math.Round(SetpointCorrection))
        Else   'Fahrenheit
            ' A Fahrenheit correction is sent in Celsius steps: 9 becomes 9 / 1.8 = 5. Math.Round
            ' rounds halves to even, and CByte throws OverflowException for anything outside 0 to
            ' 255.
            SendValues(7) = CByte(Math.Round(SetpointCorrection / 1.8))
        End If
        SendValues(8) = WakeUp
        SendValues(9) = Heartbeat
        SendValues(10) = DisplayDelay
        ' Humidity hysteresis takes the high nibble and temperature the low one, so each must stay
        ' within 0 to 15 to keep apart; 3 and 2 give &H32.
        SendValues(11) = (HystereseHumi << 4) Or HystereseTemp
        SendValues(12) = FanStagesAvailable
        SendValues(13) = FirmwareVersion
        SendValues(14) = 0
        Dim CheckSum As Integer
        ' The two header bytes are left out of the sum. If bytes 2 to 14 add up to 500 (&H1F4),
        ' the checksum byte is &HF4.
        CheckSum = SendValues(2) + SendValues(3) + SendValues(4) + SendValues(5) + SendValues(6) + SendValues(7) + SendValues(8) + SendValues(9) + SendValues(10) + SendValues(11) + SendValues(12) + SendValues(13) + SendValues(14)
        CheckSum = CheckSum And &HFF
        SendValues(15) = CheckSum
    End Sub
    Public Sub DeviceWriteKalibValue()
        Dim Time As Integer = 0
        Dim ReceiveBytes As Integer
        Dim CheckSum As Integer

        ' Clearing the reply buffer keeps bytes from a previous exchange from passing the header
        ' and checksum checks.
        Array.Clear(ReceiveValues, 0, 16)
        SendKalib(3) = KalibValue
        CheckSum = SendKalib(2) + SendKalib(3) + SendKalib(4) + SendKalib(5) + SendKalib(6) + SendKalib(7) + SendKalib(8) + SendKalib(9) + SendKalib(10) + SendKalib(11) + SendKalib(12) + SendKalib(13) + SendKalib(14)
        CheckSum = CheckSum And &HFF
        ' Byte 3 has just changed, so the checksum over bytes 2 to 14 is recomputed before
        ' sending.
        SendKalib(15) = CheckSum
        If Form3.SearchPort.IsOpen = False Then
            Form3.SearchPort.Open()
        End If
        If Form3.SearchPort.IsOpen Then
            ' Dropping stale input makes the first byte read the start of this reply.
            Form3.SearchPort.DiscardInBuffer()
            Form3.SearchPort.Write(SendKalib, 0, SendKalib.Length)
            ReceiveBytes = Form3.SearchPort.BytesToRead
            ' Polls BytesToRead up to 30000 times, leaving once 16 bytes are waiting; the bound is
            ' a count of polls, not a time.
            While (ReceiveBytes < 16 And Time < 30000)
                ReceiveBytes = Form3.SearchPort.BytesToRead
                Time += 1
            End While
            Time = 0
            ' Each byte read goes one index lower, so the first byte received lands highest; with
            ' 16 bytes the A5 5A header ends in indices 15 and 14 and the checksum in index 0.
            While ReceiveBytes > 0
                If ReceiveBytes > 0 Then
                    ReceiveValues(ReceiveBytes - 1) = Form3.SearchPort.ReadByte
                End If
                ReceiveBytes -= 1
            End While
            Form3.SearchPort.Close()
            If ReceiveValues(15) = &HA5 And ReceiveValues(14) = &H5A Then
                ' Indices 13 down to 1 are frame bytes 2 to 14, the same span the sender sums.
                CheckSum = ReceiveValues(13) + ReceiveValues(12) + ReceiveValues(11) + ReceiveValues(10) + ReceiveValues(9) + ReceiveValues(8) + ReceiveValues(7) + ReceiveValues(6) + ReceiveValues(5) + ReceiveValues(4) + ReceiveValues(3) + ReceiveValues(2) + ReceiveValues(1)
                CheckSum = CheckSum And &HFF
            Else
                CheckSum = 0
            End If
            If CheckSum = ReceiveValues(0) Then
                Dim CountReadByte As Integer
                Dim ReplyMatchesFrame As Boolean = True
                For CountReadByte = 0 To 15
                    ' Because the reply is stored reversed, ReceiveValues(i) is compared with
                    ' SendKalib(15 - i); a full match means the device echoed the frame unchanged,
                    ' and the first difference ends the scan.
                    If ReceiveValues(CountReadByte) <> SendKalib(15 - CountReadByte) Then
                        ReplyMatchesFrame = False
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    Public Sub DeviceSetShipping(ByVal State As Object)
        Dim Time As Integer = 0
        Dim ReceiveBytes As Integer
        Dim CheckSum As Integer

        Array.Clear(ReceiveValues, 0, 16)

        SendShipping(3) = State
        ' The checksum byte moves with the state as a fixed base plus State; State 2 gives &H62.
        SendShipping(15) = &H60 + State
        If Form3.SearchPort.IsOpen = False Then
            Form3.SearchPort.Open()
        End If
        If Form3.SearchPort.IsOpen Then
            Form3.SearchPort.DiscardInBuffer()
            Form3.SearchPort.Write(SendShipping, 0, SendShipping.Length)
            ReceiveBytes = Form3.SearchPort.BytesToRead
            While ReceiveBytes < 16 And Time < 30000
                ReceiveBytes = Form3.SearchPort.BytesToRead
                Time += 1
            End While
            Time = 0
            Dim CountBytes As Integer = Math.Max(ReceiveBytes - 16, 0)
            ' This caps the count at 16, so at most 16 bytes are read and none that has not arrived.
            ReceiveBytes = ReceiveBytes - CountBytes

            While ReceiveBytes > 0
                If ReceiveBytes > 0 Then
                    ReceiveValues(ReceiveBytes - 1) = Form3.SearchPort.ReadByte
                End If
                ReceiveBytes -= 1
            End While
            Form3.SearchPort.Close()
            If ReceiveValues(15) = &HA5 And ReceiveValues(14) = &H5A Then
                CheckSum = ReceiveValues(13) + ReceiveValues(12) + ReceiveValues(11) + ReceiveValues(10) + ReceiveValues(9) + ReceiveValues(8) + ReceiveValues(7) + ReceiveValues(6) + ReceiveValues(5) + ReceiveValues(4) + ReceiveValues(3) + ReceiveValues(2) + ReceiveValues(1)
                CheckSum = CheckSum And &HFF
            Else
                CheckSum = 0
            End If
            If CheckSum = ReceiveValues(0) Then
                ' Index 12 is frame byte 3, where State was sent; only 2 and 3 are acted on, and
                ' any other reply leaves the label, button and Shipping_Mode as they were.
                If ReceiveValues(12) = 2 Then
                    Form3.Label32.Text = "Activated"
                    Form3.Button5.Text = "Disable Shipping Mode"
                    Shipping_Mode = 2
                ElseIf ReceiveValues(12) = 3 Then
                    Form3.Label32.Text = "Deactivated"
                    Form3.Button5.Text = "Activate Shipping Mode"
                    Shipping_Mode = 3
                End If
            End If
        End If
    End Sub

    Public Sub DeviceReset()
        Dim Time As Integer = 0
        Dim ReceiveBytes As Integer
        Dim CheckSum As Integer

        Array.Clear(ReceiveValues, 0, 16)

        If Form3.SearchPort.IsOpen = False Then
            Form3.SearchPort.Open()
        End If

        If Form3.SearchPort.IsOpen Then
            Form3.SearchPort.DiscardInBuffer()
            Form3.SearchPort.Write(ResetByteArray, 0, ResetByteArray.Length)
            ReceiveBytes = Form3.SearchPort.BytesToRead
            While ReceiveBytes < 16 And Time < 30000
                ReceiveBytes = Form3.SearchPort.BytesToRead
                Time += 1
            End While
            Time = 0
            Dim CountBytes As Integer = Math.Max(ReceiveBytes - 16, 0)
            ReceiveBytes -= CountBytes
            While ReceiveBytes > 0
                If ReceiveBytes > 0 Then
                    ReceiveValues(ReceiveBytes - 1) = Form3.SearchPort.ReadByte
                End If
                ReceiveBytes -= 1
            End While
            Form3.SearchPort.Close()
            If ReceiveValues(15) = &HA5 And ReceiveValues(14) = &H5A Then
                CheckSum = ReceiveValues(13) + ReceiveValues(12) + ReceiveValues(11) + ReceiveValues(10) + ReceiveValues(9) + ReceiveValues(8) + ReceiveValues(7) + ReceiveValues(6) + ReceiveValues(5) + ReceiveValues(4) + ReceiveValues(3) + ReceiveValues(2) + ReceiveValues(1)
                CheckSum = CheckSum And &HFF
            Else
                ' -1 cannot equal ReceiveValues(0), which holds either the cleared zero or a byte
                ' read from the port, so a bad header always fails the next test.
                CheckSum = -1
            End If
            If CheckSum = ReceiveValues(0) Then
                DeviceTypeLoad = ReceiveValues(12)
                FirmwareVersion = ReceiveValues(2)
                ' ReadOutComplete stays 0 while values are copied and becomes 1 after any valid
                ' reply, whether or not parameters were read.
                ReadOutComplete = 0
                ' Each field comes from the reversed index of the frame byte
                ' Write_Parameter_Change writes it to, e.g. ReceiveValues(7) is frame byte 8
                ' (WakeUp).
                If ReadParameterFlag Then
                    WakeUp = ReceiveValues(7)
                    Heartbeat = ReceiveValues(6)
                    HystereseTemp = ReceiveValues(4) And &HF
                    HystereseHumi = (ReceiveValues(4) And &HF0) >> 4
                    DirectionMode = (ReceiveValues(10) And &H4) >> 2
                    ChecksumType = (ReceiveValues(10) And &H40) >> 6
                    AutoOcc = (ReceiveValues(11) And &H2) >> 1

                    ' Each _old twin takes the value just read, so working copy and _old agree
                    ' after a readout.
                    WakeUp_old = WakeUp
                    Heartbeat_old = Heartbeat
                    HystereseTemp_old = HystereseTemp
                    HystereseHumi_old = HystereseHumi
                    DirectionMode_old = DirectionMode
                    ChecksumType_old = ChecksumType
                    AutoOcc_old = AutoOcc

                    DisplayDelay = ReceiveValues(5)
                    DisplayState = (ReceiveValues(11) And &H8) >> 3

                    ' High nibble 0 and 2 both become 2; any other nibble is kept, so 5 stays 5.
                    If ((ReceiveValues(11) And &HF0) >> 4 = 0) Or ((ReceiveValues(11) And &HF0) >> 4 = 2) Then
                        DisplayValueAtStateOn = 2
                    Else
                        DisplayValueAtStateOn = (ReceiveValues(11) And &HF0) >> 4
                    End If
                    DSPToggleValues = (ReceiveValues(10) And &H38) >> 3
                    ShowOCCSymbol = (ReceiveValues(10) And &H80) >> 7

                    DisplayDelay_old = DisplayDelay
                    DisplayState_old = DisplayState
                    DisplayValueAtStateOn_old = DisplayValueAtStateOn
                    DSPToggleValues_old = DSPToggleValues
                    ShowOCCSymbol_old = ShowOCCSymbol

                    Basesetpoint = ReceiveValues(9)
                    SetpointCorrection = ReceiveValues(8)
                    SetpointType = (ReceiveValues(10) And &H2) >> 1
                    TempUnit = ReceiveValues(10) And &H1
                    ' A °F correction comes in Celsius steps, as in Config_Read_Ready.
                    If TempUnit Then SetpointCorrection = SetpointCorrection * 9 / 5
                    ' Below firmware 333 the scale control and its label are hidden and TempScale
                    ' is forced to 0, which Write_Parameter_Change then packs into bit 2.
                    If FirmwareVersion >= 333 Then
                        TempScale = (ReceiveValues(11) And &H4) >> 2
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

                    FanStagesAvailable = ReceiveValues(3)
                    FanStagesAvailable_old = FanStagesAvailable

                    ' With every working value equal to its _old twin, the change counter restarts
                    ' at zero.
                    CountValuesChange = 0

                End If
                ReadOutComplete = 1
            End If
        End If
    End Sub

End Module
