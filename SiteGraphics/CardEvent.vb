''' <summary>
''' Builds one coded text line for a card or payment event from a Hashtable of raw fields. The ids
''' are read once in the constructor and are turned into names only when Text is called.
''' </summary>
Public Class CardEvent
    Implements SgEvent
    ''' <summary>
    ''' Event code that selects the wording in Text. It is 0 when the key is missing or unreadable,
    ''' and 0 always falls to the unrecognized branch.
    ''' </summary>
    Dim m_type As Integer
    Dim m_cardId As Integer
    Dim m_userId As Integer

    ''' <summary>
    ''' Each field is read in its own Try, so one bad value does not lose the others. A missing key
    ''' yields Nothing from the Hashtable, which becomes 0 in an Integer. A value that cannot
    ''' convert throws and is also set to 0.
    ''' </summary>
    Public Sub New(ByRef ht As Hashtable)
        Try
            m_type = ht.Item("eventtype")
        Catch e As Exception
            m_type = 0
        End Try
        Try
            m_cardId = ht.Item("card")
        Catch e As Exception
            m_cardId = 0
        End Try
        Try
            m_userId = ht.Item("user")
        Catch e As Exception
            m_userId = 0
        End Try
    End Sub

    Public Function Text() As String Implements SgEvent.Text
        Dim normColor As String
        Dim cardNumber As String
        Dim colorFlag As String
        normColor = "11,"
        colorFlag = "12,"
        Dim t As String = ""
        cardNumber = "*unknown*"
        Dim userName As String = "*unknown*"

        ' If either lookup throws, its name keeps the "*unknown*" default and the line is still
        ' produced.
        Try
            cardNumber = g_SgCards.GetCard(m_cardId)
        Catch e As Exception
        End Try
        Try
            userName = g_SgUsers.GetUser(m_userId)
        Catch e As Exception
        End Try
        ' Every recognized code keeps this "11," prefix; only the Case Else path replaces it with
        ' "12,".
        t = normColor

        Select Case m_type
            Case 1
                ' "Card Entered        Card:ssssssssss User:ssssssssssssssssssss",
                t = t & "Card Entered        Card:" & cardNumber & " User:" & userName
            Case 2
                '  "Unknown Card        Card:ssssssssss User:ssssssssssssssssssss",
                t = t & "Unknown Card        Card:" & cardNumber & " User:" & userName
            Case 3
                ' "Too Many Attempts   Card:ssssssssss User:ssssssssssssssssssss",
                t = t & "Too Many Attempts   Card:" & cardNumber & " User:" & userName
            ' Codes 3 and 4 produce the same line, as do codes 9 and 18.
            Case 4
                'Events Ack:  "Too Many Attempts   Card:ssssssssss User:ssssssssssssssssssss",
                t = t & "Too Many Attempts   Card:" & cardNumber & " User:" & userName
            Case 5
                'Events Ack:  "Pin Entered         Card:ssssssssss User:ssssssssssssssssssss",
                t = t & "Pin Entered         Card:" & cardNumber & " User:" & userName
            ' From code 6 on, the card is left out and only the user is named. Code 19 has no case
            ' and is reported as unrecognized.
            Case 6
                t = t & "Balance Received    " & "User:" & userName
            Case 7
                t = t & "User Request to Pay " & "User:" & userName
            Case 8
                t = t & "User Decline to Pay " & "User:" & userName
            Case 9
                t = t & "User Confirmed      " & "User:" & userName
            Case 10
                t = t & "User Swiped Card    " & "User:" & userName
            Case 11
                t = t & "Error Swiping Card  " & "User:" & userName
            Case 12
                t = t & "Card Swipe Canceled " & "User:" & userName
            Case 13
                t = t & "User entered ZIP    " & "User:" & userName
            Case 14
                t = t & "Payment Approved    " & "User:" & userName
            Case 15
                t = t & "Payment Declined    " & "User:" & userName
            Case 16
                t = t & "Error Getting Bal   " & "User:" & userName
            Case 17
                t = t & "Error Making Pymnt  " & "User:" & userName
            Case 18
                t = t & "User Confirmed      " & "User:" & userName
            Case 20
                t = t & "User Req Adv Pymnt  " & "User:" & userName
            Case 21
                t = t & "User Declined Pymnt " & "User:" & userName
            ' For example, code 99 gives "12,Unrecognized Card Event: 99", with no card or user
            ' name.
            Case Else
                t = colorFlag & "Unrecognized Card Event: " & m_type.ToString
        End Select
        Return t
    End Function
End Class
