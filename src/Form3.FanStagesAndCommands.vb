' Keeps a fan-stage bitmask, FanStagesAvailable, in step with five checkboxes; each stage that
' differs from FanStagesAvailable_old turns red and is counted in CountValuesChange. The same
' handlers keep the master CheckBox_Fanstage and the " Lüfterstufe" entry of ComboBox_DSP_ON_State
' consistent with whether any stage is ticked. The command buttons stop polling and Scheduler,
' disable the buttons and set CommandMerker, SendMerker, ReadParameterFlag and PollDevice, then
' call SendCommand. CommunicationPort_DataReceived reads 16-byte replies and moves STATEMACHINE
' according to byte 2 and those flags, while BackgroundWorker1 probes over SearchPort and sets
' STATEMACHINE to 11 or 12. The two radio buttons switch NumericUpDown1 between a calibration
' scale and an offset scale, its ValueChanged handler encodes the value as one byte into
' KalibValue, and Button7 writes it.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ' Kapselung der Änderungsfarbe von dem Fanstage_Auto Rahmen
    Private Sub CheckBox_Fanstage_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Fanstage_Auto.CheckedChanged

        ' Scheduler stays stopped while the mask and controls change and is started again at the
        ' end on every path, including when ReadOutComplete is False.
        Scheduler.Stop()
        Const STARTUP_VALUE As Boolean = False
        ' Static, so it survives between calls and belongs to this handler alone; it records
        ' whether this stage's difference has already been added to CountValuesChange, so repeated
        ' events count it at most once.
        Static bPrev As Boolean = STARTUP_VALUE
        Dim index As Integer

        ' Until ReadOutComplete is True a change of the box leaves the mask, colours, counter and
        ' combo box untouched.
        If ReadOutComplete = True Then

            If CheckBox_Fanstage_Auto.Checked = True Then
                ' Bit 0 (&H1) is the Auto stage; &HFE is its complement within one byte, e.g. &H1F
                ' And &HFE gives &H1E.
                FanStagesAvailable = FanStagesAvailable Or &H1
            ElseIf CheckBox_Fanstage_Auto.Checked = False Then
                FanStagesAvailable = FanStagesAvailable And &HFE
            End If

            ' Only bit 0 of the current mask is compared with the stored FanStagesAvailable_old,
            ' so the red marking means this one stage now differs from the stored value, whatever
            ' the other bits do.
            If (FanStagesAvailable_old And &H1) <> (FanStagesAvailable And &H1) Then
                CheckBox_Fanstage_Auto.ForeColor = Color.Red
                Label26.ForeColor = Color.Red

                If bPrev = False Then   ' Doppelzählung vermeiden, falls Wert schon vorher geändert wurde
                    CountValuesChange += 1
                    bPrev = True
                End If

            Else
                CheckBox_Fanstage_Auto.ForeColor = System.Drawing.SystemColors.ControlText
                Label26.ForeColor = Color.Black

                ' Returning the box to the stored value undoes the earlier increment; ticking then
                ' unticking gives +1 then -1, so CountValuesChange counts stages that currently
                ' differ.
                If bPrev = True Then
                    CountValuesChange -= 1
                    bPrev = False
                End If

            End If


            ' The ElseIf condition is the exact negation of this one, so exactly one branch runs:
            ' with no stage ticked the master box is cleared and locked, otherwise it is ticked
            ' and enabled.
            If CheckBox_Fanstage_Auto.Checked = False And CheckBox_Fanstage_0.Checked = False And CheckBox_Fanstage_1.Checked = False And CheckBox_Fanstage_2.Checked = False And CheckBox_Fanstage_3.Checked = False Then
                CheckBox_Fanstage.Checked = False
                CheckBox_Fanstage.Enabled = False
                ' Remove does nothing when the item is absent, so repeated unticking is harmless;
                ' the text falls back to " Setpoint", spelled with the same leading space as the
                ' items.
                ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
                ComboBox_DSP_ON_State.Text = " Setpoint"
            ElseIf CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                CheckBox_Fanstage.Checked = True
                CheckBox_Fanstage.Enabled = True
                ' index equals the item count, so Insert appends at the end; the Contains test
                ' keeps the entry from being added twice when several stages are ticked.
                index = ComboBox_DSP_ON_State.Items.Count
                If ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") = False Then
                    ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
                End If
            End If

        End If
        Scheduler.Start()

    End Sub
    ' Kapselung der Änderungsfarbe von dem Fanstage_0 Rahmen
    Private Sub CheckBox_Fanstage_0_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Fanstage_0.CheckedChanged

        Scheduler.Stop()
        Const STARTUP_VALUE As Boolean = False
        Static bPrev As Boolean = STARTUP_VALUE
        Dim index As Integer

        If ReadOutComplete = True Then

            If CheckBox_Fanstage_0.Checked = True Then
                ' Same steps as the Auto handler for bit 1 (&H2) and Label27, with its own static
                ' bPrev; &HFD clears only that bit.
                FanStagesAvailable = FanStagesAvailable Or &H2
            ElseIf CheckBox_Fanstage_0.Checked = False Then
                FanStagesAvailable = FanStagesAvailable And &HFD
            End If

            If (FanStagesAvailable_old And &H2) <> (FanStagesAvailable And &H2) Then
                CheckBox_Fanstage_0.ForeColor = Color.Red
                Label27.ForeColor = Color.Red

                If bPrev = False Then   ' Doppelzählung vermeiden, falls Wert schon vorher geändert wurde
                    CountValuesChange += 1
                    bPrev = True
                End If

            Else
                CheckBox_Fanstage_0.ForeColor = System.Drawing.SystemColors.ControlText
                Label27.ForeColor = Color.Black

                If bPrev = True Then
                    CountValuesChange -= 1
                    bPrev = False
                End If

            End If


            If CheckBox_Fanstage_Auto.Checked = False And CheckBox_Fanstage_0.Checked = False And CheckBox_Fanstage_1.Checked = False And CheckBox_Fanstage_2.Checked = False And CheckBox_Fanstage_3.Checked = False Then
                CheckBox_Fanstage.Checked = False
                CheckBox_Fanstage.Enabled = False
                ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
                ComboBox_DSP_ON_State.Text = " Setpoint"
            ElseIf CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                CheckBox_Fanstage.Checked = True
                CheckBox_Fanstage.Enabled = True
                index = ComboBox_DSP_ON_State.Items.Count
                If ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") = False Then
                    ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
                End If
            End If

        End If
        Scheduler.Start()


    End Sub
    ' Kapselung der Änderungsfarbe von dem Fanstage_1 Rahmen
    Private Sub CheckBox_Fanstage_1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Fanstage_1.CheckedChanged

        Scheduler.Stop()
        Const STARTUP_VALUE As Boolean = False
        Static bPrev As Boolean = STARTUP_VALUE
        Dim index As Integer

        If ReadOutComplete = True Then

            If CheckBox_Fanstage_1.Checked = True Then
                ' Bit 2 (&H4) with Label28; &HFB clears it.
                FanStagesAvailable = FanStagesAvailable Or &H4
            ElseIf CheckBox_Fanstage_1.Checked = False Then
                FanStagesAvailable = FanStagesAvailable And &HFB
            End If

            If (FanStagesAvailable_old And &H4) <> (FanStagesAvailable And &H4) Then
                CheckBox_Fanstage_1.ForeColor = Color.Red
                Label28.ForeColor = Color.Red

                If bPrev = False Then   ' Doppelzählung vermeiden, falls Wert schon vorher geändert wurde
                    CountValuesChange += 1
                    bPrev = True
                End If


            Else
                CheckBox_Fanstage_1.ForeColor = System.Drawing.SystemColors.ControlText
                Label28.ForeColor = Color.Black

                If bPrev = True Then
                    CountValuesChange -= 1
                    bPrev = False
                End If

            End If


            If CheckBox_Fanstage_Auto.Checked = False And CheckBox_Fanstage_0.Checked = False And CheckBox_Fanstage_1.Checked = False And CheckBox_Fanstage_2.Checked = False And CheckBox_Fanstage_3.Checked = False Then
                CheckBox_Fanstage.Checked = False
                CheckBox_Fanstage.Enabled = False
                ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
                ComboBox_DSP_ON_State.Text = " Setpoint"
            ElseIf CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                CheckBox_Fanstage.Checked = True
                CheckBox_Fanstage.Enabled = True
                index = ComboBox_DSP_ON_State.Items.Count
                If ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") = False Then
                    ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
                End If
            End If

        End If
        Scheduler.Start()

    End Sub
    ' Kapselung der Änderungsfarbe von dem Fanstage_2 Rahmen
    Private Sub CheckBox_Fanstage_2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Fanstage_2.CheckedChanged

        Scheduler.Stop()
        Const STARTUP_VALUE As Boolean = False
        Static bPrev As Boolean = STARTUP_VALUE
        Dim index As Integer

        If ReadOutComplete = True Then

            If CheckBox_Fanstage_2.Checked = True Then
                ' Bit 3 (&H8) with Label29; &HF7 clears it.
                FanStagesAvailable = FanStagesAvailable Or &H8
            ElseIf CheckBox_Fanstage_2.Checked = False Then
                FanStagesAvailable = FanStagesAvailable And &HF7
            End If

            If (FanStagesAvailable_old And &H8) <> (FanStagesAvailable And &H8) Then
                CheckBox_Fanstage_2.ForeColor = Color.Red
                Label29.ForeColor = Color.Red

                If bPrev = False Then   ' Doppelzählung vermeiden, falls Wert schon vorher geändert wurde
                    CountValuesChange += 1
                    bPrev = True
                End If

            Else
                CheckBox_Fanstage_2.ForeColor = System.Drawing.SystemColors.ControlText
                Label29.ForeColor = Color.Black

                If bPrev = True Then
                    CountValuesChange -= 1
                    bPrev = False
                End If

            End If


            If CheckBox_Fanstage_Auto.Checked = False And CheckBox_Fanstage_0.Checked = False And CheckBox_Fanstage_1.Checked = False And CheckBox_Fanstage_2.Checked = False And CheckBox_Fanstage_3.Checked = False Then
                CheckBox_Fanstage.Checked = False
                CheckBox_Fanstage.Enabled = False
                ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
                ComboBox_DSP_ON_State.Text = " Setpoint"
            ElseIf CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                CheckBox_Fanstage.Checked = True
                CheckBox_Fanstage.Enabled = True
                index = ComboBox_DSP_ON_State.Items.Count
                If ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") = False Then
                    ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
                End If
            End If

        End If
        Scheduler.Start()

    End Sub
    ' Kapselung der Änderungsfarbe von dem Fanstage_3 Rahmen
    Private Sub CheckBox_Fanstage_3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Fanstage_3.CheckedChanged

        Scheduler.Stop()
        Const STARTUP_VALUE As Boolean = False
        Static bPrev As Boolean = STARTUP_VALUE
        Dim index As Integer

        If ReadOutComplete = True Then

            If CheckBox_Fanstage_3.Checked = True Then
                ' Bit 4 (&H10) with Label30; &HEF clears it, so the five stages occupy bits 0 to
                ' 4.
                FanStagesAvailable = FanStagesAvailable Or &H10
            ElseIf CheckBox_Fanstage_3.Checked = False Then
                FanStagesAvailable = FanStagesAvailable And &HEF
            End If

            If (FanStagesAvailable_old And &H10) <> (FanStagesAvailable And &H10) Then
                CheckBox_Fanstage_3.ForeColor = Color.Red
                Label30.ForeColor = Color.Red

                If bPrev = False Then   ' Doppelzählung vermeiden, falls Wert schon vorher geändert wurde
                    CountValuesChange += 1
                    bPrev = True
                End If

            Else
                CheckBox_Fanstage_3.ForeColor = System.Drawing.SystemColors.ControlText
                Label30.ForeColor = Color.Black

                If bPrev = True Then
                    CountValuesChange -= 1
                    bPrev = False
                End If

            End If


            If CheckBox_Fanstage_Auto.Checked = False And CheckBox_Fanstage_0.Checked = False And CheckBox_Fanstage_1.Checked = False And CheckBox_Fanstage_2.Checked = False And CheckBox_Fanstage_3.Checked = False Then
                CheckBox_Fanstage.Checked = False
                CheckBox_Fanstage.Enabled = False
                ComboBox_DSP_ON_State.Items.Remove(" Lüfterstufe")
                ComboBox_DSP_ON_State.Text = " Setpoint"
            ElseIf CheckBox_Fanstage_Auto.Checked = True Or CheckBox_Fanstage_0.Checked = True Or CheckBox_Fanstage_1.Checked = True Or CheckBox_Fanstage_2.Checked = True Or CheckBox_Fanstage_3.Checked = True Then
                CheckBox_Fanstage.Checked = True
                CheckBox_Fanstage.Enabled = True
                index = ComboBox_DSP_ON_State.Items.Count
                If ComboBox_DSP_ON_State.Items.Contains(" Lüfterstufe") = False Then
                    ComboBox_DSP_ON_State.Items.Insert(index, " Lüfterstufe")
                End If
            End If

        End If
        Scheduler.Start()

    End Sub
    'Button zum Auslesen der aktuellen Daten aus dem Device Tab
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        ' Background polling is cancelled and Scheduler stopped before sending; SendMerker True
        ' makes a &H40 reply in CommunicationPort_DataReceived move STATEMACHINE to 14. Here
        ' CommandMerker is 2 while SendCommand gets 3, and the log entry and parameter changes are
        ' written before the command is sent.
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Scheduler.Stop()
        CommandMerker = 2
        Buttons_deaktiv()
        SendMerker = True
        ReadParameterFlag = True
        PollDevice = False
        Timer2.Start()
        Speichern_Drucken("LOG")
        Write_Parameter_Change()
        SendCommand(3)
        ' Reset after sending; the static bPrev flags in the fan-stage handlers are not touched
        ' here.
        CountValuesChange = 0


    End Sub
    'Button zum Lesen von Device und Speichern von Device der virtuellen Tastern
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ' Same sequence as Button6 without logging, with CommandMerker 1 and SendCommand(2).
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Scheduler.Stop()
        CommandMerker = 1
        Buttons_deaktiv()
        SendMerker = True
        ReadParameterFlag = True
        PollDevice = False
        Timer2.Start()
        SendCommand(2)
        CountValuesChange = 0


    End Sub
    ''' <summary>
    ''' Same sequence again with CommandMerker 4 and SendCommand(4).
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Scheduler.Stop()
        CommandMerker = 4
        Buttons_deaktiv()
        SendMerker = True
        ReadParameterFlag = True
        PollDevice = False
        Timer2.Start()
        SendCommand(4)
        CountValuesChange = 0


    End Sub

    ''' <summary>
    ''' Unlike the other command buttons this leaves ReadParameterFlag and CountValuesChange
    ''' unchanged.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Scheduler.Stop()
        CommandMerker = 5
        Buttons_deaktiv()
        SendMerker = True
        PollDevice = False
        Timer2.Start()
        ' Shipping_Mode is set from byte 3 of a &H60 reply in CommunicationPort_DataReceived; mode
        ' 2 puts &H3 into byte 3 and mode 3 puts &H2, and in both cases byte 15 is byte 3 plus
        ' &H60. Any other mode sends SendShipping as it stands.
        If Shipping_Mode = 2 Then

            SendShipping(3) = &H3
            SendShipping(15) = &H63

        ElseIf Shipping_Mode = 3 Then

            SendShipping(3) = &H2
            SendShipping(15) = &H62

        End If
        SendCommand(5)

    End Sub
    ''' <summary>
    ''' CheckedChanged also fires on unchecking; only the checked branch does anything.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

        Const STARTUP_VALUE As Boolean = False
        ' The first time this radio button is checked the displayed value is taken as is; on later
        ' selections it is converted from the offset scale.
        Static bPrev As Boolean = STARTUP_VALUE
        Dim dnub As Double        'für Offset-Kalibrierung

        If RadioButton1.Checked = True Then
            Label31.Text = "Kalibrierwert:"
            Button7.Text = "Kalibrierwert schreiben"

            ' The wide integer range is set before the value is converted, so a converted offset
            ' fits; 3.32 / 0.15686 * 6 is about 126.99, just inside 127.
            NumericUpDown1.Maximum = 127
            NumericUpDown1.Minimum = -127
            NumericUpDown1.Increment = 1
            NumericUpDown1.DecimalPlaces = 0

            If bPrev = True Then
                dnub = NumericUpDown1.Value   'aktuellen Wert bei Offset aufnehmen
                ' One offset step of 0.15686 equals 6 calibration units, e.g. an offset of 0.31372
                ' gives 12.
                dnub = ((dnub / 0.15686) * 6)   ' dnub jetzt in Kalibrierwert umrechnen
                ' Assigning Value raises NumericUpDown1_ValueChanged, which recomputes KalibValue
                ' on the calibration scale.
                NumericUpDown1.Value = CDec(dnub)
            End If

            bPrev = True     ' bPrev umschalten auf True
        End If

    End Sub
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

        Dim dnub_offset As Double

        If RadioButton2.Checked = True Then
            Label31.Text = "Offset:"
            Button7.Text = "Offset schreiben"
            dnub_offset = NumericUpDown1.Value    'aktuellen Kalibrierwert aufnehmen
            ' Inverse of the conversion in RadioButton1_CheckedChanged, e.g. 6 becomes 0.15686,
            ' one Increment step.
            dnub_offset = (dnub_offset / 6) * 0.15686     '  dnub_offset jetzt in Offset-Wert umrechnen

            ' The value is converted while the wider calibration range is still in place; the
            ' range is narrowed to ±3.32 only afterwards.
            NumericUpDown1.Value = CDec(dnub_offset)

            NumericUpDown1.Maximum = 3.32D
            NumericUpDown1.Minimum = -3.32D
            NumericUpDown1.Increment = 0.15686D
            NumericUpDown1.DecimalPlaces = 1

        End If

    End Sub
    'Wert für Kalibrierung verändert
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        Dim dnub_offset As Double

        ' KalibValue is always derived on the calibration scale, whichever radio button is active.
        If RadioButton1.Checked = True Then
            If NumericUpDown1.Value < 0 Then
                ' Negative values become their one-byte two's complement: -5 gives 5, then 4, Not
                ' 4 is -5, and And &HFF yields &HFB (251); positive values stay as they are, so
                ' -127..127 map to &H81..&H7F.
                KalibValue = NumericUpDown1.Value * -1
                KalibValue = KalibValue - 1
                KalibValue = Not KalibValue
                KalibValue = KalibValue And &HFF
            Else : KalibValue = NumericUpDown1.Value
            End If
        ElseIf RadioButton2.Checked = True Then
            dnub_offset = NumericUpDown1.Value

            ' An offset of -0.31372 becomes -12 here, and the following steps encode it as &HF4.
            dnub_offset = (dnub_offset / 0.15686) * 6         '  dnub_offset jetzt in Kalibrierwert umrechnen

            If dnub_offset < 0 Then
                KalibValue = CInt(dnub_offset * -1)
                KalibValue = KalibValue - 1
                KalibValue = Not KalibValue
                KalibValue = KalibValue And &HFF
            Else : KalibValue = dnub_offset
            End If
        End If

    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        ' The write happens only when FirmwareVersion is at least 32; otherwise the click does
        ' nothing.
        If FirmwareVersion >= 32 Then
            ' The button stays disabled until DeviceWriteKalibValue returns.
            Button7.Enabled = False
            CommandMerker = 6
            DeviceWriteKalibValue()
            Button7.Enabled = True
        End If

    End Sub

    'Beendet die Anwendung
    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' This method has no Handles clause, so a menu click reaches it only through an explicit
        ' AddHandler.
        Application.Exit()

    End Sub

    'Speichert alle Daten
    Private Sub SpeichernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeichernToolStripMenuItem.Click

        ' Same routine Button6 calls with "LOG"; the string selects what it does.
        Speichern_Drucken("Speichern")

    End Sub

    ''' <summary>
    ''' Runs on a worker thread. It swaps the serial link from CommunicationPort to SearchPort and
    ''' sends ReadIDByteArray. It then waits until PollDeviceMerker is cleared or TimeoutGlobal
    ''' reaches 3; both are changed outside this method.
    ''' </summary>
    Public Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' Only the first 16 entries are cleared, matching the 16-byte frame size used for replies.
        Array.Clear(ReceiveValuesBackground, 0, 16)

        ' At most one port is open at a time here: CommunicationPort is closed before SearchPort
        ' opens, and an already open SearchPort is reused as is.
        If CommunicationPort.IsOpen = True Then

            CommunicationPort.Close()
            SearchPort.Open()

        ElseIf SearchPort.IsOpen = False Then

            SearchPort.Open()

        End If

        ' Set before the request is written so a reply handled elsewhere can clear it.
        PollDeviceMerker = True

        If SearchPort.IsOpen = True Then

            SearchPort.DiscardInBuffer()
            SearchPort.Write(ReadIDByteArray, 0, ReadIDByteArray.Length)


        End If
        TimeoutGlobal = 0
        ' Busy loop with no delay; it ends when the flag is cleared, TimeoutGlobal reaches 3 or
        ' cancellation is requested.
        Do Until PollDeviceMerker = False Or TimeoutGlobal >= 3

            ' On cancellation the method returns before the state evaluation, leaving STATEMACHINE
            ' and ConnectedMerker unchanged.
            If BackgroundWorker1.CancellationPending Then
                BackgroundWorker1.CancelAsync()
                BackgroundWorker1.Dispose()
                PollDevice = False
                Return
            End If

        Loop

        ' A flag still set means no reply: the device is marked disconnected and STATEMACHINE
        ' becomes 11 unless it is already 11 or 13. A reply while in 11 or 13 marks it connected
        ' with state 12; all other combinations leave the state as it is.
        If PollDeviceMerker = True And Not STATEMACHINE = 11 And Not STATEMACHINE = 13 Then

            ConnectedMerker = False
            STATEMACHINE = 11

        ElseIf PollDeviceMerker = False And (STATEMACHINE = 11 Or STATEMACHINE = 13) Then

            ConnectedMerker = True
            STATEMACHINE = 12

        End If

    End Sub

    Public Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted


        ' Runs after every DoWork, including cancelled ones; PollDevice is cleared again and
        ' Testvalue counts completed runs.
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        PollDevice = False
        Testvalue = Testvalue + 1

    End Sub

    Private Sub New_SR06_Detected()

    End Sub
    ' Leerer Fall damit alle Daten entfernt werden welche mit einem Suchlauf ermittelt wurden
    Private Sub Update_BGW()

        ' Clears the device details, disables the same five buttons as Buttons_deaktiv and shows
        ' the empty device image.
        Label5.Text = "Nicht gewählt"
        Label_FirmwareVersion.Text = ""
        Label_EnOceanID.Text = ""
        Label_Frequenz.Text = ""
        Label32.Text = ""
        Button4.Enabled = False
        Button6.Enabled = False
        Button3.Enabled = False
        Button5.Enabled = False
        Button1.Enabled = False
        PictureBox3.BackgroundImage = My.Resources.Resources.SR06_LEER
        ' Tab 0 is selected before hiding, so the control shows its first tab when made visible
        ' again.
        TabControl1.SelectedIndex = 0
        TabControl1.Visible = False

    End Sub

    Private Sub New_Device()

        TabControl1.Visible = False
        PictureBox3.BackgroundImage = My.Resources.Resources.SR06_LEER
        ' Only sets the flag and resets the display; the flag is read by code outside this file.
        ChoiceDeviceConnection = True

    End Sub

    ''' <summary>
    ''' SerialPort raises this event on a secondary thread, so ReceiveValues and STATEMACHINE are
    ''' written from outside the UI thread.
    ''' </summary>
    Private Sub CommunicationPort_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles CommunicationPort.DataReceived

        Dim ByteIndex As Integer = 0

        ' A frame is processed only when exactly 16 bytes are waiting; fewer bytes wait for a
        ' later event, and more than 16 are all discarded, e.g. 20 pending bytes are dropped
        ' together.
        If CommunicationPort.BytesToRead = 16 Then

            While ByteIndex < 16

                ReceiveValues(ByteIndex) = CByte(CommunicationPort.ReadByte())
                ByteIndex = ByteIndex + 1

            End While

            ByteIndex = 0


            ' Byte 2 selects the reply type; &H10 moves the state machine to 3.
            If ReceiveValues(2) = &H10 Then 'Angeschlossen

                STATEMACHINE = 3

            ElseIf ReceiveValues(2) = &H40 Then 'Angeschlossen

                ' For a &H40 reply a pending command (SendMerker) takes precedence and gives 14;
                ' otherwise a parameter read gives 5, and without one state 7 becomes 4 and state
                ' 10 becomes 6, while any other state is left unchanged.
                If SendMerker = False Then

                    If ReadParameterFlag = False Then

                        If STATEMACHINE = 7 Then

                            STATEMACHINE = 4

                        ElseIf STATEMACHINE = 10 Then

                            STATEMACHINE = 6

                        End If

                    ElseIf ReadParameterFlag = True Then

                        STATEMACHINE = 5

                    End If

                ElseIf SendMerker = True Then

                    STATEMACHINE = 14
                End If

            ElseIf ReceiveValues(2) = &H50 Then

                ' &H50 always gives 5, regardless of the flags.
                STATEMACHINE = 5

            ElseIf ReceiveValues(2) = &H30 Then

                ' &H30 always gives 14, like a &H40 reply while a command is pending.
                STATEMACHINE = 14

            ElseIf ReceiveValues(2) = &H66 Then

            ElseIf ReceiveValues(2) = &H60 Then

                ' &H66 is accepted and ignored; a &H60 reply stores the shipping mode from byte 3
                ' for Button5_Click, and values other than 2 or 3 leave Shipping_Mode unchanged.
                If ReceiveValues(3) = &H2 Then

                    Shipping_Mode = 2

                ElseIf ReceiveValues(3) = &H3 Then

                    Shipping_Mode = 3

                End If

            End If

        ElseIf CommunicationPort.BytesToRead > 16 Then

            CommunicationPort.DiscardInBuffer()

        End If
        ByteIndex = 0


    End Sub

    ''' <summary>
    ''' Disables the same five buttons that Update_BGW disables; each command button calls it before
    ''' sending.
    ''' </summary>
    Sub Buttons_deaktiv()

        Button4.Enabled = False
        Button6.Enabled = False
        Button3.Enabled = False
        Button5.Enabled = False
        Button1.Enabled = False

    End Sub
    ''' <summary>
    ''' Counterpart of Buttons_deaktiv, re-enabling exactly the same five buttons.
    ''' </summary>
    Sub Buttons_aktiv()

        Button4.Enabled = True
        Button6.Enabled = True
        Button3.Enabled = True
        Button5.Enabled = True
        Button1.Enabled = True

    End Sub

End Class
