Option Strict Off
Option Explicit On
''' <summary>
''' The start-up splash: the GraphicsSplash picture with the version and copyright, and the
''' licence control, SaltLic, through which Main asks for an activation code.
''' </summary>
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmSplash

    Friend WithEvents lblVersion As New Label With {.AutoSize = True, .BackColor = Color.Transparent, .ForeColor = Color.Silver, .Location = New Point(32, 118)}
    Friend WithEvents lblCopyright As New Label With {.AutoSize = True, .BackColor = Color.Transparent, .ForeColor = Color.Silver, .Location = New Point(33, 184)}
    Public WithEvents SaltLic As AxSALTLICLib.AxSaltLic

    Public Sub New()
        MyBase.New()
        SaltLic = New AxSALTLICLib.AxSaltLic
        CType(SaltLic, System.ComponentModel.ISupportInitialize).BeginInit()
        SaltLic.Visible = False
        CType(SaltLic, System.ComponentModel.ISupportInitialize).EndInit()
        BackgroundImage = My.Resources.GraphicsSplash
        ClientSize = New Size(465, 240)
        ControlBox = False
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange(New Control() {lblVersion, lblCopyright, SaltLic})
    End Sub

    Public Shared Property DefInstance() As frmSplash
        Get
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
        lblVersion.Text = String.Format(My.Resources.VersionInfo, Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString(2))
        lblCopyright.Text = My.Resources.CopyrightInfo
    End Sub

End Class
