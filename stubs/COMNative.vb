' Stand-in for COM's entry points in Windows' ole32.dll and kernel32.dll, which can't be had
' here: a table of the class objects registered in this process, and CoCreateInstance, through
' which a client of this process activates one of them.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Friend Module COMNative
    Public Const CO_E_OBJNOTREG As Integer = &H800401F9
    Public Const REGDB_E_CLASSNOTREG As Integer = &H80040154

    Private Class Registration
        Public clsid As Guid
        Public classObject As Object
        Public suspended As Boolean
    End Class

    Private ReadOnly _registrations As New Dictionary(Of UInteger, Registration)
    Private _lastCookie As UInteger

    Public Function CoRegisterClassObject(ByRef rclsid As Guid, ByVal pUnk As Object, ByVal dwClsContext As CLSCTX, ByVal flags As REGCLS, ByRef lpdwRegister As UInteger) As Integer
        SyncLock _registrations
            _lastCookie = _lastCookie + 1UI
            _registrations(_lastCookie) = New Registration With {.clsid = rclsid, .classObject = pUnk, .suspended = (flags And REGCLS.SUSPENDED) <> 0}
            lpdwRegister = _lastCookie
        End SyncLock
        Return COMHelper.S_OK
    End Function

    Public Function CoResumeClassObjects() As Integer
        SyncLock _registrations
            For Each r As Registration In _registrations.Values
                r.suspended = False
            Next
        End SyncLock
        Return COMHelper.S_OK
    End Function

    Public Function CoRevokeClassObject(ByVal dwRegister As UInteger) As Integer
        SyncLock _registrations
            If _registrations.Remove(dwRegister) Then Return COMHelper.S_OK
        End SyncLock
        Return CO_E_OBJNOTREG
    End Function

    ''' <summary>
    ''' What a COM client calls: the served class object of rclsid creates the instance, and an
    ''' exception it throws comes back as its HRESULT.
    ''' </summary>
    Public Function CoCreateInstance(ByRef rclsid As Guid, ByVal pUnkOuter As IntPtr, ByVal dwClsContext As CLSCTX, ByRef riid As Guid, ByRef ppv As IntPtr) As Integer
        Dim factory As IClassFactory = Nothing
        SyncLock _registrations
            For Each r As Registration In _registrations.Values
                If r.clsid = rclsid AndAlso Not r.suspended Then factory = CType(r.classObject, IClassFactory)
            Next
        End SyncLock
        ppv = IntPtr.Zero
        If factory Is Nothing Then Return REGDB_E_CLASSNOTREG
        Try
            Return factory.CreateInstance(pUnkOuter, riid, ppv)
        Catch ex As Exception
            Return Marshal.GetHRForException(ex)
        End Try
    End Function
End Module

Friend Module NativeMethod
    Public Function GetCurrentThreadId() As UInteger
        Return CUInt(Threading.Thread.CurrentThread.ManagedThreadId)
    End Function
End Module
