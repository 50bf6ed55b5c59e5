<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkEnableLog As System.Windows.Forms.CheckBox
	Public WithEvents txtLocalPort As System.Windows.Forms.TextBox
	Public WithEvents chkRunMinimized As System.Windows.Forms.CheckBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents Label10 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkEnableLog = New System.Windows.Forms.CheckBox
		Me.txtLocalPort = New System.Windows.Forms.TextBox
		Me.chkRunMinimized = New System.Windows.Forms.CheckBox
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.Label10 = New System.Windows.Forms.Label
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.btnSelectFolder = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkEnableLog
        '
        Me.chkEnableLog.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnableLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableLog.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnableLog.Location = New System.Drawing.Point(8, 73)
        Me.chkEnableLog.Name = "chkEnableLog"
        Me.chkEnableLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableLog.Size = New System.Drawing.Size(138, 25)
        Me.chkEnableLog.TabIndex = 8
        Me.chkEnableLog.Text = "Enable log (gns.log file)"
        Me.chkEnableLog.UseVisualStyleBackColor = False
        '
        'txtLocalPort
        '
        Me.txtLocalPort.AcceptsReturn = True
        Me.txtLocalPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocalPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocalPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocalPort.Location = New System.Drawing.Point(96, 40)
        Me.txtLocalPort.MaxLength = 0
        Me.txtLocalPort.Name = "txtLocalPort"
        Me.txtLocalPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocalPort.Size = New System.Drawing.Size(73, 20)
        Me.txtLocalPort.TabIndex = 5
        '
        'chkRunMinimized
        '
        Me.chkRunMinimized.BackColor = System.Drawing.SystemColors.Control
        Me.chkRunMinimized.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRunMinimized.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRunMinimized.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRunMinimized.Location = New System.Drawing.Point(11, 9)
        Me.chkRunMinimized.Name = "chkRunMinimized"
        Me.chkRunMinimized.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRunMinimized.Size = New System.Drawing.Size(310, 25)
        Me.chkRunMinimized.TabIndex = 3
        Me.chkRunMinimized.Text = "Start minimized (hidden in system tray)"
        Me.chkRunMinimized.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(240, 73)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.TabIndex = 1
        Me.CancelButton_Renamed.Text = "Cancel"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(240, 39)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(89, 17)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Local listen port:"
        '
        'FolderBrowser
        '
        Me.FolderBrowser.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowser.SelectedPath = "C:\Users\operator\Documents"
        '
        'btnSelectFolder
        '
        Me.btnSelectFolder.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelectFolder.Enabled = False
        Me.btnSelectFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectFolder.Location = New System.Drawing.Point(145, 72)
        Me.btnSelectFolder.Name = "btnSelectFolder"
        Me.btnSelectFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelectFolder.Size = New System.Drawing.Size(81, 25)
        Me.btnSelectFolder.TabIndex = 9
        Me.btnSelectFolder.Text = "Select folder"
        Me.btnSelectFolder.UseVisualStyleBackColor = False
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(333, 107)
        Me.Controls.Add(Me.btnSelectFolder)
        Me.Controls.Add(Me.chkEnableLog)
        Me.Controls.Add(Me.txtLocalPort)
        Me.Controls.Add(Me.chkRunMinimized)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.Label10)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configuration options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents btnSelectFolder As System.Windows.Forms.Button
#End Region 
End Class
