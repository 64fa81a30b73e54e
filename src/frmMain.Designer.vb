<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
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
	Public WithEvents cmdExecute As System.Windows.Forms.Button
	Public WithEvents optReboot As System.Windows.Forms.RadioButton
	Public WithEvents optShutdown As System.Windows.Forms.RadioButton
	Public WithEvents optLogOff As System.Windows.Forms.RadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExecute = New System.Windows.Forms.Button
        Me.optReboot = New System.Windows.Forms.RadioButton
        Me.optShutdown = New System.Windows.Forms.RadioButton
        Me.optLogOff = New System.Windows.Forms.RadioButton
        Me.chkForce = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmdExecute
        '
        Me.cmdExecute.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecute.BackgroundImage = CType(resources.GetObject("cmdExecute.BackgroundImage"), System.Drawing.Image)
        Me.cmdExecute.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdExecute.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExecute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExecute.Location = New System.Drawing.Point(306, 12)
        Me.cmdExecute.Name = "cmdExecute"
        Me.cmdExecute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExecute.Size = New System.Drawing.Size(118, 83)
        Me.cmdExecute.TabIndex = 4
        Me.cmdExecute.UseVisualStyleBackColor = False
        '
        'optReboot
        '
        Me.optReboot.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.optReboot.Cursor = System.Windows.Forms.Cursors.Default
        Me.optReboot.Font = New System.Drawing.Font("Catriel", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optReboot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optReboot.Location = New System.Drawing.Point(12, 12)
        Me.optReboot.Name = "optReboot"
        Me.optReboot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optReboot.Size = New System.Drawing.Size(117, 21)
        Me.optReboot.TabIndex = 2
        Me.optReboot.Text = "Reboot this PC"
        Me.optReboot.UseVisualStyleBackColor = False
        '
        'optShutdown
        '
        Me.optShutdown.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.optShutdown.Cursor = System.Windows.Forms.Cursors.Default
        Me.optShutdown.Font = New System.Drawing.Font("Catriel", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optShutdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optShutdown.Location = New System.Drawing.Point(12, 77)
        Me.optShutdown.Name = "optShutdown"
        Me.optShutdown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optShutdown.Size = New System.Drawing.Size(133, 18)
        Me.optShutdown.TabIndex = 1
        Me.optShutdown.Text = "Shutdown this PC"
        Me.optShutdown.UseVisualStyleBackColor = False
        '
        'optLogOff
        '
        Me.optLogOff.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.optLogOff.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLogOff.Font = New System.Drawing.Font("Catriel", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLogOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLogOff.Location = New System.Drawing.Point(12, 44)
        Me.optLogOff.Name = "optLogOff"
        Me.optLogOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLogOff.Size = New System.Drawing.Size(90, 20)
        Me.optLogOff.TabIndex = 0
        Me.optLogOff.Text = "Log me Off"
        Me.optLogOff.UseVisualStyleBackColor = False
        '
        'chkForce
        '
        Me.chkForce.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.chkForce.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForce.Font = New System.Drawing.Font("Catriel", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForce.Location = New System.Drawing.Point(189, 37)
        Me.chkForce.Name = "chkForce"
        Me.chkForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForce.Size = New System.Drawing.Size(98, 22)
        Me.chkForce.TabIndex = 3
        Me.chkForce.Text = "Immediately"
        Me.chkForce.UseVisualStyleBackColor = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(436, 107)
        Me.Controls.Add(Me.cmdExecute)
        Me.Controls.Add(Me.chkForce)
        Me.Controls.Add(Me.optReboot)
        Me.Controls.Add(Me.optShutdown)
        Me.Controls.Add(Me.optLogOff)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solsavik ComputerControl"
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents chkForce As System.Windows.Forms.CheckBox
#End Region 
End Class
