' OWL - COM wrapper

Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Text

Friend Module LunaUtils
#Region "Stack control procedures"
    ''' <summary>
    ''' Arrays declared (MAXSTACKP) hold 31 slots, 0 to 30. There is no bounds check: a 32nd
    ''' push, or a pop on an empty stack, raises IndexOutOfRangeException.
    ''' </summary>
    Const MAXSTACKP As Short = 30
    Dim lStack(MAXSTACKP) As Integer 'stack for Long values
    Dim dStack(MAXSTACKP) As Double 'stack for Double values
    Private lStackP As Short 'stack pointers for Long values
    Private dStackP As Short 'stack pointers for Double values

    'SUB: LPushL
    'propose: use a simple stack to pass variables between subs
    'parameters: topush - variable to push into stack
    Public Sub LPushL(ByRef topush As Integer)
        ' The pointer always indexes the next free slot, so it equals the item count. Pushes
        ' and pops must pair up in last-in-first-out order.
        lStack(lStackP) = topush
        lStackP = CShort(lStackP + 1)
    End Sub

    'FUNCTION: LPopL
    'propose: use a simple stack to pass variables between subs
    'parameters: none
    'return: variable taken from stack
    Public Function LPopL() As Integer
        lStackP = CShort(lStackP - 1)
        LPopL = lStack(lStackP)
    End Function

    'SUB: LPushD
    'propose: use a simple stack to pass variables between subs
    'parameters: topush - variable to push into stack
    Public Sub LPushD(ByRef topush As Double)
        dStack(dStackP) = topush
        dStackP = CShort(dStackP + 1)
    End Sub

    'FUNCTION: LPopD
    'propose: use a simple stack to pass variables between subs
    'parameters: none
    'return: variable taken from stack
    Public Function LPopD() As Double
        dStackP = CShort(dStackP - 1)
        LPopD = dStack(dStackP)
    End Function
#End Region

