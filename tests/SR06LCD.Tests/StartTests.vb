Imports SR06LCD_Konfigurationssoftware
Imports Xunit

''' <summary>Start, Find COM Port, Device Type menu, help and exit.</summary>
Public Class StartTests

    ''' <summary>
    ''' Without a device the start is expected to keep searching: state 16, a visible progress bar
    ''' and TimerNoCOM running, until a device appears with no click.
    ''' </summary>
    <Fact>
    Public Sub StartWithoutDeviceRepeatsTheSearchUntilOneIsPluggedIn()
        Using App As New Running()
            ' Start returns only after Shown has been raised, so this is the state the start
            ' leaves when no port answered.
            Assert.Equal(16, STATEMACHINE)
            ' Read runs the getter on the UI thread; WaitFor polls it every 50 ms for up to 20
            ' seconds.
            Running.WaitFor(Function() App.Read(Function() App.Form.ProgressBar1.Visible AndAlso App.Form.TimerNoCOM.Enabled))
            Assert.Equal("Please select", App.Read(Function() App.Form.Label5.Text))

            ' Plugged in mid-run, so the retrying search itself must find the new /dev/ttyUSB0.
            App.PlugIn("0 51 0180A1B2")
            ' Answering No skips the parameter read-out; Connect still waits for ReadOutComplete
            ' and state 0 or 1.
            App.Connect(False)
            Assert.Equal("/dev/ttyUSB0", MyComPort)
            ' Or evaluates both sides, so this passes only if the timer is stopped and the bar
            ' hidden.
            Assert.False(App.Read(Function() App.Form.TimerNoCOM.Enabled Or App.Form.ProgressBar1.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub FindComPortWithoutDeviceStaysSearching()
        Using App As New Running()
            App.Run(Sub() App.Form.Button8.PerformClick())
            ' A fixed pause rather than WaitFor, because the test checks that nothing changes
            ' after the click's search has had time to fail.
            Threading.Thread.Sleep(1500)
            Assert.Equal(16, STATEMACHINE)
            Assert.True(App.Read(Function() App.Form.ProgressBar1.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub DeviceTypeMenuShowsTheTypeAndItsFields()
        Using App As New Running()
            ' Run blocks until the menu handler has finished on the UI thread, so the reads below
            ' see its full result.
            App.Run(Sub() App.Form.SR06LCD2TToolStripMenuItem.PerformClick())
            Assert.Equal("SR06 LCD 2T", App.Read(Function() App.Form.Label5.Text))
            Assert.Equal("EEP: A5-10-03", App.Read(Function() App.Form.EEP_Label.Text))
            Assert.True(App.Read(Function() App.Form.TabControl1.Visible))
            Assert.False(App.Read(Function() App.Form.TabControl1.TabPages.Contains(App.Form.TabPage4)))
            Assert.False(App.Read(Function() App.Form.NumericUpDown_Hysterese_Humi.Visible))
            ' Items are compared as objects, including the leading space of each entry.
            Assert.Equal(New Object() {" Setpoint", " Temperatur"}, App.Read(Function() App.Form.ComboBox_DSP_ON_State.Items.Cast(Of Object)().ToArray()))
            Assert.Equal(100D, App.Read(Function() App.Form.NumericUpDown_WakeUp.Value))
            ' 1000 seconds is 16.67 minutes, shown rounded to one place.
            Assert.Equal("1000 s  /  16.7 min", App.Read(Function() App.Form.TextBox4.Text))

            ' A second type choice must replace the first one's tabs, fields and list entries.
            App.Run(Sub() App.Form.SR06LCDRH4TTyp1ToolStripMenuItem.PerformClick())
            Assert.Equal("SR06 LCD rH 4T Typ1", App.Read(Function() App.Form.Label5.Text))
            Assert.Equal("EEP: A5-10-22", App.Read(Function() App.Form.EEP_Label.Text))
            Assert.True(App.Read(Function() App.Form.TabControl1.TabPages.Contains(App.Form.TabPage4)))
            Assert.True(App.Read(Function() App.Form.NumericUpDown_Hysterese_Humi.Visible))
            Assert.Equal(New Object() {" Setpoint", " Temperatur", " Feuchte", " Lüfterstufe"}, App.Read(Function() App.Form.ComboBox_DSP_ON_State.Items.Cast(Of Object)().ToArray()))
            ' Shared module fields are read straight from the test thread, not through Read.
            Assert.Equal(&H81, DeviceTypeLoad)
            Assert.Equal(&H1F, FanStagesAvailable)
        End Using
    End Sub

    <Fact>
    Public Sub HelpPanelOpensAndClosesWithTheMenus()
        Using App As New Running()
            App.Run(Sub() App.Form.SR06LCD2TToolStripMenuItem.PerformClick())
            App.Run(Sub() App.Form.HilfeToolStripMenuItem.PerformClick())
            Assert.True(App.Read(Function() App.Form.GroupBox3.Visible))
            Assert.False(App.Read(Function() App.Form.ToolStripMenuItem1.Enabled Or App.Form.GerätetypToolStripMenuItem.Enabled Or App.Form.HilfeToolStripMenuItem.Enabled))

            App.Run(Sub() App.Form.Button11.PerformClick())
            Assert.False(App.Read(Function() App.Form.GroupBox3.Visible))
            ' And rather than Or: every one of the three menus must be enabled again.
            Assert.True(App.Read(Function() App.Form.ToolStripMenuItem1.Enabled And App.Form.GerätetypToolStripMenuItem.Enabled And App.Form.HilfeToolStripMenuItem.Enabled))
        End Using
    End Sub

    <Theory>
    <InlineData("Button2")>
    <InlineData("BeendenToolStripMenuItem")>
    <InlineData("Close")>
    Public Sub ExitClosesBothPortsAndEndsTheProgram(Way As String)
        Using App As New Running("0 51 0180A1B2")
            App.Connect(False)
            ' Waits for the search port to open, so the exit has a port to close.
            Running.WaitFor(Function() App.Form.SearchPort.IsOpen)
            Select Case Way
                Case "Button2" : App.Run(Sub() App.Form.Button2.PerformClick())
                Case "BeendenToolStripMenuItem" : App.Run(Sub() App.Form.BeendenToolStripMenuItem.PerformClick())
                Case "Close" : App.Run(Sub() App.Form.Close())
            End Select
            ' Ended joins the UI thread for up to 10 seconds; true means the entry point returned.
            Assert.True(App.Ended)
            ' The UI thread is gone, so Invoke is impossible and the ports are read directly.
            Assert.False(App.Form.SearchPort.IsOpen Or App.Form.CommunicationPort.IsOpen)
        End Using
    End Sub

End Class
