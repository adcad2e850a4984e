Partial Class ctlLayout
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            UserControl_Terminate()
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtEvent As System.Windows.Forms.RichTextBox
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdTogglePan As System.Windows.Forms.Button
    Friend WithEvents cmdConfig As System.Windows.Forms.Button
    Friend WithEvents cmdTogglePanel As System.Windows.Forms.Button
    Friend WithEvents tmrTimeout As System.Windows.Forms.Timer
    Friend WithEvents Sep1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdZoomIn As System.Windows.Forms.Button
    Friend WithEvents cmdZoom1to1 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintWindow As System.Windows.Forms.Button
    Friend WithEvents cmdZoomOut As System.Windows.Forms.Button
    Friend WithEvents cmdPanLeft As System.Windows.Forms.Button
    Friend WithEvents cmdPanUp As System.Windows.Forms.Button
    Friend WithEvents cmdPanDown As System.Windows.Forms.Button
    Friend WithEvents cmdPanRight As System.Windows.Forms.Button
    Friend WithEvents cmdHideLabels As System.Windows.Forms.Button
    Friend WithEvents cmdShowLabels As System.Windows.Forms.Button
    Friend WithEvents cmdLabel As System.Windows.Forms.Button
    Friend WithEvents cmdPathPan As System.Windows.Forms.Button
    Friend WithEvents fraControls As System.Windows.Forms.GroupBox
    Friend WithEvents lblLockedOut As System.Windows.Forms.Label
    Friend WithEvents shpLockedOut As System.Windows.Forms.Label
    Friend WithEvents lblOpen As System.Windows.Forms.Label
    Friend WithEvents shpOpen As System.Windows.Forms.Label
    Friend WithEvents lblOnSite As System.Windows.Forms.Label
    Friend WithEvents shpOnSite As System.Windows.Forms.Label
    Friend WithEvents lblVacant As System.Windows.Forms.Label
    Friend WithEvents shpVacant As System.Windows.Forms.Label
    Friend WithEvents lblAlarm As System.Windows.Forms.Label
    Friend WithEvents shpAlarm As System.Windows.Forms.Label
    Friend WithEvents lblRented As System.Windows.Forms.Label
    Friend WithEvents shpRented As System.Windows.Forms.Label
    Friend WithEvents fraLegend As System.Windows.Forms.Panel
    Friend WithEvents QuadaTra As AxBellaRo.AxQuadaTra

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlLayout))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdZoomIn = New System.Windows.Forms.Button()
        Me.cmdZoomOut = New System.Windows.Forms.Button()
        Me.cmdPanLeft = New System.Windows.Forms.Button()
        Me.cmdPanUp = New System.Windows.Forms.Button()
        Me.cmdPanDown = New System.Windows.Forms.Button()
        Me.cmdPanRight = New System.Windows.Forms.Button()
        Me.cmdPathPan = New System.Windows.Forms.Button()
        Me.cmdZoom1to1 = New System.Windows.Forms.Button()
        Me.txtEvent = New System.Windows.Forms.RichTextBox()
        Me.cmdGo = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmdTogglePan = New System.Windows.Forms.Button()
        Me.cmdConfig = New System.Windows.Forms.Button()
        Me.cmdTogglePanel = New System.Windows.Forms.Button()
        Me.tmrTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.Sep1 = New System.Windows.Forms.PictureBox()
        Me.fraControls = New System.Windows.Forms.GroupBox()
        Me.cmdPrintWindow = New System.Windows.Forms.Button()
        Me.cmdHideLabels = New System.Windows.Forms.Button()
        Me.cmdShowLabels = New System.Windows.Forms.Button()
        Me.cmdLabel = New System.Windows.Forms.Button()
        Me.fraLegend = New System.Windows.Forms.Panel()
        Me.lblLockedOut = New System.Windows.Forms.Label()
        Me.shpLockedOut = New System.Windows.Forms.Label()
        Me.lblOpen = New System.Windows.Forms.Label()
        Me.shpOpen = New System.Windows.Forms.Label()
        Me.lblOnSite = New System.Windows.Forms.Label()
        Me.shpOnSite = New System.Windows.Forms.Label()
        Me.lblVacant = New System.Windows.Forms.Label()
        Me.shpVacant = New System.Windows.Forms.Label()
        Me.lblAlarm = New System.Windows.Forms.Label()
        Me.shpAlarm = New System.Windows.Forms.Label()
        Me.lblRented = New System.Windows.Forms.Label()
        Me.shpRented = New System.Windows.Forms.Label()
        Me.QuadaTra = New AxBellaRo.AxQuadaTra()
        CType(Me.Sep1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraControls.SuspendLayout()
        Me.fraLegend.SuspendLayout()
        CType(Me.QuadaTra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdZoomIn
        '
        Me.cmdZoomIn.Image = My.Resources.Resources.zoomin
        Me.cmdZoomIn.Location = New System.Drawing.Point(14, 16)
        Me.cmdZoomIn.Name = "cmdZoomIn"
        Me.cmdZoomIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZoomIn.Size = New System.Drawing.Size(25, 25)
        Me.cmdZoomIn.TabIndex = 8
        Me.cmdZoomIn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZoomIn, "Increase Zoom")
        Me.cmdZoomIn.UseVisualStyleBackColor = True
        '
        'cmdZoomOut
        '
        Me.cmdZoomOut.Image = My.Resources.Resources.zoomout
        Me.cmdZoomOut.Location = New System.Drawing.Point(62, 16)
        Me.cmdZoomOut.Name = "cmdZoomOut"
        Me.cmdZoomOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZoomOut.Size = New System.Drawing.Size(25, 25)
        Me.cmdZoomOut.TabIndex = 7
        Me.cmdZoomOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZoomOut, "Decrease Zoom")
        Me.cmdZoomOut.UseVisualStyleBackColor = True
        '
        'cmdPanLeft
        '
        Me.cmdPanLeft.Image = My.Resources.Resources.arrow_left
        Me.cmdPanLeft.Location = New System.Drawing.Point(1, 64)
        Me.cmdPanLeft.Name = "cmdPanLeft"
        Me.cmdPanLeft.Size = New System.Drawing.Size(33, 33)
        Me.cmdPanLeft.TabIndex = 5
        Me.cmdPanLeft.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPanLeft, "Pan Left")
        Me.cmdPanLeft.UseVisualStyleBackColor = True
        '
        'cmdPanUp
        '
        Me.cmdPanUp.Image = My.Resources.Resources.arrow_up
        Me.cmdPanUp.Location = New System.Drawing.Point(33, 48)
        Me.cmdPanUp.Name = "cmdPanUp"
        Me.cmdPanUp.Size = New System.Drawing.Size(33, 33)
        Me.cmdPanUp.TabIndex = 3
        Me.cmdPanUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPanUp, "Pan Up")
        Me.cmdPanUp.UseVisualStyleBackColor = True
        '
        'cmdPanDown
        '
        Me.cmdPanDown.Image = My.Resources.Resources.arrow_down
        Me.cmdPanDown.Location = New System.Drawing.Point(33, 80)
        Me.cmdPanDown.Name = "cmdPanDown"
        Me.cmdPanDown.Size = New System.Drawing.Size(33, 33)
        Me.cmdPanDown.TabIndex = 6
        Me.cmdPanDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPanDown, "Pan Down")
        Me.cmdPanDown.UseVisualStyleBackColor = True
        '
        'cmdPanRight
        '
        Me.cmdPanRight.Image = My.Resources.Resources.arrow_right
        Me.cmdPanRight.Location = New System.Drawing.Point(65, 64)
        Me.cmdPanRight.Name = "cmdPanRight"
        Me.cmdPanRight.Size = New System.Drawing.Size(33, 33)
        Me.cmdPanRight.TabIndex = 4
        Me.cmdPanRight.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPanRight, "Pan Right")
        Me.cmdPanRight.UseVisualStyleBackColor = True
        '
        'cmdPathPan
        '
        Me.cmdPathPan.Enabled = False
        Me.cmdPathPan.Image = CType(resources.GetObject("cmdPathPan.Image"), System.Drawing.Image)
        Me.cmdPathPan.Location = New System.Drawing.Point(104, 16)
        Me.cmdPathPan.Name = "cmdPathPan"
        Me.cmdPathPan.Size = New System.Drawing.Size(33, 33)
        Me.cmdPathPan.TabIndex = 12
        Me.cmdPathPan.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdPathPan, "Start Auto Panning")
        Me.cmdPathPan.UseVisualStyleBackColor = False
        Me.cmdPathPan.Visible = False
        '
        'cmdZoom1to1
        '
        Me.cmdZoom1to1.Image = My.Resources.Resources.zoom1_1
        Me.cmdZoom1to1.Location = New System.Drawing.Point(38, 16)
        Me.cmdZoom1to1.Name = "cmdZoom1to1"
        Me.cmdZoom1to1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZoom1to1.Size = New System.Drawing.Size(25, 25)
        Me.cmdZoom1to1.TabIndex = 20
        Me.cmdZoom1to1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdZoom1to1, "Fit Map in Window")
        Me.cmdZoom1to1.UseVisualStyleBackColor = True
        '
        'txtEvent
        '
        Me.txtEvent.BackColor = System.Drawing.SystemColors.Window
        Me.txtEvent.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEvent.Location = New System.Drawing.Point(112, 408)
        Me.txtEvent.Name = "txtEvent"
        Me.txtEvent.ReadOnly = True
        Me.txtEvent.Size = New System.Drawing.Size(601, 145)
        Me.txtEvent.TabIndex = 2
        Me.txtEvent.Text = "Welcome to Site Graphics!"
        '
        'cmdGo
        '
        Me.cmdGo.Enabled = False
        Me.cmdGo.Location = New System.Drawing.Point(528, 384)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(42, 22)
        Me.cmdGo.TabIndex = 23
        Me.cmdGo.Text = "Go"
        Me.cmdGo.UseVisualStyleBackColor = True
        Me.cmdGo.Visible = False
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(560, 384)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(42, 22)
        Me.cmdFind.TabIndex = 26
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        Me.cmdFind.Visible = False
        '
        'cmdTogglePan
        '
        Me.cmdTogglePan.Location = New System.Drawing.Point(592, 384)
        Me.cmdTogglePan.Name = "cmdTogglePan"
        Me.cmdTogglePan.Size = New System.Drawing.Size(50, 22)
        Me.cmdTogglePan.TabIndex = 24
        Me.cmdTogglePan.Text = "&Start"
        Me.cmdTogglePan.UseVisualStyleBackColor = True
        '
        'cmdConfig
        '
        Me.cmdConfig.Location = New System.Drawing.Point(632, 384)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.Size = New System.Drawing.Size(50, 22)
        Me.cmdConfig.TabIndex = 22
        Me.cmdConfig.Text = "&Config"
        Me.cmdConfig.UseVisualStyleBackColor = True
        '
        'cmdTogglePanel
        '
        Me.cmdTogglePanel.Location = New System.Drawing.Point(672, 384)
        Me.cmdTogglePanel.Name = "cmdTogglePanel"
        Me.cmdTogglePanel.Size = New System.Drawing.Size(50, 22)
        Me.cmdTogglePanel.TabIndex = 21
        Me.cmdTogglePanel.Text = "&Hide"
        Me.cmdTogglePanel.UseVisualStyleBackColor = True
        '
        'tmrTimeout
        '
        Me.tmrTimeout.Tag = CType(0, Short)
        '
        'Sep1
        '
        Me.Sep1.BackColor = System.Drawing.SystemColors.Control
        Me.Sep1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Sep1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sep1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Sep1.Location = New System.Drawing.Point(8, 376)
        Me.Sep1.Name = "Sep1"
        Me.Sep1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sep1.Size = New System.Drawing.Size(699, 7)
        Me.Sep1.TabIndex = 1
        Me.Sep1.TabStop = False
        '
        'fraControls
        '
        Me.fraControls.Controls.Add(Me.cmdZoomIn)
        Me.fraControls.Controls.Add(Me.cmdZoom1to1)
        Me.fraControls.Controls.Add(Me.cmdPrintWindow)
        Me.fraControls.Controls.Add(Me.cmdZoomOut)
        Me.fraControls.Controls.Add(Me.cmdPanLeft)
        Me.fraControls.Controls.Add(Me.cmdPanUp)
        Me.fraControls.Controls.Add(Me.cmdPanDown)
        Me.fraControls.Controls.Add(Me.cmdPanRight)
        Me.fraControls.Controls.Add(Me.cmdHideLabels)
        Me.fraControls.Controls.Add(Me.cmdShowLabels)
        Me.fraControls.Controls.Add(Me.cmdLabel)
        Me.fraControls.Controls.Add(Me.cmdPathPan)
        Me.fraControls.Location = New System.Drawing.Point(8, 408)
        Me.fraControls.Name = "fraControls"
        Me.fraControls.Size = New System.Drawing.Size(100, 145)
        Me.fraControls.TabIndex = 0
        Me.fraControls.TabStop = False
        '
        'cmdPrintWindow
        '
        Me.cmdPrintWindow.Enabled = False
        Me.cmdPrintWindow.Location = New System.Drawing.Point(16, 120)
        Me.cmdPrintWindow.Name = "cmdPrintWindow"
        Me.cmdPrintWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintWindow.Size = New System.Drawing.Size(65, 17)
        Me.cmdPrintWindow.TabIndex = 27
        Me.cmdPrintWindow.Text = "Print Map"
        Me.cmdPrintWindow.UseVisualStyleBackColor = True
        Me.cmdPrintWindow.Visible = False
        '
        'cmdHideLabels
        '
        Me.cmdHideLabels.Enabled = False
        Me.cmdHideLabels.Location = New System.Drawing.Point(96, 24)
        Me.cmdHideLabels.Name = "cmdHideLabels"
        Me.cmdHideLabels.Size = New System.Drawing.Size(33, 17)
        Me.cmdHideLabels.TabIndex = 11
        Me.cmdHideLabels.Text = "Hide"
        Me.cmdHideLabels.UseVisualStyleBackColor = True
        Me.cmdHideLabels.Visible = False
        '
        'cmdShowLabels
        '
        Me.cmdShowLabels.Enabled = False
        Me.cmdShowLabels.Location = New System.Drawing.Point(96, 16)
        Me.cmdShowLabels.Name = "cmdShowLabels"
        Me.cmdShowLabels.Size = New System.Drawing.Size(41, 17)
        Me.cmdShowLabels.TabIndex = 10
        Me.cmdShowLabels.Text = "Show"
        Me.cmdShowLabels.UseVisualStyleBackColor = True
        Me.cmdShowLabels.Visible = False
        '
        'cmdLabel
        '
        Me.cmdLabel.Enabled = False
        Me.cmdLabel.Location = New System.Drawing.Point(96, 32)
        Me.cmdLabel.Name = "cmdLabel"
        Me.cmdLabel.Size = New System.Drawing.Size(41, 17)
        Me.cmdLabel.TabIndex = 9
        Me.cmdLabel.Text = "Label"
        Me.cmdLabel.UseVisualStyleBackColor = True
        Me.cmdLabel.Visible = False
        '
        'fraLegend
        '
        Me.fraLegend.Controls.Add(Me.lblLockedOut)
        Me.fraLegend.Controls.Add(Me.shpLockedOut)
        Me.fraLegend.Controls.Add(Me.lblOpen)
        Me.fraLegend.Controls.Add(Me.shpOpen)
        Me.fraLegend.Controls.Add(Me.lblOnSite)
        Me.fraLegend.Controls.Add(Me.shpOnSite)
        Me.fraLegend.Controls.Add(Me.lblVacant)
        Me.fraLegend.Controls.Add(Me.shpVacant)
        Me.fraLegend.Controls.Add(Me.lblAlarm)
        Me.fraLegend.Controls.Add(Me.shpAlarm)
        Me.fraLegend.Controls.Add(Me.lblRented)
        Me.fraLegend.Controls.Add(Me.shpRented)
        Me.fraLegend.Location = New System.Drawing.Point(8, 376)
        Me.fraLegend.Name = "fraLegend"
        Me.fraLegend.Size = New System.Drawing.Size(697, 25)
        Me.fraLegend.TabIndex = 13
        '
        'lblLockedOut
        '
        Me.lblLockedOut.AutoSize = True
        Me.lblLockedOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLockedOut.Location = New System.Drawing.Point(336, 9)
        Me.lblLockedOut.Name = "lblLockedOut"
        Me.lblLockedOut.Size = New System.Drawing.Size(61, 13)
        Me.lblLockedOut.TabIndex = 19
        Me.lblLockedOut.Text = "Suspended"
        '
        'shpLockedOut
        '
        Me.shpLockedOut.BackColor = System.Drawing.Color.White
        Me.shpLockedOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shpLockedOut.Location = New System.Drawing.Point(312, 8)
        Me.shpLockedOut.Name = "shpLockedOut"
        Me.shpLockedOut.Size = New System.Drawing.Size(17, 17)
        Me.shpLockedOut.TabIndex = 30
        '
        'lblOpen
        '
        Me.lblOpen.AutoSize = True
        Me.lblOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpen.Location = New System.Drawing.Point(104, 9)
        Me.lblOpen.Name = "lblOpen"
        Me.lblOpen.Size = New System.Drawing.Size(33, 13)
        Me.lblOpen.TabIndex = 18
        Me.lblOpen.Text = "Open"
        '
        'shpOpen
        '
        Me.shpOpen.BackColor = System.Drawing.Color.White
        Me.shpOpen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shpOpen.Location = New System.Drawing.Point(80, 8)
        Me.shpOpen.Name = "shpOpen"
        Me.shpOpen.Size = New System.Drawing.Size(17, 17)
        Me.shpOpen.TabIndex = 31
        '
        'lblOnSite
        '
        Me.lblOnSite.AutoSize = True
        Me.lblOnSite.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOnSite.Location = New System.Drawing.Point(256, 9)
        Me.lblOnSite.Name = "lblOnSite"
        Me.lblOnSite.Size = New System.Drawing.Size(42, 13)
        Me.lblOnSite.TabIndex = 17
        Me.lblOnSite.Text = "On Site"
        '
        'shpOnSite
        '
        Me.shpOnSite.BackColor = System.Drawing.Color.White
        Me.shpOnSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shpOnSite.Location = New System.Drawing.Point(232, 8)
        Me.shpOnSite.Name = "shpOnSite"
        Me.shpOnSite.Size = New System.Drawing.Size(17, 17)
        Me.shpOnSite.TabIndex = 32
        '
        'lblVacant
        '
        Me.lblVacant.AutoSize = True
        Me.lblVacant.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVacant.Location = New System.Drawing.Point(432, 9)
        Me.lblVacant.Name = "lblVacant"
        Me.lblVacant.Size = New System.Drawing.Size(41, 13)
        Me.lblVacant.TabIndex = 16
        Me.lblVacant.Text = "Vacant"
        '
        'shpVacant
        '
        Me.shpVacant.BackColor = System.Drawing.Color.White
        Me.shpVacant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shpVacant.Location = New System.Drawing.Point(408, 8)
        Me.shpVacant.Name = "shpVacant"
        Me.shpVacant.Size = New System.Drawing.Size(17, 17)
        Me.shpVacant.TabIndex = 33
        '
        'lblAlarm
        '
        Me.lblAlarm.AutoSize = True
        Me.lblAlarm.Location = New System.Drawing.Point(32, 9)
        Me.lblAlarm.Name = "lblAlarm"
        Me.lblAlarm.Size = New System.Drawing.Size(33, 13)
        Me.lblAlarm.TabIndex = 15
        Me.lblAlarm.Text = "Alarm"
        '
        'shpAlarm
        '
        Me.shpAlarm.BackColor = System.Drawing.Color.White
        Me.shpAlarm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shpAlarm.Location = New System.Drawing.Point(8, 8)
        Me.shpAlarm.Name = "shpAlarm"
        Me.shpAlarm.Size = New System.Drawing.Size(17, 17)
        Me.shpAlarm.TabIndex = 34
        '
        'lblRented
        '
        Me.lblRented.AutoSize = True
        Me.lblRented.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRented.Location = New System.Drawing.Point(176, 9)
        Me.lblRented.Name = "lblRented"
        Me.lblRented.Size = New System.Drawing.Size(42, 13)
        Me.lblRented.TabIndex = 14
        Me.lblRented.Text = "Rented"
        '
        'shpRented
        '
        Me.shpRented.BackColor = System.Drawing.Color.White
        Me.shpRented.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shpRented.Location = New System.Drawing.Point(152, 8)
        Me.shpRented.Name = "shpRented"
        Me.shpRented.Size = New System.Drawing.Size(17, 17)
        Me.shpRented.TabIndex = 35
        '
        'QuadaTra
        '
        Me.QuadaTra.Enabled = True
        Me.QuadaTra.Location = New System.Drawing.Point(4, 4)
        Me.QuadaTra.Name = "QuadaTra"
        Me.QuadaTra.OcxState = CType(resources.GetObject("QuadaTra.OcxState"), System.Windows.Forms.AxHost.State)
        Me.QuadaTra.Size = New System.Drawing.Size(709, 369)
        Me.QuadaTra.TabIndex = 25
        '
        'ctlLayout
        '
        Me.Controls.Add(Me.txtEvent)
        Me.Controls.Add(Me.cmdGo)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmdTogglePan)
        Me.Controls.Add(Me.cmdConfig)
        Me.Controls.Add(Me.cmdTogglePanel)
        Me.Controls.Add(Me.Sep1)
        Me.Controls.Add(Me.fraControls)
        Me.Controls.Add(Me.fraLegend)
        Me.Controls.Add(Me.QuadaTra)
        Me.Name = "ctlLayout"
        Me.Size = New System.Drawing.Size(720, 556)
        CType(Me.Sep1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraControls.ResumeLayout(False)
        Me.fraLegend.ResumeLayout(False)
        Me.fraLegend.PerformLayout()
        CType(Me.QuadaTra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
