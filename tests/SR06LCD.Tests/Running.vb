Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports SR06LCD_Konfigurationssoftware
Imports Xunit

''' <summary>
''' Runs the program as its start does: its entry point on a UI thread, with the launcher's
''' DataReceived pump, and on request the simulated device on /dev/ttyUSB0. Each run begins with
''' the shared state of a fresh start. Answers the message boxes the program opens.
''' </summary>
Public NotInheritable Class Running
    Implements IDisposable

    Private Shared ReadOnly Program As Assembly = GetType(Form3).Assembly
    Public Shared ReadOnly Folder As String = Path.GetDirectoryName(GetType(Running).Assembly.Location)
    Public Shared ReadOnly Unplugged As String = Path.Combine(Folder, "unplugged")
    Public Form As Form3
    Private Ui As Thread
    Private Device As Process
    Private ReadOnly Replies As New List(Of String)
    Private Shared ReadOnly Seen As New HashSet(Of Form3)

    Shared Sub New()
        ' The device's error output keeps thread-pool threads reading; the program's background
        ' worker runs on the same pool and must not wait for a free thread.
        ThreadPool.SetMinThreads(16, 16)
        ' Mono posts every background worker's completion to one control, made on the first UI
        ' thread; each run here has a UI thread of its own that ends with it. Without that context
        ' the completion runs on the thread pool, which is all the program's handler needs.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Launcher.Launcher.Prepare(Program)
    End Sub

    ''' <param name="DeviceArguments">device type, firmware and EnOcean ID of the simulated device;
    ''' Nothing runs the program without a device.</param>
    Public Sub New(Optional DeviceArguments As String = Nothing)
        If DeviceArguments IsNot Nothing Then PlugIn(DeviceArguments)
        Start()
    End Sub

    Private Sub Start()
        For Each Field As FieldInfo In GetType(Modul_Global).GetFields(BindingFlags.Static Or BindingFlags.Public)
            Field.SetValue(Nothing, Nothing)
        Next
        GetType(Modul_Global).TypeInitializer.Invoke(Nothing, Nothing)
        Ui = New Thread(Sub() Program.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        ' A run that a test leaves open must not keep the test process alive.
        Ui.IsBackground = True
        Ui.SetApartmentState(ApartmentState.STA)
        Ui.Start()
        ' An ended run's window can stay listed for a while; the new one is a window not seen before.
        WaitFor(Function() Application.OpenForms.OfType(Of Form3)().Any(Function(Shown) Shown.Visible AndAlso Not Seen.Contains(Shown)))
        Form = Application.OpenForms.OfType(Of Form3)().First(Function(Shown) Shown.Visible AndAlso Not Seen.Contains(Shown))
        Seen.Add(Form)
        ' The window is listed before Form3Load has run; Shown comes after it.
        WaitFor(Function() Field(Of Boolean)(Form, "shown_raised"))
    End Sub

    ''' <summary>Ends the program and starts it again; the device keeps running.</summary>
    Public Sub Restart()
        [End]()
        Assert.False(Ui.IsAlive)
        Start()
    End Sub

    Private Sub [End]()
        If Ui.IsAlive Then
            Form.BeginInvoke(Sub() Form.Close())
            ' A dialog a failed test left open keeps the window; the next tests need its thread gone.
            If Not Ui.Join(10000) AndAlso Form.IsHandleCreated Then
                Form.BeginInvoke(Sub() Application.ExitThread())
                Ui.Join(10000)
            End If
        End If
        ' The ended program's device poll would wait on for a timeout that no timer counts any more.
        Form.BackgroundWorker1.CancelAsync()
        Thread.Sleep(200)
    End Sub

    ''' <summary>Starts the simulated device behind /dev/ttyUSB0.</summary>
    Public Sub PlugIn(DeviceArguments As String)
        File.Delete(Unplugged)
        Dim Start As New ProcessStartInfo("socat", "PTY,link=/dev/ttyUSB0,raw,echo=0 ""EXEC:mono " & Folder & "/SR06Device.exe " & DeviceArguments & " " & Unplugged & """") With {
            .UseShellExecute = False, .RedirectStandardError = True}
        Device = Process.Start(Start)
        AddHandler Device.ErrorDataReceived, Sub(Sender, E)
                                                 SyncLock Replies
                                                     If E.Data IsNot Nothing Then Replies.Add(E.Data)
                                                 End SyncLock
                                             End Sub
        Device.BeginErrorReadLine()
        WaitFor(Function() File.Exists("/dev/ttyUSB0"))
    End Sub

    ''' <summary>The last reply of the device to the given command, as hex bytes.</summary>
    Public Function LastReply(Command As Byte) As Byte()
        Dim Code As String = "A5-5A-" & Command.ToString("X2") & "-"
        WaitFor(Function()
                    SyncLock Replies
                        Return Replies.Any(Function(Line) Line.StartsWith(Code))
                    End SyncLock
                End Function)
        SyncLock Replies
            Return Replies.Last(Function(Line) Line.StartsWith(Code)).Split("-"c).Select(Function(Hex) Convert.ToByte(Hex, 16)).ToArray()
        End SyncLock
    End Function

    Public Sub ForgetReplies()
        SyncLock Replies
            Replies.Clear()
        End SyncLock
    End Sub

    ''' <summary>Runs an action on the UI thread, as a click or an entry by a person.</summary>
    Public Sub Run(Action As Action)
        Form.Invoke(Action)
    End Sub

    ''' <summary>Starts an action on the UI thread without waiting for it, for one that opens a
    ''' dialog.</summary>
    Public Sub Begin(Action As Action)
        Form.BeginInvoke(Action)
    End Sub

    ''' <summary>Clicks a control that has no PerformClick, such as a picture.</summary>
    Public Sub Click(Target As Control)
        Run(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {EventArgs.Empty}))
    End Sub

    ''' <summary>Reads a value on the UI thread.</summary>
    Public Function Read(Of T)(Getter As Func(Of T)) As T
        Return CType(Form.Invoke(Getter), T)
    End Function

    Public Shared Sub WaitFor(Condition As Func(Of Boolean), Optional Seconds As Integer = 20)
        Dim Until As Date = Date.Now.AddSeconds(Seconds)
        Do Until Condition()
            If Date.Now > Until Then Throw New TimeoutException("The program did not get there in time")
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Waits for a message box, clicks its button with the given text and returns the
    ''' message.</summary>
    Public Function Answer(Button As String) As String
        Dim Box As Form = Nothing
        WaitFor(Function()
                    Box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(Open) Open.GetType().Name = "MessageBoxForm")
                    Return Box IsNot Nothing
                End Function)
        Dim Message As String = CStr(Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box))
        Dim Buttons = CType(Box.GetType().GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box), Button())
        Box.Invoke(Sub() Buttons.First(Function(Choice) Choice IsNot Nothing AndAlso Choice.Text = Button).PerformClick())
        WaitFor(Function() Not Application.OpenForms.Cast(Of Form)().Contains(Box))
        Return Message
    End Function

    ''' <summary>Waits for a file dialog of the program, goes in it to the file's folder, enters the
    ''' path, confirms it and answers the dialog's own question with the given button.</summary>
    Public Sub Choose(Dialog As FileDialog, Name As String, Optional Prompt As String = Nothing)
        WaitForDialog(Dialog)
        Begin(Sub()
                  ' Mono's dialog opens on the folder it remembers from an earlier run, or on Desktop
                  ' once that is gone, and refuses every name while it shows a missing folder.
                  Field(Of Object)(Dialog, "mwfFileView").ChangeDirectory(Nothing, Path.GetDirectoryName(Name))
                  Field(Of ComboBox)(Dialog, "fileNameComboBox").Text = Name
                  Field(Of Button)(Dialog, "openSaveButton").PerformClick()
              End Sub)
        If Prompt IsNot Nothing Then Answer(Prompt)
        WaitFor(Function() Not DialogShown(Dialog))
    End Sub

    ''' <summary>Waits for the print dialog and confirms it with the default printer.</summary>
    Public Sub ConfirmPrint()
        WaitForDialog(Form.PrintDialog1)
        Begin(Sub() Field(Of Button)(Form.PrintDialog1, "accept_button").PerformClick())
        WaitFor(Function() Not DialogShown(Form.PrintDialog1))
    End Sub

    Private Shared Sub WaitForDialog(Dialog As CommonDialog)
        WaitFor(Function() DialogShown(Dialog))
        ' Mono's dialog fills in its own fields just after it shows.
        Thread.Sleep(300)
    End Sub

    Private Shared Function DialogShown(Dialog As CommonDialog) As Boolean
        Dim Shown As Form = Field(Of Form)(Dialog, "form")
        Return Shown IsNot Nothing AndAlso Shown.Visible
    End Function

    Private Shared Function Field(Of T)(Owner As Object, Name As String) As T
        Dim Kind As Type = Owner.GetType()
        Do While Kind.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            Kind = Kind.BaseType
        Loop
        Return CType(Kind.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Owner), T)
    End Function

    ''' <summary>Waits for the connect that the program runs on its own and answers its question.
    ''' </summary>
    Public Sub Connect(LoadParameters As Boolean)
        Assert.Equal("Do you want to load the device parameters?", Answer(If(LoadParameters, "Yes", "No")))
        WaitFor(Function() ReadOutComplete AndAlso (STATEMACHINE = 0 Or STATEMACHINE = 1))
    End Sub

    Public ReadOnly Property Ended As Boolean
        Get
            Return Ui.Join(10000)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            [End]()
        Finally
            If Device IsNot Nothing AndAlso Not Device.HasExited Then Device.Kill()
            File.Delete("/dev/ttyUSB0")
            File.Delete(Unplugged)
        End Try
    End Sub

End Class
