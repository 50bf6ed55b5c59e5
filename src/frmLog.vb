Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmLog
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' LAST_LINE is the index of the newest label, so the log has LAST_LINE + 1 labels (0 to 11),
	''' and index 0 holds the oldest line.
	''' </summary>
	Const LAST_LINE As Short = 11
    Sub Clear()
        Dim i As Short
        For i = 0 To LAST_LINE '11
            lblLog(i).Text = ""
            ' These OLE system-colour codes give the same ControlText and Control colours the
            ' designer sets.
            lblLog(i).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
            lblLog(i).BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
            With lblLog(i)
                .Font = VB6.FontChangeBold(.Font, False)
            End With
        Next i
    End Sub
	''' <summary>
	''' AddLine scrolls the log up one line and writes the new text at the bottom, so the line that
	''' was at index 0 is dropped.
	''' </summary>
	Sub AddLine(ByRef newline As String)
		Dim i As Short

        ' The loop runs upward so that each label is read before it is overwritten. For example,
        ' at i = 1 label 0 takes label 1's text, colours and bold flag, and then i = 2 overwrites
        ' label 1.
        For i = 1 To LAST_LINE '11
            lblLog(i - 1).Text = lblLog(i).Text
            lblLog(i - 1).ForeColor = lblLog(i).ForeColor
            lblLog(i - 1).BackColor = lblLog(i).BackColor
            With lblLog(i - 1)
                ' Only the bold flag moves up; every other font setting stays with the receiving
                ' label.
                .Font = VB6.FontChangeBold(.Font, lblLog(i).Font.Bold)
            End With
        Next i
        ' The new line starts in the default style. Colours and bold set on the old newest line
        ' move up with it.
        lblLog(LAST_LINE).Text = newline
        lblLog(LAST_LINE).ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
        lblLog(LAST_LINE).BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)

        With lblLog(LAST_LINE)
            .Font = VB6.FontChangeBold(.Font, False)
        End With
	End Sub
	''' <summary>
	''' UpdateLine and the Set methods below change only the newest line, index LAST_LINE.
	''' </summary>
	Sub UpdateLine(ByRef newtext As String)
        lblLog(LAST_LINE).Text = newtext
	End Sub
	Sub AddToLine(ByRef newtext As String)
        ' The text is appended with no separator.
        lblLog(LAST_LINE).Text = lblLog(LAST_LINE).Text & newtext
	End Sub
	''' <summary>
	''' The colour is an OLE value, so system-colour codes like those in Clear work here too.
	''' </summary>
	Sub SetForeColor(ByRef color As Integer)
        lblLog(LAST_LINE).ForeColor = System.Drawing.ColorTranslator.FromOle(color)
	End Sub
	Sub SetBackColor(ByRef color As Integer)
        lblLog(LAST_LINE).BackColor = System.Drawing.ColorTranslator.FromOle(color)
	End Sub
	Sub SetBold(ByRef isbold As Boolean)
		With lblLog(LAST_LINE)
			.Font = VB6.FontChangeBold(.Font, isbold)
		End With
	End Sub
	Sub SetTitle(ByRef title As String)
		Me.Text = title
	End Sub
	Private Sub ml_UpdateControls()
	End Sub
	
	Private Sub frmLog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	End Sub
	
	Private Sub frmLog_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub
End Class
