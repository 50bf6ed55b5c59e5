Imports System.IO
Public Class Log

    Private __operation As String
    Private __operation_time As String

    Private __path As String
    Private __filename As String

    Private __StreamWriter As StreamWriter

    Private Sub New()

    End Sub

    Public Sub New(ByVal _operation As String)
        Me.__operation = _operation
        ' "hh" is a 12-hour clock with no AM/PM, so 01:00 and 13:00 both print "01".
        Me.__operation_time = Date.Now.Date.ToString("dd-MM-yyyy") + " " + Date.Now.ToString("hh:mm:ss")
    End Sub


End Class
