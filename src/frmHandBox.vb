' Shows and reports the status of a polling link, keeping a packet number, a status text and last
' and current timeout values in shared variables guarded by _sync. SetMessage and SetTimeOut write
' those values, AnalizeMessage reads them to build the reply to each incoming message, and
' UpdateMe copies them into the labels. Minimizing moves the form to the tray icon, and a click on
' the icon restores it. Closing warns when the COM server still has connected clients, then hides
' the form and calls DoShutdown.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
#Region "GNS main form"
Public Class frmHandBox
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Resets the seconds-since-poll counter and replies with the fields joined by markers, for
	''' example packet 3, status "OK" and timeouts 30 and 30 give "3#s#OK#lt#30#ct#30". A line feed
	''' is appended only when the incoming text contains EOMLUA.
	''' </summary>
	Public Function AnalizeMessage(ByRef strrx As String) As String
		g_secsSinceLastPoll = 0
		If strrx.Contains(EOMLUA) Then
            ' The lock keeps the four values from one moment, so a concurrent SetTimeOut cannot
            ' mix an old packet number with new timeouts.
            SyncLock _sync
                Return g_packNum & "#s#" & g_lastStatus & "#lt#" & g_lastTimeout & "#ct#" & g_currTimeout & VB.vbLf
            End SyncLock
        Else
            SyncLock _sync
                Return g_packNum & "#s#" & g_lastStatus & "#lt#" & g_lastTimeout & "#ct#" & g_currTimeout
            End SyncLock
        End If
	End Function

	Dim evIsInternal As Boolean
	Dim strData As String
    Private Sub cmdConfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfig.Click
        DoSetup()
    End Sub

    Private Sub frmHandBox_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        evIsInternal = False
        If Me.WindowState = FormWindowState.Normal Then
            FloatWindow(Me.Handle.ToInt32(), g_bAlwaysTop)
        Else
            Me.Visible = False
        End If

        ' The OWL object exists only to register feedbackfuncs and is released at once.
        Dim o As OWL = New OWL()
        o.SetFeedback(feedbackfuncs)
        o = Nothing
    End Sub

    Private Sub frmHandBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Answering No cancels the close. With no lock held, the form closes without asking.
        If ExeCOMServer.Instance.GetLockCount > 0 Then
            Dim res As DialogResult = MessageBox.Show("There are other programs connected, closing now may cause" + vbCrLf + "them to misbehave, are you sure?", "Closing GNS", MessageBoxButtons.YesNo)
            If res = DialogResult.No Then e.Cancel = True
        End If
    End Sub
    Private Sub frmHandBox_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Hide()
        DoShutdown()
    End Sub

	Public Sub AdjustScreenPosition()
		' Twips are converted back to pixels, so a left edge that is negative or more than 100
		' pixels past the screen width minus 100 (past 1820 on a 1920-pixel screen) moves to 100.
		If VB6.PixelsToTwipsX(Left) < 0 Or VB6.PixelsToTwipsX(Left) > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - 100 * VB6.TwipsPerPixelX() Then
			Left = VB6.TwipsToPixelsX(100 * VB6.TwipsPerPixelX())
		End If
		If VB6.PixelsToTwipsY(Top) < 0 Or VB6.PixelsToTwipsY(Top) > VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - 100 * VB6.TwipsPerPixelY() Then
			Top = VB6.TwipsToPixelsY(100 * VB6.TwipsPerPixelY())
		End If
	End Sub

    Private Sub timer_Renamed_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timer_Renamed.Tick
        timer_tick()
    End Sub

	Public Sub SetMessage(ByVal message As String)
        SyncLock _sync
            g_lastStatus = message
        End SyncLock
		SOSTraza("NewMSG " & message & "g_packNum = " & Str(g_packNum))
	End Sub

	Public Sub SetTimeOut(ByVal newtout As Integer)
        SyncLock _sync
            g_lastTimeout = newtout
            g_currTimeout = newtout
            ' Only a timeout change advances the packet number. SetMessage leaves it unchanged.
            g_packNum = g_packNum + 1
        End SyncLock
		SOSTraza("NewTOUT " & newtout & "g_packNum = " & Str(g_packNum))
	End Sub

	Private Sub frmHandBox_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If (Me.WindowState = FormWindowState.Minimized) Then
            Me.Visible = False
            notifIcon.Visible = True
            notifIcon.ShowBalloonTip(1000)
        ElseIf (Me.WindowState = FormWindowState.Normal) Then
            notifIcon.Visible = False
        End If

    End Sub

    Private Sub notifIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifIcon.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub
    Private Sub notifIcon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifIcon.MouseClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub txtLangChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLangChange.Click
        Me.Hide()
        Me.Show()
    End Sub
    Private Sub txtMain_Click()
    End Sub

	Public Sub UpdateMe()
		' Negative counters are shown as "N.A.".
		lblSecsLastPoll.Text = VB.IIf(g_secsSinceLastPoll >= 0, CStr(g_secsSinceLastPoll), "N.A.")
        SyncLock _sync
            lblLastStatus.Text = g_lastStatus
            lblTimeOut.Text = VB.IIf(g_currTimeout >= 0, CStr(g_currTimeout), "N.A.")
        End SyncLock
	End Sub

End Class
#End Region 
