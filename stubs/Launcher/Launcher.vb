' Stand-in for the DataReceived event of SerialPort (see README). Mono's SerialPort never raises
' DataReceived: its internal OnDataReceived exists, but nothing calls it. This launcher loads the
' program's exe, runs its entry point, and from a background thread raises DataReceived through
' OnDataReceived for each open SerialPort field of the open forms whose BytesToRead has grown.
' The tests start the same pump.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

Public Module Launcher

    <STAThread>
    Sub Main(Args As String())
        Dim Program As Assembly = Assembly.LoadFrom(Args(0))
        Prepare(Program)
        Program.EntryPoint.Invoke(Nothing, New Object() {Args.Skip(1).ToArray()})
    End Sub

    ''' <summary>
    ''' Resolves the program's other assemblies from its own folder, whatever version is asked for,
    ''' and starts the DataReceived pump.
    ''' </summary>
    Public Sub Prepare(Program As Assembly)
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(Sender, E)
                Dim Candidate As String = IO.Path.Combine(IO.Path.GetDirectoryName(Program.Location), New AssemblyName(E.Name).Name & ".dll")
                Return If(IO.File.Exists(Candidate), Assembly.LoadFrom(Candidate), Nothing)
            End Function
        DataReceivedPump.Start()
    End Sub

End Module

Public Class DataReceivedPump

    Private Shared Pump As Thread
    Private Shared ReadOnly Raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing)
    Private Shared ReadOnly Chars As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Object() {SerialData.Chars}, Nothing)

    ''' <summary>Starts the pump once; it runs in the background until the process ends.</summary>
    Public Shared Sub Start()
        If Pump IsNot Nothing Then Return
        Pump = New Thread(AddressOf Run) With {.IsBackground = True}
        Pump.Start()
    End Sub

    Private Shared Sub Run()
        Dim Seen As New Dictionary(Of SerialPort, Integer)
        Do
            Thread.Sleep(5)
            Dim Forms() As Form
            Try
                Forms = Application.OpenForms.Cast(Of Form)().ToArray()
            Catch ex As InvalidOperationException
                Continue Do
            End Try
            For Each OpenForm As Form In Forms
                For Each Field As FieldInfo In OpenForm.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                    Dim Port As SerialPort = TryCast(Field.GetValue(OpenForm), SerialPort)
                    If Port Is Nothing Then Continue For
                    Dim Count As Integer = 0
                    Try
                        If Port.IsOpen Then Count = Port.BytesToRead
                    Catch ex As Exception
                    End Try
                    Dim Before As Integer = 0
                    Seen.TryGetValue(Port, Before)
                    Seen(Port) = Count
                    If Count > Before Then
                        Try
                            Raise.Invoke(Port, New Object() {Chars})
                        Catch ex As TargetInvocationException
                            Console.Error.WriteLine(ex.InnerException)
                        End Try
                    End If
                Next
            Next
        Loop
    End Sub

End Class
