' DefInstance hands out one shared form. It builds a new one when none exists yet or when the
' stored one has been disposed, so callers never receive a disposed form.
Option Strict Off
Option Explicit On
''' <summary>
''' The preview pane that goes with the open file dialog: fraPreview holds a drawing control,
''' quadaTraPreview, into which CCRPFileDialogFileBrowse loads the layout being browsed.
''' </summary>
Friend Class frmFileDialogExtras
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmFileDialogExtras

    Public WithEvents fraPreview As System.Windows.Forms.GroupBox
    Public WithEvents quadaTraPreview As AxBellaRo.AxQuadaTra

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.fraPreview = New System.Windows.Forms.GroupBox
        Me.quadaTraPreview = New AxBellaRo.AxQuadaTra
        Me.fraPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraPreview
        '
        Me.fraPreview.Controls.Add(Me.quadaTraPreview)
        Me.fraPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraPreview.Name = "fraPreview"
        Me.fraPreview.Text = "Preview"
        '
        'quadaTraPreview
        '
        Me.quadaTraPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.quadaTraPreview.Name = "quadaTraPreview"
        '
        'frmFileDialogExtras
        '
        Me.ClientSize = New System.Drawing.Size(260, 260)
        Me.Controls.Add(Me.fraPreview)
        Me.Name = "frmFileDialogExtras"
        Me.Text = "Preview"
        Me.fraPreview.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Public Shared Property DefInstance() As frmFileDialogExtras
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmFileDialogExtras()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmFileDialogExtras)
            ' Assigning Nothing here makes the next Get build a fresh form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

End Class
