Option Strict Off
Option Explicit On

''' <summary>
''' Single out-of-process COM server. Run registers the class factory, pumps messages on the main
''' form, then revokes the registration.
''' </summary>
Friend NotInheritable Class ExeCOMServer
    Private syncRoot As New Object()
    Private _bRunning As Boolean = False
    Private Shared ReadOnly _instance As New ExeCOMServer()
    Private _nMainThreadID As UInteger = 0
    Private _nLockCnt As Integer = 0
    Private _gcTimer As Threading.Timer
    Private _cookieSimpleObj As UInteger

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Instance() As ExeCOMServer
        Get
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Runs on a thread pool thread every 5000 ms, starting 5000 ms after the timer is created
    ''' below.
    ''' </summary>
    Private Shared Sub GarbageCollect(ByVal stateInfo As [Object])
        GC.Collect()
    End Sub

    Private Sub PreMessageLoop()
        Dim hr As Integer
        ' Register Class Factory
        ' REGCLS.MULTIPLEUSE means is able to create multiple instances from the same EXE
        ' REGCLS.SUSPENDED | REGCLS.MULTIPLEUSE is useful when using a "Activator" Class Factory
        '  this registration flag means the class object is created in a suspended state such
        '  that when an instance is created from it from another process, the Run message loop
        '  does not process the "Activator" object's IClassFactory::CreateInstance() call until
        '  the other process finishes CoCreateInstance() and AddRef() on all interfaces.
        hr = COMNative.CoRegisterClassObject(New Guid(OWL.ClassId), New SimpleObjectClassFactory(), CLSCTX.LOCAL_SERVER, REGCLS.MULTIPLEUSE Or REGCLS.SUSPENDED, _cookieSimpleObj)

        If hr <> 0 Then
            Throw New ApplicationException("CoRegisterClassObject failed w/err 0x" + hr.ToString("X"))
        End If

        ' Pairs with the COMNative.CoRegisterClassObject() API with the REGCLS.SUSPENDED flag set
        ' if REGCLS.SUSPENDED was not used, then calling CoResumeClassObjects() DOES NO HARM
        hr = COMNative.CoResumeClassObjects()

        If hr <> 0 Then
            ' Revoke before throwing so the registration does not outlive the failed start.
            If _cookieSimpleObj <> 0 Then
                COMNative.CoRevokeClassObject(_cookieSimpleObj)
            End If
            Throw New ApplicationException("CoResumeClassObjects failed w/err 0x" + hr.ToString("X"))
        End If

        _nMainThreadID = NativeMethod.GetCurrentThreadId()
        _nLockCnt = 0

        _gcTimer = New System.Threading.Timer(AddressOf GarbageCollect, Nothing, 5000, 5000)
    End Sub

    Private Sub RunMessageLoop()
        ' Blocks until the form closes. COM requests are served while this loop runs.
        Call System.Windows.Forms.Application.Run(Inicio.g_handBox)
        Inicio.g_handBox.Close()
    End Sub

    Private Sub PostMessageLoop()
        ' If class factory is registered at ROT, revoke the registration to allow clean shutdown
        If _cookieSimpleObj <> 0 Then
            COMNative.CoRevokeClassObject(_cookieSimpleObj)
        End If

        If Not _gcTimer Is Nothing Then
            _gcTimer.Dispose()
        End If

        ' NOTE: In real code, better to use events to check when all client apps have terminated
        System.Threading.Thread.Sleep(1000)
    End Sub

    Public Sub Run()
        ' The flag is tested and set under the lock, so a second Run returns at once. The Finally
        ' clears it even when startup throws, so Run can be called again.
        SyncLock syncRoot
            If _bRunning Then
                Return
            Else
                _bRunning = True
            End If
        End SyncLock

        Try
            ' If PreMessageLoop throws, PostMessageLoop does not run.
            PreMessageLoop()
            RunMessageLoop()
            PostMessageLoop()
        Finally
            _bRunning = False
        End Try
    End Sub

    Public Function Lock() As Integer
        Dim nCount As Integer

        nCount = System.Threading.Interlocked.Increment(_nLockCnt)
        ' _nLockCnt is read again here and may already differ from nCount if another thread
        ' changed it. nCount is the value returned.
        SOSTraza("INCCounting: " & nCount & " Count: " & _nLockCnt)
        Return nCount
    End Function

    Public Function Unlock() As Integer
        Dim nCount As Integer

        nCount = System.Threading.Interlocked.Decrement(_nLockCnt)
        SOSTraza("DECCounting: " & nCount & " Count: " & _nLockCnt)
        ' Reaching zero only writes a trace line; the message loop keeps running.
        If ((nCount = 0) And (g_standAlone = False)) Then
            SOSTraza("Trying to finalize everything...")
        End If

        Return nCount
    End Function

    Public Function GetLockCount() As Integer
        Return _nLockCnt
    End Function
End Class
