Imports System.Windows.Forms

''' <summary>
''' Window calls of the program. FloatWindow keeps a window above the others by its form's TopMost.
''' </summary>
Module WindowsAPI
    Public Sub FloatWindow(ByVal hwnd As Integer, ByVal floating As Boolean)
        CType(Control.FromHandle(New IntPtr(hwnd)), Form).TopMost = floating
    End Sub
End Module
