' Builds a borderless, centred splash window with no taskbar entry and a hidden licence control,
' fills its two labels from resources when it loads, and hands out one shared instance through
' DefInstance, which creates a new form whenever the stored one is missing or disposed.
Option Strict Off
Option Explicit On
''' <summary>
''' The start-up splash: the GraphicsSplash picture with the version and copyright, and the
''' licence control, SaltLic, through which Main asks for an activation code.
''' </summary>
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmSplash

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Public WithEvents SaltLic As AxSALTLICLib.AxSaltLic

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.SaltLic = New AxSALTLICLib.AxSaltLic
        CType(Me.SaltLic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.ForeColor = System.Drawing.Color.Silver
        Me.lblVersion.Location = New System.Drawing.Point(32, 118)
        Me.lblVersion.Name = "lblVersion"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.ForeColor = System.Drawing.Color.Silver
        Me.lblCopyright.Location = New System.Drawing.Point(33, 184)
        Me.lblCopyright.Name = "lblCopyright"
        '
        'SaltLic
        '
        Me.SaltLic.Name = "SaltLic"
        Me.SaltLic.Visible = False
        '
        'frmSplash
        '
        Me.BackgroundImage = My.Resources.GraphicsSplash
        Me.ClientSize = New System.Drawing.Size(465, 240)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.SaltLic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.SaltLic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public Shared Property DefInstance() As frmSplash
        Get
            ' A disposed form is also replaced, so reading DefInstance after the splash has closed
            ' gives a fresh form that has not been shown yet.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmSplash()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmSplash)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SiteGraphics
        lblVersion.Text = My.Resources.VersionInfo
        lblCopyright.Text = My.Resources.CopyrightInfo
    End Sub

End Class
