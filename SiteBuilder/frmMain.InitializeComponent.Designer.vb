Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrAutoExpand = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoScroll = New System.Windows.Forms.Timer(Me.components)
        Me.fraTemplates = New System.Windows.Forms.GroupBox
        Me.fbFont = New SiteBuilder.FontBrowser
        Me.cbText = New System.Windows.Forms.Button
        Me.cbLine = New System.Windows.Forms.Button
        Me.cbFill = New System.Windows.Forms.Button
        Me.IsiTemplatePreview = New AxBellaRo.AxQuadaTra
        Me.tvwTemplates = New System.Windows.Forms.TreeView
        Me.lblFont = New System.Windows.Forms.Label
        Me._lblColors_2 = New System.Windows.Forms.Label
        Me._lblColors_0 = New System.Windows.Forms.Label
        Me._lblColors_1 = New System.Windows.Forms.Label
        Me.lblTemplatePreview = New System.Windows.Forms.Label
        Me.quadaTra0 = New AxBellaRo.AxQuadaTra
        Me._tbToolBar_0 = New System.Windows.Forms.ToolStrip
        Me.tbtnNew = New System.Windows.Forms.ToolStripButton
        Me.tbtnOpen = New System.Windows.Forms.ToolStripButton
        Me.tbtnSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnPrint = New System.Windows.Forms.ToolStripButton
        Me.tbtnPrintWindow = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnFind = New System.Windows.Forms.ToolStripButton
        Me.tbtnCenterOn = New System.Windows.Forms.ToolStripButton
        Me.tbtnZoomAndCenterOn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnZoomIn = New System.Windows.Forms.ToolStripButton
        Me.tbtnZoomOut = New System.Windows.Forms.ToolStripButton
        Me.tbtnZoomWindow = New System.Windows.Forms.ToolStripButton
        Me.tbtnZoom1To1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnPanUp = New System.Windows.Forms.ToolStripButton
        Me.tbtnPanLeft = New System.Windows.Forms.ToolStripButton
        Me.tbtnPanRight = New System.Windows.Forms.ToolStripButton
        Me.tbtnPanDown = New System.Windows.Forms.ToolStripButton
        Me.sbStatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.sbpZoomlevel = New System.Windows.Forms.StatusBarPanel
        Me._tbToolBar_1 = New System.Windows.Forms.ToolStrip
        Me.tbtnAddUnit = New System.Windows.Forms.ToolStripButton
        Me.tbtnAddUnits = New System.Windows.Forms.ToolStripButton
        Me.tbtnAddFromTemplate = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnSelect = New System.Windows.Forms.ToolStripButton
        Me.tbtnDrawLine = New System.Windows.Forms.ToolStripButton
        Me.tbtnDrawPolygon = New System.Windows.Forms.ToolStripButton
        Me.tbtnDrawPolyline = New System.Windows.Forms.ToolStripButton
        Me.tbtnDrawRectangle = New System.Windows.Forms.ToolStripButton
        Me.tbtnDrawRoundedRectangle = New System.Windows.Forms.ToolStripButton
        Me.tbtnDrawOval = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnBringToFront = New System.Windows.Forms.ToolStripButton
        Me.tbtnSendToBack = New System.Windows.Forms.ToolStripButton
        Me.tbtnMoveForward = New System.Windows.Forms.ToolStripButton
        Me.tbtnMoveBackward = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnAlignLeftToRight = New System.Windows.Forms.ToolStripButton
        Me.tbtnAlignTopToBottom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtnAlignLeft = New System.Windows.Forms.ToolStripButton
        Me.tbtnAlignRight = New System.Windows.Forms.ToolStripButton
        Me.tbtnAlignTop = New System.Windows.Forms.ToolStripButton
        Me.tbtnAlignBottom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.tbtRotate = New System.Windows.Forms.ToolStripButton
        Me.lblColors = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._mnuFileMRU_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileMRU_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuFileMRU_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tbToolStrip = New System.Windows.Forms.ToolStripContainer
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileSaveAsTemplate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileManageTemplates = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileResize = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilePrintWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrintMap = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoomWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewZoom1To1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewToolbar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewStatusBar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddNSidedUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddRangeOfUnits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddFromTemplate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawSelect = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawUnits = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawLines = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawPolygon = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawPolyline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawRectangles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawRoundedRectagle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrawCircles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsFindDuplicates = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsPanning = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsConvertToPanningPath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsClearPanningPath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsEditPanningPath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsTestPanningPath = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsPanningStyle = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsPanningStyleBounce = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsPanningStyleRestart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSettingsSnapToGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsPromptUnitNumber = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSettingsOverrideUnselectable = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpSearchForHelpOn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTemplates = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuTemplatesDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTemplatesRename = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuTemplatesAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.fraTemplates.SuspendLayout()
        CType(Me.IsiTemplatePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.quadaTra0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tbToolBar_0.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpZoomlevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._tbToolBar_1.SuspendLayout()
        CType(Me.lblColors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbToolStrip.TopToolStripPanel.SuspendLayout()
        Me.tbToolStrip.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.mnuTemplates.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrAutoExpand
        '
        Me.tmrAutoExpand.Interval = 1
        '
        'tmrAutoScroll
        '
        Me.tmrAutoScroll.Interval = 1
        '
        'fraTemplates
        '
        Me.fraTemplates.Controls.Add(Me.fbFont)
        Me.fraTemplates.Controls.Add(Me.cbText)
        Me.fraTemplates.Controls.Add(Me.cbLine)
        Me.fraTemplates.Controls.Add(Me.cbFill)
        Me.fraTemplates.Controls.Add(Me.IsiTemplatePreview)
        Me.fraTemplates.Controls.Add(Me.tvwTemplates)
        Me.fraTemplates.Controls.Add(Me.lblFont)
        Me.fraTemplates.Controls.Add(Me._lblColors_2)
        Me.fraTemplates.Controls.Add(Me._lblColors_0)
        Me.fraTemplates.Controls.Add(Me._lblColors_1)
        Me.fraTemplates.Controls.Add(Me.lblTemplatePreview)
        Me.fraTemplates.Dock = System.Windows.Forms.DockStyle.Left
        Me.fraTemplates.Location = New System.Drawing.Point(6, 6)
        Me.fraTemplates.Name = "fraTemplates"
        Me.fraTemplates.Size = New System.Drawing.Size(169, 378)
        Me.fraTemplates.TabIndex = 4
        Me.fraTemplates.TabStop = False
        Me.fraTemplates.Text = "Templates"
        '
        'fbFont
        '
        Me.fbFont.Location = New System.Drawing.Point(8, 356)
        Me.fbFont.Name = "fbFont"
        Me.fbFont.Size = New System.Drawing.Size(89, 25)
        Me.fbFont.TabIndex = 15
        '
        'cbText
        '
        Me.cbText.Location = New System.Drawing.Point(8, 336)
        Me.cbText.Name = "cbText"
        Me.cbText.Size = New System.Drawing.Size(89, 20)
        Me.cbText.TabIndex = 13
        '
        'cbLine
        '
        Me.cbLine.Location = New System.Drawing.Point(8, 316)
        Me.cbLine.Name = "cbLine"
        Me.cbLine.Size = New System.Drawing.Size(89, 20)
        Me.cbLine.TabIndex = 12
        '
        'cbFill
        '
        Me.cbFill.Location = New System.Drawing.Point(8, 296)
        Me.cbFill.Name = "cbFill"
        Me.cbFill.Size = New System.Drawing.Size(89, 20)
        Me.cbFill.TabIndex = 11
        '
        'IsiTemplatePreview
        '
        Me.IsiTemplatePreview.Enabled = True
        Me.IsiTemplatePreview.Location = New System.Drawing.Point(8, 208)
        Me.IsiTemplatePreview.Name = "IsiTemplatePreview"
        Me.IsiTemplatePreview.OcxState = CType(resources.GetObject("IsiTemplatePreview.OcxState"), System.Windows.Forms.AxHost.State)
        Me.IsiTemplatePreview.Size = New System.Drawing.Size(153, 81)
        Me.IsiTemplatePreview.TabIndex = 5
        '
        'tvwTemplates
        '
        Me.tvwTemplates.HotTracking = True
        Me.tvwTemplates.Location = New System.Drawing.Point(8, 16)
        Me.tvwTemplates.Name = "tvwTemplates"
        Me.tvwTemplates.Size = New System.Drawing.Size(153, 173)
        Me.tvwTemplates.TabIndex = 7
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.Location = New System.Drawing.Point(103, 362)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(28, 14)
        Me.lblFont.TabIndex = 14
        Me.lblFont.Text = "Font"
        '
        '_lblColors_2
        '
        Me._lblColors_2.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_2, CType(2, Short))
        Me._lblColors_2.Location = New System.Drawing.Point(103, 340)
        Me._lblColors_2.Name = "_lblColors_2"
        Me._lblColors_2.Size = New System.Drawing.Size(56, 14)
        Me._lblColors_2.TabIndex = 10
        Me._lblColors_2.Text = "Text Color"
        '
        '_lblColors_0
        '
        Me._lblColors_0.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_0, CType(0, Short))
        Me._lblColors_0.Location = New System.Drawing.Point(103, 300)
        Me._lblColors_0.Name = "_lblColors_0"
        Me._lblColors_0.Size = New System.Drawing.Size(47, 14)
        Me._lblColors_0.TabIndex = 9
        Me._lblColors_0.Text = "Fill Color"
        '
        '_lblColors_1
        '
        Me._lblColors_1.AutoSize = True
        Me.lblColors.SetIndex(Me._lblColors_1, CType(1, Short))
        Me._lblColors_1.Location = New System.Drawing.Point(103, 320)
        Me._lblColors_1.Name = "_lblColors_1"
        Me._lblColors_1.Size = New System.Drawing.Size(55, 14)
        Me._lblColors_1.TabIndex = 8
        Me._lblColors_1.Text = "Line Color"
        '
        'lblTemplatePreview
        '
        Me.lblTemplatePreview.AutoSize = True
        Me.lblTemplatePreview.Location = New System.Drawing.Point(6, 192)
        Me.lblTemplatePreview.Name = "lblTemplatePreview"
        Me.lblTemplatePreview.Size = New System.Drawing.Size(68, 14)
        Me.lblTemplatePreview.TabIndex = 6
        Me.lblTemplatePreview.Text = "Preview/Pan"
        '
        'quadaTra0
        '
        Me.quadaTra0.AllowDrop = True
        Me.quadaTra0.Enabled = True
        Me.quadaTra0.Location = New System.Drawing.Point(181, 6)
        Me.quadaTra0.Name = "quadaTra0"
        Me.quadaTra0.OcxState = CType(resources.GetObject("quadaTra0.OcxState"), System.Windows.Forms.AxHost.State)
        Me.quadaTra0.Size = New System.Drawing.Size(407, 378)
        Me.quadaTra0.TabIndex = 2
        '
        '_tbToolBar_0
        '
        Me._tbToolBar_0.Dock = System.Windows.Forms.DockStyle.Top
        Me._tbToolBar_0.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnNew, Me.tbtnOpen, Me.tbtnSave, Me.ToolStripSeparator14, Me.tbtnPrint, Me.tbtnPrintWindow, Me.ToolStripSeparator15, Me.tbtnFind, Me.tbtnCenterOn, Me.tbtnZoomAndCenterOn, Me.ToolStripSeparator16, Me.tbtnDelete, Me.ToolStripSeparator17, Me.tbtnZoomIn, Me.tbtnZoomOut, Me.tbtnZoomWindow, Me.tbtnZoom1To1, Me.ToolStripSeparator18, Me.tbtnPanUp, Me.tbtnPanLeft, Me.tbtnPanRight, Me.tbtnPanDown})
        Me._tbToolBar_0.Location = New System.Drawing.Point(3, 24)
        Me._tbToolBar_0.Name = "_tbToolBar_0"
        Me._tbToolBar_0.Size = New System.Drawing.Size(433, 25)
        Me._tbToolBar_0.TabIndex = 0
        '
        'tbtnNew
        '
        Me.tbtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnNew.Image = CType(resources.GetObject("tbtnNew.Image"), System.Drawing.Image)
        Me.tbtnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnNew.Name = "tbtnNew"
        Me.tbtnNew.Size = New System.Drawing.Size(23, 22)
        Me.tbtnNew.Text = "&New"
        '
        'tbtnOpen
        '
        Me.tbtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnOpen.Image = CType(resources.GetObject("tbtnOpen.Image"), System.Drawing.Image)
        Me.tbtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnOpen.Name = "tbtnOpen"
        Me.tbtnOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbtnOpen.Text = "&Open"
        '
        'tbtnSave
        '
        Me.tbtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSave.Image = CType(resources.GetObject("tbtnSave.Image"), System.Drawing.Image)
        Me.tbtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnSave.Name = "tbtnSave"
        Me.tbtnSave.Size = New System.Drawing.Size(23, 22)
        Me.tbtnSave.Text = "&Save"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnPrint
        '
        Me.tbtnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPrint.Image = CType(resources.GetObject("tbtnPrint.Image"), System.Drawing.Image)
        Me.tbtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPrint.Name = "tbtnPrint"
        Me.tbtnPrint.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPrint.Text = "&Print"
        '
        'tbtnPrintWindow
        '
        Me.tbtnPrintWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPrintWindow.Image = My.Resources.Resources.PrintWindow
        Me.tbtnPrintWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPrintWindow.Name = "tbtnPrintWindow"
        Me.tbtnPrintWindow.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPrintWindow.Text = "ToolStripButton1"
        Me.tbtnPrintWindow.ToolTipText = "Print Window"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnFind
        '
        Me.tbtnFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnFind.Image = My.Resources.Resources.findunit
        Me.tbtnFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnFind.Name = "tbtnFind"
        Me.tbtnFind.Size = New System.Drawing.Size(23, 22)
        Me.tbtnFind.Text = "ToolStripButton1"
        Me.tbtnFind.ToolTipText = "Find a Unit"
        '
        'tbtnCenterOn
        '
        Me.tbtnCenterOn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnCenterOn.Image = My.Resources.Resources.centeronunit
        Me.tbtnCenterOn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnCenterOn.Name = "tbtnCenterOn"
        Me.tbtnCenterOn.Size = New System.Drawing.Size(23, 22)
        Me.tbtnCenterOn.Text = "ToolStripButton1"
        Me.tbtnCenterOn.ToolTipText = "Center on a Unit"
        '
        'tbtnZoomAndCenterOn
        '
        Me.tbtnZoomAndCenterOn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnZoomAndCenterOn.Image = My.Resources.Resources.zoomcenteronunit
        Me.tbtnZoomAndCenterOn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnZoomAndCenterOn.Name = "tbtnZoomAndCenterOn"
        Me.tbtnZoomAndCenterOn.Size = New System.Drawing.Size(23, 22)
        Me.tbtnZoomAndCenterOn.Text = "ToolStripButton1"
        Me.tbtnZoomAndCenterOn.ToolTipText = "Zoom and Center on a Unit"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnDelete
        '
        Me.tbtnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDelete.Image = My.Resources.Resources.DeleteIcon
        Me.tbtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDelete.Name = "tbtnDelete"
        Me.tbtnDelete.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDelete.Text = "ToolStripButton1"
        Me.tbtnDelete.ToolTipText = "Delete"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnZoomIn
        '
        Me.tbtnZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnZoomIn.Image = My.Resources.Resources.zoomin
        Me.tbtnZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnZoomIn.Name = "tbtnZoomIn"
        Me.tbtnZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.tbtnZoomIn.Text = "ToolStripButton1"
        Me.tbtnZoomIn.ToolTipText = "Zoom In"
        '
        'tbtnZoomOut
        '
        Me.tbtnZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnZoomOut.Image = My.Resources.Resources.zoomout
        Me.tbtnZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnZoomOut.Name = "tbtnZoomOut"
        Me.tbtnZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.tbtnZoomOut.Text = "ToolStripButton1"
        Me.tbtnZoomOut.ToolTipText = "Zoom Out"
        '
        'tbtnZoomWindow
        '
        Me.tbtnZoomWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnZoomWindow.Image = My.Resources.Resources.zoomwindow
        Me.tbtnZoomWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnZoomWindow.Name = "tbtnZoomWindow"
        Me.tbtnZoomWindow.Size = New System.Drawing.Size(23, 22)
        Me.tbtnZoomWindow.Text = "ToolStripButton1"
        Me.tbtnZoomWindow.ToolTipText = "Zoom Window"
        '
        'tbtnZoom1To1
        '
        Me.tbtnZoom1To1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnZoom1To1.Image = My.Resources.Resources.zoom1_1
        Me.tbtnZoom1To1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnZoom1To1.Name = "tbtnZoom1To1"
        Me.tbtnZoom1To1.Size = New System.Drawing.Size(23, 22)
        Me.tbtnZoom1To1.Text = "ToolStripButton1"
        Me.tbtnZoom1To1.ToolTipText = "Zoom 1:1"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnPanUp
        '
        Me.tbtnPanUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPanUp.Image = My.Resources.Resources.panup
        Me.tbtnPanUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPanUp.Name = "tbtnPanUp"
        Me.tbtnPanUp.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPanUp.Text = "ToolStripButton1"
        Me.tbtnPanUp.ToolTipText = "Pan Up"
        '
        'tbtnPanLeft
        '
        Me.tbtnPanLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPanLeft.Image = My.Resources.Resources.panleft
        Me.tbtnPanLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPanLeft.Name = "tbtnPanLeft"
        Me.tbtnPanLeft.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPanLeft.Text = "ToolStripButton1"
        Me.tbtnPanLeft.ToolTipText = "Pan Left"
        '
        'tbtnPanRight
        '
        Me.tbtnPanRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPanRight.Image = My.Resources.Resources.panright
        Me.tbtnPanRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPanRight.Name = "tbtnPanRight"
        Me.tbtnPanRight.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPanRight.Text = "ToolStripButton1"
        Me.tbtnPanRight.ToolTipText = "Pan Right"
        '
        'tbtnPanDown
        '
        Me.tbtnPanDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnPanDown.Image = My.Resources.Resources.pandown
        Me.tbtnPanDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnPanDown.Name = "tbtnPanDown"
        Me.tbtnPanDown.Size = New System.Drawing.Size(23, 22)
        Me.tbtnPanDown.Text = "ToolStripButton1"
        Me.tbtnPanDown.ToolTipText = "Pan Down"
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 466)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.sbpZoomlevel})
        Me.sbStatusBar.ShowPanels = True
        Me.sbStatusBar.Size = New System.Drawing.Size(597, 18)
        Me.sbStatusBar.TabIndex = 3
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 480
        '
        'sbpZoomlevel
        '
        Me.sbpZoomlevel.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.sbpZoomlevel.MinWidth = 100
        Me.sbpZoomlevel.Name = "sbpZoomlevel"
        Me.sbpZoomlevel.Text = "%"
        '
        '_tbToolBar_1
        '
        Me._tbToolBar_1.Dock = System.Windows.Forms.DockStyle.Top
        Me._tbToolBar_1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbtnAddUnit, Me.tbtnAddUnits, Me.tbtnAddFromTemplate, Me.ToolStripSeparator19, Me.tbtnSelect, Me.tbtnDrawLine, Me.tbtnDrawPolygon, Me.tbtnDrawPolyline, Me.tbtnDrawRectangle, Me.tbtnDrawRoundedRectangle, Me.tbtnDrawOval, Me.ToolStripSeparator20, Me.tbtnBringToFront, Me.tbtnSendToBack, Me.tbtnMoveForward, Me.tbtnMoveBackward, Me.ToolStripSeparator21, Me.tbtnAlignLeftToRight, Me.tbtnAlignTopToBottom, Me.ToolStripSeparator22, Me.tbtnAlignLeft, Me.tbtnAlignRight, Me.tbtnAlignTop, Me.tbtnAlignBottom, Me.ToolStripSeparator23, Me.tbtRotate})
        Me._tbToolBar_1.Location = New System.Drawing.Point(3, 49)
        Me._tbToolBar_1.Name = "_tbToolBar_1"
        Me._tbToolBar_1.Size = New System.Drawing.Size(525, 25)
        Me._tbToolBar_1.TabIndex = 1
        '
        'tbtnAddUnit
        '
        Me.tbtnAddUnit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAddUnit.Image = My.Resources.Resources.AddUnit
        Me.tbtnAddUnit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAddUnit.Name = "tbtnAddUnit"
        Me.tbtnAddUnit.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAddUnit.Text = "ToolStripButton1"
        Me.tbtnAddUnit.ToolTipText = "Add a Unit"
        '
        'tbtnAddUnits
        '
        Me.tbtnAddUnits.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAddUnits.Image = My.Resources.Resources.AddUnits
        Me.tbtnAddUnits.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAddUnits.Name = "tbtnAddUnits"
        Me.tbtnAddUnits.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAddUnits.Text = "ToolStripButton1"
        Me.tbtnAddUnits.ToolTipText = "Add Range of Units"
        '
        'tbtnAddFromTemplate
        '
        Me.tbtnAddFromTemplate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAddFromTemplate.Image = My.Resources.Resources.AddFromTemplate
        Me.tbtnAddFromTemplate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAddFromTemplate.Name = "tbtnAddFromTemplate"
        Me.tbtnAddFromTemplate.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAddFromTemplate.Text = "ToolStripButton1"
        Me.tbtnAddFromTemplate.ToolTipText = "Add from Template"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnSelect
        '
        Me.tbtnSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSelect.Image = My.Resources.Resources.PointerIcon
        Me.tbtnSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnSelect.Name = "tbtnSelect"
        Me.tbtnSelect.Size = New System.Drawing.Size(23, 22)
        Me.tbtnSelect.Text = "ToolStripButton1"
        Me.tbtnSelect.ToolTipText = "Selection Tool"
        '
        'tbtnDrawLine
        '
        Me.tbtnDrawLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDrawLine.Image = My.Resources.Resources.LineTool
        Me.tbtnDrawLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDrawLine.Name = "tbtnDrawLine"
        Me.tbtnDrawLine.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDrawLine.Text = "ToolStripButton1"
        Me.tbtnDrawLine.ToolTipText = "Draw a Line"
        '
        'tbtnDrawPolygon
        '
        Me.tbtnDrawPolygon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDrawPolygon.Image = My.Resources.Resources.PolygonTool
        Me.tbtnDrawPolygon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDrawPolygon.Name = "tbtnDrawPolygon"
        Me.tbtnDrawPolygon.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDrawPolygon.Text = "ToolStripButton1"
        Me.tbtnDrawPolygon.ToolTipText = "Draw a Polygon"
        '
        'tbtnDrawPolyline
        '
        Me.tbtnDrawPolyline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDrawPolyline.Image = My.Resources.Resources.PolyLineTool
        Me.tbtnDrawPolyline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDrawPolyline.Name = "tbtnDrawPolyline"
        Me.tbtnDrawPolyline.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDrawPolyline.Text = "ToolStripButton1"
        Me.tbtnDrawPolyline.ToolTipText = "Draw a Polyline"
        '
        'tbtnDrawRectangle
        '
        Me.tbtnDrawRectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDrawRectangle.Image = My.Resources.Resources.RectTool
        Me.tbtnDrawRectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDrawRectangle.Name = "tbtnDrawRectangle"
        Me.tbtnDrawRectangle.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDrawRectangle.Text = "ToolStripButton1"
        Me.tbtnDrawRectangle.ToolTipText = "Draw a Rectangle"
        '
        'tbtnDrawRoundedRectangle
        '
        Me.tbtnDrawRoundedRectangle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDrawRoundedRectangle.Image = My.Resources.Resources.RectRoundIcon
        Me.tbtnDrawRoundedRectangle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDrawRoundedRectangle.Name = "tbtnDrawRoundedRectangle"
        Me.tbtnDrawRoundedRectangle.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDrawRoundedRectangle.Text = "ToolStripButton1"
        Me.tbtnDrawRoundedRectangle.ToolTipText = "Draw a Rounded Rectangle"
        '
        'tbtnDrawOval
        '
        Me.tbtnDrawOval.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnDrawOval.Image = My.Resources.Resources.CircleTool
        Me.tbtnDrawOval.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnDrawOval.Name = "tbtnDrawOval"
        Me.tbtnDrawOval.Size = New System.Drawing.Size(23, 22)
        Me.tbtnDrawOval.Text = "ToolStripButton1"
        Me.tbtnDrawOval.ToolTipText = "Draw an Oval"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnBringToFront
        '
        Me.tbtnBringToFront.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnBringToFront.Image = My.Resources.Resources.BringToFront16
        Me.tbtnBringToFront.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnBringToFront.Name = "tbtnBringToFront"
        Me.tbtnBringToFront.Size = New System.Drawing.Size(23, 22)
        Me.tbtnBringToFront.Text = "ToolStripButton1"
        Me.tbtnBringToFront.ToolTipText = "Bring to Front"
        '
        'tbtnSendToBack
        '
        Me.tbtnSendToBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnSendToBack.Image = My.Resources.Resources.SendToBack16
        Me.tbtnSendToBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnSendToBack.Name = "tbtnSendToBack"
        Me.tbtnSendToBack.Size = New System.Drawing.Size(23, 22)
        Me.tbtnSendToBack.Text = "ToolStripButton1"
        Me.tbtnSendToBack.ToolTipText = "Send to Back"
        '
        'tbtnMoveForward
        '
        Me.tbtnMoveForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnMoveForward.Image = My.Resources.Resources.BringForward16
        Me.tbtnMoveForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnMoveForward.Name = "tbtnMoveForward"
        Me.tbtnMoveForward.Size = New System.Drawing.Size(23, 22)
        Me.tbtnMoveForward.Text = "ToolStripButton1"
        Me.tbtnMoveForward.ToolTipText = "Move Forward"
        '
        'tbtnMoveBackward
        '
        Me.tbtnMoveBackward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnMoveBackward.Image = My.Resources.Resources.SendBackward16
        Me.tbtnMoveBackward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnMoveBackward.Name = "tbtnMoveBackward"
        Me.tbtnMoveBackward.Size = New System.Drawing.Size(23, 22)
        Me.tbtnMoveBackward.Text = "ToolStripButton1"
        Me.tbtnMoveBackward.ToolTipText = "Move Backward"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnAlignLeftToRight
        '
        Me.tbtnAlignLeftToRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAlignLeftToRight.Image = My.Resources.Resources.AlignLeftRight
        Me.tbtnAlignLeftToRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAlignLeftToRight.Name = "tbtnAlignLeftToRight"
        Me.tbtnAlignLeftToRight.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAlignLeftToRight.Text = "ToolStripButton1"
        Me.tbtnAlignLeftToRight.ToolTipText = "Align Left to Right"
        '
        'tbtnAlignTopToBottom
        '
        Me.tbtnAlignTopToBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAlignTopToBottom.Image = My.Resources.Resources.AlignTopBottom
        Me.tbtnAlignTopToBottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAlignTopToBottom.Name = "tbtnAlignTopToBottom"
        Me.tbtnAlignTopToBottom.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAlignTopToBottom.Text = "ToolStripButton1"
        Me.tbtnAlignTopToBottom.ToolTipText = "Align Top to Bottom"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 25)
        '
        'tbtnAlignLeft
        '
        Me.tbtnAlignLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAlignLeft.Image = My.Resources.Resources.AlignLeft
        Me.tbtnAlignLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAlignLeft.Name = "tbtnAlignLeft"
        Me.tbtnAlignLeft.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAlignLeft.Text = "ToolStripButton1"
        Me.tbtnAlignLeft.ToolTipText = "Align the left side of the selected Units"
        '
        'tbtnAlignRight
        '
        Me.tbtnAlignRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAlignRight.Image = My.Resources.Resources.AlignRight
        Me.tbtnAlignRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAlignRight.Name = "tbtnAlignRight"
        Me.tbtnAlignRight.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAlignRight.Text = "ToolStripButton1"
        Me.tbtnAlignRight.ToolTipText = "Align the right side of the selected Units"
        '
        'tbtnAlignTop
        '
        Me.tbtnAlignTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAlignTop.Image = My.Resources.Resources.AlignTop
        Me.tbtnAlignTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAlignTop.Name = "tbtnAlignTop"
        Me.tbtnAlignTop.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAlignTop.Text = "ToolStripButton1"
        Me.tbtnAlignTop.ToolTipText = "Align the top side of the selected Units"
        '
        'tbtnAlignBottom
        '
        Me.tbtnAlignBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtnAlignBottom.Image = My.Resources.Resources.AlignBottom
        Me.tbtnAlignBottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtnAlignBottom.Name = "tbtnAlignBottom"
        Me.tbtnAlignBottom.Size = New System.Drawing.Size(23, 22)
        Me.tbtnAlignBottom.Text = "ToolStripButton1"
        Me.tbtnAlignBottom.ToolTipText = "Align the bottom side of the selected Units"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 25)
        '
        'tbtRotate
        '
        Me.tbtRotate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbtRotate.Image = My.Resources.Resources.RotateTool
        Me.tbtRotate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbtRotate.Name = "tbtRotate"
        Me.tbtRotate.Size = New System.Drawing.Size(23, 22)
        Me.tbtRotate.Text = "ToolStripButton1"
        Me.tbtRotate.ToolTipText = "Rotate Selected Object(s)"
        '
        '_mnuFileMRU_1
        '
        Me._mnuFileMRU_1.Name = "_mnuFileMRU_1"
        Me._mnuFileMRU_1.Size = New System.Drawing.Size(198, 22)
        '
        '_mnuFileMRU_2
        '
        Me._mnuFileMRU_2.Name = "_mnuFileMRU_2"
        Me._mnuFileMRU_2.Size = New System.Drawing.Size(198, 22)
        '
        '_mnuFileMRU_3
        '
        Me._mnuFileMRU_3.Name = "_mnuFileMRU_3"
        Me._mnuFileMRU_3.Size = New System.Drawing.Size(198, 22)
        '
        'tbToolStrip
        '
        '
        'tbToolStrip.ContentPanel
        '
        Me.tbToolStrip.ContentPanel.Size = New System.Drawing.Size(597, 2)
        Me.tbToolStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.tbToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.tbToolStrip.Name = "tbToolStrip"
        Me.tbToolStrip.Size = New System.Drawing.Size(597, 76)
        Me.tbToolStrip.TabIndex = 5
        '
        'MainMenu1
        '
        Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuAdd, Me.mnuDraw, Me.mnuSettings, Me.mnuHelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(597, 24)
        Me.MainMenu1.TabIndex = 0
        Me.MainMenu1.Text = "MainMenu1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.ToolStripSeparator1, Me.mnuFileSave, Me.mnuFileSaveAs, Me.mnuFileSaveAsTemplate, Me.mnuFileManageTemplates, Me.ToolStripSeparator2, Me.mnuFileResize, Me.ToolStripSeparator3, Me.mnuFilePrint, Me.mnuFilePrintWindow, Me.ToolStripSeparator4, Me.mnuFilePrintMap, Me.ToolStripSeparator5, Me._mnuFileMRU_1, Me._mnuFileMRU_2, Me._mnuFileMRU_3, Me.ToolStripSeparator6, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileNew.Text = "&New"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileOpen.Text = "&Open..."
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileClose.Text = "&Close"
        Me.mnuFileClose.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(195, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = CType(resources.GetObject("mnuFileSave.Image"), System.Drawing.Image)
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileSave.Text = "&Save"
        '
        'mnuFileSaveAs
        '
        Me.mnuFileSaveAs.Name = "mnuFileSaveAs"
        Me.mnuFileSaveAs.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileSaveAs.Text = "Save &As..."
        '
        'mnuFileSaveAsTemplate
        '
        Me.mnuFileSaveAsTemplate.Name = "mnuFileSaveAsTemplate"
        Me.mnuFileSaveAsTemplate.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileSaveAsTemplate.Text = "Save As &Template..."
        '
        'mnuFileManageTemplates
        '
        Me.mnuFileManageTemplates.Name = "mnuFileManageTemplates"
        Me.mnuFileManageTemplates.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileManageTemplates.Text = "Mana&ge Templates..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(195, 6)
        '
        'mnuFileResize
        '
        Me.mnuFileResize.Name = "mnuFileResize"
        Me.mnuFileResize.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileResize.Text = "&Resize Page to Drawing"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(195, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = CType(resources.GetObject("mnuFilePrint.Image"), System.Drawing.Image)
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.Size = New System.Drawing.Size(198, 22)
        Me.mnuFilePrint.Text = "&Print..."
        '
        'mnuFilePrintWindow
        '
        Me.mnuFilePrintWindow.Image = My.Resources.Resources.PrintWindow
        Me.mnuFilePrintWindow.Name = "mnuFilePrintWindow"
        Me.mnuFilePrintWindow.Size = New System.Drawing.Size(198, 22)
        Me.mnuFilePrintWindow.Text = "Print &Window"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        '
        'mnuFilePrintMap
        '
        Me.mnuFilePrintMap.Name = "mnuFilePrintMap"
        Me.mnuFilePrintMap.Size = New System.Drawing.Size(198, 22)
        Me.mnuFilePrintMap.Text = "Print &Map..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(195, 6)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(195, 6)
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Image = My.Resources.Resources.exit16
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Size = New System.Drawing.Size(198, 22)
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditUndo, Me.ToolStripSeparator13, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste})
        Me.mnuEdit.Enabled = False
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(37, 20)
        Me.mnuEdit.Text = "&Edit"
        Me.mnuEdit.Visible = False
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Image = My.Resources.Resources.Undo16
        Me.mnuEditUndo.Name = "mnuEditUndo"
        Me.mnuEditUndo.Size = New System.Drawing.Size(112, 22)
        Me.mnuEditUndo.Text = "&Undo"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(109, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.Size = New System.Drawing.Size(112, 22)
        Me.mnuEditCut.Text = "Cu&t"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.Size = New System.Drawing.Size(112, 22)
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.Size = New System.Drawing.Size(112, 22)
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewZoomIn, Me.mnuViewZoomOut, Me.mnuViewZoomWindow, Me.mnuViewZoom1To1, Me.ToolStripSeparator7, Me.mnuViewProperties, Me.ToolStripSeparator8, Me.mnuViewToolbar, Me.mnuViewStatusBar, Me.ToolStripSeparator9, Me.mnuViewRefresh, Me.mnuViewOptions})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(41, 20)
        Me.mnuView.Text = "&View"
        '
        'mnuViewZoomIn
        '
        Me.mnuViewZoomIn.Image = My.Resources.Resources.zoomin
        Me.mnuViewZoomIn.Name = "mnuViewZoomIn"
        Me.mnuViewZoomIn.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewZoomIn.Text = "Zoom &In"
        '
        'mnuViewZoomOut
        '
        Me.mnuViewZoomOut.Image = My.Resources.Resources.zoomout
        Me.mnuViewZoomOut.Name = "mnuViewZoomOut"
        Me.mnuViewZoomOut.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewZoomOut.Text = "Zoom &Out"
        '
        'mnuViewZoomWindow
        '
        Me.mnuViewZoomWindow.Image = My.Resources.Resources.zoomwindow
        Me.mnuViewZoomWindow.Name = "mnuViewZoomWindow"
        Me.mnuViewZoomWindow.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewZoomWindow.Text = "Zoom &Window"
        '
        'mnuViewZoom1To1
        '
        Me.mnuViewZoom1To1.Image = My.Resources.Resources.zoom1_1
        Me.mnuViewZoom1To1.Name = "mnuViewZoom1To1"
        Me.mnuViewZoom1To1.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewZoom1To1.Text = "Zoom &1:1"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(149, 6)
        '
        'mnuViewProperties
        '
        Me.mnuViewProperties.Name = "mnuViewProperties"
        Me.mnuViewProperties.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewProperties.Text = "&Properties"
        Me.mnuViewProperties.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(149, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'mnuViewToolbar
        '
        Me.mnuViewToolbar.Checked = True
        Me.mnuViewToolbar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewToolbar.Name = "mnuViewToolbar"
        Me.mnuViewToolbar.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewToolbar.Text = "&Toolbar"
        '
        'mnuViewStatusBar
        '
        Me.mnuViewStatusBar.Checked = True
        Me.mnuViewStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewStatusBar.Name = "mnuViewStatusBar"
        Me.mnuViewStatusBar.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewStatusBar.Text = "Status &Bar"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(149, 6)
        '
        'mnuViewRefresh
        '
        Me.mnuViewRefresh.Enabled = False
        Me.mnuViewRefresh.Name = "mnuViewRefresh"
        Me.mnuViewRefresh.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewRefresh.Text = "&Refresh"
        Me.mnuViewRefresh.Visible = False
        '
        'mnuViewOptions
        '
        Me.mnuViewOptions.Name = "mnuViewOptions"
        Me.mnuViewOptions.Size = New System.Drawing.Size(152, 22)
        Me.mnuViewOptions.Text = "&Options..."
        '
        'mnuAdd
        '
        Me.mnuAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddUnit, Me.mnuAddNSidedUnit, Me.mnuAddRangeOfUnits, Me.mnuAddText, Me.ToolStripSeparator10, Me.mnuAddFromTemplate})
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.Size = New System.Drawing.Size(38, 20)
        Me.mnuAdd.Text = "&Add"
        '
        'mnuAddUnit
        '
        Me.mnuAddUnit.Image = My.Resources.Resources.AddUnit
        Me.mnuAddUnit.Name = "mnuAddUnit"
        Me.mnuAddUnit.Size = New System.Drawing.Size(168, 22)
        Me.mnuAddUnit.Text = "&Unit"
        '
        'mnuAddNSidedUnit
        '
        Me.mnuAddNSidedUnit.Name = "mnuAddNSidedUnit"
        Me.mnuAddNSidedUnit.Size = New System.Drawing.Size(168, 22)
        Me.mnuAddNSidedUnit.Text = "&Non-Square Unit"
        Me.mnuAddNSidedUnit.Visible = False
        '
        'mnuAddRangeOfUnits
        '
        Me.mnuAddRangeOfUnits.Image = My.Resources.Resources.AddUnits
        Me.mnuAddRangeOfUnits.Name = "mnuAddRangeOfUnits"
        Me.mnuAddRangeOfUnits.Size = New System.Drawing.Size(168, 22)
        Me.mnuAddRangeOfUnits.Text = "Ran&ge of Units"
        '
        'mnuAddText
        '
        Me.mnuAddText.Name = "mnuAddText"
        Me.mnuAddText.Size = New System.Drawing.Size(168, 22)
        Me.mnuAddText.Text = "Te&xt"
        Me.mnuAddText.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(165, 6)
        '
        'mnuAddFromTemplate
        '
        Me.mnuAddFromTemplate.Image = My.Resources.Resources.AddFromTemplate
        Me.mnuAddFromTemplate.Name = "mnuAddFromTemplate"
        Me.mnuAddFromTemplate.Size = New System.Drawing.Size(168, 22)
        Me.mnuAddFromTemplate.Text = "From &Template..."
        '
        'mnuDraw
        '
        Me.mnuDraw.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDrawSelect, Me.mnuDrawUnits, Me.mnuDrawLines, Me.mnuDrawPolygon, Me.mnuDrawPolyline, Me.mnuDrawRectangles, Me.mnuDrawRoundedRectagle, Me.mnuDrawCircles})
        Me.mnuDraw.Name = "mnuDraw"
        Me.mnuDraw.Size = New System.Drawing.Size(44, 20)
        Me.mnuDraw.Text = "&Draw"
        '
        'mnuDrawSelect
        '
        Me.mnuDrawSelect.Image = My.Resources.Resources.PointerIcon
        Me.mnuDrawSelect.Name = "mnuDrawSelect"
        Me.mnuDrawSelect.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawSelect.Text = "&Select Tool"
        '
        'mnuDrawUnits
        '
        Me.mnuDrawUnits.Image = My.Resources.Resources.AddUnit
        Me.mnuDrawUnits.Name = "mnuDrawUnits"
        Me.mnuDrawUnits.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawUnits.Text = "&Units"
        Me.mnuDrawUnits.Visible = False
        '
        'mnuDrawLines
        '
        Me.mnuDrawLines.Image = My.Resources.Resources.LineTool
        Me.mnuDrawLines.Name = "mnuDrawLines"
        Me.mnuDrawLines.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawLines.Text = "&Lines"
        '
        'mnuDrawPolygon
        '
        Me.mnuDrawPolygon.Image = My.Resources.Resources.PolygonTool
        Me.mnuDrawPolygon.Name = "mnuDrawPolygon"
        Me.mnuDrawPolygon.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawPolygon.Text = "&Polygon"
        '
        'mnuDrawPolyline
        '
        Me.mnuDrawPolyline.Image = My.Resources.Resources.PolyLineTool
        Me.mnuDrawPolyline.Name = "mnuDrawPolyline"
        Me.mnuDrawPolyline.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawPolyline.Text = "Pol&yline"
        '
        'mnuDrawRectangles
        '
        Me.mnuDrawRectangles.Image = My.Resources.Resources.RectTool
        Me.mnuDrawRectangles.Name = "mnuDrawRectangles"
        Me.mnuDrawRectangles.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawRectangles.Text = "&Rectangles"
        '
        'mnuDrawRoundedRectagle
        '
        Me.mnuDrawRoundedRectagle.Image = My.Resources.Resources.RectRoundIcon
        Me.mnuDrawRoundedRectagle.Name = "mnuDrawRoundedRectagle"
        Me.mnuDrawRoundedRectagle.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawRoundedRectagle.Text = "R&ounded Rectangle"
        '
        'mnuDrawCircles
        '
        Me.mnuDrawCircles.Image = My.Resources.Resources.CircleTool
        Me.mnuDrawCircles.Name = "mnuDrawCircles"
        Me.mnuDrawCircles.Size = New System.Drawing.Size(179, 22)
        Me.mnuDrawCircles.Text = "&Circles or Ovals"
        '
        'mnuSettings
        '
        Me.mnuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsFindDuplicates, Me.mnuSettingsPanning, Me.ToolStripSeparator11, Me.mnuSettingsSnapToGrid, Me.mnuSettingsPromptUnitNumber, Me.mnuSettingsOverrideUnselectable})
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(58, 20)
        Me.mnuSettings.Text = "&Settings"
        '
        'mnuSettingsFindDuplicates
        '
        Me.mnuSettingsFindDuplicates.Name = "mnuSettingsFindDuplicates"
        Me.mnuSettingsFindDuplicates.Size = New System.Drawing.Size(198, 22)
        Me.mnuSettingsFindDuplicates.Text = "&Find Duplicates..."
        '
        'mnuSettingsPanning
        '
        Me.mnuSettingsPanning.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsConvertToPanningPath, Me.mnuSettingsClearPanningPath, Me.mnuSettingsEditPanningPath, Me.mnuSettingsTestPanningPath, Me.mnuSettingsPanningStyle})
        Me.mnuSettingsPanning.Name = "mnuSettingsPanning"
        Me.mnuSettingsPanning.Size = New System.Drawing.Size(198, 22)
        Me.mnuSettingsPanning.Text = "&Panning"
        '
        'mnuSettingsConvertToPanningPath
        '
        Me.mnuSettingsConvertToPanningPath.Name = "mnuSettingsConvertToPanningPath"
        Me.mnuSettingsConvertToPanningPath.Size = New System.Drawing.Size(203, 22)
        Me.mnuSettingsConvertToPanningPath.Text = "&Convert to Panning Path"
        '
        'mnuSettingsClearPanningPath
        '
        Me.mnuSettingsClearPanningPath.Name = "mnuSettingsClearPanningPath"
        Me.mnuSettingsClearPanningPath.Size = New System.Drawing.Size(203, 22)
        Me.mnuSettingsClearPanningPath.Text = "Clear &Panning Path"
        '
        'mnuSettingsEditPanningPath
        '
        Me.mnuSettingsEditPanningPath.Name = "mnuSettingsEditPanningPath"
        Me.mnuSettingsEditPanningPath.Size = New System.Drawing.Size(203, 22)
        Me.mnuSettingsEditPanningPath.Text = "&Edit Panning Path"
        '
        'mnuSettingsTestPanningPath
        '
        Me.mnuSettingsTestPanningPath.Name = "mnuSettingsTestPanningPath"
        Me.mnuSettingsTestPanningPath.Size = New System.Drawing.Size(203, 22)
        Me.mnuSettingsTestPanningPath.Text = "&Test Panning Path"
        '
        'mnuSettingsPanningStyle
        '
        Me.mnuSettingsPanningStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettingsPanningStyleBounce, Me.mnuSettingsPanningStyleRestart})
        Me.mnuSettingsPanningStyle.Name = "mnuSettingsPanningStyle"
        Me.mnuSettingsPanningStyle.Size = New System.Drawing.Size(203, 22)
        Me.mnuSettingsPanningStyle.Text = "Panning &Style"
        '
        'mnuSettingsPanningStyleBounce
        '
        Me.mnuSettingsPanningStyleBounce.Name = "mnuSettingsPanningStyleBounce"
        Me.mnuSettingsPanningStyleBounce.Size = New System.Drawing.Size(121, 22)
        Me.mnuSettingsPanningStyleBounce.Text = "&Bounce"
        '
        'mnuSettingsPanningStyleRestart
        '
        Me.mnuSettingsPanningStyleRestart.Name = "mnuSettingsPanningStyleRestart"
        Me.mnuSettingsPanningStyleRestart.Size = New System.Drawing.Size(121, 22)
        Me.mnuSettingsPanningStyleRestart.Text = "&Restart"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(195, 6)
        '
        'mnuSettingsSnapToGrid
        '
        Me.mnuSettingsSnapToGrid.Name = "mnuSettingsSnapToGrid"
        Me.mnuSettingsSnapToGrid.Size = New System.Drawing.Size(198, 22)
        Me.mnuSettingsSnapToGrid.Text = "Snap to &Grid"
        '
        'mnuSettingsPromptUnitNumber
        '
        Me.mnuSettingsPromptUnitNumber.Name = "mnuSettingsPromptUnitNumber"
        Me.mnuSettingsPromptUnitNumber.Size = New System.Drawing.Size(198, 22)
        Me.mnuSettingsPromptUnitNumber.Text = "Prompt for Unit &Number"
        '
        'mnuSettingsOverrideUnselectable
        '
        Me.mnuSettingsOverrideUnselectable.Name = "mnuSettingsOverrideUnselectable"
        Me.mnuSettingsOverrideUnselectable.Size = New System.Drawing.Size(198, 22)
        Me.mnuSettingsOverrideUnselectable.Text = "&Override Unselectable"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents, Me.mnuHelpSearchForHelpOn, Me.ToolStripSeparator12, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(40, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Size = New System.Drawing.Size(190, 22)
        Me.mnuHelpContents.Text = "&Contents and Index"
        '
        'mnuHelpSearchForHelpOn
        '
        Me.mnuHelpSearchForHelpOn.Name = "mnuHelpSearchForHelpOn"
        Me.mnuHelpSearchForHelpOn.Size = New System.Drawing.Size(190, 22)
        Me.mnuHelpSearchForHelpOn.Text = "&Search For Help On..."
        Me.mnuHelpSearchForHelpOn.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(187, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(190, 22)
        Me.mnuHelpAbout.Text = "&About "
        '
        'mnuTemplates
        '
        Me.mnuTemplates.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuTemplatesDelete, Me.cmnuTemplatesRename, Me.cmnuTemplatesAdd})
        Me.mnuTemplates.Name = "mnuTemplates"
        Me.mnuTemplates.Size = New System.Drawing.Size(154, 70)
        Me.mnuTemplates.Text = "&Templates"
        '
        'cmnuTemplatesDelete
        '
        Me.cmnuTemplatesDelete.Name = "cmnuTemplatesDelete"
        Me.cmnuTemplatesDelete.Size = New System.Drawing.Size(153, 22)
        Me.cmnuTemplatesDelete.Text = "Delete"
        '
        'cmnuTemplatesRename
        '
        Me.cmnuTemplatesRename.Name = "cmnuTemplatesRename"
        Me.cmnuTemplatesRename.Size = New System.Drawing.Size(153, 22)
        Me.cmnuTemplatesRename.Text = "Rename"
        '
        'cmnuTemplatesAdd
        '
        Me.cmnuTemplatesAdd.Name = "cmnuTemplatesAdd"
        Me.cmnuTemplatesAdd.Size = New System.Drawing.Size(153, 22)
        Me.cmnuTemplatesAdd.Text = "Add to Layout"
        Me.cmnuTemplatesAdd.Visible = False
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.fraTemplates)
        Me.pnlMain.Controls.Add(Me.quadaTra0)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 76)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Padding = New System.Windows.Forms.Padding(6)
        Me.pnlMain.Size = New System.Drawing.Size(597, 390)
        Me.pnlMain.TabIndex = 6
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(597, 484)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me._tbToolBar_1)
        Me.Controls.Add(Me._tbToolBar_0)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 57)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Site Builder"
        Me.fraTemplates.ResumeLayout(False)
        Me.fraTemplates.PerformLayout()
        CType(Me.IsiTemplatePreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.quadaTra0, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tbToolBar_0.ResumeLayout(False)
        Me._tbToolBar_0.PerformLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpZoomlevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me._tbToolBar_1.ResumeLayout(False)
        Me._tbToolBar_1.PerformLayout()
        CType(Me.lblColors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbToolStrip.TopToolStripPanel.ResumeLayout(False)
        Me.tbToolStrip.TopToolStripPanel.PerformLayout()
        Me.tbToolStrip.ResumeLayout(False)
        Me.tbToolStrip.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.mnuTemplates.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
