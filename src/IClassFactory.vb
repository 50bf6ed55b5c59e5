Imports System.Runtime.InteropServices

''' <summary>
''' COM's IClassFactory, through which a client asks the server for new instances of a class.
''' </summary>
<ComImport(), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("00000001-0000-0000-C000-000000000046")> _
Friend Interface IClassFactory
    <PreserveSig()> _
    Function CreateInstance(ByVal pUnkOuter As IntPtr, ByRef riid As Guid, <Out()> ByRef ppvObject As IntPtr) As Integer

    <PreserveSig()> _
    Function LockServer(ByVal fLock As Boolean) As Integer
End Interface
