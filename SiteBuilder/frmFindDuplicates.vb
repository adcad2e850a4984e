Option Strict Off
Option Explicit On
''' <summary>
''' Settings > Find Duplicates: lists each unit name that occurs more than once in the drawing,
''' with how often it occurs, so that the copies can be found and renumbered.
''' </summary>
Friend Class frmFindDuplicates
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmFindDuplicates

    Friend WithEvents lstDuplicates As System.Windows.Forms.ListBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lstDuplicates = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'lstDuplicates
        '
        Me.lstDuplicates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDuplicates.IntegralHeight = False
        Me.lstDuplicates.Name = "lstDuplicates"
        '
        'frmFindDuplicates
        '
        Me.ClientSize = New System.Drawing.Size(240, 300)
        Me.Controls.Add(Me.lstDuplicates)
        Me.Name = "frmFindDuplicates"
        Me.ShowInTaskbar = False
        Me.Text = "Find Duplicates"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public Shared Property DefInstance() As frmFindDuplicates
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_vb6FormDefInstance = New frmFindDuplicates()
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmFindDuplicates)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the list from the drawing as it is now; Settings > Find Duplicates calls it each time
    ''' it shows the form, which may be open already.
    ''' </summary>
    Public Sub ListDuplicates()
        Dim counts As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Dim i As Integer
        Dim strName As String
        For i = 0 To Routines.quadaTra.PrireBexs.Count - 1
            strName = Routines.quadaTra.PrireBexs.Item(i).Name
            If strName <> "" Then
                If counts.ContainsKey(strName) Then counts(strName) = counts(strName) + 1 Else counts(strName) = 1
            End If
        Next
        lstDuplicates.Items.Clear()
        For Each entry As KeyValuePair(Of String, Integer) In counts
            If entry.Value > 1 Then lstDuplicates.Items.Add(entry.Key & " (" & entry.Value & ")")
        Next
        If lstDuplicates.Items.Count = 0 Then lstDuplicates.Items.Add("No duplicate units.")
    End Sub

End Class
