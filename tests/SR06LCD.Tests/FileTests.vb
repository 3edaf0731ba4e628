Imports System.IO
Imports SR06LCD_Konfigurationssoftware
Imports Xunit

''' <summary>Save, load and print parameters from the File menu.</summary>
Public Class FileTests

    ''' <summary>
    ''' Parameter and text files for these tests are written into the program's Projects folder.
    ''' </summary>
    Private Shared ReadOnly Projects As String = Path.GetFullPath("C:/Program Files (x86)/Dornevia/SR06LCD/Projects")
    ''' <summary>
    ''' NextPrint looks in this folder under the user profile for the PDF each print produces.
    ''' </summary>
    Private Shared ReadOnly Pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ''' <summary>Picks the 4T Typ1 and changes the wake-up, the unit, the setpoint type and a fan
    ''' stage in their fields.</summary>
    Private Shared Sub ChangeFields(App As Running, Unit As String)
        ' All changes run in one call. Picking 4T Typ1 first sets its defaults, so the four edits
        ' differ from them.
        App.Run(Sub()
                    App.Form.SR06LCD4TTyp1ToolStripMenuItem.PerformClick()
                    App.Form.NumericUpDown_WakeUp.Value = 150
                    App.Form.ComboBox_Temp_Unit.SelectedItem = Unit
                    App.Form.ComboBox_Setpoint_Type.SelectedItem = " absolute"
                    App.Form.CheckBox_Fanstage_2.Checked = False
                End Sub)
    End Sub

    Private Shared Sub Save(App As Running, Name As String)
        ' The old file is removed first, so waiting for the file to exist waits for this save.
        File.Delete(Name)
        ' Begin starts the menu click that opens the save dialog; Choose fills in the name and
        ' confirms with OK.
        App.Begin(Sub() App.Form.SpeichernToolStripMenuItem.PerformClick())
        App.Choose(App.Form.SaveFileDialog1, Name, "OK")
        Running.WaitFor(Function() File.Exists(Name))
    End Sub

    ''' <summary>
    ''' Opens the load dialog and picks the file; the caller then waits for the result or answers
    ''' the message that follows.
    ''' </summary>
    Private Shared Function Load(App As Running, Name As String) As String
        App.Begin(Sub() App.Form.ÖffnenToolStripMenuItem.PerformClick())
        App.Choose(App.Form.OpenFileDialog1, Name)
        Return Name
    End Function

    <Fact>
    Public Sub SaveParametersWritesTheTypeAndTheFields()
        Dim Name As String = Path.Combine(Projects, "save.par")
        Using App As New Running()
            ChangeFields(App, " °F")
            Save(App, Name)
        End Using
        Dim Lines() As String = File.ReadAllLines(Name)
        ' The first line names the type. The fields follow as a label and a value in fixed
        ' columns.
        Assert.Equal("Device-Type: SR06 LCD 4T Typ1", Lines(0))
        Assert.Contains("WakeUp Time:                150s", Lines)
        ' Base setpoint 21 °C is written as 69.8 °F. The absolute range is 69.8 ± 5.4, the 3 °C
        ' correction in °F, giving 64.4 to 75.2.
        Assert.Contains("Basesetpoint:               69.8 °F", Lines)
        Assert.Contains("Setpoint Visualization:     absolute / 64.4°F  ...  75.2°F", Lines)
        Assert.Contains("Fanstage    2:              Disabled", Lines)
        Assert.Contains("Fanstage    3:              Enabled", Lines)
    End Sub

    <Theory>
    <InlineData(" °C")>
    <InlineData(" °F")>
    Public Sub LoadParametersPutsASavedFileBack(Unit As String)
        Dim Name As String = Path.Combine(Projects, "load.par")
        Using App As New Running()
            ChangeFields(App, Unit)
            ' The correction is saved as shown in the chosen unit, so it must read the same after
            ' loading.
            Dim Saved As Decimal = App.Read(Function() App.Form.NumericUpDown_Setpoint_Shift.Value)
            Save(App, Name)
            ' Picking the type again resets the fields to its defaults, so the values checked
            ' below can only come from the file.
            App.Run(Sub() App.Form.SR06LCD4TTyp1ToolStripMenuItem.PerformClick())

            Load(App, Name)
            ' Loading gives nothing to wait on, so the wake-up field reaching 150 marks that the
            ' file has been applied.
            Running.WaitFor(Function() App.Read(Function() App.Form.NumericUpDown_WakeUp.Value) = 150D)
            Assert.Equal(150, WakeUp)
            Assert.Equal(Unit, App.Read(Function() App.Form.ComboBox_Temp_Unit.Text))
            Assert.Equal(Unit = " °F", TempUnit)
            Assert.Equal(" absolute", App.Read(Function() App.Form.ComboBox_Setpoint_Type.Text))
            Assert.True(SetpointType)
            Assert.Equal(Saved, App.Read(Function() App.Form.NumericUpDown_Setpoint_Shift.Value))
            Assert.False(App.Read(Function() App.Form.CheckBox_Fanstage_2.Checked))
            Assert.True(App.Read(Function() App.Form.CheckBox_Fanstage_3.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub LoadParametersRefusesAnotherFileOrAnotherType()
        Dim Text As String = Path.Combine(Projects, "notes.txt")
        ' A text file holding only a type line must still be refused as a parameter file.
        File.WriteAllText(Text, "Device-Type: SR06 LCD 4T Typ1")
        Dim Other As String = Path.Combine(Projects, "other.par")
        Using App As New Running()
            ChangeFields(App, " °C")
            Save(App, Other)
            ' With 2T selected, the file saved for 4T Typ1 is refused, and the fields keep the 2T
            ' defaults.
            App.Run(Sub() App.Form.SR06LCD2TToolStripMenuItem.PerformClick())

            Load(App, Text)
            Assert.Equal("Selected file is not a valid parameter file.", App.Answer("OK"))
            Load(App, Other)
            Assert.Equal("Connected device does not support these parameters", App.Answer("OK"))
            Assert.Equal(100D, App.Read(Function() App.Form.NumericUpDown_WakeUp.Value))
            Assert.Equal(" relative", App.Read(Function() App.Form.ComboBox_Setpoint_Type.Text))

            ' A wake-up time that only the service mode allows.
            Dim Service As String = Path.Combine(Projects, "service.par")
            ' The same 4T Typ1 file with a wake-up time of 50 s is refused as out of range, even
            ' with its own type selected, and the fields stay unchanged.
            File.WriteAllText(Service, File.ReadAllText(Other).Replace("WakeUp Time:                150s", "WakeUp Time:                50s"))
            App.Run(Sub() App.Form.SR06LCD4TTyp1ToolStripMenuItem.PerformClick())
            Load(App, Service)
            Assert.Equal("Parameter values lie outside the permitted range.", App.Answer("OK"))
            Assert.Equal(100D, App.Read(Function() App.Form.NumericUpDown_WakeUp.Value))
            Assert.Equal(" relative", App.Read(Function() App.Form.ComboBox_Setpoint_Type.Text))
        End Using
    End Sub

    ''' <summary>The text of the PDF that the printer makes next, pages split by form feeds and
    ''' each run of spaces as one.</summary>
    Private Shared Function NextPrint(Print As Action) As String
        Directory.CreateDirectory(Pdfs)
        ' Files already present are noted, so the new PDF is the one not among them.
        Dim Before() As String = Directory.GetFiles(Pdfs)
        Print()
        Dim Made As String = Nothing
        ' Waits for a new non-empty PDF, passing a limit of 60 to WaitFor.
        Running.WaitFor(Function()
                            Made = Directory.GetFiles(Pdfs).Except(Before).FirstOrDefault()
                            Return Made IsNot Nothing AndAlso New FileInfo(Made).Length > 0
                        End Function, 60)
        ' A file that already has some bytes may still be growing, so the test waits another
        ' second before reading it.
        Threading.Thread.Sleep(1000)
        ' pdftotext with -layout keeps the page columns and writes the text to standard output,
        ' which is read to the end before waiting for the process to exit.
        Dim ToText As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Made & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Result As String = ToText.StandardOutput.ReadToEnd()
        ToText.WaitForExit()
        ' Runs of spaces collapse to one, so the fixed-column lines match with single spaces.
        Return Text.RegularExpressions.Regex.Replace(Result, " +", " ")
    End Function

    <Fact>
    Public Sub ParametersPrintPrintsTheParametersAndRemovesItsTemporaryFile()
        ' The program writes the text to print into this temporary file, and the test expects it
        ' to be gone afterwards.
        Dim Temporary As String = "C:/Program Files (x86)/Dornevia/SR06LCD/TEMP/druck.txt"
        Using App As New Running()
            ChangeFields(App, " °C")
            Dim Printed As String = NextPrint(Sub()
                                                  App.Begin(Sub() App.Form.ParameterDruckenToolStripMenuItem.PerformClick())
                                                  App.ConfirmPrint()
                                              End Sub)
            Assert.Contains("Device-Type: SR06 LCD 4T Typ1", Printed)
            Assert.Contains("WakeUp Time: 150s", Printed)
            Running.WaitFor(Function() Not File.Exists(Temporary))
        End Using
    End Sub

    <Fact>
    Public Sub FilePrintPrintsAChosenFileOnAsManyPagesAsItNeeds()
        Dim Name As String = Path.Combine(Projects, "long.txt")
        ' A file of 150 lines is long enough that the page check below can expect more than one
        ' page.
        File.WriteAllLines(Name, Enumerable.Range(1, 150).Select(Function(Number) "Line " & Number))
        Using App As New Running()
            Dim Printed As String = NextPrint(Sub()
                                                  App.Begin(Sub() App.Form.DruckenToolStripMenuItem.PerformClick())
                                                  App.Choose(App.Form.OpenFileDialog1, Name)
                                                  App.ConfirmPrint()
                                              End Sub)
            Assert.Contains("Line 1" & vbLf, Printed)
            Assert.Contains("Line 150", Printed)
            ' pdftotext separates pages with form feeds, so more than one non-blank part means the
            ' file was printed across pages.
            Assert.True(Printed.Split(ChrW(12)).Count(Function(Page) Page.Trim() <> "") > 1)
        End Using
    End Sub

End Class
