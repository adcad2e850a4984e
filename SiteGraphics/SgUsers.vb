''' <summary>
''' Keeps user names by integer id; SetUser overwrites a duplicate id, and GetUser throws
''' NullReferenceException when the id is absent.
''' </summary>
Public Class SgUsers
    Private m_Users As Hashtable
    Public Sub New()
        m_Users = New Hashtable
    End Sub
    Public Sub SetUser(ByVal id As Integer, ByVal name As String)
        If m_Users.Contains(id) Then
            m_Users.Remove(id)
        End If
        m_Users.Add(id, name)
    End Sub
    Public Function GetUser(ByVal id As Integer) As String
        Return m_Users(id).ToString
    End Function
End Class
