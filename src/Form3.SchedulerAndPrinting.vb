' Drives a serial-connected device through a timer-based state machine and turns the form's
' parameter controls into a text report that is saved, logged or printed. Scheduler_Tick stops
' itself, runs the branch for the shared STATEMACHINE value, updates status controls common to
' every state, and restarts itself. Other handlers such as Timer2, TimerNoCOM and Button8 restart
' the scheduler, repeat the port search or redirect its state, while SearchPort_DataReceived reads
' fixed 16-byte frames and can stop Timer1. Speichern_Drucken builds one report string and sends
' it to a file, a log or the printer. For printing it sets the fileToPrint and printFont fields,
' which the PrintPage handler reads page by page.
Imports System.Resources
Imports System.IO.Ports
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one step of the connection state machine; most branches only pick the next STATEMACHINE
    ''' value, which takes effect on the following tick.
    ''' </summary>
    Private Sub Scheduler_Tick(sender As Object, e As EventArgs) Handles Scheduler.Tick
        ' Stopping first means a branch that shows a modal message box cannot be re-entered by
        ' further ticks; the Start call at the end resumes the cycle.
        Scheduler.Stop()

        ' States with no Case here, such as 7, 9 and 10, do no branch work but still run the
        ' common status updates below the Select.
        Select Case STATEMACHINE
            Case 2          'Connect to device
                ' In VB, comparing a String with Nothing treats Nothing as an empty string, so an
                ' empty port name also skips the port setup.
                If MyComPort <> Nothing Then                        'If COM-Port is set
                    ' Both ports get identical settings (9600 baud, 8 data bits, no parity, one
                    ' stop bit, 500 ms timeouts), so either one can talk to the same device.
                    With CommunicationPort
                        .PortName = MyComPort
                        .BaudRate = 9600
                        .DataBits = 8
                        .Parity = Parity.None
                        .StopBits = StopBits.One
                        .WriteTimeout = 500
                        .ReadTimeout = 500
                    End With
                    With SearchPort
                        .PortName = MyComPort
                        .BaudRate = 9600
                        .DataBits = 8
                        .Parity = Parity.None
                        .StopBits = StopBits.One
                        .WriteTimeout = 500
                        .ReadTimeout = 500
                    End With
                    ToolStripStatusLabel2.Text = MyComPort
                End If
                ' Per the inline comments, command 1 reads row data; the state then moves to 7,
                ' which has no branch here.
                SendCommand(1)              '1 = Read Row Data
                Shipping_Mode = 3
                STATEMACHINE = 7

            ' Clears ReadParameterFlag before sending command 2, so the reset in this path does
            ' not ask for parameters to be loaded.
            Case 3          'Initialize Factory reset
                ID_READ_READY()
                ReadParameterFlag = False
                SendCommand(2)      '2 = Factory Reset
                Shipping_Mode = 3
                STATEMACHINE = 7

            ' The user's answer decides ReadParameterFlag and the next state (9 for Yes, 10 for
            ' No); both paths send the same command 2.
            Case 4
                Config_Read_Ready()

                Dim MyMBRes As MsgBoxResult = MsgBox("Do you want to load the device parameters?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Found device")
                If (MyMBRes = MsgBoxResult.Yes) Then
                    ReadParameterFlag = True
                    SendCommand(2)      'Factory Reset
                    STATEMACHINE = 9
                Else
                    ReadParameterFlag = False
                    SendCommand(2)      'Factory Reset
                    STATEMACHINE = 10
                End If


            ' States 5 and 6 differ only in how the device type is chosen and where they return (0
            ' or 1). Both set ConnectedMerker, which lets the idle branch start polling.
            Case 5
                Config_Read_Ready()

                Device_Types_Load()     'Choose Device-Type
                ReadOutComplete = True
                ConnectedMerker = True

                STATEMACHINE = 0
                Buttons_aktiv()

            Case 6
                Config_Read_Ready()

                Device_Types_Manual()
                ReadOutComplete = True
                ConnectedMerker = True
                STATEMACHINE = 1
                Buttons_aktiv()


            ' Polling starts only once per connection: PollDevice is set before RunWorkerAsync, so
            ' later idle ticks skip it. Calling RunWorkerAsync on a busy BackgroundWorker would
            ' throw InvalidOperationException.
            Case 0, 1        'Idle State, DevicePoll
                If ConnectedMerker Then
                    ToolStripStatusLabel3.Image = My.Resources.Grafik1
                    Buttons_aktiv()
                End If

                ' Shows the tab control again, on its first page, after Case 12 hid it while the
                ' new device was being connected.
                If TabControl1.Visible = False Then
                    TabControl1.SelectedIndex = 0
                    TabControl1.Visible = True
                End If

                If PollDevice = False And ConnectedMerker = True Then
                    PollDevice = True
                    Timer1.Start()
                    BackgroundWorker1.RunWorkerAsync()

                End If

            ' Resets the labels and status icon for the disconnected view, then moves to state 13.
            ' It also clears TypeSperre, so the common code below shows the device-type menu
            ' again.
            Case 11                         'Lost connection to device
                Label33.Location = New System.Drawing.Point(40, 131)
                Label32.Location = New System.Drawing.Point(135, 130)
                EEP_Label.Text = ""
                ToolStripStatusLabel3.Image = My.Resources.Grafik2

                Update_BGW()
                MsgBox("Gerät getrennt", MsgBoxStyle.Information, "Kein Gerät")
                STATEMACHINE = 13
                TypeSperre = False
                EEP_Label.Location = New Point(362, 219)


            ' Restarts the background worker only after the previous run has cleared PollDevice.
            ' Each restart swaps the status icon through Grafik_Merker: 1 shows Grafik3 and
            ' becomes 2, and 2 shows _45458 and becomes 1. Any other value leaves the icon as it
            ' is.
            Case 13                         'Loop Polling (State 0/1 does not support lost connection to the device)
                If PollDevice = False Then
                    TypeSperre = False
                    PollDevice = True
                    BackgroundWorker1.RunWorkerAsync()

                    If Grafik_Merker = 1 Then
                        ToolStripStatusLabel3.Image = My.Resources.Grafik3
                        Grafik_Merker = 2
                    ElseIf Grafik_Merker = 2 Then
                        ToolStripStatusLabel3.Image = My.Resources._45458
                        Grafik_Merker = 1
                    End If
                End If


            ' Clears the remembered command and send flags, stops Timer2 and locks the device-type
            ' menu before reconnecting.
            Case 12                     'Found new device

                CommandMerker = 0
                SendMerker = False
                ReadParameterFlag = False
                Timer2.Stop()
                TypeSperre = True
                ToolStripStatusLabel3.Image = My.Resources.Grafik1
                MsgBox("Found device", MsgBoxStyle.Information, "New device")

                STATEMACHINE = 2                        'Connect to device
                ' Both ports are closed before state 2 sets PortName again, because SerialPort
                ' throws InvalidOperationException when PortName is changed on an open port.
                SearchPort.Close()
                CommunicationPort.Close()
                TabControl1.Visible = False

            ' Repeats the reset with ReadParameterFlag set, in the same way as the Yes path of
            ' state 4.
            Case 15                     'Repeat Factory Reset
                ReadParameterFlag = True
                SendCommand(2)      'Factory Reset
                STATEMACHINE = 9

            ' Only CommandMerker 1 (upload) and 2 (download) move the machine, both to state 5.
            ' Values 3 to 6 and any other value leave STATEMACHINE unchanged, and CommandMerker is
            ' cleared in every case.
            Case 14                     'Found device check, which command was seleted before if device has been disconnected? Reconnected?

                If CommandMerker = 1 Then 'Upload
                    STATEMACHINE = 5
                ElseIf CommandMerker = 2 Then 'Download
                    STATEMACHINE = 5            'Download geht bis zur Synchronisation, danach state machine zurück auf 5
                ElseIf CommandMerker = 3 Then 'Search Ports

                ElseIf CommandMerker = 4 Then  'View RowData

                ElseIf CommandMerker = 5 Then 'Log File

                ElseIf CommandMerker = 6 Then 'Send specified Row Data

                End If
                CommandMerker = 0
                Buttons_aktiv()

            ' SearchMerker lets this branch start the COM search and TimerNoCOM only once, even
            ' though the state stays 16 on later ticks. Further searches come from
            ' TimerNoCOM_Tick.
            Case 16             'no compatible com-port found
                ProgressBar1.Visible = True

                If SearchMerker = False Then
                    Runtime_COM_Search()
                    SearchMerker = True                     'Device is disconnected
                    TimerNoCOM.Enabled = True
                    TimerNoCOM.Start()

                End If


        End Select

        ' Runs after every state, but only once a device has been connected. Shipping_Mode 2 and 3
        ' set matching label and button texts, and any other value leaves both unchanged.
        If ConnectedMerker Then

            If Shipping_Mode = 2 Then
                Label32.Text = "Activated"
                Button5.Text = "Disable Shipping Mode"
            ElseIf Shipping_Mode = 3 Then
                Label32.Text = "Deactivated"
                Button5.Text = "Activate Shipping Mode"
            End If

            ' GroupBox2 is enabled only for firmware version 32 or higher, so a version of 31
            ' disables it.
            If FirmwareVersion >= 32 Then
                GroupBox2.Enabled = True
            Else
                GroupBox2.Enabled = False
            End If

        End If

        ' TypeSperre both disables and hides the device-type menu item, and clearing it restores
        ' both.
        If TypeSperre = True Then
            GerätetypToolStripMenuItem.Enabled = False
            GerätetypToolStripMenuItem.Visible = False
        Else
            GerätetypToolStripMenuItem.Enabled = True
            GerätetypToolStripMenuItem.Visible = True
        End If

        ' Refresh repaints these labels at once instead of waiting for the next normal paint.
        Label5.Refresh()
        Label_FirmwareVersion.Refresh()
        Label_EnOceanID.Refresh()
        Label_Frequenz.Refresh()
        Label32.Refresh()
        ' Testvalue counts scheduler ticks; nothing in this file reads or resets it.
        Testvalue = Testvalue + 1
        Scheduler.Start()

    End Sub

    ''' <summary>
    ''' SerialPort raises DataReceived on a worker thread, not the UI thread. A frame is handled
    ''' only when exactly 16 bytes are waiting. With fewer bytes nothing is read and the data stays
    ''' for a later event, and with more the whole input buffer is discarded (for example, 20
    ''' waiting bytes are all dropped).
    ''' </summary>
    Private Sub SearchPort_DataReceived(sender As System.Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SearchPort.DataReceived

        Dim ByteIndex As Integer = 0

        If SearchPort.BytesToRead = 16 Then
            While ByteIndex < 16
                ReceiveValuesBackground(ByteIndex) = SearchPort.ReadByte()
                ByteIndex = ByteIndex + 1
            End While
            ByteIndex = 0
            ' Byte 2 of the frame is checked against &H10; on a match, the Timer1 timeout count
            ' stops and PollDeviceMerker is cleared.
            If ReceiveValuesBackground(2) = &H10 Then

                Timer1.Stop()
                PollDeviceMerker = False
            End If
        ElseIf SearchPort.BytesToRead > 16 Then
            SearchPort.DiscardInBuffer()

        End If
        ByteIndex = 0
    End Sub

    ''' <summary>
    ''' Counts Timer1 ticks into TimeoutGlobal; Timer1 starts with polling in state 0/1 and is
    ''' stopped by a matching 16-byte frame. Nothing in this file resets the count.
    ''' </summary>
    Public Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        TimeoutGlobal = TimeoutGlobal + 1
    End Sub

    ''' <summary>
    ''' Works as a one-shot delay: the first tick stops Timer2 and restarts the scheduler.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()

        Scheduler.Start()

    End Sub

    ''' <summary>
    ''' Repeats the port search at each TimerNoCOM interval once state 16 has started it.
    ''' </summary>
    Private Sub TimerNoCOM_Tick(sender As Object, e As EventArgs) Handles TimerNoCOM.Tick
        Runtime_COM_Search()
    End Sub

    ''' <summary>
    ''' Only sets the state; the next Scheduler tick runs the no-COM-port branch.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        STATEMACHINE = 16
    End Sub

    ''' <summary>
    ''' Builds the setpoint range text in TextBox1 and the base setpoint in SetpointText from the
    ''' two NumericUpDowns. The combo text is compared including its leading space, so any other
    ''' text changes nothing. In absolute Celsius mode, base 21 with shift 3 gives "18.0°C  ...
    ''' 24.0°C".
    ''' </summary>
    Private Sub TAB_TEMP_AKTUALIZE()

        If ComboBox_Setpoint_Type.Text = " absolute" Then

            If TempUnit = False Then                                            'Wenn Eingestellte Temperaturwerte in Celsius sind
                TextBox1.Text = NumericUpDown_Basesetpoint.Value - NumericUpDown_Setpoint_Shift.Value & ".0°C  ...  " & NumericUpDown_Basesetpoint.Value + NumericUpDown_Setpoint_Shift.Value & ".0°C"
                ' For DeviceTypeLoad &H7D, every branch leaves SetpointText unchanged.
                If DeviceTypeLoad = &H7D Then

                Else
                    SetpointText.Text = NumericUpDown_Basesetpoint.Value

                End If
            Else                                                                'Wenn Eingestellte Temeraturwerte in Fahrenheit sind

                Dim untereTemp As String
                Dim obereTemp As String
                Dim tempWert As String
                Dim tempGerundet As String

                'Untere Temp
                tempWert = NumericUpDown_Basesetpoint.Value * 1.8 + 32 - NumericUpDown_Setpoint_Shift.Value
                ' The Fahrenheit base is base × 1.8 + 32, and the shift is added or subtracted
                ' without conversion. Both results are held as strings, so they compare equal only
                ' when the value text is already a whole number. Base 20 with shift 2 gives 68, so
                ' the lower bound is 66, matches its rounding, and is shown as "66.0". A value
                ' that does not match its rounding is shown unchanged.
                tempGerundet = Math.Round(NumericUpDown_Basesetpoint.Value * 1.8 + 32 - NumericUpDown_Setpoint_Shift.Value, 0)
                If tempWert = tempGerundet Then
                    untereTemp = NumericUpDown_Basesetpoint.Value * 1.8 + 32 - NumericUpDown_Setpoint_Shift.Value & ".0"
                Else
                    untereTemp = NumericUpDown_Basesetpoint.Value * 1.8 + 32 - NumericUpDown_Setpoint_Shift.Value
                End If

                'Obere Temp
                tempWert = NumericUpDown_Basesetpoint.Value * 1.8 + 32 + NumericUpDown_Setpoint_Shift.Value
                ' The upper bound uses the same test; with base 20 and shift 2 it becomes "70.0",
                ' giving "66.0°F  ...  70.0°F".
                tempGerundet = Math.Round(NumericUpDown_Basesetpoint.Value * 1.8 + 32 + NumericUpDown_Setpoint_Shift.Value, 0)
                If tempWert = tempGerundet Then
                    obereTemp = NumericUpDown_Basesetpoint.Value * 1.8 + 32 + NumericUpDown_Setpoint_Shift.Value & ".0"
                Else
                    obereTemp = NumericUpDown_Basesetpoint.Value * 1.8 + 32 + NumericUpDown_Setpoint_Shift.Value
                End If

                TextBox1.Text = untereTemp & "°F  ...  " & obereTemp & "°F"
                If DeviceTypeLoad = &H7D Then

                Else
                    SetpointText.Text = NumericUpDown_Basesetpoint.Value * 1.8 + 32
                End If
            End If
        ElseIf ComboBox_Setpoint_Type.Text = " relative" Then
            If TempUnit = False Then
                If DeviceTypeLoad = &H7D Then

                Else
                    SetpointText.Text = NumericUpDown_Basesetpoint.Value
                End If
                ' Relative Celsius mode shows only the shift around zero; a shift of 3 gives "-3.0
                ' ... 3.0".
                TextBox1.Text = "-" & NumericUpDown_Setpoint_Shift.Value & ".0 ... " & NumericUpDown_Setpoint_Shift.Value & ".0"
            Else
                If DeviceTypeLoad = &H7D Then

                Else
                    SetpointText.Text = NumericUpDown_Basesetpoint.Value * 1.8 + 32
                End If
                ' In relative Fahrenheit mode, shifts of exactly 9 or 18 are converted to Int32
                ' and given ".0", so 9 gives "-9.0 ... 9.0". Any other shift is shown as the
                ' value's own text, so 4.5 gives "-4.5 ... 4.5".
                If NumericUpDown_Setpoint_Shift.Value = 9 Or NumericUpDown_Setpoint_Shift.Value = 18 Then
                    TextBox1.Text = "-" & (Convert.ToInt32(NumericUpDown_Setpoint_Shift.Value)) & ".0 ... " & Convert.ToInt32(NumericUpDown_Setpoint_Shift.Value) & ".0"
                Else
                    TextBox1.Text = "-" & NumericUpDown_Setpoint_Shift.Value & " ... " & NumericUpDown_Setpoint_Shift.Value
                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds one report from the current controls and acts on FunctionType: "Speichern" saves a
    ''' .par file, "LOG" writes a timestamped log, "Datei_Drucken" prints a chosen file and
    ''' "Parameter_Drucken" prints the report. Any other value builds the text and does nothing with
    ''' it.
    ''' </summary>
    Private Sub Speichern_Drucken(FunctionType As String)


        Dim textmitheader As String
        Dim month As String
        Dim day As String

        ' Month and day are padded to two digits, so 3 becomes "03" and 12 stays "12", keeping
        ' file names in a fixed order.
        If Now().Month < 10 Then
            month = "0" & Now().Month
        Else
            month = Now().Month
        End If

        If Now().Day < 10 Then
            day = "0" & Now().Day
        Else
            day = Now().Day
        End If

        ' NumericUpDown values are converted implicitly to their string form for the report.
        Dim wakeuptime As String = NumericUpDown_WakeUp.Value
        Dim heartbeatcycl As String = NumericUpDown_HeartBeat.Value
        Dim temp_hyster As String = NumericUpDown_Hysterese_Temp.Value
        Dim humi_hyster As String = NumericUpDown_Hysterese_Humi.Value
        Dim smartack As String = ComboBox_SmartAck.Text
        Dim checksumtype As String = ComboBox_Checksum.Text
        Dim autopresence As String = ComboBox_Auto_OCC.Text
        Dim displaydelay As String = NumericUpDown_DSP_Delay.Value
        Dim displaystate As String = ComboBox_DSP_State.Text
        Dim displayonstate As String = ComboBox_DSP_ON_State.Text
        Dim showOCC As String = ComboBox_Show_OCC.Text
        Dim basesetpoint As String = SetpointText.Text
        Dim setpointcorrection As String = NumericUpDown_Setpoint_Shift.Value
        Dim setpointvisu As String = ComboBox_Setpoint_Type.Text
        Dim tempeinheit As String = ComboBox_Temp_Unit.Text
        Dim togtemp As String
        Dim togfan As String
        Dim togrh As String


        ' Each checkbox becomes the word "Enabled" or "Disabled" in the report.
        If CheckBox_Temp.Checked = True Then
            togtemp = "Enabled"
        Else
            togtemp = "Disabled"
        End If

        If CheckBox_Humi.Checked = True Then
            togrh = "Enabled"
        Else
            togrh = "Disabled"
        End If

        If CheckBox_Fanstage.Checked = True Then
            togfan = "Enabled"
        Else
            togfan = "Disabled"
        End If


        'Fanstage Auto
        Dim fansapauto As String
        If CheckBox_Fanstage_Auto.Checked = True Then
            fansapauto = "Enabled"
        Else
            fansapauto = "Disabled"
        End If

        'Fanstage 0
        Dim fanstap0 As String
        If CheckBox_Fanstage_0.Checked = True Then
            fanstap0 = "Enabled"
        Else
            fanstap0 = "Disabled"
        End If

        'Fanstage 1
        Dim fanstap1 As String
        If CheckBox_Fanstage_1.Checked = True Then
            fanstap1 = "Enabled"
        Else
            fanstap1 = "Disabled"
        End If

        'Fanstage 2
        Dim fanstap2 As String
        If CheckBox_Fanstage_2.Checked = True Then
            fanstap2 = "Enabled"
        Else
            fanstap2 = "Disabled"
        End If

        'Fanstage 3
        Dim fanstap3 As String
        If CheckBox_Fanstage_3.Checked = True Then
            fanstap3 = "Enabled"
        Else
            fanstap3 = "Disabled"
        End If


        'Initialize Datei-Explorer für Speicherung
        SaveFileDialog1.FileName = Now().Year & "_" & month & "_" & day & "  " & Label5.Text

        'Parameter für Speicherung/Drucken
        textmitheader = "----------------------------------------------------------------------------" & Environment.NewLine & "General Parameters:" & Environment.NewLine & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "WakeUp Time:                " & wakeuptime & "s" & Environment.NewLine _
                & "Hearbeat Cycle:             " & heartbeatcycl & Environment.NewLine _
                & "Temperature Hysteresis:     " & temp_hyster & " / " & TextBox2.Text & Environment.NewLine _
                & "Humidity Hysteresis:        " & humi_hyster & " / " & TextBox3.Text & Environment.NewLine _
                & "SmartAck:                  " & smartack & Environment.NewLine _
                & "Checksum Type:             " & checksumtype & Environment.NewLine _
                & "Automatic Presence:        " & autopresence & Environment.NewLine _
                & Environment.NewLine _
                & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "Display Parameters:" & Environment.NewLine _
                & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "Display Delay:              " & displaydelay & "s" & Environment.NewLine _
                & "Display State:             " & displaystate & Environment.NewLine _
                & "Display ON State:          " & displayonstate & Environment.NewLine _
                & "Display Toggle Temperature: " & togtemp & Environment.NewLine _
                & "Display Toggle Humidity:    " & togrh & Environment.NewLine _
                & "Display Toggle Fanstage:    " & togfan & Environment.NewLine _
                & "Show OCC-Symbol:           " & showOCC & Environment.NewLine _
                & Environment.NewLine _
                & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "Temperature Parameters:" & Environment.NewLine _
                & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "Basesetpoint:               " & basesetpoint & tempeinheit & Environment.NewLine _
                & "Setpoint Correction:        +/-" & setpointcorrection & tempeinheit & Environment.NewLine _
                & "Setpoint Visualization:    " & setpointvisu & " / " & TextBox1.Text & Environment.NewLine _
                & "Temperature-Unit:          " & tempeinheit & Environment.NewLine & Environment.NewLine _
                & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "Fanstages:" & Environment.NewLine _
                & "----------------------------------------------------------------------------" & Environment.NewLine _
                & "Fanstage Auto:              " & fansapauto & Environment.NewLine _
                & "Fanstage    0:              " & fanstap0 & Environment.NewLine _
                & "Fanstage    1:              " & fanstap1 & Environment.NewLine _
                & "Fanstage    2:              " & fanstap2 & Environment.NewLine _
                & "Fanstage    3:              " & fanstap3 & Environment.NewLine

        'Datei Speichern/Drucken
        If FunctionType = "Speichern" Then

            ' The .par suffix is added before the dialog opens, so it appears in the suggested
            ' name.
            SaveFileDialog1.FileName = SaveFileDialog1.FileName & ".par"

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' Passing False as the append argument makes WriteAllText overwrite an existing
                ' file instead of adding to it.
                My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, _
                    "Device-Type: " & Label5.Text & Environment.NewLine & Environment.NewLine & textmitheader, False)

            End If

        ElseIf FunctionType = "LOG" Then

            ' The hour variable collects hours, minutes and seconds as six digits; 9:05:07 becomes
            ' "090507".
            Dim hour As String

            If Now().Hour < 10 Then
                hour = "0" & Now().Hour
            Else
                hour = Now().Hour
            End If

            If Now().Minute < 10 Then
                hour = hour & "0" & Now().Minute
            Else
                hour = hour & Now().Minute
            End If

            If Now().Second < 10 Then
                hour = hour & "0" & Now().Second
            Else
                hour = hour & Now().Second
            End If

            ' The log goes to a fixed absolute LOG folder without a dialog, named after the
            ' date-based default with "_", the time and ".log" added.
            SaveFileDialog1.FileName() = "C:\Program Files (x86)\Dornevia\SR06LCD\LOG\" & SaveFileDialog1.FileName & "_" & hour & ".log"

            ' The log adds identity lines (type, ID, frequency, firmware, shipping mode) before
            ' the report.
            My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, _
                "Device-Type:      " & Label5.Text & Environment.NewLine _
                & "EnOcean-ID:       " & Label_EnOceanID.Text & Environment.NewLine _
                & "Frequenz:         " & Label_Frequenz.Text & Environment.NewLine _
                & "Firmware-Version: " & Label_FirmwareVersion.Text & Environment.NewLine _
                & "Shipping Mode:    " & Label32.Text & Environment.NewLine _
                & Environment.NewLine & textmitheader, False)

        ElseIf FunctionType = "Datei_Drucken" Then

            ' Prints an existing file chosen by the user; printing happens only if both the file
            ' dialog and the print dialog return OK.
            OpenFileDialog1.InitialDirectory = ("C:\Program Files (x86)\Dornevia\SR06LCD\Projects\")
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

                If PrintDialog1.ShowDialog() = DialogResult.OK Then
                    ' Open the file to print as a StreamReader.
                    Dim OpenString As String = OpenFileDialog1.FileName
                    Dim Copies As Integer = PrintDialog1.PrinterSettings.Copies
                    ' PrintPage reads fileToPrint and printFont, so both must be set before Print
                    ' is called. The Finally closes the reader even if printing throws.
                    fileToPrint = New System.IO.StreamReader(OpenString)
                    printFont = New System.Drawing.Font("Lucida Console", 10)

                    ' The copy count chosen in PrintDialog1 is copied onto PrintDocument1's own
                    ' settings before printing.
                    PrintDocument1.PrinterSettings.Copies = Copies
                    Try
                        PrintDocument1.Print()
                    Finally
                        fileToPrint.Close()
                    End Try
                End If

            End If

        ElseIf FunctionType = "Parameter_Drucken" Then

            ' Prints the report by writing it to a fixed temporary file, reading that file back
            ' through the same PrintPage path, and then deleting it.
            Dim TempFileName As String = "C:\Program Files (x86)\Dornevia\SR06LCD\TEMP\druck.txt"

            My.Computer.FileSystem.WriteAllText(TempFileName, "Device-Type:      " & Label5.Text & Environment.NewLine & Environment.NewLine & textmitheader, False)

            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ' Open the file to print as a StreamReader.
                Dim Copies As Integer = PrintDialog1.PrinterSettings.Copies
                fileToPrint = New StreamReader(TempFileName)
                printFont = New System.Drawing.Font("Lucida Console", 10)

                PrintDocument1.PrinterSettings.Copies = Copies
                Try
                    PrintDocument1.Print()
                Finally
                    fileToPrint.Close()
                End Try
            End If
            ' The temporary file is deleted whether the print dialog was confirmed or cancelled.
            My.Computer.FileSystem.DeleteFile(TempFileName)


        End If

    End Sub

    ''' <summary>
    ''' The menu item prints an existing file through the "Datei_Drucken" path.
    ''' </summary>
    Private Sub DruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        Speichern_Drucken("Datei_Drucken")

    End Sub

    ''' <summary>
    ''' Called once per printed page. fileToPrint stays open between calls, so each page continues
    ''' from the line where the previous page stopped.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim linesPerPage As Single = 0
        Dim count As Integer = 0
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top
        Dim line As String = Nothing


        ' Calculate the number of lines per page. 
        linesPerPage = e.MarginBounds.Height / printFont.GetHeight(e.Graphics)

        ' Print each line of the file. 
        While count < linesPerPage
            line = fileToPrint.ReadLine()
            ' Reaching the end of the file stops the page early and leaves line as Nothing, so no
            ' further page is requested.
            If line Is Nothing Then
                Exit While
            End If

            ' Each line sits one font height below the previous one, starting at the top margin.
            Dim yPos As Single = topMargin + count * printFont.GetHeight(e.Graphics)
            e.Graphics.DrawString(line, printFont, System.Drawing.Brushes.Black, leftMargin, yPos, New StringFormat())
            count += 1
        End While

        ' If more lines exist, print another page. 
        If (line IsNot Nothing) Then
            e.HasMorePages = True
        End If

    End Sub

End Class
