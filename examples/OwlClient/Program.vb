' A client of OWL. There is no COM here, so this program plays COM's part too: it starts the
' program in its own process, waits until OWL's class object is served, activates OWL and hands
' its calls to the program's thread, as COM does for the program's window.
'   OwlClient "Closing roof" 90
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports GNS

Module Program
    Sub Main(ByVal args As String())
        Dim server As New Thread(AddressOf Inicio.Main)
        server.SetApartmentState(ApartmentState.STA)
        server.Start()

        Dim IID_IDispatch As New Guid("00020400-0000-0000-C000-000000000046")
        Dim pOwl As IntPtr
        While COMNative.CoCreateInstance(New Guid(OWL.ClassId), IntPtr.Zero, CLSCTX.LOCAL_SERVER, IID_IDispatch, pOwl) <> COMHelper.S_OK
            Thread.Sleep(100)
        End While
        While Not Inicio.g_handBox.InvokeRequired
            Thread.Sleep(100)
        End While

        Dim instance As Object = Marshal.GetObjectForIUnknown(pOwl)
        Inicio.g_handBox.Invoke(New MethodInvoker(
            Sub()
                instance.NewMsg = args(0)
                instance.NewTimeout = CInt(args(1))
                Console.WriteLine(instance.CurrentTimeout)
            End Sub))
        ' The program runs until its window is closed.
        server.Join()
    End Sub
End Module
