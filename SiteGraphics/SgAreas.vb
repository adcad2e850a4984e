''' <summary>
''' Keeps area names by integer id; SetArea replaces any existing name, and GetArea throws
''' NullReferenceException for an id that was never set.
''' </summary>
Public Class SgAreas
    Private m_Areas As Hashtable
    Public Sub New()
        m_Areas = New Hashtable
    End Sub
    Public Sub SetArea(ByVal id As Integer, ByVal name As String)
        If m_Areas.Contains(id) Then
            m_Areas.Remove(id)
        End If
        m_Areas.Add(id, name)
    End Sub
    Public Function GetArea(ByVal id As Integer) As String
        Return m_Areas(id).ToString
    End Function
End Class
