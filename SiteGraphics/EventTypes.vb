Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' Builds one display line for a host command record. The constructor copies values out of a
''' key/value table once. Text resolves ids to names through g_SgAreas, g_SgUnits and g_SgUsers each
''' time it runs, so the names match those lookups at call time, not at construction.
''' </summary>
Public Class HostEvent
    Implements SgEvent
    '==============================
    Private m_type As Integer
    ''' <summary>
    ''' These fields are Short, so a table value outside -32768 to 32767 fails conversion and the
    ''' constructor stores 0 instead.
    ''' </summary>
    Private m_userId As Short
    Private m_unitId As Short
    Private m_seconds As Short
    Private m_accessAreaId As Short
    Private m_accResult As Short
    Private m_eventPointer As Short
    Private m_balance As Short
    Private m_siteCode As Short
    '================================
    Public Sub New(ByRef ht As Hashtable)
        '================================
        Try
            ' Each key is read in its own Try, so one bad entry zeroes only its own field. A
            ' missing key gives Nothing from the Hashtable, which converts to 0 under Option
            ' Strict Off. A non-numeric or out-of-range value throws and is caught, which also
            ' leaves 0. If ht itself is Nothing, every read throws and all fields end at 0.
            m_type = ht("eventtype")
        Catch ex As Exception
            ' A type of 0 matches no case in Text, so a record without an "eventtype" key is shown
            ' as an unrecognized host event.
            m_type = 0
        End Try
        Try
            m_userId = ht("user")
        Catch ex As Exception
            m_userId = 0
        End Try
        Try
            m_unitId = ht("unit")
        Catch ex As Exception
            m_unitId = 0
        End Try
        Try
            m_seconds = ht("seconds")
        Catch ex As Exception
            m_seconds = 0
        End Try
        Try
            m_siteCode = ht("sitecode")
        Catch ex As Exception
            m_siteCode = 0
        End Try
        Try
            m_accessAreaId = ht("accessarea")
        Catch ex As Exception
            m_accessAreaId = 0
        End Try
        Try
            m_accResult = ht("accresult")
        Catch ex As Exception
            m_accResult = 0
        End Try
        Try
            m_eventPointer = ht("eventpointer")
        Catch ex As Exception
            m_eventPointer = 0
        End Try
        Try
            m_balance = ht("balance")
        Catch ex As Exception
            m_balance = 0
        End Try
        '
    End Sub
    '===================================
    Public Function Text() As String Implements SgEvent.Text
        '===================================
        Dim unitStr As String
        Dim areaStr As String
        Dim userStr As String
        Dim normColor As String
        Dim colorFlag As String
        Dim resultStr As String
        ' Every returned line starts with one of these two prefixes: normColor for recognized
        ' types and colorFlag for unrecognized ones.
        normColor = "11,"
        colorFlag = "12,"

        resultStr = ""
        ' Each name starts as "*unknown*" and keeps that value if its lookup throws, so a failed
        ' lookup never stops the line from being built.
        areaStr = "*unknown*"
        Try
            ' All three names are looked up for every type, even for types whose text uses none of
            ' them.
            areaStr = g_SgAreas.GetArea(m_accessAreaId)
        Catch ex As Exception
        End Try
        unitStr = "*unknown*"
        Try
            unitStr = g_SgUnits.GetUnit(m_unitId)
        Catch ex As Exception
        End Try
        userStr = "*unknown*"
        Try
            userStr = g_SgUsers.GetUser(m_userId)
        Catch ex As Exception
        End Try

        resultStr = normColor

        ' Example: type 14 with user 5, accresult 1 and balance 250 gives "11,Host Sent Acct Bal
        ' User:", then user 5's name, then " Res:1 Bal:250".
        Select Case m_type
            Case 1
                resultStr = resultStr & "Host Cleared Database"
            Case 2
                resultStr = resultStr & "Host Silenced All Alarms"
            Case 3
                resultStr = resultStr & "Host Silenced Alarm Area"
            Case 4
                resultStr = resultStr & "Host Cleared All Alarms"
            Case 5
                resultStr = resultStr & "Host Cleard Area Alarm " & areaStr
            Case 6
                resultStr = resultStr & "Host Cleared All Users OffSite"
            Case 7
                ' Trailing spaces pad the labels to a common width, so the values line up in a
                ' column across lines.
                resultStr = resultStr & "Host Cleared User   " & userStr
            Case 8
                ' Seconds, event pointer and site code are shown as raw numbers, with no lookup or
                ' formatting.
                resultStr = resultStr & "Host Set Time       " & CStr(m_seconds)
            Case 9
                resultStr = resultStr & "Host Set Event Pntr " & CStr(m_eventPointer)
            Case 10
                resultStr = resultStr & "Host Set Site Code  " & CStr(m_siteCode)
            Case 11
                resultStr = resultStr & "Host Tripped Output"
            Case 12
                resultStr = resultStr & "Host Requested Graphics Update"
            Case 13
                resultStr = resultStr & "Host Cleard Unit Alarm " & unitStr
            Case 14
                resultStr = resultStr & "Host Sent Acct Bal User:" & userStr & " Res:" & CStr(m_accResult) & " Bal:" & CStr(m_balance)
            Case 15
                resultStr = resultStr & "Host Sent Pmnt Advice User:" & userStr & " Res:" & CStr(m_accResult)
            Case 16
                resultStr = resultStr & "Host Sent Ext Acct Bal User:" & userStr & " Res:" & CStr(m_accResult)
            Case Else
                ' The default case replaces resultStr instead of appending to it, which drops
                ' normColor. For example, type 0 gives "12,Unrecognized Host Event: 0".
                resultStr = colorFlag & "Unrecognized Host Event: " & CStr(m_type)
        End Select

        ' return result
        Text = resultStr
        '
    End Function

End Class

''' <summary>
''' Builds a display line for an input channel change, with the same constructor and Text pattern as
''' HostEvent. Its fields are Integer, so values too large for a Short are kept rather than zeroed.
''' </summary>
Public Class InputEvent
    Implements SgEvent

    '==============================
    Private m_type As Integer
    Private m_channelId As Integer
    Private m_accessAreaId As Integer
    Private m_unitId As Integer
    '==============================================
    Public Sub New(ByRef ht As Hashtable)
        '==============================================
        Try
            ' This uses the same per-key Try pattern. A missing key, a value that can't be
            ' converted, or a Nothing table leaves the field at 0.
            m_type = ht("eventtype")
        Catch ex As Exception
            m_type = 0
        End Try
        Try
            m_channelId = ht("channel")
        Catch ex As Exception
            m_channelId = 0
        End Try
        Try
            m_accessAreaId = ht("accessarea")
        Catch ex As Exception
            m_accessAreaId = 0
        End Try
        Try
            m_unitId = ht("unit")
        Catch ex As Exception
            m_unitId = 0
        End Try
        '
    End Sub
    '======================================
    Public Function Text() As String Implements SgEvent.Text
        '======================================
        Dim unitStr As String
        Dim areaStr As String
        Dim normColor As String
        Dim colorFlag As String
        Dim resultStr As String
        normColor = "11,"
        colorFlag = "12,"

        ' Unlike HostEvent, no user name is resolved here, because no input line shows one.
        resultStr = ""
        unitStr = "*unknown*"
        areaStr = "*unknown*"
        Try
            ' An id of 0 or below means no unit was given, so "N/A" is shown and no lookup is
            ' made. "*unknown*" remains only when the lookup for a positive id throws.
            If m_unitId > 0 Then
                unitStr = g_SgUnits.GetUnit(m_unitId)
            Else
                unitStr = "N/A"
            End If
        Catch ex As Exception
        End Try
        Try
            If m_accessAreaId > 0 Then
                areaStr = g_SgAreas.GetArea(m_accessAreaId)
            Else
                areaStr = "N/A"
            End If
        Catch ex As Exception
        End Try

        resultStr = normColor

        ' Cases 1 to 11 report channel, unit and area. Cases 12 to 21 report only the channel, so
        ' their unit and area strings go unused.
        Select Case m_type
            Case 1
                ' Example: type 1, channel 3, unit 0 and area 2 gives "11,Input Open          Ch:3
                ' Unt:N/A Ar:" followed by area 2's name.
                resultStr = resultStr & "Input Open          Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 2
                resultStr = resultStr & "Input Closed        Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 3
                resultStr = resultStr & "Input Shorted       Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 4
                resultStr = resultStr & "Input Cut           Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 5
                resultStr = resultStr & "Input Check In Fail Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 6
                resultStr = resultStr & "Check In Restore    Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 7
                resultStr = resultStr & "Input Low Battery   Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 8
                resultStr = resultStr & "Low Battery Restore Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 9
                resultStr = resultStr & "Input Tamper Alarm  Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 10
                resultStr = resultStr & "Tamper Secure       Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 11
                resultStr = resultStr & "Swinger Shutdown    Ch:" & CStr(m_channelId) & " Unt:" & unitStr & " Ar:" & areaStr
            Case 12
                resultStr = resultStr & "Unkn Input Open     Ch:" & CStr(m_channelId)
            Case 13
                resultStr = resultStr & "Unkn Input Closed   Ch:" & CStr(m_channelId)
            Case 14
                resultStr = resultStr & "Unkn Input Shorted  Ch:" & CStr(m_channelId)
            Case 15
                resultStr = resultStr & "Unkn Input Cut      Ch:" & CStr(m_channelId)
            Case 16
                resultStr = resultStr & "Unkn Check In Fail  Ch:" & CStr(m_channelId)
            Case 17
                resultStr = resultStr & "Unkn Check In Restr Ch:" & CStr(m_channelId)
            Case 18
                resultStr = resultStr & "Unkn Low Battery    Ch:" & CStr(m_channelId)
            Case 19
                resultStr = resultStr & "Unkn Battery Restr  Ch:" & CStr(m_channelId)
            Case 20
                resultStr = resultStr & "Unkn Tamper Alarm   Ch:" & CStr(m_channelId)
            Case 21
                resultStr = resultStr & "Unkn Tamper Secure  Ch:" & CStr(m_channelId)
            Case Else
                ' As in HostEvent, an unknown type replaces the normal prefix with colorFlag. Type
                ' 0 from a missing key gives "12,Unrecognized Input Event: 0".
                resultStr = colorFlag & "Unrecognized Input Event: " & CStr(m_type)
        End Select

        ' return result
        Text = resultStr
        '
    End Function
End Class
