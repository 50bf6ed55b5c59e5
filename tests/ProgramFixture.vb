Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports GNS
Imports Xunit

''' <summary>
''' Starts the program once, as its users start it: Inicio.Main on an STA thread, with its
''' settings in the registry of the test run's own HOME. The tests of the collection share it.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly Port As Integer = FreePort(20000)
    Public ReadOnly LogFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Public ReadOnly LogFile As String = Path.Combine(LogFolder, "GNS.log")
    ''' <summary>The hand box's title and labels once its first second has passed.</summary>
    Public ReadOnly StartView As String
    Private ReadOnly _program As New Thread(AddressOf Inicio.Main)

    Public Sub New()
        Directory.CreateDirectory(LogFolder)
        LunSaveValue("LocalPort", CStr(Port))
        LunSaveValue("LogEnabled", "1")
        LunSaveValue("LogFolder", LogFolder)
        _program.SetApartmentState(ApartmentState.STA)
        _program.IsBackground = True
        _program.Start()
        WaitFor(Function() g_handBox IsNot Nothing AndAlso g_handBox.IsHandleCreated AndAlso g_handBox.lblLastStatus.Text <> "")
        StartView = OnUI(Function() String.Join("|", g_handBox.Text, g_handBox.lblTimeOut.Text, g_handBox.lblLastStatus.Text, g_handBox.lblSecsLastPoll.Text))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        GC.Collect()
        GC.WaitForPendingFinalizers()
        g_handBox.BeginInvoke(New MethodInvoker(AddressOf g_handBox.Close))
        _program.Join(10000)
        IC.Abort()
    End Sub

    Public Shared Function FreePort(ByVal from As Integer) As Integer
        For port As Integer = from To Short.MaxValue
            Dim probe As New TcpListener(IPAddress.Any, port)
            Try
                probe.Start()
                probe.Stop()
                Return port
            Catch ex As SocketException
            End Try
        Next
        Throw New InvalidOperationException("no free port")
    End Function

    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until As Date = Date.Now.AddSeconds(15)
        While Not condition()
            If Date.Now > until Then Throw New TimeoutException()
            Thread.Sleep(50)
        End While
    End Sub

    Public Shared Function OnUI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(g_handBox.Invoke(f), T)
    End Function

    Public Shared Sub OnUI(ByVal action As MethodInvoker)
        g_handBox.Invoke(action)
    End Sub

    ''' <summary>The lines that action adds to the log file.</summary>
    Public Function NewLogLines(ByVal action As MethodInvoker) As String
        Dim before As String = If(File.Exists(LogFile), File.ReadAllText(LogFile), "")
        action()
        Return File.ReadAllText(LogFile).Substring(before.Length)
    End Function

    ''' <summary>Waits until a visible open form matches, and returns it.</summary>
    Public Shared Function WaitForForm(ByVal match As Func(Of Form, Boolean)) As Form
        Dim form As Form = Nothing
        WaitFor(Function()
                    form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso match(f))
                    Return form IsNot Nothing
                End Function)
        Return form
    End Function

    ''' <summary>Waits for the open form titled title and clicks its button named button.</summary>
    Public Shared Sub Answer(ByVal title As String, ByVal button As String)
        Dim form As Form = WaitForForm(Function(f) f.Text = title)
        form.Invoke(New MethodInvoker(Sub() form.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = button).PerformClick()))
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
