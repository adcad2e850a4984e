Partial Class frmSplash
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Friend WithEvents lblCopyright As System.Windows.Forms.Label
	Friend WithEvents lblVersion As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'lblCopyright
		'
		Me.lblCopyright.AutoSize = True
		Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.Color.Silver
		Me.lblCopyright.Location = New System.Drawing.Point(33, 184)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.Size = New System.Drawing.Size(46, 12)
		Me.lblCopyright.TabIndex = 1
		Me.lblCopyright.Text = "Copyright"
		'
		'lblVersion
		'
		Me.lblVersion.AutoSize = True
		Me.lblVersion.BackColor = System.Drawing.Color.Transparent
		Me.lblVersion.ForeColor = System.Drawing.Color.Silver
		Me.lblVersion.Location = New System.Drawing.Point(32, 118)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(45, 14)
		Me.lblVersion.TabIndex = 0
		Me.lblVersion.Text = "Version"
		'
		'frmSplash
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackgroundImage = My.Resources.Resources.BuilderSplash
		Me.ClientSize = New System.Drawing.Size(465, 240)
		Me.ControlBox = False
		Me.Controls.Add(lblVersion)
		Me.Controls.Add(lblCopyright)
		Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Location = New System.Drawing.Point(3, 3)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSplash"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