#Region "OS Enviroment handling procedures"
    'FUNCTION: ExecVBS
    'propose: execute a .vbs exec file
    'parameters: script - name of the script file
    'return: result of VBScript execution
    Public Function ExecVBS(ByRef script As String) As Integer
        ' When the file does not exist, Dir returns "" and the function returns 0. Otherwise
        ' Shell returns the wscript process ID, not the script's result.
        If Dir(script) <> "" Then
            ExecVBS = Shell("wscript.exe """ + script + """", AppWinStyle.MinimizedFocus)
        End If
    End Function
#End Region

#Region "Value coversion procedures"
    'FUNCTION: LunCBool
    'propose: translate string to a boolean value if posible
    'parameters: what - variable to translate
    '            defval - default value to return in case of error
    'return: translated string or equal to defval in case of error
    Public Function LunCBool(ByVal what As String, ByRef defval As Boolean) As Boolean
        On Error GoTo L0

        If Trim(what) = "" Then 'empty string 
            LunCBool = defval
            Exit Function
        Else
            ' Only exactly "Falso", "False" or "0" give False, case-sensitive. Any other
            ' non-blank text, for example "no", gives True. defval applies only to blank
            ' input.
            If what = "Falso" Or what = "False" Or what = "0" Then
                LunCBool = False
                Exit Function
            Else
                LunCBool = True
            End If
        End If
        Exit Function
L0:
        LunCBool = defval
    End Function

    'FUNCTION: LunCInt
    'propose: translate string to a short if posible
    'parameters: val - variable to translate
    '            defval - default value to return in case of error
    'return: translated string or equal to defval in case of error
    Public Function LunCInt(ByRef val_Renamed As String, ByRef defval As Short) As Short
        On Error GoTo L0
        If Trim(val_Renamed) = "" Then 'empty string 
            LunCInt = defval
            Exit Function
        End If
        ' Non-numeric text or a value outside -32768..32767 jumps to L0 and returns defval.
        ' "12.6" rounds to 13.
        LunCInt = CShort(val_Renamed)
        Exit Function
L0:
        LunCInt = defval
    End Function

    'FUNCTION: LunCLng
    'propose: translate string to a long if posible
    'parameters: val - variable to translate
    '            defval - default value to return in case of error
    'return: translated string or equal to defval in case of error
    Public Function LunCLng(ByRef val_Renamed As String, ByRef defval As Integer) As Integer
        On Error GoTo L0
        If Trim(val_Renamed) = "" Then 'empty string 
            LunCLng = defval
            Exit Function
        End If
        ' Same rules as LunCInt, but the range is Int32.
        LunCLng = CInt(val_Renamed)
        Exit Function
L0:
        LunCLng = defval
    End Function

    'FUNCTION: LunCDbl
    'propose: translate string to a double if posible
    'parameters: val - variable to translate
    '            defval - default value to return in case of error
    'return: translated string or equal to defval in case of error
    Public Function LunCDbl(ByRef val_Renamed As String, ByRef defval As Double) As Double
        On Error GoTo L0
        ' val_Renamed is ByRef, so the caller's variable is trimmed too.
        val_Renamed = Trim(val_Renamed)
        If val_Renamed = "" Then 'empty string 
            LunCDbl = defval
            Exit Function
        End If

        LunCDbl = 0

        'is being careful and doing the integer and decimal part separately in case of
        'strange VB6 rounding

        Dim tmp As String
        Dim i, dpp As Short
        dpp = 0
        ' Digits are accumulated one by one. "12,5" gives 125 with dpp = 3, and the loop
        ' leaves i = 5, so 125 / 10^(5-3-1) = 12.5. Both "." and "," count as the point, and
        ' the last one wins.
        For i = 1 To Len(val_Renamed)
            tmp = Mid(val_Renamed, i, 1)
            If tmp = "." Or tmp = "," Then
                dpp = i
            Else
                LunCDbl = LunCInt(Mid(val_Renamed, i, 1), 0) + LunCDbl * 10
            End If
        Next i

        If dpp Then LunCDbl = LunCDbl / 10 ^ (i - dpp - 1)

        Exit Function
L0:
        LunCDbl = defval
    End Function

    'FUNCTION: LunCStr
    'propose: translate string to a string :) if posible
    'parameters: val - variable to translate
    '            defval - default value to return in case of error
    'return: translated string or equal to defval in case of error
    Public Function LunCStr(ByRef val_Renamed As String, ByRef defval As String) As String
        On Error GoTo L0
        If Trim(val_Renamed) = "" Then 'empty string 
            LunCStr = defval
            Exit Function
        End If
        ' Non-blank input is returned untrimmed.
        LunCStr = val_Renamed
        Exit Function
L0:
        LunCStr = defval
    End Function
#End Region

#Region "Registry procedures"
    'SUB: LunGetValue
    'propose: read a value from the registry
    'parameters: key - name of the value in the registry
    '            defval - defualt value to return in case of error
    'return: value from the registry
    Public Function LunGetValue(ByRef key As String, Optional ByRef defval As String = "") As String
        Dim LEN_VALUE As Integer = 80
        LunGetValue = New String(Chr(0), LEN_VALUE) 'set buffer size

        ' A missing key or value comes back as "" and becomes defval. Results are cut to 80
        ' characters and trimmed. HKEY_CURRENT_USER makes settings per Windows user.
        LunGetValue =
            CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Cyderia\GNS",
                                               key, ""))

        LunGetValue = Left(LunGetValue, LEN_VALUE) 'chop string
        LunGetValue = Trim(LunGetValue) 'take out spaces
        'if empty
        If LunGetValue = "" Then
            LunGetValue = defval 'take the default value
        End If
    End Function

    'SUB: LunSaveValue
    'propose: save a string to the registry
    'parameters: key - name of the value to save to the registry
    '            val - value to save to the registry
    Public Sub LunSaveValue(ByRef key As String, ByRef val_Renamed As String)
        ' The value is stored as a string, and SetValue creates the key if it is absent.
        My.Computer.Registry.SetValue(
            "HKEY_CURRENT_USER\Software\Cyderia\GNS",
            key, val_Renamed)
    End Sub
#End Region

#Region "DWORD translation routines"
    Public Function LunStrToIp(ByRef str_Renamed As String, ByRef a As Integer, ByRef b As Integer, ByRef c As Integer, ByRef d As Integer) As Integer
        Dim part, pos, partStart As Short
        Dim parts(3) As String

        part = 0
        partStart = 1
        For pos = 1 To Len(str_Renamed)
            If Mid(str_Renamed, pos, 1) = "." Then
                parts(part) = Mid(str_Renamed, partStart, pos - partStart)
                If Len(parts(part)) < 1 Then Return -1
                If part = 3 Then Return -1
                part = CShort(part + 1)
                partStart = CShort(pos + 1)
            End If
        Next

        ' After the loop, pos is Len + 1, so this takes everything after the last dot.
        parts(part) = Mid(str_Renamed, partStart, pos - partStart)
        If part <> 3 Then
            Return -1
        End If

        On Error GoTo bad_ip_str

        a = CInt(parts(0))
        b = CInt(parts(1))
        c = CInt(parts(2))
        d = CInt(parts(3))
        Return 0
bad_ip_str:
        Return -1
    End Function
#End Region

End Module

Friend Structure POINT
    Public X As Integer
    Public Y As Integer

    Public Sub New(ByVal pointX As Integer, ByVal pointY As Integer)
        X = pointX
        Y = pointY
    End Sub
End Structure

''' <summary>
''' The base constructor runs before the OWL constructor body, so every instance calls Lock
''' once, and Unlock once when the server's garbage collection finalizes it.
''' </summary>
<ComVisible(False)> _
Public Class ReferenceCountedObject
    Public Sub New()
        SOSTraza("OWL.vb: NEW!")
        ExeCOMServer.Instance.Lock()
    End Sub

    Protected Overrides Sub Finalize()
        ExeCOMServer.Instance.Unlock()
        MyBase.Finalize()
    End Sub
End Class

' OWL control server
'
' offers a simple status message and timeout to be used by other programs
<ComClass(OWL.ClassId, OWL.InterfaceId, OWL.EventsId)> _
Public Class OWL
    Inherits ReferenceCountedObject

    'Set GUIDs applicable to COM:
    Public Const ClassId As String = "bea72ac7-0495-4dd6-89ce-47d9c1a5e7f3"
    ''' <summary>
    ''' These GUIDs are the COM identity that registered clients bind to.
    ''' </summary>
    Public Const InterfaceId As String = "aa4b6272-4d46-49dc-93dd-b045bb1c9a0c"
    Public Const EventsId As String = "ce208246-09aa-4b0d-89f0-081d674c4271"

    ''' <summary>
    ''' Shared, so one SetFeedback call serves every instance. The members below throw
    ''' NullReferenceException until it is set.
    ''' </summary>
    Private Shared _feedback As GNSFeedback

    Public Interface GNSFeedback
        Sub NewMessage(ByVal message As String)
        Sub NewTimeout(ByVal timeout As Integer)
        Function CurrentTimeout() As Integer
    End Interface

#Region "Register/Unregister methods"

    ' Called when registering in the COM register - can be used by installers, or manually with 
    '    regasm <assembly>
    <ComRegisterFunction(), _
    EditorBrowsable(EditorBrowsableState.Never)> _
    Public Shared Sub Register(ByVal t As Type)
        ' The message is printed and the exception rethrown so that regasm reports the
        ' failure.
        Try
            COMHelper.RegasmRegisterLocalServer(t)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
    End Sub

    ' Called when unregistering from the COM register - can be used by installers, or manually with 
    '    regasm /u <assembly>
    <EditorBrowsable(EditorBrowsableState.Never), _
    ComUnregisterFunction()> _
    Public Shared Sub Unregister(ByVal t As Type)
        Try
            COMHelper.RegasmUnregisterLocalServer(t)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Throw ex
        End Try
    End Sub
#End Region

    'start marker
    Sub New()
        SOSTraza("OWL.vb" & My.Application.Info.DirectoryPath)
    End Sub
    Public Sub SetFeedback(ByVal elui As GNSFeedback)
        _feedback = elui
    End Sub

    ''' <summary>
    ''' WriteOnly, so COM clients can only assign the value, which is forwarded to the feedback
    ''' object.
    ''' </summary>
    Public WriteOnly Property NewMsg() As String
        Set(ByVal value As String)
            _feedback.NewMessage(value)
        End Set
    End Property

    Public WriteOnly Property NewTimeout() As Integer
        Set(ByVal value As Integer)
            _feedback.NewTimeout(value)
        End Set
    End Property

    Public ReadOnly Property CurrentTimeout() As Integer
        Get
            Return _feedback.CurrentTimeout()
        End Get
    End Property

End Class

' This provides the functionality to COM for creating instances of our class
Friend Class SimpleObjectClassFactory
    Implements IClassFactory

    Public Function CreateInstance(ByVal pUnkOuter As IntPtr, _
            ByRef riid As Guid, <Out()> ByRef ppvObject As IntPtr) As Integer Implements IClassFactory.CreateInstance
        ' Cleared first so the out pointer is null on every failure path.
        ppvObject = IntPtr.Zero

        ' Specific - this is main entry point
        SOSTraza("OWL.vb: CreateInstance")

        ' Aggregation is refused.
        If pUnkOuter <> IntPtr.Zero Then
            System.Runtime.InteropServices.Marshal.ThrowExceptionForHR(COMHelper.CLASS_E_NOAGGREGATION)
        End If

        ' Accepts the _OWL interface GUID, IDispatch or IUnknown, and any other IID gets
        ' E_NOINTERFACE. Each call creates a new OWL and returns its ComClass-generated _OWL interface.
        If riid = New Guid(OWL.InterfaceId) OrElse riid = New Guid("00020400-0000-0000-C000-000000000046") OrElse riid = New Guid("00000000-0000-0000-C000-000000000046") Then
            ' Create the instance & get the COM Callable Wrapper (the corresponding VTable which defines the interfaces we're exposing.                
            ppvObject = System.Runtime.InteropServices.Marshal.GetComInterfaceForObject(New OWL(), GetType(OWL).GetInterface("_OWL"))
        Else
            System.Runtime.InteropServices.Marshal.ThrowExceptionForHR(COMHelper.E_NOINTERFACE)
        End If

        ' ThrowExceptionForHR throws for failure codes, so only the success path reaches this
        ' line.
        Return COMHelper.S_OK
    End Function

    ''' <summary>
    ''' fLock is ignored, and S_OK is always returned.
    ''' </summary>
    Public Function LockServer(ByVal fLock As Boolean) As Integer Implements IClassFactory.LockServer
        Return COMHelper.S_OK
    End Function
End Class

<ComVisible(False)> _
Public Class StateObject
    Public workSocket As Socket = Nothing
    Public sockLoaded As Boolean = False
    Public Const BufferSize As Integer = 1024
    ''' <summary>
    ''' A VB upper bound of BufferSize gives 1025 bytes.
    ''' </summary>
    Public buffer(BufferSize) As Byte
    Public sb As New StringBuilder()
End Class
