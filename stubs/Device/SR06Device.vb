' Stand-in for the SR06 LCD device (see README): a simulated device that speaks the device
' protocol on standard input and output, one 16-byte frame at a time. socat joins it to a
' pseudo-terminal. It keeps its settings in memory and answers from them.
' Arguments: device type, firmware, EnOcean ID (8 hex digits), and a file whose presence
' unplugs the device (it then reads and answers nothing). Each reply is also written to standard
' error as a line of hex bytes, so a test can see what the device holds.
Imports System.IO

Module SR06Device

    ' Bytes 4 to 12 of the settings frame as the factory sets them: display on after keypress
    ' with the setpoint, auto occupancy on, toggles 7, relative setpoint 21 with correction 3 in
    ' °C, wake-up 100, heartbeat 10, display delay 3, hysteresis 5 and 5, fan stages 1F.
    ReadOnly Factory() As Byte = {&H12, &H38, 21, 3, 100, 10, 3, &H55, &H1F}

    Dim Settings(8) As Byte
    Dim Calibration As Byte
    Dim ShippingMode As Byte = 3

    Sub Main(Args As String())
        Dim DeviceType As Byte = CByte(Args(0))
        Dim Firmware As Byte = CByte(Args(1))
        Dim Id As UInteger = Convert.ToUInt32(Args(2), 16)
        Dim Unplugged As String = If(Args.Length > 3, Args(3), "")
        Factory.CopyTo(Settings, 0)

        Dim Input As Stream = Console.OpenStandardInput()
        Dim Output As Stream = Console.OpenStandardOutput()
        Dim Frame(15) As Byte
        Dim Count As Integer = 0
        Do
            Dim Value As Integer = Input.ReadByte()
            If Value < 0 Then Exit Do
            If Unplugged <> "" AndAlso File.Exists(Unplugged) Then
                Count = 0
                Continue Do
            End If
            ' A frame starts with A5 5A; anything else before it is dropped.
            If (Count = 0 And Value <> &HA5) Or (Count = 1 And Value <> &H5A) Then
                Count = 0
                Continue Do
            End If
            Frame(Count) = CByte(Value)
            Count += 1
            If Count < 16 Then Continue Do
            Count = 0
            If Frame(15) <> Sum(Frame) Then Continue Do

            Dim Reply(15) As Byte
            Reply(2) = Frame(2)
            Select Case Frame(2)
                Case &H10
                    Reply(3) = CByte(Id >> 24)
                    Reply(4) = CByte((Id >> 16) And &HFF)
                    Reply(5) = CByte((Id >> 8) And &HFF)
                    Reply(6) = CByte(Id And &HFF)
                    Reply(13) = 1
                Case &H30, &H40, &H50
                    If Frame(2) = &H30 Then Array.Copy(Frame, 4, Settings, 0, 9)
                    If Frame(2) = &H50 Then
                        Factory.CopyTo(Settings, 0)
                        Calibration = 0
                    End If
                    Reply(3) = DeviceType
                    Array.Copy(Settings, 0, Reply, 4, 9)
                    Reply(13) = Firmware
                    Reply(14) = Calibration
                Case &H60
                    If Frame(3) = 2 Or Frame(3) = 3 Then ShippingMode = Frame(3)
                    Reply(3) = ShippingMode
                Case &H66
                    Calibration = Frame(3)
                    Array.Copy(Frame, Reply, 16)
                Case Else
                    Continue Do
            End Select
            Reply(0) = &HA5
            Reply(1) = &H5A
            Reply(15) = Sum(Reply)
            Output.Write(Reply, 0, 16)
            Output.Flush()
            Console.Error.WriteLine(BitConverter.ToString(Reply))
        Loop
    End Sub

    ' Checksum: bytes 2 to 14 added, low 8 bits kept.
    Function Sum(Frame As Byte()) As Byte
        Dim Total As Integer = 0
        For Index As Integer = 2 To 14
            Total += Frame(Index)
        Next
        Return CByte(Total And &HFF)
    End Function

End Module
