Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading
Imports GNS
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The tests share one running program started by ProgramFixture, so they act on its hand box and
''' module globals, and they read a global's value before acting wherever they check a change to it.
''' They reach the program the way its clients do: TCP polls to a listener, CoCreateInstance through
''' the class-object table, the registry functions of regasm, and clicks on its forms sent to the UI
''' thread with Invoke or BeginInvoke. A test that stops the timer or changes the log flag sets it
''' back before it ends.
''' </summary>
<Collection("Program")>
Public Class ProgramTests
    Private ReadOnly _program As ProgramFixture
    Private Shared ReadOnly IID_IDispatch As New Guid("00020400-0000-0000-C000-000000000046")

    Public Sub New(ByVal program As ProgramFixture)
        _program = program
    End Sub

    <Fact>
    Public Sub StartShowsTheHandBoxWithItsRegistrySettings()
        Assert.Equal("Good Night System|N.A.|Waiting...|N.A.", _program.StartView)
        Assert.True(ProgramFixture.OnUI(Function() g_handBox.TopMost))
        Assert.Equal(_program.Port, gLocalPort)
        Assert.Contains("Starting new session", File.ReadAllText(_program.LogFile))
    End Sub

    <Fact>
    Public Sub ListenerAnswersBothMarkersOnOneConnectionAndCountsEachClient()
        ' The second listener searches for a free port from the fixture's port plus one, so it
        ' does not clash with the port the running program was given.
        Dim port As Integer = ProgramFixture.FreePort(_program.Port + 1)
        Dim listener As New Thread(AddressOf GNSAsyncSocketListener.Startup)
        listener.Start(port)
        Try
            Dim connections As Short = g_iConnections
            ' The current countdown may have ticked since the test started, so it is matched as
            ' optional minus and digits rather than read from g_currTimeout.
            Dim reply As String = g_packNum & "#s#" & g_lastStatus & "#lt#" & g_lastTimeout & "#ct#-?\d+"
            Using first As New TcpClient(), second As New TcpClient()
                ' The listener thread may not be bound yet, so the test retries the connection
                ' until it is accepted.
                ProgramFixture.WaitFor(Function() TryConnect(first, port))
                ' At 50, the poll is seen to reset the counter: afterwards it must be 0, or 1 if
                ' the one-second timer ticked in between.
                g_secsSinceLastPoll = 50
                Assert.Matches("^" & reply & "$", Poll(first, "status OPing"))
                Assert.InRange(g_secsSinceLastPoll, 0, 1)
                ' This second message on the same connection gets the reply with a trailing
                ' newline, and its text is not mixed with the first message because the buffer was
                ' cleared after the first reply.
                Assert.Matches("^" & reply & "\n$", Poll(first, "LPing"))
                second.Connect("127.0.0.1", port)
                Assert.Matches("^" & reply & "$", Poll(second, "OPing"))
            End Using
            ' Each accepted connection adds one to the counter, so two clients raise it by exactly
            ' 2.
            Assert.Equal(connections + 2, g_iConnections)
        Finally
            ' Aborting the thread runs Startup's Finally, which closes the listener; the pending
            ' accept then ends in the exception that AcceptCallback returns on.
            listener.Abort()
        End Try
    End Sub

    <Fact>
    Public Sub ClassFactoryCreatesAnOwlThatSetsTheHandBox()
        Dim pOwl As IntPtr
        Assert.Equal(COMHelper.S_OK, COMNative.CoCreateInstance(New Guid(OWL.ClassId), IntPtr.Zero, CLSCTX.LOCAL_SERVER, IID_IDispatch, pOwl))
        Try
            Dim owl As Object = Marshal.GetObjectForIUnknown(pOwl)
            Dim packNum As Integer = g_packNum
            owl.NewMsg = "Closing roof"
            owl.NewTimeout = 90
            Assert.Equal("Closing roof", g_lastStatus)
            Assert.Equal(90, g_lastTimeout)
            ' Setting the message and the timeout together raises the pack number by exactly one.
            Assert.Equal(packNum + 1, g_packNum)
            ' The timeout counts down once a second, so 89 is allowed if a tick fell in between.
            Assert.InRange(CInt(owl.CurrentTimeout), 89, 90)
        Finally
            Marshal.Release(pOwl)
        End Try
        Assert.Equal(COMHelper.S_OK, COMNative.CoCreateInstance(New Guid(OWL.ClassId), IntPtr.Zero, CLSCTX.LOCAL_SERVER, New Guid(OWL.InterfaceId), pOwl))
        Marshal.Release(pOwl)
    End Sub

    <Fact>
    Public Sub ClassFactoryRefusesAggregationAndUnknownInterfaces()
        Dim clsid As New Guid(OWL.ClassId)
        Dim pOwl As IntPtr
        ' A nonzero outer unknown asks for aggregation, which the factory refuses.
        Assert.Equal(COMHelper.CLASS_E_NOAGGREGATION, COMNative.CoCreateInstance(clsid, New IntPtr(1), CLSCTX.LOCAL_SERVER, IID_IDispatch, pOwl))
        Assert.Equal(COMHelper.E_NOINTERFACE, COMNative.CoCreateInstance(clsid, IntPtr.Zero, CLSCTX.LOCAL_SERVER, Guid.NewGuid(), pOwl))
        ' CoCreateInstance sets ppv to zero before it calls the factory, so a refused call leaves
        ' zero.
        Assert.Equal(IntPtr.Zero, pOwl)
    End Sub

    <Fact>
    Public Sub RegisterWritesLocalServer32AndUnregisterRemovesIt()
        Dim key As String = "HKEY_CLASSES_ROOT\CLSID\{" & OWL.ClassId & "}"
        ' This writes the key that Register deletes when it writes LocalServer32.
        Registry.SetValue(key & "\InprocServer32", "", "mscoree.dll")
        OWL.Register(GetType(OWL))
        Assert.Equal(GetType(OWL).Assembly.Location, Registry.GetValue(key & "\LocalServer32", "", Nothing))
        Assert.Null(Registry.GetValue(key & "\InprocServer32", "", Nothing))
        OWL.Unregister(GetType(OWL))
        Assert.Null(Registry.GetValue(key & "\LocalServer32", "", Nothing))
    End Sub

    <Fact>
    Public Sub EachSecondCountsDownAndLogsTheSilence()
        Dim logged As String = _program.NewLogLines(
            Sub()
                ProgramFixture.OnUI(
                    Sub()
                        ' With the timer stopped, only the four ticks below run.
                        g_timer.Enabled = False
                        ' From 1, the first tick reaches 0 and logs; the second tick stays at 0
                        ' and must not log again, so the count is 1.
                        g_currTimeout = 1
                        ' Each tick moves 29 to 30, which logs the first warning; the next tick,
                        ' at 31, adds nothing.
                        g_secsSinceLastPoll = 29
                        timer_tick()
                        timer_tick()
                        ' 180 logs the last warning and its notice; 210 must log nothing.
                        g_secsSinceLastPoll = 179
                        timer_tick()
                        g_secsSinceLastPoll = 209
                        timer_tick()
                        g_timer.Enabled = True
                    End Sub)
            End Sub)
        Assert.Equal(0, g_currTimeout)
        Assert.Equal(1, logged.Split(New String() {"Local timeout counter reached 0!"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("30 seconds with no communication with remote", logged)
        Assert.Contains("180 seconds with no communication with remote", logged)
        Assert.Contains("No further messages until communication is reestablished", logged)
        Assert.DoesNotContain("210 seconds", logged)
    End Sub

    <Fact>
    Public Sub LogIsWrittenOnlyWhileEnabled()
        Dim logged As String = _program.NewLogLines(
            Sub()
                ' Whether a line is written depends on the flag at the time of the call.
                g_iLogEnabled = 0
                AddToLog("while disabled")
                g_iLogEnabled = 1
                AddToLog("while enabled")
            End Sub)
        Assert.DoesNotContain("while disabled", logged)
        Assert.Contains(": while enabled", logged)
    End Sub

    <Fact>
    Public Sub ConfigurationOkStoresTheDialogAndCancelStoresNothing()
        ' Starting from "0" shows that OK stored the dialog's checked value.
        LunSaveValue("RunMinimized", "0")
        RunSetup(Sub(dialog)
                     dialog.chkRunMinimized.Checked = True
                     dialog.OKButton.PerformClick()
                 End Sub)
        Assert.Equal("1", LunGetValue("RunMinimized"))
        Assert.Equal("1", LunGetValue("LogEnabled"))
        Assert.Equal(CStr(_program.Port), LunGetValue("LocalPort"))
        Assert.True(ProgramFixture.OnUI(Function() g_handBox.Visible AndAlso g_handBox.Enabled))
        RunSetup(Sub(dialog)
                     dialog.chkRunMinimized.Checked = False
                     dialog.CancelButton_Renamed.PerformClick()
                 End Sub)
        ' Cancel left the value at "1" even though the box was unchecked.
        Assert.Equal("1", LunGetValue("RunMinimized"))
    End Sub

    <Fact>
    Public Sub ClosingAsksWhileAClientHoldsALockAndNoKeepsItOpen()
        ' Keeping an OWL alive makes Close ask first; answering No keeps the hand box shown.
        Dim held As New OWL()
        g_handBox.BeginInvoke(New MethodInvoker(AddressOf g_handBox.Close))
        ProgramFixture.Answer("Closing GNS", "No")
        Assert.True(ProgramFixture.OnUI(Function() g_handBox.Visible))
        GC.KeepAlive(held)
    End Sub

    ''' <summary>Opens Configuration as its button does, and acts on the dialog.</summary>
    Private Shared Sub RunSetup(ByVal act As Action(Of frmConfig))
        ' BeginInvoke lets the test thread go on to find the dialog instead of waiting on the
        ' click.
        g_handBox.BeginInvoke(New MethodInvoker(AddressOf g_handBox.cmdConfig.PerformClick))
        Dim dialog As frmConfig = CType(ProgramFixture.WaitForForm(Function(f) TypeOf f Is frmConfig), frmConfig)
        dialog.Invoke(New MethodInvoker(Sub() act(dialog)))
        ' Callers read the stored settings only after the dialog's handling has ended.
        ProgramFixture.WaitFor(Function() Not inConfig)
    End Sub

    Private Shared Function TryConnect(ByVal client As TcpClient, ByVal port As Integer) As Boolean
        Try
            client.Connect("127.0.0.1", port)
            Return True
        Catch ex As SocketException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The reply is what one Read returns, up to 1024 bytes.
    ''' </summary>
    Private Shared Function Poll(ByVal client As TcpClient, ByVal message As String) As String
        Dim stream As NetworkStream = client.GetStream()
        Dim data As Byte() = Encoding.ASCII.GetBytes(message)
        stream.Write(data, 0, data.Length)
        Dim buffer(1023) As Byte
        Return Encoding.ASCII.GetString(buffer, 0, stream.Read(buffer, 0, buffer.Length))
    End Function
End Class
