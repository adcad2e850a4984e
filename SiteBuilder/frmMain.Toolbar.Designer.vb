Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbtnZoomWindow As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnZoom1To1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnPanLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPanRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPanUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPanDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAddUnit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAddUnits As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAddFromTemplate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDrawLine As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDrawPolygon As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDrawPolyline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDrawRectangle As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDrawRoundedRectangle As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnDrawOval As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnBringToFront As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnSendToBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnMoveForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnMoveBackward As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnAlignLeftToRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAlignTopToBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtnAlignLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAlignRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAlignTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnAlignBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbtRotate As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents tbtnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbtnPrint As System.Windows.Forms.ToolStripButton
End Class
