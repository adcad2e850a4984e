Partial Class frmFalconConfig
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		Call InitializeComponent()
	End Sub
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
	Public WithEvents cmdDefaults As System.Windows.Forms.Button
	Public WithEvents _cmdSaveUserColors_1 As System.Windows.Forms.Button
	Public WithEvents _cmdSaveUserColors_0 As System.Windows.Forms.Button
	Public WithEvents _cmdLoadUserColors_1 As System.Windows.Forms.Button
	Public WithEvents _cmdLoadUserColors_0 As System.Windows.Forms.Button
	Public WithEvents cbPage As System.Windows.Forms.Button
	Public WithEvents _lblUnitColors_6 As System.Windows.Forms.Label
	Public WithEvents frmMiscColors As System.Windows.Forms.GroupBox
	Public WithEvents cmdColorful As System.Windows.Forms.Button
	Public WithEvents cmdClassic As System.Windows.Forms.Button
	Public WithEvents cbRented As System.Windows.Forms.Button
	Public WithEvents cbVacant As System.Windows.Forms.Button
	Public WithEvents cbSuspended As System.Windows.Forms.Button
	Public WithEvents cbOnSite As System.Windows.Forms.Button
	Public WithEvents cbOpen As System.Windows.Forms.Button
	Public WithEvents cbAlarm As System.Windows.Forms.Button
	Public WithEvents _lblUnitColors_5 As System.Windows.Forms.Label
	Public WithEvents _lblUnitColors_4 As System.Windows.Forms.Label
	Public WithEvents _lblUnitColors_3 As System.Windows.Forms.Label
	Public WithEvents _lblUnitColors_2 As System.Windows.Forms.Label
	Public WithEvents _lblUnitColors_1 As System.Windows.Forms.Label
	Public WithEvents _lblUnitColors_0 As System.Windows.Forms.Label
	Public WithEvents fraUnitColors As System.Windows.Forms.GroupBox
	Public WithEvents lblDefaultColors As System.Windows.Forms.Label
	Public WithEvents _lblUserColors_1 As System.Windows.Forms.Label
	Public WithEvents _lblUserColors_0 As System.Windows.Forms.Label
	Public WithEvents _picOptions_0 As System.Windows.Forms.Panel
	Public WithEvents _tabOptions_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents chkJumpToDoorOpen As System.Windows.Forms.CheckBox
	Public WithEvents chkJumpToOnSite As System.Windows.Forms.CheckBox
	Public WithEvents chkJumpToAlarm As System.Windows.Forms.CheckBox
	Public WithEvents fraJumpTo As System.Windows.Forms.GroupBox
	Public WithEvents txtAlarmZoomLevel As System.Windows.Forms.NumericUpDown
	Public WithEvents txtPanZoomLevel As System.Windows.Forms.NumericUpDown
	Public WithEvents txtTimeout As System.Windows.Forms.NumericUpDown
	Public WithEvents lblPanelSpeed As System.Windows.Forms.Label
	Public WithEvents _lblFaster_1 As System.Windows.Forms.Label
	Public WithEvents _lblSlower_1 As System.Windows.Forms.Label
	Public WithEvents _lblSlower_0 As System.Windows.Forms.Label
	Public WithEvents _lblFaster_0 As System.Windows.Forms.Label
	Public WithEvents lblAlarmZoomLevelPercent As System.Windows.Forms.Label
	Public WithEvents lblAlarmZoomLevel As System.Windows.Forms.Label
	Public WithEvents lblPanZoomLevelPercent As System.Windows.Forms.Label
	Public WithEvents lblPanZoomLevel As System.Windows.Forms.Label
	Public WithEvents lblTimeoutUnits As System.Windows.Forms.Label
	Public WithEvents lblTimeout As System.Windows.Forms.Label
	Public WithEvents lblPanInterval As System.Windows.Forms.Label
	Public WithEvents _picOptions_1 As System.Windows.Forms.Panel
	Public WithEvents _tabOptions_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents chkIgnoreAlpha As System.Windows.Forms.CheckBox
	Public WithEvents chkUsePassword As System.Windows.Forms.CheckBox
	Public WithEvents cmdPassword As System.Windows.Forms.Button
	Public WithEvents cboFalconSpeed As System.Windows.Forms.ComboBox
	Public WithEvents txtBlinkInterval As System.Windows.Forms.TextBox
	Public WithEvents txtMaxEvents As System.Windows.Forms.NumericUpDown
	Public WithEvents cboFalconPort As System.Windows.Forms.ComboBox
	Public WithEvents chkControlPanel As System.Windows.Forms.CheckBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblFalconSpeed As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblMaxEvents As System.Windows.Forms.Label
	Public WithEvents lblBlinkInterval As System.Windows.Forms.Label
	Public WithEvents lblFalconPort As System.Windows.Forms.Label
	Public WithEvents _picOptions_2 As System.Windows.Forms.Panel
	Public WithEvents _tabOptions_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents tabOptions As System.Windows.Forms.TabControl
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdLoadUserColors As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents cmdSaveUserColors As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents lblFaster As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblSlower As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblUnitColors As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblUserColors As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Friend WithEvents sldPanInterval As System.Windows.Forms.TrackBar
	Friend WithEvents sldPanelSpeed As System.Windows.Forms.TrackBar
	Public WithEvents picOptions As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFalconConfig))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIgnoreAlpha = New System.Windows.Forms.CheckBox()
        Me.cbPage = New System.Windows.Forms.Button()
        Me.cbRented = New System.Windows.Forms.Button()
        Me.cbVacant = New System.Windows.Forms.Button()
        Me.cbSuspended = New System.Windows.Forms.Button()
        Me.cbOnSite = New System.Windows.Forms.Button()
        Me.cbOpen = New System.Windows.Forms.Button()
        Me.cbAlarm = New System.Windows.Forms.Button()
        Me.cmdDefaults = New System.Windows.Forms.Button()
        Me.tabOptions = New System.Windows.Forms.TabControl()
        Me._tabOptions_TabPage0 = New System.Windows.Forms.TabPage()
        Me._picOptions_0 = New System.Windows.Forms.Panel()
        Me._cmdSaveUserColors_1 = New System.Windows.Forms.Button()
        Me._cmdSaveUserColors_0 = New System.Windows.Forms.Button()
        Me._cmdLoadUserColors_1 = New System.Windows.Forms.Button()
        Me._cmdLoadUserColors_0 = New System.Windows.Forms.Button()
        Me.frmMiscColors = New System.Windows.Forms.GroupBox()
        Me._lblUnitColors_6 = New System.Windows.Forms.Label()
        Me.cmdColorful = New System.Windows.Forms.Button()
        Me.cmdClassic = New System.Windows.Forms.Button()
        Me.fraUnitColors = New System.Windows.Forms.GroupBox()
        Me._lblUnitColors_5 = New System.Windows.Forms.Label()
        Me._lblUnitColors_4 = New System.Windows.Forms.Label()
        Me._lblUnitColors_3 = New System.Windows.Forms.Label()
        Me._lblUnitColors_2 = New System.Windows.Forms.Label()
        Me._lblUnitColors_1 = New System.Windows.Forms.Label()
        Me._lblUnitColors_0 = New System.Windows.Forms.Label()
        Me.lblDefaultColors = New System.Windows.Forms.Label()
        Me._lblUserColors_1 = New System.Windows.Forms.Label()
        Me._lblUserColors_0 = New System.Windows.Forms.Label()
        Me._tabOptions_TabPage1 = New System.Windows.Forms.TabPage()
        Me._picOptions_1 = New System.Windows.Forms.Panel()
        Me.fraJumpTo = New System.Windows.Forms.GroupBox()
        Me.chkJumpToDoorOpen = New System.Windows.Forms.CheckBox()
        Me.chkJumpToOnSite = New System.Windows.Forms.CheckBox()
        Me.chkJumpToAlarm = New System.Windows.Forms.CheckBox()
        Me.txtAlarmZoomLevel = New System.Windows.Forms.NumericUpDown()
        Me.txtPanZoomLevel = New System.Windows.Forms.NumericUpDown()
        Me.txtTimeout = New System.Windows.Forms.NumericUpDown()
        Me.lblPanelSpeed = New System.Windows.Forms.Label()
        Me._lblFaster_1 = New System.Windows.Forms.Label()
        Me._lblSlower_1 = New System.Windows.Forms.Label()
        Me._lblSlower_0 = New System.Windows.Forms.Label()
        Me._lblFaster_0 = New System.Windows.Forms.Label()
        Me.lblAlarmZoomLevelPercent = New System.Windows.Forms.Label()
        Me.lblAlarmZoomLevel = New System.Windows.Forms.Label()
        Me.lblPanZoomLevelPercent = New System.Windows.Forms.Label()
        Me.lblPanZoomLevel = New System.Windows.Forms.Label()
        Me.lblTimeoutUnits = New System.Windows.Forms.Label()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.lblPanInterval = New System.Windows.Forms.Label()
        Me._tabOptions_TabPage2 = New System.Windows.Forms.TabPage()
        Me._picOptions_2 = New System.Windows.Forms.Panel()
        Me.chkUsePassword = New System.Windows.Forms.CheckBox()
        Me.cmdPassword = New System.Windows.Forms.Button()
        Me.cboFalconSpeed = New System.Windows.Forms.ComboBox()
        Me.txtBlinkInterval = New System.Windows.Forms.TextBox()
        Me.txtMaxEvents = New System.Windows.Forms.NumericUpDown()
        Me.cboFalconPort = New System.Windows.Forms.ComboBox()
        Me.chkControlPanel = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblFalconSpeed = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMaxEvents = New System.Windows.Forms.Label()
        Me.lblBlinkInterval = New System.Windows.Forms.Label()
        Me.lblFalconPort = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdLoadUserColors = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.cmdSaveUserColors = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblFaster = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblSlower = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblUnitColors = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblUserColors = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.picOptions = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.sldPanInterval = New System.Windows.Forms.TrackBar()
        Me.sldPanelSpeed = New System.Windows.Forms.TrackBar()
        Me.tabOptions.SuspendLayout()
        Me._tabOptions_TabPage0.SuspendLayout()
        Me._picOptions_0.SuspendLayout()
        Me.frmMiscColors.SuspendLayout()
        Me.fraUnitColors.SuspendLayout()
        Me._tabOptions_TabPage1.SuspendLayout()
        Me._picOptions_1.SuspendLayout()
        Me.fraJumpTo.SuspendLayout()
        CType(Me.txtAlarmZoomLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPanZoomLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tabOptions_TabPage2.SuspendLayout()
        Me._picOptions_2.SuspendLayout()
        CType(Me.txtMaxEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLoadUserColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveUserColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFaster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSlower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnitColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUserColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sldPanInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sldPanelSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIgnoreAlpha
        '
        Me.chkIgnoreAlpha.AutoSize = True
        Me.chkIgnoreAlpha.Location = New System.Drawing.Point(225, 32)
        Me.chkIgnoreAlpha.Name = "chkIgnoreAlpha"
        Me.chkIgnoreAlpha.Size = New System.Drawing.Size(138, 17)
        Me.chkIgnoreAlpha.TabIndex = 57
        Me.chkIgnoreAlpha.Text = "Additional Users Enable"
        Me.ToolTip1.SetToolTip(Me.chkIgnoreAlpha, "Ignore trailing characters on unit numbers to enable AKA use")
        Me.chkIgnoreAlpha.UseVisualStyleBackColor = False
        '
        'cbPage
        '
        Me.cbPage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPage.Location = New System.Drawing.Point(13, 16)
        Me.cbPage.Name = "cbPage"
        Me.cbPage.Size = New System.Drawing.Size(45, 21)
        Me.cbPage.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cbPage, "Click to change the Page Background color")
        '
        'cbRented
        '
        Me.cbRented.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRented.Location = New System.Drawing.Point(8, 16)
        Me.cbRented.Name = "cbRented"
        Me.cbRented.Size = New System.Drawing.Size(45, 21)
        Me.cbRented.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cbRented, "Click to change Rented color")
        '
        'cbVacant
        '
        Me.cbVacant.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVacant.Location = New System.Drawing.Point(8, 40)
        Me.cbVacant.Name = "cbVacant"
        Me.cbVacant.Size = New System.Drawing.Size(45, 21)
        Me.cbVacant.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cbVacant, "Click to change Vacant color")
        '
        'cbSuspended
        '
        Me.cbSuspended.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSuspended.Location = New System.Drawing.Point(8, 64)
        Me.cbSuspended.Name = "cbSuspended"
        Me.cbSuspended.Size = New System.Drawing.Size(45, 21)
        Me.cbSuspended.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cbSuspended, "Click to change Suspended color")
        '
        'cbOnSite
        '
        Me.cbOnSite.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOnSite.Location = New System.Drawing.Point(8, 88)
        Me.cbOnSite.Name = "cbOnSite"
        Me.cbOnSite.Size = New System.Drawing.Size(45, 21)
        Me.cbOnSite.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cbOnSite, "Click to change On Site color")
        '
        'cbOpen
        '
        Me.cbOpen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOpen.Location = New System.Drawing.Point(8, 112)
        Me.cbOpen.Name = "cbOpen"
        Me.cbOpen.Size = New System.Drawing.Size(45, 21)
        Me.cbOpen.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cbOpen, "Click to change Open color")
        '
        'cbAlarm
        '
        Me.cbAlarm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAlarm.Location = New System.Drawing.Point(8, 136)
        Me.cbAlarm.Name = "cbAlarm"
        Me.cbAlarm.Size = New System.Drawing.Size(45, 21)
        Me.cbAlarm.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.cbAlarm, "Click to change Alarm color")
        '
        'cmdDefaults
        '
        Me.cmdDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefaults.Location = New System.Drawing.Point(12, 225)
        Me.cmdDefaults.Name = "cmdDefaults"
        Me.cmdDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefaults.Size = New System.Drawing.Size(75, 23)
        Me.cmdDefaults.TabIndex = 64
        Me.cmdDefaults.Text = "Defaults"
        Me.cmdDefaults.UseVisualStyleBackColor = True
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me._tabOptions_TabPage0)
        Me.tabOptions.Controls.Add(Me._tabOptions_TabPage1)
        Me.tabOptions.Controls.Add(Me._tabOptions_TabPage2)
        Me.tabOptions.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabOptions.Location = New System.Drawing.Point(12, 12)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 3
        Me.tabOptions.Size = New System.Drawing.Size(388, 207)
        Me.tabOptions.TabIndex = 0
        '
        '_tabOptions_TabPage0
        '
        Me._tabOptions_TabPage0.BackColor = System.Drawing.SystemColors.Control
        Me._tabOptions_TabPage0.Controls.Add(Me._picOptions_0)
        Me._tabOptions_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._tabOptions_TabPage0.Name = "_tabOptions_TabPage0"
        Me._tabOptions_TabPage0.Size = New System.Drawing.Size(380, 181)
        Me._tabOptions_TabPage0.TabIndex = 0
        Me._tabOptions_TabPage0.Text = "Colors"
        '
        '_picOptions_0
        '
        Me._picOptions_0.Controls.Add(Me._cmdSaveUserColors_1)
        Me._picOptions_0.Controls.Add(Me._cmdSaveUserColors_0)
        Me._picOptions_0.Controls.Add(Me._cmdLoadUserColors_1)
        Me._picOptions_0.Controls.Add(Me._cmdLoadUserColors_0)
        Me._picOptions_0.Controls.Add(Me.frmMiscColors)
        Me._picOptions_0.Controls.Add(Me.cmdColorful)
        Me._picOptions_0.Controls.Add(Me.cmdClassic)
        Me._picOptions_0.Controls.Add(Me.fraUnitColors)
        Me._picOptions_0.Controls.Add(Me.lblDefaultColors)
        Me._picOptions_0.Controls.Add(Me._lblUserColors_1)
        Me._picOptions_0.Controls.Add(Me._lblUserColors_0)
        Me.picOptions.SetIndex(Me._picOptions_0, CType(0, Short))
        Me._picOptions_0.Location = New System.Drawing.Point(0, 0)
        Me._picOptions_0.Name = "_picOptions_0"
        Me._picOptions_0.Size = New System.Drawing.Size(379, 176)
        Me._picOptions_0.TabIndex = 26
        '
        '_cmdSaveUserColors_1
        '
        Me.cmdSaveUserColors.SetIndex(Me._cmdSaveUserColors_1, CType(1, Short))
        Me._cmdSaveUserColors_1.Location = New System.Drawing.Point(290, 127)
        Me._cmdSaveUserColors_1.Name = "_cmdSaveUserColors_1"
        Me._cmdSaveUserColors_1.Size = New System.Drawing.Size(57, 25)
        Me._cmdSaveUserColors_1.TabIndex = 25
        Me._cmdSaveUserColors_1.Text = "Save"
        Me._cmdSaveUserColors_1.UseVisualStyleBackColor = True
        '
        '_cmdSaveUserColors_0
        '
        Me.cmdSaveUserColors.SetIndex(Me._cmdSaveUserColors_0, CType(0, Short))
        Me._cmdSaveUserColors_0.Location = New System.Drawing.Point(290, 95)
        Me._cmdSaveUserColors_0.Name = "_cmdSaveUserColors_0"
        Me._cmdSaveUserColors_0.Size = New System.Drawing.Size(57, 25)
        Me._cmdSaveUserColors_0.TabIndex = 22
        Me._cmdSaveUserColors_0.Text = "Save"
        Me._cmdSaveUserColors_0.UseVisualStyleBackColor = True
        '
        '_cmdLoadUserColors_1
        '
        Me.cmdLoadUserColors.SetIndex(Me._cmdLoadUserColors_1, CType(1, Short))
        Me._cmdLoadUserColors_1.Location = New System.Drawing.Point(227, 127)
        Me._cmdLoadUserColors_1.Name = "_cmdLoadUserColors_1"
        Me._cmdLoadUserColors_1.Size = New System.Drawing.Size(57, 25)
        Me._cmdLoadUserColors_1.TabIndex = 24
        Me._cmdLoadUserColors_1.Text = "Load"
        Me._cmdLoadUserColors_1.UseVisualStyleBackColor = True
        '
        '_cmdLoadUserColors_0
        '
        Me.cmdLoadUserColors.SetIndex(Me._cmdLoadUserColors_0, CType(0, Short))
        Me._cmdLoadUserColors_0.Location = New System.Drawing.Point(227, 95)
        Me._cmdLoadUserColors_0.Name = "_cmdLoadUserColors_0"
        Me._cmdLoadUserColors_0.Size = New System.Drawing.Size(57, 25)
        Me._cmdLoadUserColors_0.TabIndex = 21
        Me._cmdLoadUserColors_0.Text = "Load"
        Me._cmdLoadUserColors_0.UseVisualStyleBackColor = True
        '
        'frmMiscColors
        '
        Me.frmMiscColors.Controls.Add(Me.cbPage)
        Me.frmMiscColors.Controls.Add(Me._lblUnitColors_6)
        Me.frmMiscColors.Location = New System.Drawing.Point(175, 7)
        Me.frmMiscColors.Name = "frmMiscColors"
        Me.frmMiscColors.Size = New System.Drawing.Size(172, 43)
        Me.frmMiscColors.TabIndex = 14
        Me.frmMiscColors.TabStop = False
        Me.frmMiscColors.Text = "Other Colors"
        '
        '_lblUnitColors_6
        '
        Me._lblUnitColors_6.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_6, CType(6, Short))
        Me._lblUnitColors_6.Location = New System.Drawing.Point(61, 20)
        Me._lblUnitColors_6.Name = "_lblUnitColors_6"
        Me._lblUnitColors_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnitColors_6.Size = New System.Drawing.Size(99, 13)
        Me._lblUnitColors_6.TabIndex = 15
        Me._lblUnitColors_6.Text = "Page Backkground"
        '
        'cmdColorful
        '
        Me.cmdColorful.Location = New System.Drawing.Point(290, 63)
        Me.cmdColorful.Name = "cmdColorful"
        Me.cmdColorful.Size = New System.Drawing.Size(57, 25)
        Me.cmdColorful.TabIndex = 19
        Me.cmdColorful.Text = "Colorful"
        Me.cmdColorful.UseVisualStyleBackColor = True
        '
        'cmdClassic
        '
        Me.cmdClassic.Location = New System.Drawing.Point(227, 63)
        Me.cmdClassic.Name = "cmdClassic"
        Me.cmdClassic.Size = New System.Drawing.Size(57, 25)
        Me.cmdClassic.TabIndex = 18
        Me.cmdClassic.Text = "Classic"
        Me.cmdClassic.UseVisualStyleBackColor = True
        '
        'fraUnitColors
        '
        Me.fraUnitColors.Controls.Add(Me.cbRented)
        Me.fraUnitColors.Controls.Add(Me.cbVacant)
        Me.fraUnitColors.Controls.Add(Me.cbSuspended)
        Me.fraUnitColors.Controls.Add(Me.cbOnSite)
        Me.fraUnitColors.Controls.Add(Me.cbOpen)
        Me.fraUnitColors.Controls.Add(Me.cbAlarm)
        Me.fraUnitColors.Controls.Add(Me._lblUnitColors_5)
        Me.fraUnitColors.Controls.Add(Me._lblUnitColors_4)
        Me.fraUnitColors.Controls.Add(Me._lblUnitColors_3)
        Me.fraUnitColors.Controls.Add(Me._lblUnitColors_2)
        Me.fraUnitColors.Controls.Add(Me._lblUnitColors_1)
        Me.fraUnitColors.Controls.Add(Me._lblUnitColors_0)
        Me.fraUnitColors.Location = New System.Drawing.Point(32, 7)
        Me.fraUnitColors.Name = "fraUnitColors"
        Me.fraUnitColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUnitColors.Size = New System.Drawing.Size(137, 163)
        Me.fraUnitColors.TabIndex = 1
        Me.fraUnitColors.TabStop = False
        Me.fraUnitColors.Text = "Unit Colors"
        '
        '_lblUnitColors_5
        '
        Me._lblUnitColors_5.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_5, CType(5, Short))
        Me._lblUnitColors_5.Location = New System.Drawing.Point(59, 140)
        Me._lblUnitColors_5.Name = "_lblUnitColors_5"
        Me._lblUnitColors_5.Size = New System.Drawing.Size(72, 13)
        Me._lblUnitColors_5.TabIndex = 12
        Me._lblUnitColors_5.Text = "Alarm Tripped"
        '
        '_lblUnitColors_4
        '
        Me._lblUnitColors_4.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_4, CType(4, Short))
        Me._lblUnitColors_4.Location = New System.Drawing.Point(59, 116)
        Me._lblUnitColors_4.Name = "_lblUnitColors_4"
        Me._lblUnitColors_4.Size = New System.Drawing.Size(33, 13)
        Me._lblUnitColors_4.TabIndex = 10
        Me._lblUnitColors_4.Text = "Open"
        '
        '_lblUnitColors_3
        '
        Me._lblUnitColors_3.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_3, CType(3, Short))
        Me._lblUnitColors_3.Location = New System.Drawing.Point(59, 92)
        Me._lblUnitColors_3.Name = "_lblUnitColors_3"
        Me._lblUnitColors_3.Size = New System.Drawing.Size(42, 13)
        Me._lblUnitColors_3.TabIndex = 8
        Me._lblUnitColors_3.Text = "On Site"
        '
        '_lblUnitColors_2
        '
        Me._lblUnitColors_2.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_2, CType(2, Short))
        Me._lblUnitColors_2.Location = New System.Drawing.Point(59, 68)
        Me._lblUnitColors_2.Name = "_lblUnitColors_2"
        Me._lblUnitColors_2.Size = New System.Drawing.Size(61, 13)
        Me._lblUnitColors_2.TabIndex = 6
        Me._lblUnitColors_2.Text = "Suspended"
        '
        '_lblUnitColors_1
        '
        Me._lblUnitColors_1.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_1, CType(1, Short))
        Me._lblUnitColors_1.Location = New System.Drawing.Point(59, 44)
        Me._lblUnitColors_1.Name = "_lblUnitColors_1"
        Me._lblUnitColors_1.Size = New System.Drawing.Size(41, 13)
        Me._lblUnitColors_1.TabIndex = 4
        Me._lblUnitColors_1.Text = "Vacant"
        '
        '_lblUnitColors_0
        '
        Me._lblUnitColors_0.AutoSize = True
        Me.lblUnitColors.SetIndex(Me._lblUnitColors_0, CType(0, Short))
        Me._lblUnitColors_0.Location = New System.Drawing.Point(59, 20)
        Me._lblUnitColors_0.Name = "_lblUnitColors_0"
        Me._lblUnitColors_0.Size = New System.Drawing.Size(42, 13)
        Me._lblUnitColors_0.TabIndex = 2
        Me._lblUnitColors_0.Text = "Rented"
        '
        'lblDefaultColors
        '
        Me.lblDefaultColors.AutoSize = True
        Me.lblDefaultColors.Location = New System.Drawing.Point(175, 69)
        Me.lblDefaultColors.Name = "lblDefaultColors"
        Me.lblDefaultColors.Size = New System.Drawing.Size(46, 13)
        Me.lblDefaultColors.TabIndex = 17
        Me.lblDefaultColors.Text = "Defaults"
        Me.lblDefaultColors.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblUserColors_1
        '
        Me._lblUserColors_1.AutoSize = True
        Me.lblUserColors.SetIndex(Me._lblUserColors_1, CType(1, Short))
        Me._lblUserColors_1.Location = New System.Drawing.Point(183, 133)
        Me._lblUserColors_1.Name = "_lblUserColors_1"
        Me._lblUserColors_1.Size = New System.Drawing.Size(38, 13)
        Me._lblUserColors_1.TabIndex = 23
        Me._lblUserColors_1.Text = "User 2"
        Me._lblUserColors_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblUserColors_0
        '
        Me._lblUserColors_0.AutoSize = True
        Me.lblUserColors.SetIndex(Me._lblUserColors_0, CType(0, Short))
        Me._lblUserColors_0.Location = New System.Drawing.Point(183, 101)
        Me._lblUserColors_0.Name = "_lblUserColors_0"
        Me._lblUserColors_0.Size = New System.Drawing.Size(38, 13)
        Me._lblUserColors_0.TabIndex = 20
        Me._lblUserColors_0.Text = "User 1"
        Me._lblUserColors_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_tabOptions_TabPage1
        '
        Me._tabOptions_TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me._tabOptions_TabPage1.Controls.Add(Me._picOptions_1)
        Me._tabOptions_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tabOptions_TabPage1.Name = "_tabOptions_TabPage1"
        Me._tabOptions_TabPage1.Size = New System.Drawing.Size(380, 181)
        Me._tabOptions_TabPage1.TabIndex = 1
        Me._tabOptions_TabPage1.Text = "Scroll, Pan && Zoom"
        '
        '_picOptions_1
        '
        Me._picOptions_1.Controls.Add(Me.sldPanelSpeed)
        Me._picOptions_1.Controls.Add(Me.sldPanInterval)
        Me._picOptions_1.Controls.Add(Me.fraJumpTo)
        Me._picOptions_1.Controls.Add(Me.txtAlarmZoomLevel)
        Me._picOptions_1.Controls.Add(Me.txtPanZoomLevel)
        Me._picOptions_1.Controls.Add(Me.txtTimeout)
        Me._picOptions_1.Controls.Add(Me.lblPanelSpeed)
        Me._picOptions_1.Controls.Add(Me._lblFaster_1)
        Me._picOptions_1.Controls.Add(Me._lblSlower_1)
        Me._picOptions_1.Controls.Add(Me._lblSlower_0)
        Me._picOptions_1.Controls.Add(Me._lblFaster_0)
        Me._picOptions_1.Controls.Add(Me.lblAlarmZoomLevelPercent)
        Me._picOptions_1.Controls.Add(Me.lblAlarmZoomLevel)
        Me._picOptions_1.Controls.Add(Me.lblPanZoomLevelPercent)
        Me._picOptions_1.Controls.Add(Me.lblPanZoomLevel)
        Me._picOptions_1.Controls.Add(Me.lblTimeoutUnits)
        Me._picOptions_1.Controls.Add(Me.lblTimeout)
        Me._picOptions_1.Controls.Add(Me.lblPanInterval)
        Me.picOptions.SetIndex(Me._picOptions_1, CType(1, Short))
        Me._picOptions_1.Location = New System.Drawing.Point(0, 0)
        Me._picOptions_1.Name = "_picOptions_1"
        Me._picOptions_1.Size = New System.Drawing.Size(379, 176)
        Me._picOptions_1.TabIndex = 48
        Me._picOptions_1.TabStop = True
        '
        'fraJumpTo
        '
        Me.fraJumpTo.Controls.Add(Me.chkJumpToDoorOpen)
        Me.fraJumpTo.Controls.Add(Me.chkJumpToOnSite)
        Me.fraJumpTo.Controls.Add(Me.chkJumpToAlarm)
        Me.fraJumpTo.Location = New System.Drawing.Point(12, 66)
        Me.fraJumpTo.Name = "fraJumpTo"
        Me.fraJumpTo.Size = New System.Drawing.Size(152, 97)
        Me.fraJumpTo.TabIndex = 33
        Me.fraJumpTo.TabStop = False
        Me.fraJumpTo.Text = "Jump To:"
        '
        'chkJumpToDoorOpen
        '
        Me.chkJumpToDoorOpen.AutoSize = True
        Me.chkJumpToDoorOpen.Location = New System.Drawing.Point(19, 44)
        Me.chkJumpToDoorOpen.Name = "chkJumpToDoorOpen"
        Me.chkJumpToDoorOpen.Size = New System.Drawing.Size(115, 17)
        Me.chkJumpToDoorOpen.TabIndex = 35
        Me.chkJumpToDoorOpen.Text = "Unit on Door Open"
        Me.chkJumpToDoorOpen.UseVisualStyleBackColor = False
        '
        'chkJumpToOnSite
        '
        Me.chkJumpToOnSite.AutoSize = True
        Me.chkJumpToOnSite.Location = New System.Drawing.Point(19, 68)
        Me.chkJumpToOnSite.Name = "chkJumpToOnSite"
        Me.chkJumpToOnSite.Size = New System.Drawing.Size(106, 17)
        Me.chkJumpToOnSite.TabIndex = 36
        Me.chkJumpToOnSite.Text = "Unit on Entrance"
        Me.chkJumpToOnSite.UseVisualStyleBackColor = False
        '
        'chkJumpToAlarm
        '
        Me.chkJumpToAlarm.AutoSize = True
        Me.chkJumpToAlarm.Location = New System.Drawing.Point(19, 20)
        Me.chkJumpToAlarm.Name = "chkJumpToAlarm"
        Me.chkJumpToAlarm.Size = New System.Drawing.Size(89, 17)
        Me.chkJumpToAlarm.TabIndex = 34
        Me.chkJumpToAlarm.Text = "Unit on Alarm"
        Me.chkJumpToAlarm.UseVisualStyleBackColor = False
        '
        'txtAlarmZoomLevel
        '
        Me.txtAlarmZoomLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlarmZoomLevel.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtAlarmZoomLevel.Location = New System.Drawing.Point(107, 14)
        Me.txtAlarmZoomLevel.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.txtAlarmZoomLevel.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtAlarmZoomLevel.Name = "txtAlarmZoomLevel"
        Me.txtAlarmZoomLevel.Size = New System.Drawing.Size(57, 20)
        Me.txtAlarmZoomLevel.TabIndex = 28
        Me.txtAlarmZoomLevel.Value = New Decimal(New Integer() {5000, 0, 0, 0})
        '
        'txtPanZoomLevel
        '
        Me.txtPanZoomLevel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPanZoomLevel.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.txtPanZoomLevel.Location = New System.Drawing.Point(107, 40)
        Me.txtPanZoomLevel.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.txtPanZoomLevel.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtPanZoomLevel.Name = "txtPanZoomLevel"
        Me.txtPanZoomLevel.Size = New System.Drawing.Size(57, 20)
        Me.txtPanZoomLevel.TabIndex = 31
        Me.txtPanZoomLevel.Value = New Decimal(New Integer() {5000, 0, 0, 0})
        '
        'txtTimeout
        '
        Me.txtTimeout.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeout.Increment = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtTimeout.Location = New System.Drawing.Point(264, 14)
        Me.txtTimeout.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Size = New System.Drawing.Size(57, 20)
        Me.txtTimeout.TabIndex = 38
        Me.txtTimeout.Value = New Decimal(New Integer() {32767, 0, 0, 0})
        '
        'lblPanelSpeed
        '
        Me.lblPanelSpeed.AutoSize = True
        Me.lblPanelSpeed.Location = New System.Drawing.Point(226, 114)
        Me.lblPanelSpeed.Name = "lblPanelSpeed"
        Me.lblPanelSpeed.Size = New System.Drawing.Size(98, 13)
        Me.lblPanelSpeed.TabIndex = 44
        Me.lblPanelSpeed.Text = "Manual Pan Speed"
        Me.lblPanelSpeed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblFaster_1
        '
        Me._lblFaster_1.AutoSize = True
        Me.lblFaster.SetIndex(Me._lblFaster_1, CType(1, Short))
        Me._lblFaster_1.Location = New System.Drawing.Point(185, 138)
        Me._lblFaster_1.Name = "_lblFaster_1"
        Me._lblFaster_1.Size = New System.Drawing.Size(36, 13)
        Me._lblFaster_1.TabIndex = 45
        Me._lblFaster_1.Text = "Faster"
        Me._lblFaster_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblSlower_1
        '
        Me._lblSlower_1.AutoSize = True
        Me.lblSlower.SetIndex(Me._lblSlower_1, CType(1, Short))
        Me._lblSlower_1.Location = New System.Drawing.Point(330, 138)
        Me._lblSlower_1.Name = "_lblSlower_1"
        Me._lblSlower_1.Size = New System.Drawing.Size(39, 13)
        Me._lblSlower_1.TabIndex = 47
        Me._lblSlower_1.Text = "Slower"
        '
        '_lblSlower_0
        '
        Me._lblSlower_0.AutoSize = True
        Me.lblSlower.SetIndex(Me._lblSlower_0, CType(0, Short))
        Me._lblSlower_0.Location = New System.Drawing.Point(330, 74)
        Me._lblSlower_0.Name = "_lblSlower_0"
        Me._lblSlower_0.Size = New System.Drawing.Size(39, 13)
        Me._lblSlower_0.TabIndex = 43
        Me._lblSlower_0.Text = "Slower"
        '
        '_lblFaster_0
        '
        Me._lblFaster_0.AutoSize = True
        Me.lblFaster.SetIndex(Me._lblFaster_0, CType(0, Short))
        Me._lblFaster_0.Location = New System.Drawing.Point(185, 74)
        Me._lblFaster_0.Name = "_lblFaster_0"
        Me._lblFaster_0.Size = New System.Drawing.Size(36, 13)
        Me._lblFaster_0.TabIndex = 41
        Me._lblFaster_0.Text = "Faster"
        Me._lblFaster_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAlarmZoomLevelPercent
        '
        Me.lblAlarmZoomLevelPercent.AutoSize = True
        Me.lblAlarmZoomLevelPercent.Location = New System.Drawing.Point(170, 18)
        Me.lblAlarmZoomLevelPercent.Name = "lblAlarmZoomLevelPercent"
        Me.lblAlarmZoomLevelPercent.Size = New System.Drawing.Size(15, 13)
        Me.lblAlarmZoomLevelPercent.TabIndex = 29
        Me.lblAlarmZoomLevelPercent.Text = "%"
        '
        'lblAlarmZoomLevel
        '
        Me.lblAlarmZoomLevel.AutoSize = True
        Me.lblAlarmZoomLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlarmZoomLevel.Location = New System.Drawing.Point(9, 16)
        Me.lblAlarmZoomLevel.Name = "lblAlarmZoomLevel"
        Me.lblAlarmZoomLevel.Size = New System.Drawing.Size(92, 13)
        Me.lblAlarmZoomLevel.TabIndex = 27
        Me.lblAlarmZoomLevel.Text = "Alarm Zoom Level"
        Me.lblAlarmZoomLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPanZoomLevelPercent
        '
        Me.lblPanZoomLevelPercent.AutoSize = True
        Me.lblPanZoomLevelPercent.Location = New System.Drawing.Point(170, 42)
        Me.lblPanZoomLevelPercent.Name = "lblPanZoomLevelPercent"
        Me.lblPanZoomLevelPercent.Size = New System.Drawing.Size(15, 13)
        Me.lblPanZoomLevelPercent.TabIndex = 32
        Me.lblPanZoomLevelPercent.Text = "%"
        '
        'lblPanZoomLevel
        '
        Me.lblPanZoomLevel.AutoSize = True
        Me.lblPanZoomLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPanZoomLevel.Location = New System.Drawing.Point(9, 42)
        Me.lblPanZoomLevel.Name = "lblPanZoomLevel"
        Me.lblPanZoomLevel.Size = New System.Drawing.Size(85, 13)
        Me.lblPanZoomLevel.TabIndex = 30
        Me.lblPanZoomLevel.Text = "Pan Zoom Level"
        Me.lblPanZoomLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTimeoutUnits
        '
        Me.lblTimeoutUnits.AutoSize = True
        Me.lblTimeoutUnits.Location = New System.Drawing.Point(327, 16)
        Me.lblTimeoutUnits.Name = "lblTimeoutUnits"
        Me.lblTimeoutUnits.Size = New System.Drawing.Size(32, 13)
        Me.lblTimeoutUnits.TabIndex = 39
        Me.lblTimeoutUnits.Text = "(Sec)"
        '
        'lblTimeout
        '
        Me.lblTimeout.AutoSize = True
        Me.lblTimeout.Location = New System.Drawing.Point(213, 16)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(45, 13)
        Me.lblTimeout.TabIndex = 37
        Me.lblTimeout.Text = "Timeout"
        Me.lblTimeout.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPanInterval
        '
        Me.lblPanInterval.AutoSize = True
        Me.lblPanInterval.Location = New System.Drawing.Point(236, 50)
        Me.lblPanInterval.Name = "lblPanInterval"
        Me.lblPanInterval.Size = New System.Drawing.Size(85, 13)
        Me.lblPanInterval.TabIndex = 40
        Me.lblPanInterval.Text = "Auto Pan Speed"
        Me.lblPanInterval.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_tabOptions_TabPage2
        '
        Me._tabOptions_TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me._tabOptions_TabPage2.Controls.Add(Me._picOptions_2)
        Me._tabOptions_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._tabOptions_TabPage2.Name = "_tabOptions_TabPage2"
        Me._tabOptions_TabPage2.Size = New System.Drawing.Size(380, 181)
        Me._tabOptions_TabPage2.TabIndex = 2
        Me._tabOptions_TabPage2.Text = "Advanced"
        '
        '_picOptions_2
        '
        Me._picOptions_2.Controls.Add(Me.chkIgnoreAlpha)
        Me._picOptions_2.Controls.Add(Me.chkUsePassword)
        Me._picOptions_2.Controls.Add(Me.cmdPassword)
        Me._picOptions_2.Controls.Add(Me.cboFalconSpeed)
        Me._picOptions_2.Controls.Add(Me.txtBlinkInterval)
        Me._picOptions_2.Controls.Add(Me.txtMaxEvents)
        Me._picOptions_2.Controls.Add(Me.cboFalconPort)
        Me._picOptions_2.Controls.Add(Me.chkControlPanel)
        Me._picOptions_2.Controls.Add(Me.Label2)
        Me._picOptions_2.Controls.Add(Me.lblFalconSpeed)
        Me._picOptions_2.Controls.Add(Me.Label1)
        Me._picOptions_2.Controls.Add(Me.lblMaxEvents)
        Me._picOptions_2.Controls.Add(Me.lblBlinkInterval)
        Me._picOptions_2.Controls.Add(Me.lblFalconPort)
        Me.picOptions.SetIndex(Me._picOptions_2, CType(2, Short))
        Me._picOptions_2.Location = New System.Drawing.Point(0, 0)
        Me._picOptions_2.Name = "_picOptions_2"
        Me._picOptions_2.Size = New System.Drawing.Size(379, 176)
        Me._picOptions_2.TabIndex = 49
        '
        'chkUsePassword
        '
        Me.chkUsePassword.AutoSize = True
        Me.chkUsePassword.Location = New System.Drawing.Point(225, 104)
        Me.chkUsePassword.Name = "chkUsePassword"
        Me.chkUsePassword.Size = New System.Drawing.Size(94, 17)
        Me.chkUsePassword.TabIndex = 60
        Me.chkUsePassword.Text = "Use Password"
        Me.chkUsePassword.UseVisualStyleBackColor = False
        '
        'cmdPassword
        '
        Me.cmdPassword.Location = New System.Drawing.Point(224, 125)
        Me.cmdPassword.Name = "cmdPassword"
        Me.cmdPassword.Size = New System.Drawing.Size(138, 23)
        Me.cmdPassword.TabIndex = 61
        Me.cmdPassword.Text = "Change Password"
        Me.cmdPassword.UseVisualStyleBackColor = True
        '
        'cboFalconSpeed
        '
        Me.cboFalconSpeed.BackColor = System.Drawing.SystemColors.Window
        Me.cboFalconSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFalconSpeed.Items.AddRange(New Object() {"1200", "2400", "4800", "9600"})
        Me.cboFalconSpeed.Location = New System.Drawing.Point(89, 52)
        Me.cboFalconSpeed.Name = "cboFalconSpeed"
        Me.cboFalconSpeed.Size = New System.Drawing.Size(65, 21)
        Me.cboFalconSpeed.TabIndex = 65
        '
        'txtBlinkInterval
        '
        Me.txtBlinkInterval.AcceptsReturn = True
        Me.txtBlinkInterval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBlinkInterval.Location = New System.Drawing.Point(89, 100)
        Me.txtBlinkInterval.MaxLength = 0
        Me.txtBlinkInterval.Name = "txtBlinkInterval"
        Me.txtBlinkInterval.Size = New System.Drawing.Size(65, 20)
        Me.txtBlinkInterval.TabIndex = 55
        '
        'txtMaxEvents
        '
        Me.txtMaxEvents.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtMaxEvents.Location = New System.Drawing.Point(89, 78)
        Me.txtMaxEvents.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.txtMaxEvents.Name = "txtMaxEvents"
        Me.txtMaxEvents.Size = New System.Drawing.Size(65, 20)
        Me.txtMaxEvents.TabIndex = 53
        Me.txtMaxEvents.Value = New Decimal(New Integer() {32767, 0, 0, 0})
        '
        'cboFalconPort
        '
        Me.cboFalconPort.BackColor = System.Drawing.SystemColors.Window
        Me.cboFalconPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFalconPort.Items.AddRange(New Object() {"Com 1", "Com 2", "Com 3", "Com 4", "Com 5", "Com 6", "Com 7", "Com 8"})
        Me.cboFalconPort.Location = New System.Drawing.Point(89, 28)
        Me.cboFalconPort.Name = "cboFalconPort"
        Me.cboFalconPort.Size = New System.Drawing.Size(65, 21)
        Me.cboFalconPort.TabIndex = 51
        '
        'chkControlPanel
        '
        Me.chkControlPanel.AutoSize = True
        Me.chkControlPanel.Location = New System.Drawing.Point(225, 56)
        Me.chkControlPanel.Name = "chkControlPanel"
        Me.chkControlPanel.Size = New System.Drawing.Size(137, 17)
        Me.chkControlPanel.TabIndex = 58
        Me.chkControlPanel.Text = "Show On-Screen Panel"
        Me.chkControlPanel.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Location = New System.Drawing.Point(160, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "(kbps)"
        '
        'lblFalconSpeed
        '
        Me.lblFalconSpeed.AutoSize = True
        Me.lblFalconSpeed.Location = New System.Drawing.Point(15, 56)
        Me.lblFalconSpeed.Name = "lblFalconSpeed"
        Me.lblFalconSpeed.Size = New System.Drawing.Size(65, 13)
        Me.lblFalconSpeed.TabIndex = 66
        Me.lblFalconSpeed.Text = "COM Speed"
        Me.lblFalconSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Location = New System.Drawing.Point(160, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "(Sec)"
        '
        'lblMaxEvents
        '
        Me.lblMaxEvents.AutoSize = True
        Me.lblMaxEvents.Location = New System.Drawing.Point(17, 80)
        Me.lblMaxEvents.Name = "lblMaxEvents"
        Me.lblMaxEvents.Size = New System.Drawing.Size(63, 13)
        Me.lblMaxEvents.TabIndex = 52
        Me.lblMaxEvents.Text = "Max Events"
        Me.lblMaxEvents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBlinkInterval
        '
        Me.lblBlinkInterval.AutoSize = True
        Me.lblBlinkInterval.Location = New System.Drawing.Point(12, 104)
        Me.lblBlinkInterval.Name = "lblBlinkInterval"
        Me.lblBlinkInterval.Size = New System.Drawing.Size(68, 13)
        Me.lblBlinkInterval.TabIndex = 54
        Me.lblBlinkInterval.Text = "Blink Interval"
        Me.lblBlinkInterval.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFalconPort
        '
        Me.lblFalconPort.AutoSize = True
        Me.lblFalconPort.Location = New System.Drawing.Point(15, 32)
        Me.lblFalconPort.Name = "lblFalconPort"
        Me.lblFalconPort.Size = New System.Drawing.Size(61, 13)
        Me.lblFalconPort.TabIndex = 50
        Me.lblFalconPort.Text = "Falcon Port"
        Me.lblFalconPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(325, 225)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 63
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(244, 225)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 62
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'sldPanInterval
        '
        Me.sldPanInterval.LargeChange = 10
        Me.sldPanInterval.Location = New System.Drawing.Point(227, 66)
        Me.sldPanInterval.Maximum = 50
        Me.sldPanInterval.Minimum = 10
        Me.sldPanInterval.Name = "sldPanInterval"
        Me.sldPanInterval.Size = New System.Drawing.Size(97, 45)
        Me.sldPanInterval.TabIndex = 48
        Me.sldPanInterval.TickFrequency = 10
        Me.sldPanInterval.Value = 30
        '
        'sldPanelSpeed
        '
        Me.sldPanelSpeed.LargeChange = 100
        Me.sldPanelSpeed.Location = New System.Drawing.Point(224, 131)
        Me.sldPanelSpeed.Maximum = 1000
        Me.sldPanelSpeed.Minimum = 100
        Me.sldPanelSpeed.Name = "sldPanelSpeed"
        Me.sldPanelSpeed.Size = New System.Drawing.Size(97, 45)
        Me.sldPanelSpeed.SmallChange = 10
        Me.sldPanelSpeed.TabIndex = 49
        Me.sldPanelSpeed.TickFrequency = 100
        Me.sldPanelSpeed.Value = 100
        '
        'frmFalconConfig
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(412, 260)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdDefaults)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(171, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFalconConfig"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Site Graphics Options"
        Me.ToolTip1.SetToolTip(Me, "Click to change Rented color")
        Me.tabOptions.ResumeLayout(False)
        Me._tabOptions_TabPage0.ResumeLayout(False)
        Me._picOptions_0.ResumeLayout(False)
        Me._picOptions_0.PerformLayout()
        Me.frmMiscColors.ResumeLayout(False)
        Me.frmMiscColors.PerformLayout()
        Me.fraUnitColors.ResumeLayout(False)
        Me.fraUnitColors.PerformLayout()
        Me._tabOptions_TabPage1.ResumeLayout(False)
        Me._picOptions_1.ResumeLayout(False)
        Me._picOptions_1.PerformLayout()
        Me.fraJumpTo.ResumeLayout(False)
        Me.fraJumpTo.PerformLayout()
        CType(Me.txtAlarmZoomLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPanZoomLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tabOptions_TabPage2.ResumeLayout(False)
        Me._picOptions_2.ResumeLayout(False)
        Me._picOptions_2.PerformLayout()
        CType(Me.txtMaxEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdLoadUserColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveUserColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFaster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSlower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnitColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUserColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sldPanInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sldPanelSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
