''' <summary>SiteGraphics's live display, fed through the panel link as the panel feeds it.</summary>
Public Class SiteGraphicsLiveTests
    <Fact>
    Public Sub TextEventsShowInTheirColoursWithTheirRulesAndTheLogKeepsMaxEvents()
        UI.Run(Sub()
                   ' Opens the display over a layout with the single unit A12 and an ini line that
                   ' caps the event log at four entries.
                   Dim f = Display.Open({"A12"}, "MaxEvents = 4")
                   Display.Feed("TEXT 12,DOOR OPEN")
                   ' Each expectation first waits for its line to reach the log, and only then
                   ' reads the colour of that line.
                   Assert.True(UI.WaitFor(Function() Display.Log(f).Last() = "DOOR OPEN"))
                   ' Code 12 selects red, and the code and its comma are dropped from the shown
                   ' line.
                   Assert.Equal(Color.Red.ToArgb(), Display.LastColor(f).ToArgb())
                   Display.Feed("TEXT 14,ENTRY GRANTED UNIT 12R")
                   ' The R after the unit number is removed, so "UNIT 12R" is shown as "UNIT 12",
                   ' and code 14 selects blue.
                   Assert.True(UI.WaitFor(Function() Display.Log(f).Last() = "ENTRY GRANTED UNIT 12"))
                   Assert.Equal(Color.Blue.ToArgb(), Display.LastColor(f).ToArgb())
                   ' This feed sends two lines at once. The bracketed digits lose their leading
                   ' zeros, and the second line carries no code at all.
                   Display.Feed("TEXT 13,UNKNOWN CODE [000012345]", "TEXT AUTO LOG OFF SITE UNIT 0012")
                   ' In the line with no code, the word SITE is blanked to spaces, so the gap
                   ' between OFF and UNIT becomes six characters wide; the unit's own leading
                   ' zeros are kept.
                   Assert.True(UI.WaitFor(Function() Display.Log(f).Last() = "AUTO LOG OFF      UNIT 0012"))
                   ' A line with no colour code is shown in black.
                   Assert.Equal(Color.Black.ToArgb(), Display.LastColor(f).ToArgb())
                   ' Exactly four lines have arrived at this point, so nothing has been dropped
                   ' yet.
                   Assert.Equal({"DOOR OPEN", "ENTRY GRANTED UNIT 12", "UNKNOWN CODE [12345]", "AUTO LOG OFF      UNIT 0012"}, Display.Log(f))
                   Display.Feed("TEXT 11,LAST")
                   Assert.True(UI.WaitFor(Function() Display.Log(f).Last() = "LAST"))
                   ' The fifth line pushes the oldest one out, so the log still holds four lines
                   ' and ends with LAST.
                   Assert.Equal(4, Display.Log(f).Length)
                   Display.Close(f)
               End Sub)
    End Sub

    ''' <summary>
    ''' Fill values come from the [Colors] section, so each fill identifies the state that set it: 1
    ''' Rented, 2 Vacant, 3 OnSite, 4 Open, 5 Suspended and 6 AlarmTripped.
    ''' </summary>
    <Fact>
    Public Sub UnitsTakeTheColourOfTheirHighestFlagAndAlarmsBlinkAndJump()
        UI.Run(Sub()
                   ' JumpToAlarm and JumpToDoorOpen are on, so an alarm or an opened door moves
                   ' the view, while JumpToOnSite is off. AlarmZoom 500 is the zoom a jump uses.
                   Dim f = Display.Open({"A12", "12B", "7"}, "[Colors]", "Rented = 1", "Vacant = 2", "OnSite = 3", "Open = 4", "Suspended = 5", "AlarmTripped = 6",
                                        "[Scroll & Zoom]", "AutoTimeout = 600", "AlarmZoom = 500", "JumpToAlarm = 1", "JumpToDoorOpen = 1", "JumpToOnSite = 0")
                   ' This is the map control; its zoom and view rectangle show where the display
                   ' has jumped.
                   Dim q = f.fpcLayout.GetQuadaTra
                   ' Three updates in different forms leave A12 at Rented, 12B at Suspended and
                   ' unit 7 at OnSite.
                   Display.Feed("GRAPHICS A 0012 @ 1", "GRAPHICS @ 0012 B 3", "XT 5 7")
                   ' Once the last of the three feeds has landed, the other two can be checked
                   ' directly.
                   Assert.True(UI.WaitFor(Function() Display.Unit(f, "7").FillColor = 3UI))
                   Assert.Equal({1UI, 5UI}, {Display.Unit(f, "A12").FillColor, Display.Unit(f, "12B").FillColor})
                   Dim zoom = q.ZoomLevel
                   ' A12 turns Vacant, and the alarm feed for 12B starts that unit blinking.
                   Display.Feed("GRAPHICS A 12 R 0", "XT 17 12B")
                   Assert.True(UI.WaitFor(Function() Display.Unit(f, "12B").Blink))
                   ' During the alarm 12B keeps its Rented fill of 1 and blinks in the
                   ' AlarmTripped colour of 6.
                   Assert.Equal({2UI, 1UI, 6UI}, {Display.Unit(f, "A12").FillColor, Display.Unit(f, "12B").FillColor, Display.Unit(f, "12B").BlinkColor})
                   ' The alarm jump sets the zoom to AlarmZoom exactly, and the view centre lands
                   ' within 5 of x 500, where 12B lies in the prepared layout.
                   Assert.Equal(500.0, q.ZoomLevel)
                   Assert.InRange(q.ViewLeft + q.ViewWidth / 2, 495, 505)
                   ' The last feed names Z99, which is not in the layout, and the checks below
                   ' show that neither unit is disturbed by it.
                   Display.Feed("XT 9 A12", "XT 1 12B", "XT 1 Z99")
                   ' The alarm on 12B is cleared, so the unit stops blinking.
                   Assert.True(UI.WaitFor(Function() Not Display.Unit(f, "12B").Blink))
                   ' A12 now has the Open fill of 4. Because JumpToDoorOpen is on, the view centre
                   ' moves to about x 200, where A12 lies.
                   Assert.Equal(4UI, Display.Unit(f, "A12").FillColor)
                   Assert.InRange(q.ViewLeft + q.ViewWidth / 2, 195, 205)
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub DebugModeLogsTimesAndUnitUpdatesAndItsGoButtonAndDigitKeysFeedSamples()
        UI.Run(Sub()
                   ' Prepare writes the layout and ini without opening a form. The four units get
                   ' their fills from the Go samples further down.
                   Display.Prepare({"100", "101", "102", "105"}, "[Colors]", "Rented = 1", "Open = 4", "Suspended = 5")
                   Dim f As New SiteGraphics.frmFalconDisplay
                   ' Debug mode is switched on by hand on both the layout and the form before the
                   ' form is shown.
                   f.fpcLayout.DebugMode = True
                   f.DebugMode = True
                   f.Text = f.Text & " (Debug)"
                   f.Show()
                   Assert.EndsWith(" (Debug)", f.Text)
                   ' Unit 999 is not in the layout, so its update is logged as missing instead of
                   ' being applied, and the time update is logged as well.
                   Display.Feed("TIME 10:15:00", "XT 1 999")
                   Assert.True(UI.WaitFor(Function() Display.Log(f).Contains("Update Unit State - 999 doesn't exist")))
                   Assert.Contains("Update Time: 10:15:00", Display.Log(f))
                   Assert.True(f.fpcLayout.cmdGo.Visible)
                   ' The Go samples leave 100 and 101 Rented (1), 102 Suspended (5) and 105 Open
                   ' (4).
                   f.fpcLayout.cmdGo.PerformClick()
                   Assert.Equal({1UI, 1UI, 5UI, 4UI}, {"100", "101", "102", "105"}.Select(Function(n) Display.Unit(f, n).FillColor))
                   ' The digit key 2 feeds a sample text event whose code 12 makes it red, just
                   ' like a TEXT 12 line from the panel.
                   Input.Type(f, "2"c)
                   Assert.Equal("This is a text event preceeded by 12", Display.Log(f).Last())
                   Assert.Equal(Color.Red.ToArgb(), Display.LastColor(f).ToArgb())
                   Display.Close(f)
               End Sub)
    End Sub
End Class

''' <summary>The panel event classes: each turns a panel event into the display line of its Text().</summary>
Public Class SiteGraphicsEventTests
    ''' <summary>
    ''' Builds the event classes' input table from alternating key and value arguments. A repeated
    ''' key keeps its last value, and an odd count of arguments throws because the final key has no
    ''' value at i + 1.
    ''' </summary>
    Private Shared Function Values(ParamArray pairs() As Object) As Hashtable
        Dim table As New Hashtable
        For i As Integer = 0 To pairs.Length - 1 Step 2
            table(pairs(i)) = pairs(i + 1)
        Next
        Return table
    End Function

    ''' <summary>
    ''' Replaces the shared name tables so that every event test sees the same four names: area 2
    ''' Lobby, card 9 C-9, unit 12 A12 and user 5 Smith. Any other id has no name.
    ''' </summary>
    Private Shared Sub Names()
        SiteGraphics.Routines.g_SgAreas = New SiteGraphics.SgAreas
        SiteGraphics.Routines.g_SgAreas.SetArea(2, "Lobby")
        SiteGraphics.Routines.g_SgCards = New SiteGraphics.SgCards
        SiteGraphics.Routines.g_SgCards.SetCard(9, "C-9")
        SiteGraphics.Routines.g_SgUnits = New SiteGraphics.SgUnits
        SiteGraphics.Routines.g_SgUnits.SetUnit(12, "A12")
        SiteGraphics.Routines.g_SgUsers = New SiteGraphics.SgUsers
        SiteGraphics.Routines.g_SgUsers.SetUser(5, "Smith")
    End Sub

    ''' <summary>
    ''' Each Text() result starts with a colour code and a comma, the same form the live display's
    ''' TEXT lines use: 14 for denials, 11 for plain events and 12 for unrecognised types, which
    ''' show their raw type number.
    ''' </summary>
    <Fact>
    Public Sub AccessEventNamesCardUserAndAreas()
        Names()
        ' Type 1 shows the card by name, the from area 2 as Lobby and the unnamed to area 3 as
        ' *unknown*.
        Assert.Equal("14,Denied Unknown User Card:C-9 From:Lobby To:*unknown*", New SiteGraphics.AccessEvent(Values("eventtype", 1, "card", 9, "fromarea", 2, "toarea", 3)).Text())
        ' Type 3 names the user instead of the card, so card 40000 never appears, and the missing
        ' from area shows as *unknown*.
        Assert.Equal("14,Denied Invalid Pin  User:Smith From:*unknown* To:Lobby", New SiteGraphics.AccessEvent(Values("eventtype", 3, "user", 5, "toarea", 2, "card", 40000)).Text())
        Assert.Equal("12,Unrecognized Access Event: 42", New SiteGraphics.AccessEvent(Values("eventtype", 42)).Text())
    End Sub

    <Fact>
    Public Sub AlarmEventNamesUnitAreaAndUserOrNA()
        Names()
        ' All three ids have names, so unit 12 appears as A12.
        Assert.Equal("12,Rented Unit Alarm   Unt:A12 Area:Lobby User:Smith", New SiteGraphics.AlarmEvent(Values("eventtype", 1, "unit", 12, "accessarea", 2, "user", 5)).Text())
        ' A key missing from the table gives N/A, while a key holding an unnamed id, user 6 here,
        ' gives *unknown*.
        Assert.Equal("12,Rented Unit Alarm   Unt:N/A Area:N/A User:*unknown*", New SiteGraphics.AlarmEvent(Values("eventtype", 1, "user", 6)).Text())
        Assert.Equal("12,Unrecognized Alarm Event: 99", New SiteGraphics.AlarmEvent(Values("eventtype", 99)).Text())
    End Sub

    <Fact>
    Public Sub CardEventNamesCardAndUser()
        Names()
        Assert.Equal("11,Card Entered        Card:C-9 User:Smith", New SiteGraphics.CardEvent(Values("eventtype", 1, "card", 9, "user", 5)).Text())
        ' Type 2 is an unknown card. Card 8 has no name, and the absent user key also shows as
        ' *unknown*, unlike the alarm event's N/A.
        Assert.Equal("11,Unknown Card        Card:*unknown* User:*unknown*", New SiteGraphics.CardEvent(Values("eventtype", 2, "card", 8)).Text())
        Assert.Equal("12,Unrecognized Card Event: 19", New SiteGraphics.CardEvent(Values("eventtype", 19)).Text())
    End Sub

    <Fact>
    Public Sub ElevatorEventShowsTheFloorMasksInHex()
        ' Each floor mask prints as eight hex digits covering 32 floors. Floors0 of 15 gives
        ' 0000000F, the missing floors1 gives 00000000, and floors2 of 2147483648 (bit 31) gives
        ' 80000000.
        Assert.Equal("11,Elvtr Flrs Enabled 0-31:0000000F, 32-63:00000000, 64-95:80000000", New SiteGraphics.ElevatorEvent(Values("eventtype", 1, "floors0", 15, "floors2", 2147483648UI)).Text())
        Assert.Equal("12,Unrecognized Elevator Event: 3", New SiteGraphics.ElevatorEvent(Values("eventtype", 3)).Text())
    End Sub

    <Fact>
    Public Sub HostEventNamesUserAreaAndUnit()
        Names()
        ' Host events print their subject with no label: user 5 appears as Smith, and type 5 with
        ' the unnamed area 4 appears as *unknown*.
        Assert.Equal("11,Host Cleared User   Smith", New SiteGraphics.HostEvent(Values("eventtype", 7, "user", 5)).Text())
        Assert.Equal("11,Host Cleard Area Alarm *unknown*", New SiteGraphics.HostEvent(Values("eventtype", 5, "accessarea", 4)).Text())
        Assert.Equal("12,Unrecognized Host Event: 17", New SiteGraphics.HostEvent(Values("eventtype", 17)).Text())
    End Sub

    <Fact>
    Public Sub InputEventNamesTheChannelUnitAndArea()
        Names()
        ' The channel prints as the number given, the missing unit as N/A and area 2 by its name.
        Assert.Equal("11,Input Open          Ch:3 Unt:N/A Ar:Lobby", New SiteGraphics.InputEvent(Values("eventtype", 1, "channel", 3, "accessarea", 2)).Text())
        Assert.Equal("12,Unrecognized Input Event: 22", New SiteGraphics.InputEvent(Values("eventtype", 22)).Text())
    End Sub

    <Fact>
    Public Sub OutputEventNamesTheRelayAndItsCause()
        ' Event types come from the OutputEventTypes enumeration, and the channel prints as its
        ' number.
        Assert.Equal("11,Relay Activated     Ch:3", New SiteGraphics.OutputEvent(Values("eventtype", SiteGraphics.OutputEventTypes.relayOnByHost, "channel", 3)).Text())
        ' The alarm zone prints as the value 2 exactly as it was given.
        Assert.Equal("11,Relay on by Alarm   Ch:3 Alarm Zone:2", New SiteGraphics.OutputEvent(Values("eventtype", SiteGraphics.OutputEventTypes.relayOnByAlarm, "channel", 3, "alarmarea", 2)).Text())
        ' A global alarm-off event has no channel and prints no fields.
        Assert.Equal("11,Global Alarm Off", New SiteGraphics.OutputEvent(Values("eventtype", SiteGraphics.OutputEventTypes.alarmGlobalOff)).Text())
        Assert.Equal("12,Unrecognized Output Event: 25", New SiteGraphics.OutputEvent(Values("eventtype", 25)).Text())
    End Sub

    <Fact>
    Public Sub RemoteAndScriptEventsNameTheirTypes()
        ' Remote and script events use no name tables, so their text depends on the type alone.
        Assert.Equal("11,Door Forced Open", New SiteGraphics.RemoteEvent(Values("eventtype", 5)).Text())
        Assert.Equal("12,Unrecognized Remote Device Event: 2", New SiteGraphics.RemoteEvent(Values("eventtype", 2)).Text())
        Assert.Equal("11,Script Loaded", New SiteGraphics.ScriptEvent(Values("eventtype", 1)).Text())
        Assert.Equal("12,Unrecognized Script Event: 6", New SiteGraphics.ScriptEvent(Values("eventtype", 6)).Text())
    End Sub
End Class
