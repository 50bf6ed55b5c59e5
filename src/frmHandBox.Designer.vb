<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Runtime.InteropServices.ComVisible(False)> _
Partial Class frmHandBox
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents picArmadillo As System.Windows.Forms.PictureBox
	Public WithEvents cmdConfig As System.Windows.Forms.Button
	Public WithEvents timer_Renamed As System.Windows.Forms.Timer
	Public WithEvents lblSecsLastPoll As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents lblTimeOut As System.Windows.Forms.Label
	Public WithEvents lblLastStatus As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents txtLangChange As System.Windows.Forms.Label
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'Note: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHandBox))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.picArmadillo = New System.Windows.Forms.PictureBox
Me.cmdConfig = New System.Windows.Forms.Button
Me.timer_Renamed = New System.Windows.Forms.Timer(Me.components)
Me.lblSecsLastPoll = New System.Windows.Forms.Label
Me._Label1_4 = New System.Windows.Forms.Label
Me.lblTimeOut = New System.Windows.Forms.Label
Me.lblLastStatus = New System.Windows.Forms.Label
Me._Label1_1 = New System.Windows.Forms.Label
Me._Label1_0 = New System.Windows.Forms.Label
Me.txtLangChange = New System.Windows.Forms.Label
Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me.notifIcon = New System.Windows.Forms.NotifyIcon(Me.components)
CType(Me.picArmadillo, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'picArmadillo
'
Me.picArmadillo.BackColor = System.Drawing.SystemColors.Window
Me.picArmadillo.Cursor = System.Windows.Forms.Cursors.Default
Me.picArmadillo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.picArmadillo.ForeColor = System.Drawing.SystemColors.WindowText
Me.picArmadillo.Image = CType(resources.GetObject("picArmadillo.Image"), System.Drawing.Image)
Me.picArmadillo.Location = New System.Drawing.Point(360, 16)
Me.picArmadillo.Name = "picArmadillo"
Me.picArmadillo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.picArmadillo.Size = New System.Drawing.Size(95, 79)
Me.picArmadillo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
Me.picArmadillo.TabIndex = 2
Me.picArmadillo.TabStop = False
'
'cmdConfig
'
Me.cmdConfig.BackColor = System.Drawing.SystemColors.Control
Me.cmdConfig.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdConfig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdConfig.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdConfig.Location = New System.Drawing.Point(19, 93)
Me.cmdConfig.Name = "cmdConfig"
Me.cmdConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdConfig.Size = New System.Drawing.Size(91, 33)
Me.cmdConfig.TabIndex = 1
Me.cmdConfig.Text = "Configuration"
Me.cmdConfig.UseVisualStyleBackColor = False
'
'timer_Renamed
'
Me.timer_Renamed.Interval = 1000
'
'lblSecsLastPoll
'
Me.lblSecsLastPoll.BackColor = System.Drawing.Color.Black
Me.lblSecsLastPoll.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSecsLastPoll.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSecsLastPoll.ForeColor = System.Drawing.Color.Red
Me.lblSecsLastPoll.Location = New System.Drawing.Point(176, 16)
Me.lblSecsLastPoll.Name = "lblSecsLastPoll"
Me.lblSecsLastPoll.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSecsLastPoll.Size = New System.Drawing.Size(65, 17)
Me.lblSecsLastPoll.TabIndex = 8
Me.lblSecsLastPoll.Text = "..."
Me.lblSecsLastPoll.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'_Label1_4
'
Me._Label1_4.BackColor = System.Drawing.Color.Black
Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._Label1_4.ForeColor = System.Drawing.Color.Red
Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
Me._Label1_4.Location = New System.Drawing.Point(256, 16)
Me._Label1_4.Name = "_Label1_4"
Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label1_4.Size = New System.Drawing.Size(113, 17)
Me._Label1_4.TabIndex = 7
Me._Label1_4.Text = "secs since last poll"
'
'lblTimeOut
'
Me.lblTimeOut.BackColor = System.Drawing.Color.Black
Me.lblTimeOut.Cursor = System.Windows.Forms.Cursors.Default
Me.lblTimeOut.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTimeOut.ForeColor = System.Drawing.Color.Red
Me.lblTimeOut.Location = New System.Drawing.Point(64, 8)
Me.lblTimeOut.Name = "lblTimeOut"
Me.lblTimeOut.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblTimeOut.Size = New System.Drawing.Size(89, 41)
Me.lblTimeOut.TabIndex = 6
'
'lblLastStatus
'
Me.lblLastStatus.BackColor = System.Drawing.Color.Black
Me.lblLastStatus.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLastStatus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblLastStatus.ForeColor = System.Drawing.Color.Red
Me.lblLastStatus.Location = New System.Drawing.Point(129, 49)
Me.lblLastStatus.Name = "lblLastStatus"
Me.lblLastStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLastStatus.Size = New System.Drawing.Size(225, 32)
Me.lblLastStatus.TabIndex = 5
'
'_Label1_1
'
Me._Label1_1.BackColor = System.Drawing.Color.Black
Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._Label1_1.ForeColor = System.Drawing.Color.Red
Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
Me._Label1_1.Location = New System.Drawing.Point(16, 16)
Me._Label1_1.Name = "_Label1_1"
Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label1_1.Size = New System.Drawing.Size(49, 17)
Me._Label1_1.TabIndex = 4
Me._Label1_1.Text = "Timeout:"
'
'_Label1_0
'
Me._Label1_0.BackColor = System.Drawing.Color.Black
Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._Label1_0.ForeColor = System.Drawing.Color.Red
Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
Me._Label1_0.Location = New System.Drawing.Point(16, 49)
Me._Label1_0.Name = "_Label1_0"
Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label1_0.Size = New System.Drawing.Size(121, 15)
Me._Label1_0.TabIndex = 3
Me._Label1_0.Text = "Last status message:"
'
'txtLangChange
'
Me.txtLangChange.BackColor = System.Drawing.Color.Black
Me.txtLangChange.Cursor = System.Windows.Forms.Cursors.Default
Me.txtLangChange.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtLangChange.ForeColor = System.Drawing.Color.Red
Me.txtLangChange.Location = New System.Drawing.Point(156, 109)
Me.txtLangChange.Name = "txtLangChange"
Me.txtLangChange.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLangChange.Size = New System.Drawing.Size(281, 17)
Me.txtLangChange.TabIndex = 0
Me.txtLangChange.Text = "Click to change language / Pulse para cambiar de idioma"
Me.txtLangChange.Visible = False
'
'notifIcon
'
Me.notifIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
Me.notifIcon.BalloonTipText = "GNS monitor in system tray"
Me.notifIcon.BalloonTipTitle = "Hiding!"
Me.notifIcon.Icon = CType(resources.GetObject("notifIcon.Icon"), System.Drawing.Icon)
Me.notifIcon.Text = "GNS, click to show"
Me.notifIcon.Visible = True
'
'frmHandBox
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.Black
Me.ClientSize = New System.Drawing.Size(467, 139)
Me.Controls.Add(Me.picArmadillo)
Me.Controls.Add(Me.cmdConfig)
Me.Controls.Add(Me.lblSecsLastPoll)
Me.Controls.Add(Me._Label1_4)
Me.Controls.Add(Me.lblTimeOut)
Me.Controls.Add(Me.lblLastStatus)
Me.Controls.Add(Me._Label1_1)
Me.Controls.Add(Me._Label1_0)
Me.Controls.Add(Me.txtLangChange)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ForeColor = System.Drawing.Color.Red
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(-1, 25)
Me.MaximizeBox = False
Me.Name = "frmHandBox"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Text = "Good Night System"
CType(Me.picArmadillo, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
	Friend WithEvents notifIcon As System.Windows.Forms.NotifyIcon
#End Region 
End Class
