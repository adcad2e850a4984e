''' <summary>
''' Holds the five numeric fields of one access event, captured once in the constructor, and turns
''' them into a display line on each call to Text; nothing else changes them after construction.
''' </summary>
Public Class AccessEvent
    Implements SgEvent

    ''' <summary>
    ''' Event code that picks the label and colour prefix in Text; 0 when the source value is
    ''' missing or unreadable, which Text reports as unrecognized.
    ''' </summary>
    Dim m_type As Integer
    ''' <summary>
    ''' Card number used only by the card-based codes (1, 2, 7, 8, 31, 32, 33); any value outside
    ''' the Short range ends up as 0 rather than being truncated.
    ''' </summary>
    Dim m_cardId As Short
    ''' <summary>
    ''' User number shown by every other code that names a person; it gets the same zero fallback as
    ''' the card number.
    ''' </summary>
    Dim m_userId As Short
    Dim m_toAreaId As Short
    Dim m_fromAreaId As Short

    ''' <summary>
    ''' Reads the five keys from the table independently, so one bad value zeroes only its own
    ''' field. A missing key gives Nothing, which the conversions turn into 0, and a non-numeric or
    ''' out-of-range value throws and is caught as 0. If ht itself is Nothing, every lookup throws
    ''' and all five fields become 0. The table is only read here, never reassigned.
    ''' </summary>
    Public Sub New(ByRef ht As Hashtable)
        Try
            m_type = CInt(ht("eventtype"))
        Catch ex As Exception
            m_type = 0
        End Try

        Try
            ' CShort throws OverflowException above 32767 or below -32768, so a card value of
            ' 40000 is stored as 0 rather than wrapped.
            m_cardId = CShort(ht("card"))
        Catch ex As Exception
            m_cardId = 0
        End Try

        Try
            m_userId = CShort(ht("user"))
        Catch ex As Exception
            m_userId = 0
        End Try

        Try
            m_toAreaId = CShort(ht("toarea"))
        Catch ex As Exception
            m_toAreaId = 0
        End Try

        Try
            m_fromAreaId = CShort(ht("fromarea"))
        Catch ex As Exception
            m_fromAreaId = 0
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the card, both areas and the user to names, then builds the line from the event
    ''' code. Each lookup runs on every call, even when the chosen label does not use it. Any lookup
    ''' that throws leaves its "*unknown*" placeholder in place, so one missing entry never stops
    ''' the line from being built.
    ''' </summary>
    Public Function Text() As String Implements SgEvent.Text
        ' Prefix put on every recognized event; codes that match no case get XColor instead.
        Dim Color As String = "14,"

        Dim XColor As String = "12,"
        Dim strReturn As String = ""
        ' Placeholder kept when a lookup throws; a lookup that returns normally replaces it with
        ' whatever it returns.
        Dim FromText As String = "*unknown*"
        Dim ToText As String = "*unknown*"
        Dim CardIdText As String = "*unknown*"
        Dim UserIdText As String = "*unknown*"
        Try
            ' Card text is needed only by the card-based denial codes, but it is fetched
            ' regardless of m_type.
            CardIdText = g_SgCards.GetCard(m_cardId)
        Catch ex As Exception
            ' did not find card.
        End Try
        Try
            ' The from and to areas share one lookup table but are caught separately, so a missing
            ' from area still lets the to area resolve.
            FromText = g_SgAreas.GetArea(m_fromAreaId)
        Catch ex As Exception
            ' did not find From area.
        End Try
        Try
            ToText = g_SgAreas.GetArea(m_toAreaId)
        Catch ex As Exception
            ' did not find To area.
        End Try
        Try
            UserIdText = g_SgUsers.GetUser(m_userId)
        Catch ex As Exception
            'did not find user id.
        End Try

        ' The colour prefix goes in first and each case appends to it; only Case Else overwrites
        ' strReturn entirely with the other prefix.
        strReturn = Color
        Select Case m_type
            Case 1
                ' Most labels are padded with spaces to a common width so the User:/Card: field
                ' starts in the same column across lines. For example, code 20 with unresolved
                ' areas yields "14,Entry Granted       User:" plus the user text, then "
                ' From:*unknown* To:*unknown*".
                strReturn = strReturn & "Denied Unknown User Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 2
                strReturn = strReturn & "Denied Too Many Att Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 3
                ' From code 3 onward the identity shown is the user text, except for codes 7, 8
                ' and 31 to 33, which show the card text.
                strReturn = strReturn & "Denied Invalid Pin  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 4
                strReturn = strReturn & "Denied Suspended    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 5
                strReturn = strReturn & "Denied APB Suspnded User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 6
                strReturn = strReturn & "Denied Late Suspend User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 7
                strReturn = strReturn & "Denied Not Valid    Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 8
                strReturn = strReturn & "Denied Expired      Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 9
                strReturn = strReturn & "Denied Unauthorized User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 10
                strReturn = strReturn & "Denied No Supervisr User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 11
                strReturn = strReturn & "Denied Area Closed  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 12
                strReturn = strReturn & "Denied No Late Exit User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 13
                strReturn = strReturn & "Denied Area Full    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 14
                strReturn = strReturn & "Denied Unit Spnded  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 15
                strReturn = strReturn & "Denied No Elv Acces User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 16
                strReturn = strReturn & "Denied No Pass Back User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 17
                strReturn = strReturn & "Denied Acct Deleqnt User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 18
                strReturn = strReturn & "Denied No More Uses User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 19
                strReturn = strReturn & "Exit Granted        User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 20
                strReturn = strReturn & "Entry Granted       User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 21
                strReturn = strReturn & "Elevator Granted    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 22
                strReturn = strReturn & "Granted Checked In  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 23
                strReturn = strReturn & "Granted Checked Out User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 24
                strReturn = strReturn & "Area Access Granted User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 25
                strReturn = strReturn & "Exit Granted Cs Msg User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 26
                strReturn = strReturn & "Entry Granted Cs Ms User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 27
                strReturn = strReturn & "Elvtr Grnt Cst Msg  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 28
                strReturn = strReturn & "Check In Cstm Msg   User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 29
                strReturn = strReturn & "Check Out Cstm Msg  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 30
                strReturn = strReturn & "Area Grntd Cstm Msg User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 31
                strReturn = strReturn & "Denied Lost Card    Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 32
                strReturn = strReturn & "Denied Expired Card Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 33
                strReturn = strReturn & "Denied Never Assgnd Card:" & CardIdText & " From:" & FromText & " To:" & ToText
            Case 34
                strReturn = strReturn & "Late Exit Granted   User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 35
                strReturn = strReturn & "Denied Holiday      User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 36
                strReturn = strReturn & "Granted Open Door   User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 37
                strReturn = strReturn & "Denied Open Door    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 38
                strReturn = strReturn & "Denied Not Checked In User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 39
                strReturn = strReturn & "Pin Request         User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 40
                strReturn = strReturn & "Getting Balance     User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 41
                strReturn = strReturn & "Requesting Payment  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            ' There is no case for 42, so a code of 42 takes the Case Else branch, just like 0, 57
            ' or 121.
            Case 43
                strReturn = strReturn & "Confirming No Pay   User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 44
                strReturn = strReturn & "Request Card Swipe  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 45
                strReturn = strReturn & "Retry Card Swipe    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 46
                strReturn = strReturn & "Request ZIP Code    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 47
                strReturn = strReturn & "Authorizing Payment User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 48
                strReturn = strReturn & "Denied - Lockdown  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 49
                strReturn = strReturn & "Denied Area Spnded User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 50
                strReturn = strReturn & "No Balance Due      User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 51
                strReturn = strReturn & "Confirm Accepted    User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 52
                strReturn = strReturn & "Confirm Denied      User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 53
                strReturn = strReturn & "PayXpress Offline   User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 54
                strReturn = strReturn & "PayXpress Error     User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 55
                strReturn = strReturn & "Requestng Adv Pymnt User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 56
                strReturn = strReturn & "Denied No Qualifier User:" & UserIdText & " From:" & FromText & " To:" & ToText
            ' Codes 122 to 127 form a separate block after the gap following 56.
            Case 122
                strReturn = strReturn & "Logoff by LogixScript User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 123
                ' Code 123 shows only the label, with no card, user or area fields, although all
                ' four lookups have still run.
                strReturn = strReturn & "Contrast Code Entered"
            Case 124
                ' Code 124 names the areas but neither a user nor a card.
                strReturn = strReturn & "Request to Exit From:" & FromText & " To:" & ToText
            Case 125
                strReturn = strReturn & "Logoff by Time  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 126
                strReturn = strReturn & "Logoff by Rearm User:" & UserIdText & " From:" & FromText & " To:" & ToText
            Case 127
                strReturn = strReturn & "Logoff by Host  User:" & UserIdText & " From:" & FromText & " To:" & ToText
            ' Catches every code without a case, including the 0 left by a failed constructor
            ' read. For example, a code of 0 produces "12,Unrecognized Access Event: 0".
            Case Else
                strReturn = XColor & "Unrecognized Access Event: " & m_type.ToString
        End Select
        ' The result always starts with either "14," or "12," followed by the text; callers that
        ' separate the prefix can rely on the first comma.
        Return strReturn
    End Function

End Class 'AccessEvent
