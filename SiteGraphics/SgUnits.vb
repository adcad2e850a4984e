''' <summary>
''' Keeps unit names by integer id; SetUnit replaces any earlier name, and GetUnit throws
''' NullReferenceException for an id that has no entry.
''' </summary>
Public Class SgUnits
    Private m_Units As Hashtable
    Public Sub New()
        m_Units = New Hashtable
    End Sub
    Public Sub SetUnit(ByVal id As Integer, ByVal name As String)
        If m_Units.Contains(id) Then
            m_Units.Remove(id)
        End If
        m_Units.Add(id, name)
    End Sub
    Public Function GetUnit(ByVal id As Integer) As String
        Return m_Units(id).ToString
    End Function
End Class
