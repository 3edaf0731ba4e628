' Handles the device-type menu and the settings controls of a configuration form for room display
' devices. Each menu handler stores a model code in DeviceTypeManual. Only while ConnectedMerker
' is false does it copy the code to DeviceTypeLoad, reload the defaults, show the tabs and set the
' labels and picture. Each settings handler stops Scheduler, writes the control's state into a
' shared field and compares it with the matching _old field. A differing value turns the control
' red and counts once in CountValuesChange; a value equal to the _old field undoes that. The
' temperature-unit and hysteresis handlers also turn raw hysteresis steps into °C or °F text,
' using a step factor picked by DeviceTypeLoad.
Imports System.Drawing.Imaging
Imports System.Drawing.Bitmap

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each device menu handler stores the model code in DeviceTypeManual before checking the
    ''' connection. DeviceConnectedMessage can then compare it with the connected DeviceTypeLoad.
    ''' The type is taken, defaults are loaded and the tabs shown only while no device is connected.
    ''' </summary>
    Private Sub SR06LCD4TTyp3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCD4TTyp3ToolStripMenuItem.Click

        DeviceTypeManual = &H3                                   'Gerätetyp merken

        If ConnectedMerker = False Then
            ' DeviceTypeLoad is set before the calls below run. Later handlers, such as the
            ' hysteresis conversions, read this new code to pick their step factor.
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD 4T Typ3"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ3
            EEP_Label.Text = "EEP: A5-10-06" 'EEP anzeigen
        Else
            ' With a device connected, nothing on the form changes here. DeviceTypeLoad keeps the
            ' connected type, and the menu pick only decides whether a warning appears.
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    Private Sub SR06LCDRH2TToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCDRH2TToolStripMenuItem.Click

        ' &H80 is also used by SR06LCDRH2TToolStripMenuItem1, so DeviceTypeLoad cannot tell the 2T
        ' and 2T+ items apart. Only the Label5 text differs.
        DeviceTypeManual = &H80                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD rH 2T"
            ' PictureBox3 is not set here, so whatever picture the previous selection loaded stays
            ' visible.
            EEP_Label.Text = "EEP: A5-10-12"                    'EEP anzeigen
        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub
    ''' <summary>
    ''' Second menu entry for code &amp;H80; its handling matches the item above except for the
    ''' label text "2T+".
    ''' </summary>
    Private Sub SR06LCDRH2TToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCDRH2TToolStripMenuItem1.Click

        DeviceTypeManual = &H80                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD rH 2T+"
            EEP_Label.Text = "EEP: A5-10-12"                    'EEP anzeigen

        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    Private Sub SR06LCDRH4TTyp1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCDRH4TTyp1ToolStripMenuItem.Click

        ' Codes &H80 to &H83 and &HFE select the 0.16 hysteresis factor in the temperature
        ' conversions further down.
        DeviceTypeManual = &H81                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD rH 4T Typ1"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ1
            EEP_Label.Text = "EEP: A5-10-22"                    'EEP anzeigen
        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    Private Sub SR06LCDRH4TTyp2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCDRH4TTyp2ToolStripMenuItem.Click

        DeviceTypeManual = &H82                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD rH 4T Typ2"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ2
            EEP_Label.Text = "EEP: A5-10-23"                    'EEP anzeigen
        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    Private Sub SR06LCDRH4TTyp3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCDRH4TTyp3ToolStripMenuItem.Click

        DeviceTypeManual = &H83                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD rH 4T Typ3"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ3
            EEP_Label.Text = "EEP: A5-10-11"                    'EEP anzeigen
        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    Private Sub SR06LCD4TTypZenlelinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCD4TTypZenlelinToolStripMenuItem.Click

        ' &H7E is not among &H80 to &H83 or &HFE, so, like &H3, it uses the 0.1568627450980392
        ' hysteresis factor.
        DeviceTypeManual = &H7E                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD 4T Typ Zenlelin"
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ_Zenlelin
            ' Both Zenlelin variants clear the EEP label instead of showing a profile.
            EEP_Label.Text = ""                                 'EEP anzeigen
        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    Private Sub SR06LCDRH4TTypZenlelinToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SR06LCDRH4TTypZenlelinToolStripMenuItem.Click

        ' &HFE is listed with &H80 to &H83, so this variant uses the 0.16 hysteresis factor,
        ' unlike &H7E above.
        DeviceTypeManual = &HFE                                  'Gerätetyp merken

        If ConnectedMerker = False Then
            DeviceTypeLoad = DeviceTypeManual

            Call Load_Startup_Defaultparameter()                 'Defaultparameter laden
            Call Device_Types_Manual()                           'Invoke Form 1 Checkbox deaktivieren => aktivieren

            TabControl1.Visible = True                          'Controls aktivieren

            Label5.Text = "SR06 LCD rH 4T Typ Zenlelin"
            ' Both Zenlelin variants share one background image; the rH variant is told apart only
            ' by Label5 and its code.
            PictureBox3.BackgroundImage = My.Resources.SR06_LCD_4T_Typ_Zenlelin
            EEP_Label.Text = ""                                 'EEP anzeigen
        Else
            Call DeviceConnectedMessage()                        'Msgbox Massage Gerät verbunden anzeigen
        End If

    End Sub

    ''' <summary>
    ''' Warns only when the picked type, DeviceTypeManual, differs from the connected
    ''' DeviceTypeLoad. Afterwards DeviceTypeManual is 0.
    ''' </summary>
    Private Sub DeviceConnectedMessage()

        ' If the picked code matches the connected type, no message appears and DeviceTypeManual
        ' keeps that code.
        If DeviceTypeManual <> DeviceTypeLoad Then

            Dim MessageText As String = "Gerät verbunden, ändern des Gerätetyps nicht möglich"
            Dim MessageStyle As MsgBoxStyle = MsgBoxStyle.Exclamation
            Dim MessageTitle As String = "Gerät verbunden"
            MsgBox(MessageText, MessageStyle, MessageTitle)

            ' The reset happens only in the mismatch branch, after the user has dismissed the
            ' modal MsgBox.
            DeviceTypeManual = 0
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' The buttons stay disabled while the defaults reload, so no other button handler can
        ' start in between.
        Call Buttons_deaktiv()                          'Buttons deaktivieren

        ' CommandMerker is set before Load_Startup_Defaultparameter runs, so it already holds &H3
        ' during that call.
        CommandMerker = &H3                             'Command = &H3 zum senden merken 
        Call Load_Startup_Defaultparameter()            'Defaultparameter laden

        Call Buttons_aktiv()                            'Buttons aktivieren

    End Sub

    ''' <summary>
    ''' Holds the unit text from the previous run of the unit handler. It starts as Nothing, so the
    ''' first real selection such as " °C" counts as a change and runs the conversion.
    ''' </summary>
    Dim TempUnitText As String
    Private Sub ComboBox_Temp_Unit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Temp_Unit.SelectedIndexChanged

        ' Scheduler stays stopped until the end of the handler, so it is not restarted while the
        ' shared fields below are half updated.
        Scheduler.Stop()

        ' Static, so it lasts across calls. It records whether this setting has already added to
        ' CountValuesChange, so the count rises at most once per setting and drops only after it
        ' rose.
        Static TempUnitCountValueMerker As Boolean = False

        Dim SetpointShiftConverted As Double

        ' Picking the same unit again skips all conversion. TAB_TEMP_AKTUALIZE and storing the
        ' text below still run.
        If TempUnitText <> ComboBox_Temp_Unit.Text Then                                    'Wenn Einheit geändert dann ausführen

            ' Both flags are raised on any unit change. The setpoint-type handler clears
            ' TempUnitChangeBase again when " absolute" is chosen.
            TempUnitChangeBase = True
            TempUnitChangeShift = True

            ' The compared item texts carry a leading space; a text matching neither " °C" nor "
            ' °F" changes no values but still runs the red/black comparison.
            If ComboBox_Temp_Unit.Text = " °C" Then                                           'Wenn ausgewählter Text = C

                Dim TempHystText As String
                Dim TempHystWhole As String

                ' Degrees per hysteresis step depend on the model: 0.16 for &H80 to &H83 and &HFE,
                ' otherwise 0.1568627450980392. For example, 5 steps give 0.8 °C, and 0.784,
                ' rounded to 0.8, with the other factor.
                If DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &HFE Then
                    ' Both results are rounded and turned into strings: one with one decimal for
                    ' display, one as a whole number so the check below can tell whether a decimal
                    ' exists.
                    TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16, 1)
                    TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16, 0)

                Else
                    TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392, 1)
                    TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392, 0)
                End If

                ' The texts match only when the one-decimal value has no fraction, and then ".0"
                ' is appended. For example, 25 steps × 0.16 gives "4" and "4", shown as "4.0°C".
                ' 10 steps gives "1.6" against "2", shown as "1.6°C".
                If TempHystText = TempHystWhole Then
                    TextBox2.Text = TempHystText & ".0°C"
                Else
                    TextBox2.Text = TempHystText & "°C"
                End If

                ' A °F shift is turned back to °C by dividing by 1.8; for example, 9 becomes 5.
                ' The new limits 1 to 10 match the °F range 1.8 to 18.
                SetpointShiftConverted = (NumericUpDown_Setpoint_Shift.Value / 1.8)                                       'Wert anpassen an andere Einheit
                SetpointCorrection_old = SetpointShiftConverted                                                               'Wert anpassen an andere Einheit
                NumericUpDown_Setpoint_Shift.Maximum = 10                                                                     'Maximum anpassen an andere Einheit
                NumericUpDown_Setpoint_Shift.Minimum = 1                                                                      'Minimum anpassen an andere Einheit

                ' The base setpoint is read as an Integer and written back after the limits change
                ' to 15 to 30. Its number is kept as is, not converted, so it must already lie
                ' within 15 to 30 or the control rejects it.
                Dim Basesetpoint_old1 As Integer = NumericUpDown_Basesetpoint.Value                                           'Wert anpassen an andere Einheit
                Basesetpoint_old = Basesetpoint_old1                                                                          'Wert anpassen an andere Einheit
                NumericUpDown_Basesetpoint.Maximum = 30                                                                       'Maximum anpassen an andere Einheit
                NumericUpDown_Basesetpoint.Minimum = 15                                                                       'Minimum anpassen an andere Einheit
                NumericUpDown_Basesetpoint.Value = Basesetpoint_old1

                '-------------------

                NumericUpDown_Setpoint_Shift.DecimalPlaces = 0
                ' Whole-degree steps in °C match the 1.8 steps with one decimal used in °F below.
                ' One °C step thus equals one °F step.
                NumericUpDown_Setpoint_Shift.Increment = 1

                '-------------------

                Label11.Text = "Basesetpoint (°C)"
                Label12.Text = "Setpointcorrection +/- (°C)"

                ' TempUnit False means °C and True means °F. The hysteresis handler reads it to
                ' choose its output unit.
                TempUnit = False

            ElseIf ComboBox_Temp_Unit.Text = " °F" Then

                NumericUpDown_Setpoint_Shift.DecimalPlaces = 1
                ' Format and step are set before the converted value is written at the end of the
                ' block, so the value fits the new precision.
                NumericUpDown_Setpoint_Shift.Increment = 1.8

                Dim TempHystText As String
                Dim TempHystWhole As String
                If DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &HFE Then
                    ' Same step factor times 1.8 for °F. For example, 10 steps × 0.16 × 1.8 = 2.88
                    ' is shown as "2.9°F".
                    TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16 * 1.8, 1)
                    TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16 * 1.8, 0)
                Else
                    TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392 * 1.8, 1)
                    TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392 * 1.8, 0)
                End If

                If TempHystText = TempHystWhole Then
                    TextBox2.Text = TempHystText & ".0°F"
                Else
                    TextBox2.Text = TempHystText & "°F"
                End If

                ' The °C shift times 1.8 gives °F; for example, 5 becomes 9, inside the new range
                ' 1.8 to 18.
                SetpointShiftConverted = NumericUpDown_Setpoint_Shift.Value * 1.8                                           'Wert anpassen an andere Einheit
                SetpointCorrection_old = SetpointShiftConverted                                                     'Wert anpassen an andere Einheit
                NumericUpDown_Setpoint_Shift.Maximum = 18                                                                     'Maximum anpassen an andere Einheit
                NumericUpDown_Setpoint_Shift.Minimum = 1.8                                                                     'Minimum anpassen an andere Einheit

                ' In °F only Basesetpoint_old is recorded. The control's limits and value are left
                ' as they are.
                Dim Basesetpoint_old1 As Integer = NumericUpDown_Basesetpoint.Value
                Basesetpoint_old = Basesetpoint_old1                                                                          'Wert anpassen an andere Einheit

                Label11.Text = "Basesetpoint (°F)"
                Label12.Text = "Setpointcorrection +/- (°F)"

                TempUnit = True

            End If

            ' Compared with TempUnit_old, the unit the form treats as unchanged. A difference
            ' marks the unit and setpoint text red and counts once.
            If TempUnit_old <> TempUnit Then

                ComboBox_Temp_Unit.ForeColor = Color.Red
                SetpointText.ForeColor = Color.Red

                If TempUnitCountValueMerker = False Then
                    CountValuesChange += 1
                    TempUnitCountValueMerker = True
                End If
            Else
                ComboBox_Temp_Unit.ForeColor = Color.Black
                SetpointText.ForeColor = Color.Black
                If TempUnitCountValueMerker = True Then
                    CountValuesChange -= 1
                    TempUnitCountValueMerker = False
                End If
            End If


            Label1.Refresh()
            Label12.Refresh()
            ' Written last, after the limits, decimal places and increment are set, so the
            ' converted shift lands in the new range of the newly chosen unit.
            NumericUpDown_Setpoint_Shift.Value = SetpointShiftConverted
        End If

        ' Runs on every call, including reselection of the same unit.
        Call TAB_TEMP_AKTUALIZE()

        ' Stored after the conversion, so the next call with the same text skips the conversion
        ' block.
        TempUnitText = ComboBox_Temp_Unit.Text                             'Merker


        Scheduler.Start()

    End Sub

    Private Sub NumericUpDown_Hysterese_Temp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Hysterese_Temp.ValueChanged

        Scheduler.Stop()

        Static HystereseTempCountValueMerker As Boolean = False

        ' Until ReadOutComplete is true, value changes are not marked or counted. The hysteresis
        ' text below is refreshed either way.
        If ReadOutComplete Then

            ' HystereseTemp holds the raw step count from the control, not degrees; only TextBox2
            ' shows the converted value.
            HystereseTemp = NumericUpDown_Hysterese_Temp.Value

            If HystereseTemp_old <> HystereseTemp Then                              'Wenn Old value ungleich New Value dann ausführen 

                NumericUpDown_Hysterese_Temp.ForeColor = Color.Red
                If HystereseTempCountValueMerker = False Then
                    CountValuesChange += 1
                    HystereseTempCountValueMerker = True
                End If
            Else
                NumericUpDown_Hysterese_Temp.ForeColor = Color.Black
                If HystereseTempCountValueMerker = True Then
                    CountValuesChange -= 1
                    HystereseTempCountValueMerker = False
                End If
            End If
        End If

        Dim TempHystText As String
        Dim TempHystWhole As String
        ' Same step conversion as in the unit handler, but the unit comes from TempUnit rather
        ' than the combo box text.
        If TempUnit = False Then                                    'Wenn Einheit = °C dann true

            If DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &HFE Then
                TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16, 1)
                TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16, 0)
            Else
                TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392, 1)
                TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392, 0)
            End If
            If TempHystText = TempHystWhole Then
                TextBox2.Text = TempHystText & ".0°C"
            Else
                TextBox2.Text = TempHystText & "°C"
            End If
        Else

            If DeviceTypeLoad = &H80 Or DeviceTypeLoad = &H81 Or DeviceTypeLoad = &H82 Or DeviceTypeLoad = &H83 Or DeviceTypeLoad = &HFE Then
                TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16 * 1.8, 1)
                TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.16 * 1.8, 0)
            Else
                TempHystText = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392 * 1.8, 1)
                TempHystWhole = Math.Round(NumericUpDown_Hysterese_Temp.Value * 0.1568627450980392 * 1.8, 0)
            End If

            If TempHystText = TempHystWhole Then
                TextBox2.Text = TempHystText & ".0°F"
            Else
                TextBox2.Text = TempHystText & "°F"
            End If
        End If


        Scheduler.Start()

    End Sub

    Private Sub NumericUpDown_Hysterese_Humi_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_Hysterese_Humi.ValueChanged

        Scheduler.Stop()

        Static HystereseHumiCountValueMerker As Boolean = False

        If ReadOutComplete Then

            HystereseHumi = NumericUpDown_Hysterese_Humi.Value                      'Werte übergabe


            If HystereseHumi_old <> HystereseHumi Then                              'Wenn Old value ungleich New Value dann ausführen 

                NumericUpDown_Hysterese_Humi.ForeColor = Color.Red

                If HystereseHumiCountValueMerker = False Then
                    CountValuesChange += 1
                    HystereseHumiCountValueMerker = True
                End If
            Else
                NumericUpDown_Hysterese_Humi.ForeColor = Color.Black

                If HystereseHumiCountValueMerker = True Then
                    CountValuesChange -= 1
                    HystereseHumiCountValueMerker = False
                End If
            End If

        End If


        Dim HumiHystText As String
        Dim HumiHystWhole As String
        ' Humidity hysteresis uses 0.4 %rH per step for every device type, and the shown text is
        ' not rounded. For example, 5 steps give "2" against "2", shown as "2.0 %rH".
        HumiHystText = (NumericUpDown_Hysterese_Humi.Value * 0.4)
        HumiHystWhole = Math.Round(NumericUpDown_Hysterese_Humi.Value * 0.4, 0)

        If HumiHystText = HumiHystWhole Then
            TextBox3.Text = HumiHystText & ".0 %rH"  'Rundung

        Else

            TextBox3.Text = HumiHystText & " %rH"    'Rundung
        End If

        Scheduler.Start()

    End Sub

    Private Sub ComboBox_Checksum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Checksum.SelectedIndexChanged

        Scheduler.Stop()

        Static ChecksumTypeCountValueMerker As Boolean = False

        ' ChecksumType False stands for simple checksum and True for CRC8. Any other text leaves
        ' the field unchanged.
        If ComboBox_Checksum.Text = " simple checksum" Then

            ChecksumType = False
        ElseIf ComboBox_Checksum.Text = " CRC8" Then

            ChecksumType = True
        End If


        ' The same mark-and-count pattern as the other settings: red and counted once while
        ' different from ChecksumType_old, black and uncounted again when equal.
        If ChecksumType_old <> ChecksumType Then                              'Wenn Old value ungleich New Value dann ausführen 

            ComboBox_Checksum.ForeColor = Color.Red

            If ChecksumTypeCountValueMerker = False Then
                CountValuesChange += 1
                ChecksumTypeCountValueMerker = True
            End If
        Else
            ComboBox_Checksum.ForeColor = Color.Black

            If ChecksumTypeCountValueMerker = True Then
                CountValuesChange -= 1
                ChecksumTypeCountValueMerker = False
            End If
        End If

        Scheduler.Start()

    End Sub

    Private Sub ComboBox_Auto_OCC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Auto_OCC.SelectedIndexChanged

        Scheduler.Stop()

        Static AutoOccCountValueMerker As Boolean = False

        ' AutoOcc follows the " active" and " inactive" item texts; other texts leave it
        ' unchanged.
        If ComboBox_Auto_OCC.Text = " active" Then

            AutoOcc = True
        ElseIf ComboBox_Auto_OCC.Text = " inactive" Then

            AutoOcc = False
        End If

        If AutoOcc_old <> AutoOcc Then                              'Wenn Old value ungleich New Value dann ausführen 

            ComboBox_Auto_OCC.ForeColor = Color.Red

            If AutoOccCountValueMerker = False Then
                CountValuesChange += 1
                AutoOccCountValueMerker = True
            End If
        Else
            ComboBox_Auto_OCC.ForeColor = Color.Black

            If AutoOccCountValueMerker = True Then
                CountValuesChange -= 1
                AutoOccCountValueMerker = False
            End If
        End If

        Scheduler.Start()

    End Sub

    Private Sub CheckBox_Temp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Temp.CheckedChanged

        Scheduler.Stop()

        Static CheckboxTempCountValueMerker As Boolean = False

        If CheckBox_Temp.Checked = True Then

            ' DSPToggleValues is a bit mask: 1 for temperature, 2 for humidity, 4 for fan stage.
            ' And 254 clears only bit 0 of the low byte; for example, 7 becomes 6.
            DSPToggleValues = DSPToggleValues Or 1
        ElseIf CheckBox_Temp.Checked = False Then

            DSPToggleValues = DSPToggleValues And 254
        End If

        ' Only bit 0 is compared with DSPToggleValues_old, so changes by the other two checkboxes
        ' do not affect this checkbox's marking.
        If (DSPToggleValues_old And 1) <> (DSPToggleValues And 1) Then
            CheckBox_Temp.ForeColor = Color.Red
            If CheckboxTempCountValueMerker = False Then
                CountValuesChange += 1
                CheckboxTempCountValueMerker = True
            End If
        Else
            CheckBox_Temp.ForeColor = Color.Black
            If CheckboxTempCountValueMerker = True Then
                CountValuesChange -= 1
                CheckboxTempCountValueMerker = False
            End If
        End If

        Scheduler.Start()

    End Sub

    Private Sub CheckBox_Humi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Humi.CheckedChanged

        Scheduler.Stop()

        Static CheckboxHumiCountValueMerker As Boolean = False

        If CheckBox_Humi.Checked = True Then

            ' Bit value 2 is the humidity display. And 253 clears it; for example, 7 becomes 5.
            DSPToggleValues = DSPToggleValues Or 2
        ElseIf CheckBox_Humi.Checked = False Then

            DSPToggleValues = DSPToggleValues And 253
        End If

        ' Only bit 1 is compared, keeping this checkbox's mark and count independent of the
        ' others.
        If (DSPToggleValues_old And 2) <> (DSPToggleValues And 2) Then
            CheckBox_Humi.ForeColor = Color.Red
            If CheckboxHumiCountValueMerker = False Then
                CountValuesChange += 1
                CheckboxHumiCountValueMerker = True
            End If
        Else
            CheckBox_Humi.ForeColor = Color.Black
            If CheckboxHumiCountValueMerker = True Then
                CountValuesChange -= 1
                CheckboxHumiCountValueMerker = False
            End If
        End If

        Scheduler.Start()

    End Sub

    Private Sub CheckBox_Fanstage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Fanstage.CheckedChanged

        Scheduler.Stop()

        Static CheckboxFanstageCountValueMerker As Boolean = False

        If CheckBox_Fanstage.Checked = True Then

            ' Bit value 4 is the fan stage display. And 251 clears it; for example, 7 becomes 3.
            DSPToggleValues = DSPToggleValues Or 4
        ElseIf CheckBox_Fanstage.Checked = False Then

            DSPToggleValues = DSPToggleValues And 251
        End If

        ' Only bit 2 is compared with the old mask, so this checkbox is marked and counted on its
        ' own.
        If (DSPToggleValues_old And 4) <> (DSPToggleValues And 4) Then
            CheckBox_Fanstage.ForeColor = Color.Red
            If CheckboxFanstageCountValueMerker = False Then
                CountValuesChange += 1
                CheckboxFanstageCountValueMerker = True
            End If
        Else
            CheckBox_Fanstage.ForeColor = Color.Black
            If CheckboxFanstageCountValueMerker = True Then
                CountValuesChange -= 1
                CheckboxFanstageCountValueMerker = False
            End If
        End If

        Scheduler.Start()

    End Sub

    Private Sub ComboBox_Show_OCC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Show_OCC.SelectedIndexChanged

        Scheduler.Stop()

        Static ShowOCCSymbolCountValueMerker As Boolean = False

        ' ShowOCCSymbol follows the " active" and " inactive" texts; other texts keep the previous
        ' value.
        If ComboBox_Show_OCC.Text = " active" Then

            ShowOCCSymbol = True
        ElseIf ComboBox_Show_OCC.Text = " inactive" Then

            ShowOCCSymbol = False
        End If

        If ShowOCCSymbol_old <> ShowOCCSymbol Then
            ComboBox_Show_OCC.ForeColor = Color.Red

            If ShowOCCSymbolCountValueMerker = False Then
                CountValuesChange += 1
                ShowOCCSymbolCountValueMerker = True
            End If
        Else
            ComboBox_Show_OCC.ForeColor = Color.Black

            If ShowOCCSymbolCountValueMerker = True Then
                CountValuesChange -= 1
                ShowOCCSymbolCountValueMerker = False
            End If
        End If

        Scheduler.Start()

    End Sub


    Private Sub ComboBox_Setpoint_Type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Setpoint_Type.SelectedIndexChanged

        Scheduler.Stop()

        Static SetpointTypeCountValueMerker As Boolean = False

        ' " absolute" enables base setpoint entry and clears TempUnitChangeBase, which the unit
        ' handler had set.
        If ComboBox_Setpoint_Type.Text = " absolute" Then

            SetpointType = True
            NumericUpDown_Basesetpoint.Enabled = True
            SetpointText.Enabled = True

            TempUnitChangeBase = False

        ElseIf ComboBox_Setpoint_Type.Text = " relative" Then

            ' " relative" disables base setpoint entry and forces the base setpoint to 21. That
            ' value lies within the 15 to 30 range the unit handler sets for °C.
            SetpointType = False
            NumericUpDown_Basesetpoint.Enabled = False
            SetpointText.Enabled = False
            NumericUpDown_Basesetpoint.Value = 21

        End If

        If SetpointType_old <> SetpointType Then

            ComboBox_Setpoint_Type.ForeColor = Color.Red

            If SetpointTypeCountValueMerker = False Then
                CountValuesChange += 1
                SetpointTypeCountValueMerker = True
            End If
        Else
            ComboBox_Setpoint_Type.ForeColor = Color.Black

            If SetpointTypeCountValueMerker = True Then
                CountValuesChange -= 1
                SetpointTypeCountValueMerker = False
            End If
        End If

        ' Called after the enable state and base setpoint are set, so the temperature tab refresh
        ' sees the new setpoint mode.
        Call TAB_TEMP_AKTUALIZE()


        Scheduler.Start()

    End Sub

    Private Sub ComboBox_Temp_Scale_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Temp_Scale.SelectedIndexChanged

        Scheduler.Stop()

        Static TempScaleCountValueMerker As Boolean = False

        ' The whole handler, mapping included, is skipped until ReadOutComplete is true, unlike
        ' the hysteresis handlers, which still refresh their text.
        If ReadOutComplete Then

            If ComboBox_Temp_Scale.Text = " 10 bit" Then

                ' TempScale True stands for 10 bit and False for 8 bit. The 8-bit item text
                ' carries two leading spaces and must match exactly.
                TempScale = True 'init. 10 Bit
            ElseIf ComboBox_Temp_Scale.Text = "  8 bit" Then

                TempScale = False 'init. 8 Bit

            End If

            ' Compared with TempScale_old; a difference marks the combo box red and counts once
            ' via the static flag.
            If TempScale_old <> TempScale Then
                ComboBox_Temp_Scale.ForeColor = Color.Red

                If TempScaleCountValueMerker = False Then
                    CountValuesChange += 1
                    TempScaleCountValueMerker = True
                End If
            Else
                ComboBox_Temp_Scale.ForeColor = Color.Black

                If TempScaleCountValueMerker = True Then
                    CountValuesChange -= 1
                    TempScaleCountValueMerker = False
                End If
            End If
        End If

        Scheduler.Start()

    End Sub

End Class
