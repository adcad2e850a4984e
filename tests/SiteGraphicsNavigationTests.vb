''' <summary>SiteGraphics's navigation and settings, through ctlLayout's, frmFalconDisplay's and frmFalconConfig's own handlers.</summary>
Public Class SiteGraphicsNavigationTests
    ''' <summary>
    ''' Returns the centre of the map's visible rectangle in drawing coordinates, so views can be
    ''' compared before and after a move. For example, ViewLeft 100 with ViewWidth 200 gives x 200.
    ''' </summary>
    Private Shared Function Centre(q As AxBellaRo.AxQuadaTra) As PointF
        Return New PointF(q.ViewLeft + q.ViewWidth / 2.0F, q.ViewTop + q.ViewHeight / 2.0F)
    End Function

    <Fact>
    Public Sub AutoPanFollowsThePathAfterTheTimeoutAndActivityStopsIt()
        UI.Run(Sub()
                   ' AutoTimeout 1 starts auto-panning soon after the display opens, at
                   ' PanningZoom 250 and with PanningInterval 10 between steps.
                   Dim f = Display.Open({"A12"}, "[Scroll & Zoom]", "AutoTimeout = 1", "PanningZoom = 250", "PanningInterval = 10")
                   Dim layout = f.fpcLayout, q = layout.GetQuadaTra
                   ' The second argument to WaitFor gives a longer wait, here 5, so the timeout
                   ' has room to expire.
                   Assert.True(UI.WaitFor(Function() q.Panning.IsPanning, 5))
                   ' While panning, the zoom equals the PanningZoom value and the toggle button
                   ' offers &Stop.
                   Assert.Equal({250.0, 1.0}, {q.ZoomLevel, If(layout.cmdTogglePan.Text = "&Stop", 1.0, 0.0)})
                   Dim start = Centre(q).X
                   ' Within the wait, the path moves the view rightward by more than 20 units.
                   Assert.True(UI.WaitFor(Function() Centre(q).X > start + 20, 5))
                   ' Every kind of activity must stop the panning: a pan button, a zoom button, a
                   ' click on the drawing, a keystroke and a panel feed. Between activities the
                   ' loop waits for the timeout to restart panning.
                   For Each activity As Action In {Sub() layout.cmdPanLeft.PerformClick(), Sub() layout.cmdZoomIn.PerformClick(), Sub() Input.Click(Input.Drawing(q), 5, 5), Sub() Input.Type(f, "x"c), Sub() Display.Feed("GRAPHICS A 0012 @ 16")}
                       Assert.True(UI.WaitFor(Function() q.Panning.IsPanning, 5))
                       activity()
                       Assert.True(UI.WaitFor(Function() Not q.Panning.IsPanning, 5))
                   Next
                   Assert.True(UI.WaitFor(Function() q.Panning.IsPanning, 5))
                   ' The toggle stops panning at once and changes its caption to &Start.
                   layout.cmdTogglePan.PerformClick()
                   Assert.Equal({False, True}, {q.Panning.IsPanning, layout.cmdTogglePan.Text = "&Start"})
                   ' After a manual stop, the AutoTimeout of 1 does not restart panning within a
                   ' wait of 2.
                   Assert.False(UI.WaitFor(Function() q.Panning.IsPanning, 2))
                   ' A second click restarts panning at once, without waiting for the timeout.
                   layout.cmdTogglePan.PerformClick()
                   Assert.True(q.Panning.IsPanning)
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanButtonsArrowKeysZoomButtonsAndKeysMoveTheView()
        UI.Run(Sub()
                   Dim f = Display.Open({"A12"})
                   Dim layout = f.fpcLayout, q = layout.GetQuadaTra
                   Dim before = Centre(q)
                   layout.cmdPanRight.PerformClick()
                   ' One pan step is 15% of the control's width scaled by 100 over the zoom, with
                   ' 2 of leeway either way. At width 800 and zoom 100 that is 120 units.
                   Assert.InRange(Centre(q).X - before.X, q.Width * 0.15 * 100 / q.ZoomLevel - 2, q.Width * 0.15 * 100 / q.ZoomLevel + 2)
                   ' The Left arrow takes an equal step back, returning the centre to where it
                   ' started.
                   Input.PressKey(f, Keys.Left)
                   Assert.InRange(Centre(q).X, before.X - 2, before.X + 2)
                   ' Down followed by Up likewise cancel each other out on the Y axis.
                   layout.cmdPanDown.PerformClick()
                   Input.PressKey(f, Keys.Up)
                   Assert.InRange(Centre(q).Y, before.Y - 2, before.Y + 2)
                   Dim zoom = q.ZoomLevel
                   ' Zoom in multiplies by 1.25 and each minus key divides by 1.25, so two presses
                   ' leave zoom × 1.25 / 1.25 / 1.25. For example, 100 goes to 125, then 100, then
                   ' 80.
                   layout.cmdZoomIn.PerformClick()
                   Assert.Equal(zoom * 1.25, q.ZoomLevel, 3)
                   Input.Type(f, "-"c)
                   Input.Type(f, "-"c)
                   Assert.Equal(zoom / 1.25, q.ZoomLevel, 3)
                   ' Zoom out and the plus key cancel again, and the one-to-one button then shows
                   ' at least the whole page in both directions.
                   layout.cmdZoomOut.PerformClick()
                   Input.Type(f, "+"c)
                   layout.cmdZoom1to1.PerformClick()
                   Assert.True(q.ViewWidth >= q.PageWidth AndAlso q.ViewHeight >= q.PageHeight)
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub FindZoomsToTheUnitAndBlinksItInTheComplementOfItsFill()
        UI.Run(Sub()
                   ' Vacant is 65280 (&H00FF00), the fill whose complement the Find blink uses.
                   Dim f = Display.Open({"A12", "B7"}, "[Colors]", "Vacant = 65280", "[Scroll & Zoom]", "AutoTimeout = 600", "AlarmZoom = 600")
                   Dim layout = f.fpcLayout, q = layout.GetQuadaTra
                   ' Unit state 0 gives both units the Vacant fill.
                   Display.Feed("XT 0 A12", "XT 0 B7")
                   Assert.True(UI.WaitFor(Function() Display.Unit(f, "B7").FillColor = 65280UI))
                   ' Find.Answer queues the reply the Find Unit prompt receives when the button
                   ' opens it.
                   Find.Answer("Find Unit", "A12")
                   layout.cmdFind.PerformClick()
                   ' Find zooms to AlarmZoom 600 and centres on x 200, where A12 lies.
                   Assert.Equal({600.0, 200.0}, {q.ZoomLevel, Math.Round(Centre(q).X)})
                   Assert.True(Display.Unit(f, "A12").Blink)
                   ' The blink colour is the fill's complement within 24 bits: &HFFFFFF minus
                   ' &H00FF00 gives &HFF00FF.
                   Assert.Equal(&HFF00FFUI, Display.Unit(f, "A12").BlinkColor)
                   Dim seen As New List(Of String)
                   Find.Answer("Find Unit", "Z9")
                   ' Find.Press records the text of the message it acknowledges into seen.
                   Find.Press("Find Unit", "OK", seen)
                   layout.cmdFind.PerformClick()
                   ' AllAnswered confirms that both queued replies were used up.
                   Assert.True(Find.AllAnswered())
                   Assert.Equal("Z9 doesn't exist in this drawing.", seen(0))
                   ' A second search ends the earlier unit's blink even when the new name is not
                   ' found.
                   Assert.False(Display.Unit(f, "A12").Blink)
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ButtonsUnderTheMapDrawTheirCaptions()
        UI.Run(Sub()
                   Dim f = Display.Open({"A12"})
                   ' Each of the four buttons under the map is drawn into a bitmap. At least one
                   ' pixel at least 4 pixels in from every edge must have a brightness below 0.3.
                   For Each button In {f.fpcLayout.cmdFind, f.fpcLayout.cmdTogglePan, f.fpcLayout.cmdConfig, f.fpcLayout.cmdTogglePanel}
                       Using picture As New Bitmap(button.Width, button.Height)
                           button.DrawToBitmap(picture, New Rectangle(Point.Empty, button.Size))
                           Dim inside = From x In Enumerable.Range(4, button.Width - 8) From y In Enumerable.Range(4, button.Height - 8) Select picture.GetPixel(x, y)
                           ' The button's name is the failure message, so a failing check says
                           ' which button failed.
                           Assert.True(inside.Any(Function(c) c.GetBrightness() < 0.3), button.Name)
                       End Using
                   Next
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanelHidesAndShowsAndTheSplitterPlaceIsKept()
        UI.Run(Sub()
                   ' Separator 0.75 sets where the splitter starts, as a fraction of the layout's
                   ' height.
                   Dim f = Display.Open({"A12"}, "Separator = 0.75")
                   Dim layout = f.fpcLayout, q = layout.GetQuadaTra
                   Dim mapHeight = q.Height
                   ' Hiding the panel hides the event box, changes the caption to &Show and gives
                   ' the freed height to the map.
                   layout.cmdTogglePanel.PerformClick()
                   Assert.Equal({False, "&Show"}, {layout.txtEvent.Visible, CObj(layout.cmdTogglePanel.Text)})
                   Assert.True(q.Height > mapHeight)
                   ' Showing the panel again restores the map's earlier height exactly, so the
                   ' splitter's place survives the hide.
                   layout.cmdTogglePanel.PerformClick()
                   Assert.Equal({True, "&Hide"}, {layout.txtEvent.Visible, CObj(layout.cmdTogglePanel.Text)})
                   Assert.Equal(mapHeight, q.Height)
                   Dim top = layout.Sep1.Top
                   ' Dragging the splitter from y 2 to y -98 moves it up by 100 pixels, which
                   ' shrinks the map.
                   Input.Mouse(layout.Sep1, "OnMouseDown", 10, 2)
                   Input.Mouse(layout.Sep1, "OnMouseMove", 10, -98)
                   Input.Mouse(layout.Sep1, "OnMouseUp", 10, 2)
                   Assert.True(q.Height < mapHeight)
                   Dim fraction = Math.Round(layout.Sep1Percent, 3)
                   ' The new fraction is the splitter's new top over the layout's height, with 10
                   ' pixels of leeway. A top of 500 in a height of 1000 gives a range of 0.39 to
                   ' 0.41.
                   Assert.InRange(fraction, (top - 110) / layout.ClientSize.Height, (top - 90) / layout.ClientSize.Height)
                   Display.Close(f)
                   ' The ini written on close must hold the new fraction in the text form of the
                   ' rounded value.
                   Assert.Contains("Separator = " & fraction, IO.File.ReadAllText(IO.Path.Combine(Display.Folder, "SiteGraphics.ini")))
               End Sub)
    End Sub

    <Fact>
    Public Sub ConfigShowsTheIniWritesItOnOkAndTheDisplayAppliesIt()
        UI.Run(Sub()
                   ' The ini supplies MaxEvents 7, AlarmZoom 900 and timeout 600, which the config
                   ' dialog is expected to show when it opens.
                   Dim f = Display.Open({"A12"}, "MaxEvents = 7", "[Scroll & Zoom]", "AutoTimeout = 600", "AlarmZoom = 900")
                   Dim shown As New List(Of Decimal)
                   ' Find.WhenShown registers a handler for the next config dialog shown. This one
                   ' reads the fields, edits two of them and presses OK.
                   Find.WhenShown(Of SiteGraphics.frmFalconConfig)(Sub(c)
                                                                        shown.AddRange({c.txtMaxEvents.Value, c.txtAlarmZoomLevel.Value, c.txtTimeout.Value})
                                                                        c.txtMaxEvents.Value = 9
                                                                        c.txtAlarmZoomLevel.Value = 700
                                                                        c.cmdOK.PerformClick()
                                                                    End Sub)
                   f.fpcLayout.cmdConfig.PerformClick()
                   ' The second dialog sets MaxEvents to 50 but presses Cancel.
                   Find.WhenShown(Of SiteGraphics.frmFalconConfig)(Sub(c)
                                                                        c.txtMaxEvents.Value = 50
                                                                        c.cmdCancel.PerformClick()
                                                                    End Sub)
                   f.fpcLayout.cmdConfig.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal({7D, 900D, 600D}, shown)
                   ' The layout holds the values accepted with OK, 9 and 700, and the cancelled 50
                   ' is gone.
                   Assert.Equal({9S, 700S}, {f.fpcLayout.MaxEvents, CShort(f.fpcLayout.AlarmZoomLevel)})
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ConfigColourSetsUserColoursPasswordAndPortChanges()
        UI.Run(Sub()
                   ' The Classic and Colorful sets give distinct Rented colours, 111 and 222, so
                   ' the test can tell which set is loaded.
                   Dim f = Display.Open({"A12"}, "Password = secret", "[ClassicColors]", "Rented = 111", "[ColorfulColors]", "Rented = 222")
                   Dim seen As New List(Of String), colours As New List(Of Integer)
                   Find.WhenShown(Of SiteGraphics.frmFalconConfig)(Sub(c)
                                                                        Dim rented = Sub() colours.Add(ColorTranslator.ToOle(c.cbRented.BackColor))
                                                                        ' Loading Classic shows 111 in the Rented box, and
                                                                        ' that set is then saved as user set 1.
                                                                        c.cmdClassic.PerformClick() : rented()
                                                                        c.cmdSaveUserColors.Item(1).PerformClick()
                                                                        c.cmdColorful.PerformClick() : rented()
                                                                        ' Loading user set 1 after Colorful brings 111 back,
                                                                        ' which shows the save kept the Classic colours.
                                                                        c.cmdLoadUserColors.Item(1).PerformClick() : rented()
                                                                        ' Moving to tab 2 asks for a login. The first queued
                                                                        ' login is wrong, so the tab stays at 0, and the
                                                                        ' next attempt, given the right password, reaches 2.
                                                                        c.tabOptions.SelectedIndex = 2
                                                                        colours.Add(c.tabOptions.SelectedIndex)
                                                                        c.tabOptions.SelectedIndex = 0
                                                                        c.tabOptions.SelectedIndex = 2
                                                                        colours.Add(c.tabOptions.SelectedIndex)
                                                                        ' The password button uses the third queued login,
                                                                        ' which gives the old password and a new one.
                                                                        c.cmdPassword.PerformClick()
                                                                        ' Speed index 0 is saved as FalconSpeed = 1200 and
                                                                        ' brings up the restart message.
                                                                        c.cboFalconSpeed.SelectedIndex = 0
                                                                        c.cmdOK.PerformClick()
                                                                    End Sub)
                   ' Logins and message answers are queued before the dialog opens, in the order
                   ' the dialog's steps ask for them.
                   Find.Login("guess")
                   Find.Login("secret")
                   Find.Login("secret", "better")
                   Find.Press("Change Password", "OK", seen)
                   Find.Press("Falcon Port Speed Change", "OK", seen)
                   f.fpcLayout.cmdConfig.PerformClick()
                   Assert.True(Find.AllAnswered())
                   ' The list mixes colours and tab indices: 111, 222 and 111 from the colour box,
                   ' then 0 and 2 from the two tab attempts.
                   Assert.Equal({111, 222, 111, 0, 2}, colours)
                   Assert.Equal({"Password changed.", "You must restart SiteGraphics for the speed change to take effect."}, seen)
                   Dim ini = IO.File.ReadAllText(IO.Path.Combine(Display.Folder, "SiteGraphics.ini"))
                   ' The ini records the new password, the new speed and the section for the saved
                   ' user colours.
                   Assert.Contains("Password = better", ini)
                   Assert.Contains("FalconSpeed = 1200", ini)
                   Assert.Contains("[UserColors1]", ini)
                   Display.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAsksThePasswordAndAWrongOneKeepsTheDisplayPanning()
        UI.Run(Sub()
                   ' With UsePassword = 1, closing the display asks for the password.
                   Dim f = Display.Open({"A12"}, "UsePassword = 1", "Password = secret")
                   Dim q = f.fpcLayout.GetQuadaTra
                   Find.Login("guess")
                   ' The wrong password cancels the close, so the form stays undisposed and
                   ' panning carries on.
                   f.Close()
                   Assert.True(Find.AllAnswered())
                   Assert.False(f.IsDisposed)
                   Assert.True(q.Panning.IsPanning)
                   Find.Login("secret")
                   ' The right password lets the close complete, which disposes the form and saves
                   ' the splitter's place to the ini.
                   f.Close()
                   Assert.True(Find.AllAnswered())
                   Assert.True(f.IsDisposed)
                   Assert.Contains("Separator = ", IO.File.ReadAllText(IO.Path.Combine(Display.Folder, "SiteGraphics.ini")))
               End Sub)
    End Sub
End Class
