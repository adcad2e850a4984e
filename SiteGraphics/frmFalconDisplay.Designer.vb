Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFalconDisplay
	Inherits System.Windows.Forms.Form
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
	Public WithEvents Falcon As AxFALCONLib.AxFalcon
	Friend WithEvents fpcLayout As ctlLayout
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFalconDisplay))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Falcon = New AxFALCONLib.AxFalcon
        Me.fpcLayout = New ctlLayout
        CType(Me.Falcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Falcon
        '
        Me.Falcon.Enabled = True
        Me.Falcon.Location = New System.Drawing.Point(0, 0)
        Me.Falcon.Name = "Falcon"
        Me.Falcon.OcxState = CType(resources.GetObject("Falcon.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Falcon.Size = New System.Drawing.Size(33, 33)
        Me.Falcon.TabIndex = 2
        '
        'fpcLayout
        '
        Me.fpcLayout.AlarmColor = System.Drawing.Color.Empty
        Me.fpcLayout.AlarmZoomLevel = 0
        Me.fpcLayout.BlinkInterval = 1000
        Me.fpcLayout.DebugMode = False
        Me.fpcLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fpcLayout.FileName = Nothing
        Me.fpcLayout.Grid = True
        Me.fpcLayout.GridColor = System.Drawing.Color.Red
        Me.fpcLayout.GridSize = 100
        Me.fpcLayout.JumpToAlarm = False
        Me.fpcLayout.JumpToDoorOpen = False
        Me.fpcLayout.JumpToOnSite = False
        Me.fpcLayout.lblAlarmCaption = "Alarm"
        Me.fpcLayout.lblOnSiteCaption = "On Site"
        Me.fpcLayout.lblOpenCaption = "Open"
        Me.fpcLayout.lblRentedCaption = "Rented"
        Me.fpcLayout.lblSuspendedCaption = "Suspended"
        Me.fpcLayout.lblVacantCaption = "Vacant"
        Me.fpcLayout.Location = New System.Drawing.Point(0, 0)
        Me.fpcLayout.MatchAmbientProperties = False
        Me.fpcLayout.MaxEvents = 0
        Me.fpcLayout.Name = "fpcLayout"
        Me.fpcLayout.OnSiteColor = System.Drawing.Color.Empty
        Me.fpcLayout.OpenColor = System.Drawing.Color.Empty
        Me.fpcLayout.PageColor = System.Drawing.Color.White
        Me.fpcLayout.PanningFillEdges = False
        Me.fpcLayout.PanningFillSize = 1
        Me.fpcLayout.PanningInterval = 20
        Me.fpcLayout.PanningZoomLevel = 0
        Me.fpcLayout.RentedColor = System.Drawing.Color.Empty
        Me.fpcLayout.Sep1Percent = 0
        Me.fpcLayout.ShowPanel = False
        Me.fpcLayout.Size = New System.Drawing.Size(771, 568)
        Me.fpcLayout.SuspendedColor = System.Drawing.Color.Empty
        Me.fpcLayout.TabIndex = 4
        Me.fpcLayout.Timeout = 0
        Me.fpcLayout.VacantColor = System.Drawing.Color.Empty
        Me.fpcLayout.WindowZoom = False
        '
        'frmFalconDisplay
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(771, 568)
        Me.Controls.Add(Me.fpcLayout)
        Me.Controls.Add(Me.Falcon)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFalconDisplay"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Site Graphics - Copyright 2004, 2007 Northwind Controls, Inc. - Sampletown, " & _
            "Example State 00000"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Falcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
