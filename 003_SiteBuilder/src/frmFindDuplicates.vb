Option Strict Off
Option Explicit On
''' <summary>
''' Settings > Find Duplicates: lists each unit name that occurs more than once in the drawing,
''' with how often it occurs, so that the copies can be found and renumbered.
''' </summary>
Friend Class frmFindDuplicates
    Inherits System.Windows.Forms.Form

    Private Shared m_vb6FormDefInstance As frmFindDuplicates

    Friend WithEvents lstDuplicates As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}

    Public Sub New()
        MyBase.New()
        Text = "Find Duplicates"
        ClientSize = New Size(240, 300)
        ShowInTaskbar = False
        Controls.Add(lstDuplicates)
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

    Private Sub frmFindDuplicates_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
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
