<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkPromptForUnit = New System.Windows.Forms.CheckBox
        Me._cmdAssociateLayout_1 = New System.Windows.Forms.Button
        Me._cmdAssociateLayout_0 = New System.Windows.Forms.Button
        Me.cbFill = New System.Windows.Forms.Button
        Me.cbLine = New System.Windows.Forms.Button
        Me.cbText = New System.Windows.Forms.Button
        Me.cbGrid = New System.Windows.Forms.Button
        Me.cbPage = New System.Windows.Forms.Button
        Me.cbMapUnit = New System.Windows.Forms.Button
        Me.tabOptions = New System.Windows.Forms.TabControl
        Me._tabOptions_TabPage0 = New System.Windows.Forms.TabPage
        Me._picOptions_0 = New System.Windows.Forms.Panel
        Me.fraUnitColors = New System.Windows.Forms.GroupBox
        Me._lblColors_0 = New System.Windows.Forms.Label
        Me._lblColors_1 = New System.Windows.Forms.Label
        Me._lblColors_2 = New System.Windows.Forms.Label
        Me._lblColors_3 = New System.Windows.Forms.Label
        Me._lblColors_4 = New System.Windows.Forms.Label
        Me._tabOptions_TabPage1 = New System.Windows.Forms.TabPage
        Me._picOptions_2 = New System.Windows.Forms.Panel
        Me.nudPanSpeed = New System.Windows.Forms.NumericUpDown
        Me.chkShowGrid = New System.Windows.Forms.CheckBox
        Me.chkSnapToGrid = New System.Windows.Forms.CheckBox
        Me.txtMapZoomLevel = New System.Windows.Forms.NumericUpDown
        Me.txtPanZoomLevel = New System.Windows.Forms.NumericUpDown
        Me.txtFontAutoScaleMax = New System.Windows.Forms.NumericUpDown
        Me.txtSnapSize = New System.Windows.Forms.NumericUpDown
        Me.txtGridSize = New System.Windows.Forms.NumericUpDown
        Me.lblGridSize = New System.Windows.Forms.Label
        Me.lblSnapSize = New System.Windows.Forms.Label
        Me.lblFontAutoScaleMax = New System.Windows.Forms.Label
        Me.lblPanZoomLevelPercent = New System.Windows.Forms.Label
        Me.lblPanZoomLevel = New System.Windows.Forms.Label
        Me.lblSlower = New System.Windows.Forms.Label
        Me.lblFaster = New System.Windows.Forms.Label
        Me.lblPanInterval = New System.Windows.Forms.Label
        Me._lblUnits_0 = New System.Windows.Forms.Label
        Me._lblUnits_1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblMapZoom = New System.Windows.Forms.Label
        Me.lblMapUnit = New System.Windows.Forms.Label
        Me._tabOptions_TabPage2 = New System.Windows.Forms.TabPage
        Me._picOptions_1 = New System.Windows.Forms.Panel
        Me.cmdPassword = New System.Windows.Forms.Button
        Me.chkUsePassword = New System.Windows.Forms.CheckBox
        Me.txtTemplateExtension = New System.Windows.Forms.TextBox
        Me.txtLayoutExtension = New System.Windows.Forms.TextBox
        Me.lblTemplateExtension = New System.Windows.Forms.Label
        Me.lblLayoutExtension = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdAssociateLayout = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblColors = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblUnits = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.picOptions = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.tabOptions.SuspendLayout()
        Me._tabOptions_TabPage0.SuspendLayout()
        Me._picOptions_0.SuspendLayout()
        Me.fraUnitColors.SuspendLayout()
        Me._tabOptions_TabPage1.SuspendLayout()
        Me._picOptions_2.SuspendLayout()
        CType(Me.nudPanSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMapZoomLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPanZoomLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFontAutoScaleMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSnapSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGridSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tabOptions_TabPage2.SuspendLayout()
        Me._picOptions_1.SuspendLayout()
        CType(Me.cmdAssociateLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkPromptForUnit
        '
        Me.chkPromptForUnit.AutoSize = True
        Me.chkPromptForUnit.Location = New System.Drawing.Point(222, 64)
        Me.chkPromptForUnit.Name = "chkPromptForUnit"
        Me.chkPromptForUnit.Size = New System.Drawing.Size(137, 18)
        Me.chkPromptForUnit.TabIndex = 23
        Me.chkPromptForUnit.Text = "Prompt for Unit Number"
        Me.ToolTip1.SetToolTip(Me.chkPromptForUnit, "Prompt for the unit number when a unit template is dropped on the site layout")
        Me.chkPromptForUnit.UseVisualStyleBackColor = False
        '
        '_cmdAssociateLayout_1
        '
        Me.cmdAssociateLayout.SetIndex(Me._cmdAssociateLayout_1, CType(1, Short))
        Me._cmdAssociateLayout_1.Location = New System.Drawing.Point(33, 136)
        Me._cmdAssociateLayout_1.Name = "_cmdAssociateLayout_1"
        Me._cmdAssociateLayout_1.Size = New System.Drawing.Size(130, 23)
        Me._cmdAssociateLayout_1.TabIndex = 44
        Me._cmdAssociateLayout_1.Text = "Associate Template"
        Me.ToolTip1.SetToolTip(Me._cmdAssociateLayout_1, "Associate the Template extension with Site Builder")
        Me._cmdAssociateLayout_1.UseVisualStyleBackColor = True
        '
        '_cmdAssociateLayout_0
        '
        Me.cmdAssociateLayout.SetIndex(Me._cmdAssociateLayout_0, CType(0, Short))
        Me._cmdAssociateLayout_0.Location = New System.Drawing.Point(33, 107)
        Me._cmdAssociateLayout_0.Name = "_cmdAssociateLayout_0"
        Me._cmdAssociateLayout_0.Size = New System.Drawing.Size(130, 23)
        Me._cmdAssociateLayout_0.TabIndex = 43
        Me._cmdAssociateLayout_0.Text = "Associate Layout"
        Me.ToolTip1.SetToolTip(Me._cmdAssociateLayout_0, "Associate the Layout extension with Site Builder")
        Me._cmdAssociateLayout_0.UseVisualStyleBackColor = True
        '
        'cbFill
        '
        Me.cbFill.Location = New System.Drawing.Point(22, 15)
        Me.cbFill.Name = "cbFill"
        Me.cbFill.Size = New System.Drawing.Size(45, 21)
        Me.cbFill.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cbFill, "Click to change Fill color")
        '
        'cbLine
        '
        Me.cbLine.Location = New System.Drawing.Point(22, 39)
        Me.cbLine.Name = "cbLine"
        Me.cbLine.Size = New System.Drawing.Size(45, 21)
        Me.cbLine.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cbLine, "Click to change Line color")
        '
        'cbText
        '
        Me.cbText.Location = New System.Drawing.Point(22, 63)
        Me.cbText.Name = "cbText"
        Me.cbText.Size = New System.Drawing.Size(45, 21)
        Me.cbText.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cbText, "Click to change Text color")
        '
        'cbGrid
        '
        Me.cbGrid.Location = New System.Drawing.Point(22, 87)
        Me.cbGrid.Name = "cbGrid"
        Me.cbGrid.Size = New System.Drawing.Size(45, 21)
        Me.cbGrid.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cbGrid, "Click to change Grid color")
        '
        'cbPage
        '
        Me.cbPage.Location = New System.Drawing.Point(22, 111)
        Me.cbPage.Name = "cbPage"
        Me.cbPage.Size = New System.Drawing.Size(45, 21)
        Me.cbPage.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cbPage, "Click to change Page Background color")
        '
        'cbMapUnit
        '
        Me.cbMapUnit.Location = New System.Drawing.Point(124, 140)
        Me.cbMapUnit.Name = "cbMapUnit"
        Me.cbMapUnit.Size = New System.Drawing.Size(53, 21)
        Me.cbMapUnit.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cbMapUnit, "Click to change Map Unit color")
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me._tabOptions_TabPage0)
        Me.tabOptions.Controls.Add(Me._tabOptions_TabPage1)
        Me.tabOptions.Controls.Add(Me._tabOptions_TabPage2)
        Me.tabOptions.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabOptions.Location = New System.Drawing.Point(8, 8)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(392, 207)
        Me.tabOptions.TabIndex = 0
        '
        '_tabOptions_TabPage0
        '
        Me._tabOptions_TabPage0.Controls.Add(Me._picOptions_0)
        Me._tabOptions_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._tabOptions_TabPage0.Name = "_tabOptions_TabPage0"
        Me._tabOptions_TabPage0.Size = New System.Drawing.Size(384, 181)
        Me._tabOptions_TabPage0.TabIndex = 0
        Me._tabOptions_TabPage0.Text = "Colors"
        '
        '_picOptions_0
        '
        Me._picOptions_0.Controls.Add(Me.fraUnitColors)
        Me.picOptions.SetIndex(Me._picOptions_0, CType(0, Short))
        Me._picOptions_0.Location = New System.Drawing.Point(0, 0)
        Me._picOptions_0.Name = "_picOptions_0"
        Me._picOptions_0.Size = New System.Drawing.Size(379, 176)
        Me._picOptions_0.TabIndex = 4
        '
        'fraUnitColors
        '
        Me.fraUnitColors.Controls.Add(Me.cbFill)
        Me.fraUnitColors.Controls.Add(Me.cbLine)
        Me.fraUnitColors.Controls.Add(Me.cbText)
        Me.fraUnitColors.Controls.Add(Me.cbGrid)
        Me.fraUnitColors.Controls.Add(Me.cbPage)
        Me.fraUnitColors.Controls.Add(Me._lblColors_0)
        Me.fraUnitColors.Controls.Add(Me._lblColors_1)
        Me.fraUnitColors.Controls.Add(Me._lblColors_2)
        Me.fraUnitColors.Controls.Add(Me._lblColors_3)
        Me.fraUnitColors.Controls.Add(Me._lblColors_4)
        Me.fraUnitColors.Location = New System.Drawing.Point(95, 15)
        Me.fraUnitColors.Name = "fraUnitColors"
        Me.fraUnitColors.Size = New System.Drawing.Size(188, 147)
        Me.fraUnitColors.TabIndex = 5
        Me.fraUnitColors.TabStop = False
        Me.fraUnitColors.Text = "Colors"
        '
        '_lblColors_0
        '
        Me._lblColors_0.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_0, CType(0, Short))
        Me._lblColors_0.Location = New System.Drawing.Point(73, 19)
        Me._lblColors_0.Name = "_lblColors_0"
        Me._lblColors_0.Size = New System.Drawing.Size(19, 14)
        Me._lblColors_0.TabIndex = 15
        Me._lblColors_0.Text = "Fill"
        '
        '_lblColors_1
        '
        Me._lblColors_1.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_1, CType(1, Short))
        Me._lblColors_1.Location = New System.Drawing.Point(73, 43)
        Me._lblColors_1.Name = "_lblColors_1"
        Me._lblColors_1.Size = New System.Drawing.Size(27, 14)
        Me._lblColors_1.TabIndex = 14
        Me._lblColors_1.Text = "Line"
        '
        '_lblColors_2
        '
        Me._lblColors_2.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_2, CType(2, Short))
        Me._lblColors_2.Location = New System.Drawing.Point(73, 67)
        Me._lblColors_2.Name = "_lblColors_2"
        Me._lblColors_2.Size = New System.Drawing.Size(28, 14)
        Me._lblColors_2.TabIndex = 13
        Me._lblColors_2.Text = "Text"
        '
        '_lblColors_3
        '
        Me._lblColors_3.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_3, CType(3, Short))
        Me._lblColors_3.Location = New System.Drawing.Point(73, 91)
        Me._lblColors_3.Name = "_lblColors_3"
        Me._lblColors_3.Size = New System.Drawing.Size(27, 14)
        Me._lblColors_3.TabIndex = 12
        Me._lblColors_3.Text = "Grid"
        '
        '_lblColors_4
        '
        Me._lblColors_4.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_4, CType(4, Short))
        Me._lblColors_4.Location = New System.Drawing.Point(73, 115)
        Me._lblColors_4.Name = "_lblColors_4"
        Me._lblColors_4.Size = New System.Drawing.Size(92, 14)
        Me._lblColors_4.TabIndex = 11
        Me._lblColors_4.Text = "Page Background"
        '
        '_tabOptions_TabPage1
        '
        Me._tabOptions_TabPage1.Controls.Add(Me._picOptions_2)
        Me._tabOptions_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tabOptions_TabPage1.Name = "_tabOptions_TabPage1"
        Me._tabOptions_TabPage1.Size = New System.Drawing.Size(384, 181)
        Me._tabOptions_TabPage1.TabIndex = 1
        Me._tabOptions_TabPage1.Text = "Drawing"
        '
        '_picOptions_2
        '
        Me._picOptions_2.Controls.Add(Me.nudPanSpeed)
        Me._picOptions_2.Controls.Add(Me.chkShowGrid)
        Me._picOptions_2.Controls.Add(Me.chkSnapToGrid)
        Me._picOptions_2.Controls.Add(Me.chkPromptForUnit)
        Me._picOptions_2.Controls.Add(Me.cbMapUnit)
        Me._picOptions_2.Controls.Add(Me.txtMapZoomLevel)
        Me._picOptions_2.Controls.Add(Me.txtPanZoomLevel)
        Me._picOptions_2.Controls.Add(Me.txtFontAutoScaleMax)
        Me._picOptions_2.Controls.Add(Me.txtSnapSize)
        Me._picOptions_2.Controls.Add(Me.txtGridSize)
        Me._picOptions_2.Controls.Add(Me.lblGridSize)
        Me._picOptions_2.Controls.Add(Me.lblSnapSize)
        Me._picOptions_2.Controls.Add(Me.lblFontAutoScaleMax)
        Me._picOptions_2.Controls.Add(Me.lblPanZoomLevelPercent)
        Me._picOptions_2.Controls.Add(Me.lblPanZoomLevel)
        Me._picOptions_2.Controls.Add(Me.lblSlower)
        Me._picOptions_2.Controls.Add(Me.lblFaster)
        Me._picOptions_2.Controls.Add(Me.lblPanInterval)
        Me._picOptions_2.Controls.Add(Me._lblUnits_0)
        Me._picOptions_2.Controls.Add(Me._lblUnits_1)
        Me._picOptions_2.Controls.Add(Me.Label1)
        Me._picOptions_2.Controls.Add(Me.lblMapZoom)
        Me._picOptions_2.Controls.Add(Me.lblMapUnit)
        Me.picOptions.SetIndex(Me._picOptions_2, CType(2, Short))
        Me._picOptions_2.Location = New System.Drawing.Point(0, 0)
        Me._picOptions_2.Name = "_picOptions_2"
        Me._picOptions_2.Size = New System.Drawing.Size(379, 176)
        Me._picOptions_2.TabIndex = 16
        '
        'nudPanSpeed
        '
        Me.nudPanSpeed.Location = New System.Drawing.Point(222, 92)
        Me.nudPanSpeed.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudPanSpeed.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPanSpeed.Name = "nudPanSpeed"
        Me.nudPanSpeed.Size = New System.Drawing.Size(53, 20)
        Me.nudPanSpeed.TabIndex = 40
        Me.nudPanSpeed.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'chkShowGrid
        '
        Me.chkShowGrid.AutoSize = True
        Me.chkShowGrid.Location = New System.Drawing.Point(222, 16)
        Me.chkShowGrid.Name = "chkShowGrid"
        Me.chkShowGrid.Size = New System.Drawing.Size(78, 18)
        Me.chkShowGrid.TabIndex = 25
        Me.chkShowGrid.Text = "Show Grid"
        Me.chkShowGrid.UseVisualStyleBackColor = False
        '
        'chkSnapToGrid
        '
        Me.chkSnapToGrid.AutoSize = True
        Me.chkSnapToGrid.Location = New System.Drawing.Point(222, 40)
        Me.chkSnapToGrid.Name = "chkSnapToGrid"
        Me.chkSnapToGrid.Size = New System.Drawing.Size(86, 18)
        Me.chkSnapToGrid.TabIndex = 24
        Me.chkSnapToGrid.Text = "Snap to Grid"
        Me.chkSnapToGrid.UseVisualStyleBackColor = False
        '
        'txtMapZoomLevel
        '
        Me.txtMapZoomLevel.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtMapZoomLevel.Location = New System.Drawing.Point(124, 116)
        Me.txtMapZoomLevel.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.txtMapZoomLevel.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtMapZoomLevel.Name = "txtMapZoomLevel"
        Me.txtMapZoomLevel.Size = New System.Drawing.Size(53, 20)
        Me.txtMapZoomLevel.TabIndex = 18
        Me.txtMapZoomLevel.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'txtPanZoomLevel
        '
        Me.txtPanZoomLevel.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtPanZoomLevel.Location = New System.Drawing.Point(124, 92)
        Me.txtPanZoomLevel.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.txtPanZoomLevel.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.txtPanZoomLevel.Name = "txtPanZoomLevel"
        Me.txtPanZoomLevel.Size = New System.Drawing.Size(53, 20)
        Me.txtPanZoomLevel.TabIndex = 19
        Me.txtPanZoomLevel.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'txtFontAutoScaleMax
        '
        Me.txtFontAutoScaleMax.Location = New System.Drawing.Point(124, 64)
        Me.txtFontAutoScaleMax.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtFontAutoScaleMax.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtFontAutoScaleMax.Name = "txtFontAutoScaleMax"
        Me.txtFontAutoScaleMax.Size = New System.Drawing.Size(53, 20)
        Me.txtFontAutoScaleMax.TabIndex = 20
        Me.txtFontAutoScaleMax.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtSnapSize
        '
        Me.txtSnapSize.Location = New System.Drawing.Point(124, 40)
        Me.txtSnapSize.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtSnapSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSnapSize.Name = "txtSnapSize"
        Me.txtSnapSize.Size = New System.Drawing.Size(53, 20)
        Me.txtSnapSize.TabIndex = 21
        Me.txtSnapSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtGridSize
        '
        Me.txtGridSize.Location = New System.Drawing.Point(124, 16)
        Me.txtGridSize.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtGridSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtGridSize.Name = "txtGridSize"
        Me.txtGridSize.Size = New System.Drawing.Size(53, 20)
        Me.txtGridSize.TabIndex = 22
        Me.txtGridSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblGridSize
        '
        Me.lblGridSize.AutoSize = True
        Me.lblGridSize.Location = New System.Drawing.Point(12, 18)
        Me.lblGridSize.Name = "lblGridSize"
        Me.lblGridSize.Size = New System.Drawing.Size(51, 14)
        Me.lblGridSize.TabIndex = 39
        Me.lblGridSize.Text = "Grid Size"
        Me.lblGridSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSnapSize
        '
        Me.lblSnapSize.AutoSize = True
        Me.lblSnapSize.Location = New System.Drawing.Point(12, 40)
        Me.lblSnapSize.Name = "lblSnapSize"
        Me.lblSnapSize.Size = New System.Drawing.Size(56, 14)
        Me.lblSnapSize.TabIndex = 38
        Me.lblSnapSize.Text = "Snap Size"
        Me.lblSnapSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFontAutoScaleMax
        '
        Me.lblFontAutoScaleMax.AutoSize = True
        Me.lblFontAutoScaleMax.Location = New System.Drawing.Point(12, 66)
        Me.lblFontAutoScaleMax.Name = "lblFontAutoScaleMax"
        Me.lblFontAutoScaleMax.Size = New System.Drawing.Size(108, 14)
        Me.lblFontAutoScaleMax.TabIndex = 37
        Me.lblFontAutoScaleMax.Text = "Font Auto-Scale Max"
        Me.lblFontAutoScaleMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPanZoomLevelPercent
        '
        Me.lblPanZoomLevelPercent.AutoSize = True
        Me.lblPanZoomLevelPercent.Location = New System.Drawing.Point(183, 94)
        Me.lblPanZoomLevelPercent.Name = "lblPanZoomLevelPercent"
        Me.lblPanZoomLevelPercent.Size = New System.Drawing.Size(17, 14)
        Me.lblPanZoomLevelPercent.TabIndex = 36
        Me.lblPanZoomLevelPercent.Text = "%"
        '
        'lblPanZoomLevel
        '
        Me.lblPanZoomLevel.AutoSize = True
        Me.lblPanZoomLevel.Location = New System.Drawing.Point(12, 96)
        Me.lblPanZoomLevel.Name = "lblPanZoomLevel"
        Me.lblPanZoomLevel.Size = New System.Drawing.Size(84, 14)
        Me.lblPanZoomLevel.TabIndex = 35
        Me.lblPanZoomLevel.Text = "Pan Zoom Level"
        Me.lblPanZoomLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSlower
        '
        Me.lblSlower.AutoSize = True
        Me.lblSlower.Location = New System.Drawing.Point(328, 144)
        Me.lblSlower.Name = "lblSlower"
        Me.lblSlower.Size = New System.Drawing.Size(42, 14)
        Me.lblSlower.TabIndex = 34
        Me.lblSlower.Text = "Slower"
        Me.lblSlower.Visible = False
        '
        'lblFaster
        '
        Me.lblFaster.AutoSize = True
        Me.lblFaster.Location = New System.Drawing.Point(219, 144)
        Me.lblFaster.Name = "lblFaster"
        Me.lblFaster.Size = New System.Drawing.Size(38, 14)
        Me.lblFaster.TabIndex = 33
        Me.lblFaster.Text = "Faster"
        Me.lblFaster.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFaster.Visible = False
        '
        'lblPanInterval
        '
        Me.lblPanInterval.AutoSize = True
        Me.lblPanInterval.Location = New System.Drawing.Point(281, 96)
        Me.lblPanInterval.Name = "lblPanInterval"
        Me.lblPanInterval.Size = New System.Drawing.Size(59, 14)
        Me.lblPanInterval.TabIndex = 32
        Me.lblPanInterval.Text = "Pan Speed"
        '
        '_lblUnits_0
        '
        Me._lblUnits_0.AutoSize = True
        Me.lblUnits.SetIndex(Me._lblUnits_0, CType(0, Short))
        Me._lblUnits_0.Location = New System.Drawing.Point(183, 20)
        Me._lblUnits_0.Name = "_lblUnits_0"
        Me._lblUnits_0.Size = New System.Drawing.Size(30, 14)
        Me._lblUnits_0.TabIndex = 31
        Me._lblUnits_0.Text = "units"
        '
        '_lblUnits_1
        '
        Me._lblUnits_1.AutoSize = True
        Me.lblUnits.SetIndex(Me._lblUnits_1, CType(1, Short))
        Me._lblUnits_1.Location = New System.Drawing.Point(183, 42)
        Me._lblUnits_1.Name = "_lblUnits_1"
        Me._lblUnits_1.Size = New System.Drawing.Size(30, 14)
        Me._lblUnits_1.TabIndex = 30
        Me._lblUnits_1.Text = "units"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(183, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 14)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "%"
        '
        'lblMapZoom
        '
        Me.lblMapZoom.AutoSize = True
        Me.lblMapZoom.Location = New System.Drawing.Point(12, 118)
        Me.lblMapZoom.Name = "lblMapZoom"
        Me.lblMapZoom.Size = New System.Drawing.Size(81, 14)
        Me.lblMapZoom.TabIndex = 28
        Me.lblMapZoom.Text = "Print Map Zoom"
        Me.lblMapZoom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMapUnit
        '
        Me.lblMapUnit.AutoSize = True
        Me.lblMapUnit.Location = New System.Drawing.Point(12, 144)
        Me.lblMapUnit.Name = "lblMapUnit"
        Me.lblMapUnit.Size = New System.Drawing.Size(100, 14)
        Me.lblMapUnit.TabIndex = 27
        Me.lblMapUnit.Text = "Print Map Unit Color"
        Me.lblMapUnit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_tabOptions_TabPage2
        '
        Me._tabOptions_TabPage2.Controls.Add(Me._picOptions_1)
        Me._tabOptions_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._tabOptions_TabPage2.Name = "_tabOptions_TabPage2"
        Me._tabOptions_TabPage2.Size = New System.Drawing.Size(384, 181)
        Me._tabOptions_TabPage2.TabIndex = 2
        Me._tabOptions_TabPage2.Text = "Advanced"
        '
        '_picOptions_1
        '
        Me._picOptions_1.Controls.Add(Me.cmdPassword)
        Me._picOptions_1.Controls.Add(Me.chkUsePassword)
        Me._picOptions_1.Controls.Add(Me._cmdAssociateLayout_1)
        Me._picOptions_1.Controls.Add(Me._cmdAssociateLayout_0)
        Me._picOptions_1.Controls.Add(Me.txtTemplateExtension)
        Me._picOptions_1.Controls.Add(Me.txtLayoutExtension)
        Me._picOptions_1.Controls.Add(Me.lblTemplateExtension)
        Me._picOptions_1.Controls.Add(Me.lblLayoutExtension)
        Me.picOptions.SetIndex(Me._picOptions_1, CType(1, Short))
        Me._picOptions_1.Location = New System.Drawing.Point(0, 0)
        Me._picOptions_1.Name = "_picOptions_1"
        Me._picOptions_1.Size = New System.Drawing.Size(379, 176)
        Me._picOptions_1.TabIndex = 40
        '
        'cmdPassword
        '
        Me.cmdPassword.Location = New System.Drawing.Point(232, 33)
        Me.cmdPassword.Name = "cmdPassword"
        Me.cmdPassword.Size = New System.Drawing.Size(122, 23)
        Me.cmdPassword.TabIndex = 46
        Me.cmdPassword.Text = "Change Password"
        Me.cmdPassword.UseVisualStyleBackColor = True
        '
        'chkUsePassword
        '
        Me.chkUsePassword.AutoSize = True
        Me.chkUsePassword.Location = New System.Drawing.Point(232, 10)
        Me.chkUsePassword.Name = "chkUsePassword"
        Me.chkUsePassword.Size = New System.Drawing.Size(98, 18)
        Me.chkUsePassword.TabIndex = 45
        Me.chkUsePassword.Text = "Use Password"
        Me.chkUsePassword.UseVisualStyleBackColor = False
        '
        'txtTemplateExtension
        '
        Me.txtTemplateExtension.AcceptsReturn = True
        Me.txtTemplateExtension.Location = New System.Drawing.Point(33, 81)
        Me.txtTemplateExtension.MaxLength = 0
        Me.txtTemplateExtension.Name = "txtTemplateExtension"
        Me.txtTemplateExtension.Size = New System.Drawing.Size(49, 20)
        Me.txtTemplateExtension.TabIndex = 42
        '
        'txtLayoutExtension
        '
        Me.txtLayoutExtension.AcceptsReturn = True
        Me.txtLayoutExtension.Location = New System.Drawing.Point(33, 33)
        Me.txtLayoutExtension.MaxLength = 0
        Me.txtLayoutExtension.Name = "txtLayoutExtension"
        Me.txtLayoutExtension.Size = New System.Drawing.Size(49, 20)
        Me.txtLayoutExtension.TabIndex = 41
        '
        'lblTemplateExtension
        '
        Me.lblTemplateExtension.AutoSize = True
        Me.lblTemplateExtension.Location = New System.Drawing.Point(30, 65)
        Me.lblTemplateExtension.Name = "lblTemplateExtension"
        Me.lblTemplateExtension.Size = New System.Drawing.Size(145, 14)
        Me.lblTemplateExtension.TabIndex = 48
        Me.lblTemplateExtension.Text = "Template Filename Extension"
        '
        'lblLayoutExtension
        '
        Me.lblLayoutExtension.AutoSize = True
        Me.lblLayoutExtension.Location = New System.Drawing.Point(30, 17)
        Me.lblLayoutExtension.Name = "lblLayoutExtension"
        Me.lblLayoutExtension.Size = New System.Drawing.Size(135, 14)
        Me.lblLayoutExtension.TabIndex = 47
        Me.lblLayoutExtension.Text = "Layout Filename Extension"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(163, 225)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Tag = "OK"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(244, 225)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "Cancel"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Enabled = False
        Me.cmdApply.Location = New System.Drawing.Point(325, 225)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(75, 23)
        Me.cmdApply.TabIndex = 3
        Me.cmdApply.Tag = "&Apply"
        Me.cmdApply.Text = "&Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        Me.cmdApply.Visible = False
        '
        'frmOptions
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(412, 260)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "Options"
        Me.Text = "Options"
        Me.tabOptions.ResumeLayout(False)
        Me._tabOptions_TabPage0.ResumeLayout(False)
        Me._picOptions_0.ResumeLayout(False)
        Me.fraUnitColors.ResumeLayout(False)
        Me.fraUnitColors.PerformLayout()
        Me._tabOptions_TabPage1.ResumeLayout(False)
        Me._picOptions_2.ResumeLayout(False)
        Me._picOptions_2.PerformLayout()
        CType(Me.nudPanSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMapZoomLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPanZoomLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFontAutoScaleMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSnapSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGridSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tabOptions_TabPage2.ResumeLayout(False)
        Me._picOptions_1.ResumeLayout(False)
        Me._picOptions_1.PerformLayout()
        CType(Me.cmdAssociateLayout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cbFill As System.Windows.Forms.Button
    Public WithEvents cbLine As System.Windows.Forms.Button
    Public WithEvents cbText As System.Windows.Forms.Button
    Public WithEvents cbGrid As System.Windows.Forms.Button
    Public WithEvents cbPage As System.Windows.Forms.Button
    Public WithEvents _lblColors_0 As System.Windows.Forms.Label
    Public WithEvents _lblColors_1 As System.Windows.Forms.Label
    Public WithEvents _lblColors_2 As System.Windows.Forms.Label
    Public WithEvents _lblColors_3 As System.Windows.Forms.Label
    Public WithEvents _lblColors_4 As System.Windows.Forms.Label
    Public WithEvents fraUnitColors As System.Windows.Forms.GroupBox
    Public WithEvents _picOptions_0 As System.Windows.Forms.Panel
    Public WithEvents _tabOptions_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents chkShowGrid As System.Windows.Forms.CheckBox
    Public WithEvents chkSnapToGrid As System.Windows.Forms.CheckBox
    Public WithEvents chkPromptForUnit As System.Windows.Forms.CheckBox
    Public WithEvents cbMapUnit As System.Windows.Forms.Button
    Public WithEvents txtMapZoomLevel As System.Windows.Forms.NumericUpDown
    Public WithEvents txtPanZoomLevel As System.Windows.Forms.NumericUpDown
    Public WithEvents txtFontAutoScaleMax As System.Windows.Forms.NumericUpDown
    Public WithEvents txtSnapSize As System.Windows.Forms.NumericUpDown
    Public WithEvents txtGridSize As System.Windows.Forms.NumericUpDown
    Public WithEvents lblGridSize As System.Windows.Forms.Label
    Public WithEvents lblSnapSize As System.Windows.Forms.Label
    Public WithEvents lblFontAutoScaleMax As System.Windows.Forms.Label
    Public WithEvents lblPanZoomLevelPercent As System.Windows.Forms.Label
    Public WithEvents lblPanZoomLevel As System.Windows.Forms.Label
    Public WithEvents lblSlower As System.Windows.Forms.Label
    Public WithEvents lblFaster As System.Windows.Forms.Label
    Public WithEvents lblPanInterval As System.Windows.Forms.Label
    Public WithEvents _lblUnits_0 As System.Windows.Forms.Label
    Public WithEvents _lblUnits_1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblMapZoom As System.Windows.Forms.Label
    Public WithEvents lblMapUnit As System.Windows.Forms.Label
    Public WithEvents _picOptions_2 As System.Windows.Forms.Panel
    Public WithEvents _tabOptions_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cmdPassword As System.Windows.Forms.Button
    Public WithEvents chkUsePassword As System.Windows.Forms.CheckBox
    Public WithEvents _cmdAssociateLayout_1 As System.Windows.Forms.Button
    Public WithEvents _cmdAssociateLayout_0 As System.Windows.Forms.Button
    Public WithEvents txtTemplateExtension As System.Windows.Forms.TextBox
    Public WithEvents txtLayoutExtension As System.Windows.Forms.TextBox
    Public WithEvents lblTemplateExtension As System.Windows.Forms.Label
    Public WithEvents lblLayoutExtension As System.Windows.Forms.Label
    Public WithEvents _picOptions_1 As System.Windows.Forms.Panel
    Public WithEvents _tabOptions_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents tabOptions As System.Windows.Forms.TabControl
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdAssociateLayout As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblColors As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblUnits As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents nudPanSpeed As System.Windows.Forms.NumericUpDown
    Public WithEvents picOptions As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
#End Region 
End Class
