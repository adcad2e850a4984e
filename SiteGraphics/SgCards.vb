''' <summary>
''' Keeps card names by integer id; SetCard overwrites an earlier entry, and GetCard throws
''' NullReferenceException when the id was never added.
''' </summary>
Public Class SgCards
    Private m_Cards As Hashtable
    Public Sub New()
        m_Cards = New Hashtable
    End Sub
    Public Sub SetCard(ByVal id As Integer, ByVal name As String)
        If m_Cards.Contains(id) Then
            m_Cards.Remove(id)
        End If
        m_Cards.Add(id, name)
    End Sub
    Public Function GetCard(ByVal id As Integer) As String
        Return m_Cards(id).ToString
    End Function
End Class
