Imports Microsoft.Win32

''' <summary>
''' HRESULTs of the class factory, and the registry work of OWL's regasm functions.
''' </summary>
Friend Class COMHelper
    Public Const S_OK As Integer = 0
    Public Const E_NOINTERFACE As Integer = &H80004002
    Public Const CLASS_E_NOAGGREGATION As Integer = &H80040110

    ''' <summary>
    ''' Swaps the InprocServer32 key that regasm writes for LocalServer32, naming this executable,
    ''' so COM starts the program as a local server.
    ''' </summary>
    Public Shared Sub RegasmRegisterLocalServer(ByVal t As Type)
        Dim clsidKey As String = "CLSID\" & t.GUID.ToString("B")
        Registry.ClassesRoot.DeleteSubKeyTree(clsidKey & "\InprocServer32", False)
        Registry.SetValue(Registry.ClassesRoot.Name & "\" & clsidKey & "\LocalServer32", "", GetType(COMHelper).Assembly.Location)
    End Sub

    Public Shared Sub RegasmUnregisterLocalServer(ByVal t As Type)
        Registry.ClassesRoot.DeleteSubKeyTree("CLSID\" & t.GUID.ToString("B") & "\LocalServer32", False)
    End Sub
End Class
