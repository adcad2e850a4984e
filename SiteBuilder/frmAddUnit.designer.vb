Partial Class frmAddUnit
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cboTextOrientation = New System.Windows.Forms.ComboBox
        Me.txtStep = New System.Windows.Forms.TextBox
        Me.txtNumberOfSides = New System.Windows.Forms.TextBox
        Me.txtNumberOfUnits = New System.Windows.Forms.TextBox
        Me.chkPolygon = New System.Windows.Forms.CheckBox
        Me.chkMultiples = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtUnitNumber = New System.Windows.Forms.TextBox
        Me.txtRotation = New System.Windows.Forms.NumericUpDown
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.lblTextOrientation = New System.Windows.Forms.Label
        Me.lblStep = New System.Windows.Forms.Label
        Me.lblNumberOfSides = New System.Windows.Forms.Label
        Me.lblNumberOfUnits = New System.Windows.Forms.Label
        Me.lblUnitNumber = New System.Windows.Forms.Label
        Me.lblRotation = New System.Windows.Forms.Label
        Me.lblx = New System.Windows.Forms.Label
        Me.lblWidth = New System.Windows.Forms.Label
        CType(Me.txtRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboTextOrientation
        '
        Me.cboTextOrientation.BackColor = System.Drawing.SystemColors.Window
        Me.cboTextOrientation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTextOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTextOrientation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTextOrientation.Location = New System.Drawing.Point(100, 136)
        Me.cboTextOrientation.Name = "cboTextOrientation"
        Me.cboTextOrientation.Size = New System.Drawing.Size(90, 22)
        Me.cboTextOrientation.TabIndex = 17
        '
        'txtStep
        '
        Me.txtStep.AcceptsReturn = True
        Me.txtStep.Location = New System.Drawing.Point(273, 40)
        Me.txtStep.MaxLength = 0
        Me.txtStep.Name = "txtStep"
        Me.txtStep.Size = New System.Drawing.Size(41, 20)
        Me.txtStep.TabIndex = 5
        '
        'txtNumberOfSides
        '
        Me.txtNumberOfSides.AcceptsReturn = True
        Me.txtNumberOfSides.Location = New System.Drawing.Point(273, 64)
        Me.txtNumberOfSides.MaxLength = 0
        Me.txtNumberOfSides.Name = "txtNumberOfSides"
        Me.txtNumberOfSides.Size = New System.Drawing.Size(41, 20)
        Me.txtNumberOfSides.TabIndex = 11
        '
        'txtNumberOfUnits
        '
        Me.txtNumberOfUnits.AcceptsReturn = True
        Me.txtNumberOfUnits.Location = New System.Drawing.Point(100, 112)
        Me.txtNumberOfUnits.MaxLength = 0
        Me.txtNumberOfUnits.Name = "txtNumberOfUnits"
        Me.txtNumberOfUnits.Size = New System.Drawing.Size(41, 20)
        Me.txtNumberOfUnits.TabIndex = 15
        '
        'chkPolygon
        '
        Me.chkPolygon.AutoSize = True
        Me.chkPolygon.Location = New System.Drawing.Point(129, 12)
        Me.chkPolygon.Name = "chkPolygon"
        Me.chkPolygon.Size = New System.Drawing.Size(126, 18)
        Me.chkPolygon.TabIndex = 1
        Me.chkPolygon.Text = "More than four sides"
        Me.chkPolygon.UseVisualStyleBackColor = False
        Me.chkPolygon.Visible = False
        '
        'chkMultiples
        '
        Me.chkMultiples.AutoSize = True
        Me.chkMultiples.Location = New System.Drawing.Point(12, 12)
        Me.chkMultiples.Name = "chkMultiples"
        Me.chkMultiples.Size = New System.Drawing.Size(111, 18)
        Me.chkMultiples.TabIndex = 0
        Me.chkMultiples.Text = "Add Multiple Units"
        Me.chkMultiples.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(239, 166)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(158, 166)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 18
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'txtUnitNumber
        '
        Me.txtUnitNumber.AcceptsReturn = True
        Me.txtUnitNumber.Location = New System.Drawing.Point(100, 40)
        Me.txtUnitNumber.MaxLength = 0
        Me.txtUnitNumber.Name = "txtUnitNumber"
        Me.txtUnitNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtUnitNumber.TabIndex = 3
        '
        'txtRotation
        '
        Me.txtRotation.BackColor = System.Drawing.SystemColors.Window
        Me.txtRotation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRotation.Location = New System.Drawing.Point(100, 88)
        Me.txtRotation.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.txtRotation.Name = "txtRotation"
        Me.txtRotation.Size = New System.Drawing.Size(41, 20)
        Me.txtRotation.TabIndex = 13
        '
        'txtHeight
        '
        Me.txtHeight.AcceptsReturn = True
        Me.txtHeight.Location = New System.Drawing.Point(157, 64)
        Me.txtHeight.MaxLength = 0
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(33, 20)
        Me.txtHeight.TabIndex = 9
        '
        'txtWidth
        '
        Me.txtWidth.AcceptsReturn = True
        Me.txtWidth.Location = New System.Drawing.Point(100, 64)
        Me.txtWidth.MaxLength = 0
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(33, 20)
        Me.txtWidth.TabIndex = 7
        '
        'lblTextOrientation
        '
        Me.lblTextOrientation.AutoSize = True
        Me.lblTextOrientation.Location = New System.Drawing.Point(12, 139)
        Me.lblTextOrientation.Name = "lblTextOrientation"
        Me.lblTextOrientation.Size = New System.Drawing.Size(83, 14)
        Me.lblTextOrientation.TabIndex = 16
        Me.lblTextOrientation.Text = "Text Orientation"
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Location = New System.Drawing.Point(212, 43)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(53, 14)
        Me.lblStep.TabIndex = 4
        Me.lblStep.Text = "Step Size"
        '
        'lblNumberOfSides
        '
        Me.lblNumberOfSides.AutoSize = True
        Me.lblNumberOfSides.Location = New System.Drawing.Point(212, 67)
        Me.lblNumberOfSides.Name = "lblNumberOfSides"
        Me.lblNumberOfSides.Size = New System.Drawing.Size(56, 14)
        Me.lblNumberOfSides.TabIndex = 10
        Me.lblNumberOfSides.Text = "# of Sides"
        '
        'lblNumberOfUnits
        '
        Me.lblNumberOfUnits.AutoSize = True
        Me.lblNumberOfUnits.Location = New System.Drawing.Point(12, 115)
        Me.lblNumberOfUnits.Name = "lblNumberOfUnits"
        Me.lblNumberOfUnits.Size = New System.Drawing.Size(84, 14)
        Me.lblNumberOfUnits.TabIndex = 14
        Me.lblNumberOfUnits.Text = "Number of Units"
        '
        'lblUnitNumber
        '
        Me.lblUnitNumber.AutoSize = True
        Me.lblUnitNumber.Location = New System.Drawing.Point(28, 43)
        Me.lblUnitNumber.Name = "lblUnitNumber"
        Me.lblUnitNumber.Size = New System.Drawing.Size(65, 14)
        Me.lblUnitNumber.TabIndex = 2
        Me.lblUnitNumber.Text = "Unit Number"
        '
        'lblRotation
        '
        Me.lblRotation.AutoSize = True
        Me.lblRotation.Location = New System.Drawing.Point(47, 90)
        Me.lblRotation.Name = "lblRotation"
        Me.lblRotation.Size = New System.Drawing.Size(46, 14)
        Me.lblRotation.TabIndex = 12
        Me.lblRotation.Text = "Rotation"
        '
        'lblx
        '
        Me.lblx.AutoSize = True
        Me.lblx.Location = New System.Drawing.Point(139, 67)
        Me.lblx.Name = "lblx"
        Me.lblx.Size = New System.Drawing.Size(13, 14)
        Me.lblx.TabIndex = 8
        Me.lblx.Text = "x"
        Me.lblx.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(67, 67)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(28, 14)
        Me.lblWidth.TabIndex = 6
        Me.lblWidth.Text = "Size"
        '
        'frmAddUnit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(326, 201)
        Me.Controls.Add(Me.cboTextOrientation)
        Me.Controls.Add(Me.txtStep)
        Me.Controls.Add(Me.txtNumberOfSides)
        Me.Controls.Add(Me.txtNumberOfUnits)
        Me.Controls.Add(Me.chkPolygon)
        Me.Controls.Add(Me.chkMultiples)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtUnitNumber)
        Me.Controls.Add(Me.txtRotation)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.lblTextOrientation)
        Me.Controls.Add(Me.lblStep)
        Me.Controls.Add(Me.lblNumberOfSides)
        Me.Controls.Add(Me.lblNumberOfUnits)
        Me.Controls.Add(Me.lblUnitNumber)
        Me.Controls.Add(Me.lblRotation)
        Me.Controls.Add(Me.lblx)
        Me.Controls.Add(Me.lblWidth)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddUnit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Unit(s)"
        CType(Me.txtRotation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboTextOrientation As System.Windows.Forms.ComboBox
    Public WithEvents txtStep As System.Windows.Forms.TextBox
    Public WithEvents txtNumberOfSides As System.Windows.Forms.TextBox
    Public WithEvents txtNumberOfUnits As System.Windows.Forms.TextBox
    Public WithEvents chkPolygon As System.Windows.Forms.CheckBox
    Public WithEvents chkMultiples As System.Windows.Forms.CheckBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtUnitNumber As System.Windows.Forms.TextBox
    Public WithEvents txtRotation As System.Windows.Forms.NumericUpDown
    Public WithEvents txtHeight As System.Windows.Forms.TextBox
    Public WithEvents txtWidth As System.Windows.Forms.TextBox
    Public WithEvents lblTextOrientation As System.Windows.Forms.Label
    Public WithEvents lblStep As System.Windows.Forms.Label
    Public WithEvents lblNumberOfSides As System.Windows.Forms.Label
    Public WithEvents lblNumberOfUnits As System.Windows.Forms.Label
    Public WithEvents lblUnitNumber As System.Windows.Forms.Label
    Public WithEvents lblRotation As System.Windows.Forms.Label
    Public WithEvents lblx As System.Windows.Forms.Label
    Public WithEvents lblWidth As System.Windows.Forms.Label
#End Region 
End Class
