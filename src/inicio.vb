Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Process-wide state shared by the COM callbacks, the form timer and the listener thread.
''' g_currTimeout, g_lastTimeout and g_lastStatus are read and written under _sync.
''' </summary>
Public Module Inicio
#Region "Multithreading"

    ' Thread signal.'
    Public _sync As New Object

#End Region

    Private Const ID As String = "GNS"
    'publicly shared and readable properties
    ' g_iConnections is the # of Clients who have contacted our TCP/IP Server since
    ' this plug in was loaded.  We either can check it to see if one or more windows
    ' has/have opened it.  We can also watch the change in the variable as an event
    ' to indicate that someone else just established a connection!
    Public g_iConnections As Short
    ' g_bRunExecutable is so a remote button can be pressed to launch a .EXE file
    ' assuming that the file itself was copied to the right folder. If this is True
    ' then we are far less leary about just running a prog on our side.
    Public g_bRunExecutable As Boolean

    Public gLocalPort As Integer 'varible to store local port number for listener
    Public g_bSystemLoading As Boolean 'flag to specify if plugin is still being setup

    Public g_bAlwaysTop As Boolean
    'sleep process time
    Private slpDLL As Integer
    'timer
    Public Const TIMER_INTERVAL As Short = 1
    Private timer_count As Short

    Public Const EOM As String = "OPing" 'End Of message character (ADAPT specific)
    Public Const EOMLUA As String = "LPing" 'End Of message character (ADAPT specific)

    Public inConfig As Boolean
    Public g_iLogEnabled As Integer 'set to 1 to enable log tracing
    Public g_sLogFolder As String 'specify folder for logging
    Public feedbackfuncs As Object

    Public IC As Threading.Thread

    Public g_handBox As frmHandBox
    'UPGRADE_NOTE: Object frmLog may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v20/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    Dim frmLog As frmLog
    'UPGRADE_NOTE: Object frmConfig may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v20/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    Dim frmConfig As frmConfig

    Public g_timer As Timer

    Public g_standAlone As Boolean = True

    ' Catches unhandled exceptions.
    Public Sub UnhandledExceptionEventRaised(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        ' Only exceptions that will end the process are shown. Non-terminating ones pass
        ' without a message.
        If e.IsTerminating Then
            MsgBox(e.ExceptionObject.ToString, MsgBoxStyle.Critical, "Error - please contact Cyderia Astronomía")
        End If
    End Sub

    <STAThread()> _
    Public Sub Main()


        ' Attaches UnhandledExceptionEventRaised() to the AppDomain's 
        ' UnhandledException event.
        AddHandler AppDomain.CurrentDomain.UnhandledException, _
           New UnhandledExceptionEventHandler( _
              AddressOf UnhandledExceptionEventRaised)

        ' args(0) is the executable path, so a length of 2 means exactly one argument. COM
        ' adds "-Embedding" when it starts a local server to satisfy an activation, so only
        ' that case clears g_standAlone.
        Dim args As Object = Environment.GetCommandLineArgs()
        If args.Length = 2 Then
            If args(1) = "-Embedding" Then
                g_standAlone = False
                SOSTraza("Inicio: Gracias externo")
            End If
        End If
        ' The working directory is the executable's folder however the process was launched,
        ' so relative paths resolve there.
        ChDir(My.Application.Info.DirectoryPath)
        SOSTraza("-----------------------------")

        SOSTraza("Arrancamos")
        feedbackfuncs = New Inicio.MyFeed


        g_bSystemLoading = True
        g_bAlwaysTop = True

        ' -1 means no countdown, because timer_tick only decrements positive values.
        SyncLock _sync
            g_currTimeout = -1
            g_lastTimeout = -1
            g_lastStatus = "Waiting..."
        End SyncLock

        ' -1 keeps the no-communication counter in timer_tick idle until something sets it to
        ' 0 or more.
        g_secsSinceLastPoll = -1
        g_packNum = -1
        g_handBox = New frmHandBox
        g_timer = g_handBox.timer_Renamed
        timer_count = 0

        ' A missing, non-numeric or above-32767 value falls back to 10099, because LunCInt
        ' converts to Short.
        gLocalPort = LunCInt(LunGetValue("LocalPort", "10099"), 10099)

        ' With no stored folder, the log goes to the user's Documents folder.
        g_sLogFolder = LunGetValue("LogFolder", Environment.GetFolderPath(Environment.SpecialFolder.Personal))

        g_iLogEnabled = LunCInt(LunGetValue("LogEnabled", "0"), 0)

        frmConfig = New frmConfig
        frmLog = New frmLog

        ' The stored value is multiplied to twips and converted straight back, so it acts as a
        ' pixel count. At 96 dpi, 15 twips per pixel: 100 -> 1500 twips -> 100 pixels.
        g_handBox.Left = CInt(VB6.TwipsToPixelsX(LunCLng(LunGetValue("Left"), 100) * VB6.TwipsPerPixelX))
        g_handBox.Top = CInt(VB6.TwipsToPixelsY(LunCLng(LunGetValue("Top"), 100) * VB6.TwipsPerPixelY))
        g_handBox.AdjustScreenPosition()
        If LunCInt(LunGetValue("RunMinimized"), 0) = 1 Then g_handBox.WindowState = FormWindowState.Minimized Else g_handBox.WindowState = FormWindowState.Normal

        g_timer.Interval = 1000
        inConfig = False
        g_timer.Enabled = True
        g_bSystemLoading = False

        ' Started only after the port has been read from the registry. Start passes the port
        ' as the thread's object argument.
        IC = New Threading.Thread(AddressOf GNSAsyncSocketListener.Startup)
        IC.Start(gLocalPort)

        ' The session banner is written only when logging is enabled.
        AddToLog("")
        AddToLog("")
        AddToLog("")
        AddToLog("Starting new session")
        AddToLog("")
        ' Main ends only when Run returns.
        ExeCOMServer.Instance().Run()
        'Runs in ASCOM!
    End Sub 'Main

    Public Sub DoShutdown() 'update visibility settings
        IC.Abort()

        g_timer.Enabled = False
        ' This is the reverse of the conversion in Main, using integer division. At 96 dpi:
        ' Left 100 -> 1500 twips, and 1500 \ 15 = 100.
        LunSaveValue("Left", CStr(VB6.PixelsToTwipsX(g_handBox.Left) \ CLng(VB6.TwipsPerPixelX)))
        LunSaveValue("Top", CStr(VB6.PixelsToTwipsY(g_handBox.Top) \ CLng(VB6.TwipsPerPixelY)))
        frmLog.Close()
        frmConfig.Close()
        AddToLog("Session closed")
        AddToLog("")

        SOSTraza("Adios")
    End Sub 'DoShutdown

    Public Sub DoSetup()
        Dim oldport As Integer

        inConfig = True
        With frmConfig
            ' AllowUnload stays False while the dialog is up. It is set back to True whatever
            ' the result.
            .AllowUnload = False
            .LabelForm()
            .chkRunMinimized.CheckState = LunCInt(LunGetValue("RunMinimized"), 0)
            ' CheckState 0/1 maps to Unchecked/Checked, and 1 is the value that enables
            ' AddToLog.
            .chkEnableLog.CheckState = g_iLogEnabled
            .txtLocalPort.Text = CStr(gLocalPort)
            oldport = gLocalPort
        End With

        ' The hand box is hidden while the modal dialog is open and is shown again at the end.
        g_handBox.Visible = False
        WindowsAPI.FloatWindow(frmConfig.Handle.ToInt32(), True)
        frmConfig.ShowDialog()
        With frmConfig
            If .result Then
                LunSaveValue("RunMinimized", LunCStr(CStr(.chkRunMinimized.CheckState), "0"))
                g_iLogEnabled = .chkEnableLog.CheckState
                'UPGRADE_WARNING: LunCStr tiene un nuevo comportamiento. Haga clic aquí para obtener más información: 'ms-help://MS.VSCC.v20/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
                LunSaveValue("LogEnabled", LunCStr(g_iLogEnabled, "0"))
                ' Empty or invalid text saves 10099. The listener thread already runs on the
                ' old port, hence the restart notice.
                gLocalPort = LunCInt(.txtLocalPort.Text, 10099)
                LunSaveValue("LocalPort", CStr(gLocalPort))
                If oldport <> gLocalPort Then
                    MsgBox("Changes in the communication settings" & Chr(10) & "will take place next time you open" & Chr(10) & "the application", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Please note!")
                End If
            End If
            .AllowUnload = True
        End With

        inConfig = False
        ' Reapplies the topmost state to the hand box once the dialog has closed.
        WindowsAPI.FloatWindow(g_handBox.Handle.ToInt32(), g_bAlwaysTop)

        frmLog.Visible = False
        g_handBox.Visible = True
        g_timer.Enabled = True
    End Sub 'DoSetup

    ' Using the real timer is problematic, since we're in over our
    ' heads with multiple threads hitting the serial port at once.
    '
    ' Let's try having the drawing thread drive it.
    Public Sub timer_tick()
        ' Held under _sync because CurrentTimeout reads the value from COM calls. The count
        ' stops at 0 and logs only on the step from 1 to 0.
        SyncLock _sync
            If g_currTimeout > 0 Then
                g_currTimeout = g_currTimeout - 1
                If g_currTimeout = 0 Then
                    AddToLog("Local timeout counter reached 0!")
                End If
            End If
        End SyncLock

        If g_secsSinceLastPoll >= 0 Then

            g_secsSinceLastPoll = g_secsSinceLastPoll + 1
            ' Logs at 30, 60, ... 180 seconds, then one final notice at 180. After that it
            ' stays quiet while the counter keeps rising.
            If g_secsSinceLastPoll Mod 30 = 0 Then
                If g_secsSinceLastPoll <= 180 Then
                    AddToLog(CStr(g_secsSinceLastPoll) +
                             " seconds with no communication with remote")
                End If
                If g_secsSinceLastPoll = 180 Then
                    AddToLog("No further messages until communication is reestablished")
                End If
            End If
        End If
        g_handBox.UpdateMe()
    End Sub

    'for debugging purposes only
    Public Sub SOSTraza(ByRef msg As String)
    End Sub

    ''' <summary>
    ''' The file is opened, appended to and closed on every call, so it is never held open.
    ''' Nothing is written while logging is disabled.
    ''' </summary>
    Public Sub AddToLog(ByRef msg As String)
        Dim FileNum As Integer
        If g_iLogEnabled = 0 Then Exit Sub
        Dim timeObj As System.DateTime = System.DateTime.Now

        FileNum = FreeFile()
        FileOpen(FileNum, g_sLogFolder & "\GNS.log", OpenMode.Append)
        PrintLine(FileNum, timeObj.ToString() & ": " & msg)
        FileClose(FileNum)
    End Sub

    Public g_lastStatus As String
    Public g_lastTimeout As Integer
    Public g_currTimeout As Integer
    Public g_packNum As Integer
    Public g_secsSinceLastPoll As Integer

    Public Class MyFeed
        Implements OWL.GNSFeedback
        Public Sub New()

        End Sub
#Region "Implementación de interface"

        Public Sub NewMessage(ByVal message As String) Implements OWL.GNSFeedback.NewMessage
            AddToLog("New status message: " & message)
            g_handBox.SetMessage(message)
        End Sub

        Public Sub NewTimeout(ByVal timeout As Integer) Implements OWL.GNSFeedback.NewTimeout
            AddToLog("New timeout: " & timeout)
            g_handBox.SetTimeOut(timeout)
        End Sub

        ''' <summary>
        ''' Locks the same _sync as timer_tick, so a decrement in progress is not read half-way.
        ''' </summary>
        Public Function CurrentTimeout() As Integer Implements OWL.GNSFeedback.CurrentTimeout
            SyncLock _sync
                Return g_currTimeout
            End SyncLock
        End Function
#End Region

    End Class
End Module
