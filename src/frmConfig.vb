' Settings dialog that accepts only digit-style keystrokes, enables folder selection only while
' logging is checked, and keeps the chosen log folder in the shared g_sLogFolder and in the stored
' "LogFolder" value. Both buttons and Escape go through the same Hide path, so the form object
' stays alive for reuse.
Option Strict Off
Option Explicit On
''' <summary>
''' Settings dialog. OK and Cancel set result and end the modal dialog by its DialogResult, so the
''' caller can read result afterwards and show the same instance again.
''' </summary>
Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	Private m_bResult As Boolean
	Private m_bAllowUnload As Boolean
	
	Public ReadOnly Property result() As Boolean
		Get
			result = m_bResult
		End Get
	End Property
	
	Public WriteOnly Property AllowUnload() As Boolean
		Set(ByVal Value As Boolean)
			m_bAllowUnload = Value
		End Set
	End Property
	
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		m_bResult = False
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Hide()
	End Sub
	
	Public Sub LabelForm()
	End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		m_bResult = True
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Hide()
	End Sub
	
	Private Sub frmConfig_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' KeyPress characters are compared with Keys values whose numbers match ASCII: Escape is
		' 27, D0 to D9 are 48 to 57, and Back is 8. Delete is 46, which is the character '.', so a
		' period also passes.
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		
		If KeyAscii = System.Windows.Forms.Keys.Escape Then
			CancelButton_Renamed_Click(CancelButton_Renamed, New System.EventArgs())
		Else
			' A letter such as 'a' (97) is above 57, so it is zeroed and the form beeps.
			If ((KeyAscii < System.Windows.Forms.Keys.D0) Or (KeyAscii > System.Windows.Forms.Keys.D9)) And (KeyAscii <> System.Windows.Forms.Keys.Back) And (KeyAscii <> System.Windows.Forms.Keys.Delete) Then
				KeyAscii = 0
				Beep()
			End If
		End If
		' The zeroed character is written back and marked Handled, which stops the focused control
		' from receiving it.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub frmConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'* This sets the window to look like it floats.
		FloatWindow(Me.Handle.ToInt32, True)
		m_bAllowUnload = True
	End Sub

	Private Sub frmConfig_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		Me.Hide()
	End Sub

    Private Sub chkEnableLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableLog.CheckedChanged
        ' With Option Strict Off, CheckState converts to Boolean, so both Checked (1) and
        ' Indeterminate (2) enable the button.
        If chkEnableLog.CheckState Then
            btnSelectFolder.Enabled = True
        Else
            btnSelectFolder.Enabled = False
        End If
    End Sub

    Private Sub btnSelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFolder.Click
        Dim resFB As DialogResult

        FolderBrowser.Description = "Select folder for the log file"
        FolderBrowser.RootFolder = System.Environment.SpecialFolder.MyComputer
        ' Opens at the current folder. The global and the saved value change only on OK, so Cancel
        ' leaves both unchanged.
        FolderBrowser.SelectedPath = g_sLogFolder
        FolderBrowser.ShowNewFolderButton = True
        resFB = FolderBrowser.ShowDialog
        If resFB = Windows.Forms.DialogResult.OK Then
            g_sLogFolder = FolderBrowser.SelectedPath
            LunSaveValue("LogFolder", g_sLogFolder)
        End If
    End Sub

    Private Sub FolderBrowser_HelpRequest(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderBrowser.HelpRequest

    End Sub
End Class
