''' <summary>
''' Builds a remote-device event from a Hashtable of fields and renders its type as a status line
''' for door, tamper, power, exit-request, intercom and time-schedule events.
''' </summary>
Public Class RemoteEvent
    Implements SgEvent

    Private m_type As Integer
    Private m_opMode As Integer
    Private m_inTimeSchedule As Integer

    ''' <summary>
    ''' Each field is read in its own Try, so one bad value does not disturb the others; a missing
    ''' key or a value that cannot convert leaves that field at 0.
    ''' </summary>
    Public Sub New(ByRef ht As Hashtable)
        Try
            m_type = ht("eventtype")
        Catch ex As Exception
            m_type = 0
        End Try
        Try
            m_opMode = ht("operatingmode")
        Catch ex As Exception
            m_opMode = 0
        End Try
        Try
            m_inTimeSchedule = ht("intimeschedule")
        Catch ex As Exception
            m_inTimeSchedule = 0
        End Try
    End Sub

    ''' <summary>
    ''' Known types get the "11," prefix; any other type, including 0 from a failed read, replaces
    ''' it with "12," and the raw number.
    ''' </summary>
    Public Function Text() As String Implements SgEvent.Text
        Dim normColor As String = "11,"
        Dim colorFlag As String = "12,"
        Dim tx As String = ""
        tx = normColor
        Select Case m_type
            Case 3
                tx &= "Deviced Tampered"
            Case 4
                tx &= "Door Held Open"
            Case 5
                tx &= "Door Forced Open"
            Case 6
                tx &= "Remote Device Power Fail"
            Case 7
                tx &= "Request to Exit"
            Case 8
                tx &= "Door Open"
            Case 9
                tx &= "Door Closed"
            Case 10
                tx &= "Intercom Call"
            Case 11
                tx &= "Tamper Secure"
            Case 12
                tx &= "Auto Enrolled"
            Case 13
                ' Only type 13 uses the mode and schedule fields, with nothing between them: mode
                ' 2 and schedule 1 give "11,New Remote Function Func:2InTimeSch:1".
                tx &= "New Remote Function Func:" & m_opMode.ToString & "InTimeSch:" & m_inTimeSchedule.ToString
            Case 14
                tx &= "Request to Exit Denied - No Qualifing Input"
            Case 15
                tx &= "Door Unlocked by Time Schedule"
            Case 16
                tx &= "Door Locked by Time Schedule"
            Case Else
                tx = colorFlag & "Unrecognized Remote Device Event: " & m_type.ToString
        End Select
        Return tx
    End Function
End Class
