Public Class OutputEvent
    Implements SgEvent

    'class variables needed for event
    Private m_type As Integer ' SG Internal Event Type
    Private m_channel As Integer  ' Relay Output Channel
    ''' <summary>
    ''' Shown only for the alarm-driven cases and the ignored alarm command.
    ''' </summary>
    Private m_alarmArea As Integer 'Input Alarm Zone
    Private m_lightArea As Integer 'Input Lighting Zone
    ''' <summary>
    ''' Shown only for the script-driven cases and the ignored script command.
    ''' </summary>
    Private m_ioScript As Integer   ' IO Script Line


    ' constructor - Parameters are values from XML config string
    Public Sub New(ByRef ht As System.Collections.Hashtable)

        ' Each key is read in its own Try so a bad value zeroes only that field: a missing key
        ' gives Nothing, which converts to 0, and a value that cannot convert to Integer throws
        ' and the Catch sets 0.
        Try
            m_type = ht.Item("eventtype")
        Catch ex As Exception
            m_type = 0
        End Try

        Try
            m_channel = ht.Item("channel")
        Catch ex As Exception
            m_channel = 0
        End Try

        Try
            m_alarmArea = ht.Item("alarmarea")
        Catch ex As Exception
            m_alarmArea = 0
        End Try

        Try
            m_lightArea = ht.Item("lightingarea")
        Catch ex As Exception
            m_lightArea = 0
        End Try

        Try
            m_ioScript = ht.Item("ioscript")
        Catch ex As Exception
            m_ioScript = 0
        End Try

    End Sub

    ''' <summary>
    ''' Builds the text from the fields set in the constructor and changes no state, so repeated
    ''' calls return the same text.
    ''' </summary>
    Public Function Text() As String Implements SgEvent.Text

        ' Every matched type starts with the "11," prefix; only the Case Else path uses "12,"
        ' instead.
        Dim normColor As String = "11,"
        Dim colorFlag As String = "12,"

        Dim strOutput As String = ""
        Dim strInput As String = "*unknown*"

        strOutput = normColor
        Select Case m_type

            Case OutputEventTypes.relayOnByHost
                ' The padding after each label lines up the "Ch:" column; for example
                ' relayOnByHost on channel 3 gives "11,Relay Activated     Ch:3".
                strOutput = strOutput & "Relay Activated     Ch:" & m_channel.ToString
            Case OutputEventTypes.relayOffByHost
                strOutput = strOutput & "Relay Deactivated   Ch:" & m_channel.ToString
            Case OutputEventTypes.relayHeldByHost
                strOutput = strOutput & "Relay Held          Ch:" & m_channel.ToString
            Case OutputEventTypes.relayUnheldByHost
                strOutput = strOutput & "Relay Released      Ch:" & m_channel.ToString
            Case OutputEventTypes.relayLockedByHost
                strOutput = strOutput & "Relay Locked        Ch:" & m_channel.ToString
            Case OutputEventTypes.relayUnlockedByHost
                strOutput = strOutput & "Relay Unlocked      Ch:" & m_channel.ToString

            Case OutputEventTypes.relayOnByLights
                strOutput = strOutput & "Relay on by Lights  Ch:" & m_channel.ToString & " Lighting Area:" & m_lightArea.ToString

            Case OutputEventTypes.relayOffByLights
                strOutput = strOutput & "Relay off by Lights Ch:" & m_channel.ToString & " Lighting Area:" & m_lightArea.ToString

            ' This type adds nothing, so its result is the bare prefix "11,".
            Case OutputEventTypes.relayOnByHovered
                strOutput = strOutput & ""

            Case OutputEventTypes.relayOnByTime
                strOutput = strOutput & "Relay on by Time    Ch:" & m_channel.ToString
            Case OutputEventTypes.relayOffByTime
                strOutput = strOutput & "Relay off by Time   Ch:" & m_channel.ToString

            Case OutputEventTypes.relayOnByAlarm
                ' With channel 3 and alarm area 2 this gives "11,Relay on by Alarm   Ch:3 Alarm
                ' Zone:2".
                strOutput = strOutput & "Relay on by Alarm   Ch:" & m_channel.ToString & " Alarm Zone:" & m_alarmArea.ToString
            Case OutputEventTypes.relayOffByAlarm
                strOutput = strOutput & "Relay off by Alarm  Ch:" & m_channel.ToString & " Alarm Zone:" & m_alarmArea.ToString

            Case OutputEventTypes.relayOnByScript
                strOutput = strOutput & "Relay on by Script  Ch:" & m_channel.ToString & " Script Line:" & m_ioScript.ToString
            Case OutputEventTypes.relayOffByScript
                strOutput = strOutput & "Relay off by Script Ch:" & m_channel.ToString & " Script Line:" & m_ioScript.ToString

            Case OutputEventTypes.relayOnByInput
                strOutput = strOutput & "Relay Tripped by Input Ch:" & m_channel.ToString

            Case OutputEventTypes.HostCmdIgnoredHolding
                strOutput = strOutput & "Relay Cmd Ignored - Host Ch:" & m_channel.ToString
            Case OutputEventTypes.alarmCmdIgnoredHolding
                strOutput = strOutput & "Relay Cmd Ignored - Alarm Ch:" & m_channel.ToString & " Alarm Zone:" & m_alarmArea.ToString
            Case OutputEventTypes.lightsCmdIgnoredHolding
                strOutput = strOutput & "Relay Cmd Ignored - Lights Ch:" & m_channel.ToString & " Lighting Area:" & m_lightArea.ToString
            Case OutputEventTypes.scheduleCmdIgnored
                strOutput = strOutput & "Relay Cmd Ignored - Time   Ch:" & m_channel.ToString
            Case OutputEventTypes.IOScriptCmdIgnored
                strOutput = strOutput & "Relay Cmd Ignored - Script Ch:" & m_channel.ToString & " Script Line:" & m_ioScript.ToString
            Case OutputEventTypes.relayCmdIgnoredLocked
                strOutput = strOutput & "Relay Cmd Ignored - Disabled Ch:" & m_channel.ToString

            ' Global alarm messages carry no channel or zone number.
            Case OutputEventTypes.alarmGlobalOn
                strOutput = strOutput & "Global Alarm On"

            Case OutputEventTypes.alarmGlobalOff
                strOutput = strOutput & "Global Alarm Off"

            Case Else
                ' Replaces the prefix rather than appending to it, so if type 99 matched no case
                ' the result would be "12,Unrecognized Output Event: 99".
                strOutput = colorFlag & "Unrecognized Output Event: " & m_type.ToString
        End Select

        Text = strOutput

    End Function

End Class

''' <summary>
''' The panel's relay output event types, numbered from 1 in this order.
''' </summary>
Public Enum OutputEventTypes
    relayOnByHost = 1
    relayOffByHost
    relayHeldByHost
    relayUnheldByHost
    relayLockedByHost
    relayUnlockedByHost
    relayOnByLights
    relayOffByLights
    relayOnByHovered
    relayOnByTime
    relayOffByTime
    relayOnByAlarm
    relayOffByAlarm
    relayOnByScript
    relayOffByScript
    relayOnByInput
    HostCmdIgnoredHolding
    alarmCmdIgnoredHolding
    lightsCmdIgnoredHolding
    scheduleCmdIgnored
    IOScriptCmdIgnored
    relayCmdIgnoredLocked
    alarmGlobalOn
    alarmGlobalOff
End Enum
