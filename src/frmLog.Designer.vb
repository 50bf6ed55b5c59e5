<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmLog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents _lblLog_11 As System.Windows.Forms.Label
    Public WithEvents _lblLog_10 As System.Windows.Forms.Label
    Public WithEvents _lblLog_9 As System.Windows.Forms.Label
    Public WithEvents _lblLog_8 As System.Windows.Forms.Label
    Public WithEvents _lblLog_7 As System.Windows.Forms.Label
    Public WithEvents _lblLog_6 As System.Windows.Forms.Label
    Public WithEvents _lblLog_5 As System.Windows.Forms.Label
    Public WithEvents _lblLog_4 As System.Windows.Forms.Label
    Public WithEvents _lblLog_3 As System.Windows.Forms.Label
    Public WithEvents _lblLog_2 As System.Windows.Forms.Label
    Public WithEvents _lblLog_1 As System.Windows.Forms.Label
    Public WithEvents _lblLog_0 As System.Windows.Forms.Label
    Public WithEvents lblLog As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLog))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._lblLog_11 = New System.Windows.Forms.Label
        Me._lblLog_10 = New System.Windows.Forms.Label
        Me._lblLog_9 = New System.Windows.Forms.Label
        Me._lblLog_8 = New System.Windows.Forms.Label
        Me._lblLog_7 = New System.Windows.Forms.Label
        Me._lblLog_6 = New System.Windows.Forms.Label
        Me._lblLog_5 = New System.Windows.Forms.Label
        Me._lblLog_4 = New System.Windows.Forms.Label
        Me._lblLog_3 = New System.Windows.Forms.Label
        Me._lblLog_2 = New System.Windows.Forms.Label
        Me._lblLog_1 = New System.Windows.Forms.Label
        Me._lblLog_0 = New System.Windows.Forms.Label
        Me.lblLog = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        CType(Me.lblLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_lblLog_11
        '
        Me._lblLog_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_11, CType(11, Short))
        Me._lblLog_11.Location = New System.Drawing.Point(8, 184)
        Me._lblLog_11.Name = "_lblLog_11"
        Me._lblLog_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_11.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_11.TabIndex = 11
        '
        '_lblLog_10
        '
        Me._lblLog_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_10, CType(10, Short))
        Me._lblLog_10.Location = New System.Drawing.Point(8, 168)
        Me._lblLog_10.Name = "_lblLog_10"
        Me._lblLog_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_10.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_10.TabIndex = 10
        '
        '_lblLog_9
        '
        Me._lblLog_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_9, CType(9, Short))
        Me._lblLog_9.Location = New System.Drawing.Point(8, 152)
        Me._lblLog_9.Name = "_lblLog_9"
        Me._lblLog_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_9.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_9.TabIndex = 9
        '
        '_lblLog_8
        '
        Me._lblLog_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_8, CType(8, Short))
        Me._lblLog_8.Location = New System.Drawing.Point(8, 136)
        Me._lblLog_8.Name = "_lblLog_8"
        Me._lblLog_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_8.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_8.TabIndex = 8
        '
        '_lblLog_7
        '
        Me._lblLog_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_7, CType(7, Short))
        Me._lblLog_7.Location = New System.Drawing.Point(8, 120)
        Me._lblLog_7.Name = "_lblLog_7"
        Me._lblLog_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_7.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_7.TabIndex = 7
        '
        '_lblLog_6
        '
        Me._lblLog_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_6, CType(6, Short))
        Me._lblLog_6.Location = New System.Drawing.Point(8, 104)
        Me._lblLog_6.Name = "_lblLog_6"
        Me._lblLog_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_6.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_6.TabIndex = 6
        '
        '_lblLog_5
        '
        Me._lblLog_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_5, CType(5, Short))
        Me._lblLog_5.Location = New System.Drawing.Point(8, 88)
        Me._lblLog_5.Name = "_lblLog_5"
        Me._lblLog_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_5.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_5.TabIndex = 5
        '
        '_lblLog_4
        '
        Me._lblLog_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_4, CType(4, Short))
        Me._lblLog_4.Location = New System.Drawing.Point(8, 72)
        Me._lblLog_4.Name = "_lblLog_4"
        Me._lblLog_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_4.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_4.TabIndex = 4
        '
        '_lblLog_3
        '
        Me._lblLog_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_3, CType(3, Short))
        Me._lblLog_3.Location = New System.Drawing.Point(8, 56)
        Me._lblLog_3.Name = "_lblLog_3"
        Me._lblLog_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_3.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_3.TabIndex = 3
        '
        '_lblLog_2
        '
        Me._lblLog_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_2, CType(2, Short))
        Me._lblLog_2.Location = New System.Drawing.Point(8, 40)
        Me._lblLog_2.Name = "_lblLog_2"
        Me._lblLog_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_2.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_2.TabIndex = 2
        '
        '_lblLog_1
        '
        Me._lblLog_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_1, CType(1, Short))
        Me._lblLog_1.Location = New System.Drawing.Point(8, 24)
        Me._lblLog_1.Name = "_lblLog_1"
        Me._lblLog_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_1.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_1.TabIndex = 1
        '
        '_lblLog_0
        '
        Me._lblLog_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblLog_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLog_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblLog_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLog.SetIndex(Me._lblLog_0, CType(0, Short))
        Me._lblLog_0.Location = New System.Drawing.Point(8, 8)
        Me._lblLog_0.Name = "_lblLog_0"
        Me._lblLog_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLog_0.Size = New System.Drawing.Size(449, 17)
        Me._lblLog_0.TabIndex = 0
        '
        'frmLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(469, 203)
        Me.Controls.Add(Me._lblLog_11)
        Me.Controls.Add(Me._lblLog_10)
        Me.Controls.Add(Me._lblLog_9)
        Me.Controls.Add(Me._lblLog_8)
        Me.Controls.Add(Me._lblLog_7)
        Me.Controls.Add(Me._lblLog_6)
        Me.Controls.Add(Me._lblLog_5)
        Me.Controls.Add(Me._lblLog_4)
        Me.Controls.Add(Me._lblLog_3)
        Me.Controls.Add(Me._lblLog_2)
        Me.Controls.Add(Me._lblLog_1)
        Me.Controls.Add(Me._lblLog_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.Name = "frmLog"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Log"
        CType(Me.lblLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
