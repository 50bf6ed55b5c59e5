Imports System.IO
Public Class Log

    Private __operation As String
    Private __operation_time As String

    Private __path As String
    Private __filename As String

    Private __StreamWriter As StreamWriter

    ''' <summary>
    ''' The constructor is private, so code outside the class must pass the operation text.
    ''' </summary>
    Private Sub New()

    End Sub

    Public Sub New(ByVal _operation As String)
        Me.__operation = _operation
        ' Produces text shaped like "dd-MM-yyyy HH:mm:ss", using a 24-hour clock.
        Me.__operation_time = Date.Now.Date.ToString("dd-MM-yyyy") + " " + Date.Now.ToString("HH:mm:ss")
    End Sub


End Class
