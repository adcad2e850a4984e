Option Strict Off
Option Explicit On
''' <summary>
''' The preview pane that goes with the open file dialog: fraPreview holds a drawing control,
''' quadaTraPreview, into which CCRPFileDialogFileBrowse loads the layout being browsed.
''' </summary>
Friend Class frmFileDialogExtras
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmFileDialogExtras

    Public WithEvents fraPreview As New GroupBox With {.Text = "Preview", .Dock = DockStyle.Fill}
    Public WithEvents quadaTraPreview As New AxBellaRo.AxQuadaTra With {.Dock = DockStyle.Fill}

    Public Sub New()
        MyBase.New()
        Text = "Preview"
        ClientSize = New Size(260, 260)
        fraPreview.Controls.Add(quadaTraPreview)
        Controls.Add(fraPreview)
    End Sub

    Public Shared Property DefInstance() As frmFileDialogExtras
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmFileDialogExtras()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmFileDialogExtras)
            m_vb6FormDefInstance = Value
        End Set
    End Property

End Class
