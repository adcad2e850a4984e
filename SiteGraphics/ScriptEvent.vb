''' <summary>
''' Builds a script event from a Hashtable of fields and turns its numeric type into a status line,
''' prefixed "11," for known types or "12," with the raw number for any other type.
''' </summary>
Public Class ScriptEvent
    Implements SgEvent

    Private m_type As Integer
    Private m_line As Short

    ''' <summary>
    ''' A missing key reads as 0, and a value that cannot convert is caught and also left at 0, for
    ''' example a line number above 32767 for the Short.
    ''' </summary>
    Public Sub New(ByRef ht As Hashtable)
        Try
            m_type = ht("eventtype")
        Catch ex As Exception
            m_type = 0
        End Try
        Try
            m_line = ht("line")
        Catch ex As Exception
            m_line = 0
        End Try
    End Sub

    Public Function Text() As String Implements SgEvent.Text
        Dim normColor As String = "11,"
        Dim colorFlag As String = "12,"
        Dim tx As String = ""
        tx = normColor
        Select Case m_type
            Case 1
                tx &= "Script Loaded"
            Case 2
                tx &= "Scripting Running"
            Case 3
                tx &= "Scripting Stopped"
            Case 4
                tx &= "Scrpt Line Act:" & m_line.ToString
            Case 5
                tx &= "Scrpt Line DeAct:" & m_line.ToString
            Case Else
                tx = colorFlag & "Unrecognized Script Event: " & m_type.ToString
        End Select
        Return tx
    End Function
End Class
