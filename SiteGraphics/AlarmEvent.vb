''' <summary>
''' Builds one coded text line for an alarm event, naming the unit, access area and user as each
''' code requires. The ids are captured in the constructor and are turned into names only when Text
''' runs.
''' </summary>
Public Class AlarmEvent
    Implements SgEvent
    Dim m_type As Integer
    ''' <summary>
    ''' These ids are Short, so a stored value outside -32768 to 32767 throws on conversion, and the
    ''' field falls back to 0.
    ''' </summary>
    Dim m_userId As Short
    Dim m_unitId As Short
    Dim m_accessAreaId As Short

    ''' <summary>
    ''' Uses the same read pattern as the card event: each field sits in its own Try, and a missing
    ''' key (Nothing) or a failed conversion leaves 0.
    ''' </summary>
    Public Sub New(ByRef ht As Hashtable)
        Try
            m_type = ht.Item("eventtype")
        Catch e As Exception
            m_type = 0
        End Try
        Try
            m_userId = ht.Item("user")
        Catch e As Exception
            m_userId = 0
        End Try
        Try
            m_unitId = ht.Item("unit")
        Catch e As Exception
            m_unitId = 0
        End Try
        Try
            m_accessAreaId = ht.Item("accessarea")
        Catch e As Exception
            m_accessAreaId = 0
        End Try
    End Sub

    ''' <summary>
    ''' Picks a prefix by code range: "12," for most alarms and for unrecognized codes, and "11,"
    ''' for the silenced, cleared, disabled, enabled and rearmed codes 25 through 35.
    ''' </summary>
    Public Function Text() As String Implements SgEvent.Text
        Dim areaName As String
        Dim normColor As String
        Dim colorFlag As String
        normColor = "11,"
        colorFlag = "12,"
        Dim t As String = ""
        ' The two defaults mean different things: "*unknown*" stays when a lookup throws, while
        ' "N/A" below means no usable id (zero or negative) was given.
        areaName = "*unknown*"
        Dim unitName As String = "*unknown*"
        Dim userName As String = "*unknown*"

        Try
            ' Unit and area lookups are skipped for ids of 0 or less, so an event without those
            ' keys shows "N/A" and never calls the lookup.
            If m_unitId > 0 Then
                unitName = g_SgUnits.GetUnit(m_unitId)
            Else
                unitName = "N/A"
            End If
        Catch e As Exception
        End Try

        Try
            If m_accessAreaId > 0 Then
                areaName = g_SgAreas.GetArea(m_accessAreaId)
            Else
                areaName = "N/A"
            End If
        Catch e As Exception
        End Try

        ' The user lookup has no such guard and is called even for id 0; only an exception from it
        ' keeps "*unknown*".
        Try
            userName = g_SgUsers.GetUser(m_userId)
        Catch e As Exception
        End Try

        ' Every case starts from "12,". Cases 25 to 35 overwrite it with "11," before appending
        ' their text.
        t = colorFlag


        Select Case m_type
            ' Rented-unit alarms (1 to 4) name the unit, area and user, while vacant-unit and area
            ' alarms (5 to 12) omit the user.
            Case 1
                ' "Rented Unit Alarm   Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = t & "Rented Unit Alarm   Unt:" & unitName & " Area:" & areaName & " User:" & userName
                '   12345678901234567890123456789012345678901234567890123456789012345678901
            Case 2
                'Events Ack:  "Rented Unit Motion  Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = t & "Rented Unit Motion  Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 3
                'Events Ack:  "Rented Unit Tamper  Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = t & "Rented Unit Tamper  Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 4
                'Events Ack:  "Rented Unit Bat Low Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = t & "Rented Unit Bat Low Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 5
                'Events Ack:  "Vacant Unit Alarm   Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Vacant Unit Alarm   Unt:" & unitName & " Area:" & areaName
            Case 6
                'Events Ack:  "Vacant Unit Motion  Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Vacant Unit Motion  Unt:" & unitName & " Area:" & areaName
            Case 7
                'Events Ack:  "Vacant Unit Tamper  Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Vacant Unit Tamper  Unt:" & unitName & " Area:" & areaName
            Case 8
                'Events Ack:  "Vacant Unit Bat Low Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Vacant Unit Bat Low Unt:" & unitName & " Area:" & areaName
            Case 9
                'Events Ack:  "Area Alarm          Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Area Alarm          Unt:" & unitName & " Area:" & areaName
            Case 10
                'Events Ack:  "Area Motion Alarm   Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Area Motion Alarm   Unt:" & unitName & " Area:" & areaName
            Case 11
                'Events Ack:  "Area Tamper Alarm   Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Area Tamper Alarm   Unt:" & unitName & " Area:" & areaName
            Case 12
                'Events Ack:  "Area Bat Low Alarm  Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Area Bat Low Alarm  Unt:" & unitName & " Area:" & areaName
            ' Codes 13 to 20 describe site equipment and door states, so no names are appended.
            Case 13
                'Events Ack:  "Repeater Tamper Alarm"
                t = t & "Repeater Tamper Alarm"
            Case 14
                'Events Ack:  "Repeater Bat Low Alarm"
                t = t & "Repeater Bat Low Alarm"
            Case 15
                'Events Ack:  "Repeater Power Loss Alarm"
                t = t & "Repeater Power Loss Alarm"
            Case 16
                'Events Ack:  "Controller Tamper Alarm"
                t = t & "Controller Tamper Alarm"
            ' The appended text ends with a space.
            Case 17
                'Events Ack:  "Remote Tamper Alarm - door"
                t = t & "Remote Tamper Alarm "
            Case 18
                'Events Ack:  "Remote Com Off Alarm - door"
                t = t & "Remote Com Off Alarm"
            Case 19
                'Events Ack:  "Door Held Open Alarm"
                t = t & "Door Held Open Alarm"
            Case 20
                'Events Ack:  "Door Forced Open Alarm"
                t = t & "Door Forced Open Alarm"
            Case 21
                'Events Ack:  "Unknown Alarm       Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Unknown Alarm       Unt:" & unitName & " Area:" & areaName
            Case 22
                'Events Ack:  "Unknown Motion      Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Unknown Motion      Unt:" & unitName & " Area:" & areaName
            Case 23
                'Events Ack:  "Unknown Tamper      Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Unknown Tamper      Unt:" & unitName & " Area:" & areaName
            Case 24
                'Events Ack:  "Unknown Bat Low     Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Unknown Bat Low     Unt:" & unitName & " Area:" & areaName
            ' For example, code 25 with no unit key and an area 3 whose lookup throws gives
            ' "11,Area Alarm Silenced Unt:N/A Area:*unknown*".
            Case 25
                'Events Ack:  "Area Alarm Silenced Unt:ssssssss Area:ssssssssssssssss"
                t = normColor
                t = t & "Area Alarm Silenced Unt:" & unitName & " Area:" & areaName
            ' Codes 26 and 28 have no case and reach the unrecognized branch.
            Case 27
                'Events Ack:  "Area Alarm Cleared  Unt:ssssssss Area:ssssssssssssssss"
                t = normColor
                t = t & "Area Alarm Cleared  Unt:" & unitName & " Area:" & areaName
            Case 29
                'Events Ack:  "Unit Alarm Disabled Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = normColor
                t = t & "Unit Alarm Disabled Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 30
                'Events Ack:  "Unit Alarm Enabled  Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = normColor
                t = t & "Unit Alarm Enabled  Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 31
                'Events Ack:  "Unit Alarm Rearmed  Unt:ssssssss Area:ssssssssssssssss"
                t = normColor
                t = t & "Unit Alarm Rearmed  Unt:" & unitName & " Area:" & areaName
            ' Codes 32, 33 and 34 produce the same lines as 29, 30 and 31, including the "11,"
            ' prefix.
            Case 32
                'Events Ack:  "Unit Alarm Disabled Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = normColor
                t = t & "Unit Alarm Disabled Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 33
                'Events Ack:  "Unit Alarm Enabled  Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = normColor
                t = t & "Unit Alarm Enabled  Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 34
                'Events Ack:  "Unit Alarm Rearmed  Unt:ssssssss Area:ssssssssssssssss"
                t = normColor
                t = t & "Unit Alarm Rearmed  Unt:" & unitName & " Area:" & areaName
            Case 35
                'Events Ack:  "Unit Alarm Cleared  Unt:ssssssss Area:ssssssssssssssss"
                t = normColor
                t = t & "Unit Alarm Cleared  Unt:" & unitName & " Area:" & areaName
            ' From 36 on, the prefix is again "12,", because t still holds the value set before
            ' the Select.
            Case 36
                'Events Ack:  "Remote Power Fail   Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Remote Power Fail   Unt:" & unitName & " Area:" & areaName
            Case 37
                'Events Ack:  "Remote Low Battery  Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Remote Low Battery  Unt:" & unitName & " Area:" & areaName
            Case 38
                'Events Ack:  "Panic Alarm         Unt:ssssssss Area:ssssssssssssssss"
                t = t & "Panic Alarm         Unt:" & unitName & " Area:" & areaName
            ' These labels run past the 20 columns that the other labels fill, so the fields after
            ' them shift right.
            Case 39
                'Events Ack:  "Suspended Unit Alarm Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = t & "Suspended Unit Alarm Unt:" & unitName & " Area:" & areaName & " User:" & userName
            Case 40
                'Events Ack:  "Suspended Unit Motion Unt:ssssssss Area:ssssssssssssssss User:ssssssssss"
                t = t & "Suspended Unit Motion Unt:" & unitName & " Area:" & areaName & " User:" & userName
            ' Codes 41 and 42 name no unit, area or user.
            Case 41
                t = t & "Ext Door Tamper Alarm"
            Case 42
                t = t & "Ext Door Low Bat Alarm"
            ' Any other code, including 0 from a missing or unreadable eventtype, yields a line
            ' such as "12,Unrecognized Alarm Event: 0".
            Case Else
                t = colorFlag & "Unrecognized Alarm Event: " & m_type.ToString
        End Select

        ' Every path has set a prefix, so the returned line is never empty.
        Return t
    End Function
End Class
