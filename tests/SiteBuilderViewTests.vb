''' <summary>SiteBuilder's view jobs, through frmMain's own handlers and quadaTraRoutines.</summary>
Public Class SiteBuilderViewTests
    ''' <summary>
    ''' Reads the status bar panel that shows the zoom as a percentage.
    ''' </summary>
    Private Shared Function ZoomPanel(f As SiteBuilder.frmMain) As String
        Return f.sbStatusBar.Panels("sbpZoomlevel").Text
    End Function

    <Fact>
    Public Sub ZoomInAndOutFromTheMenuTheToolbarAndTheKeysAboutTheCentre()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   ' The view centre in drawing units. Comparing it before and after shows zooming
                   ' keeps the middle of the view in place.
                   Dim centre = Function() New PointF(q.ViewLeft + q.ViewWidth / 2.0F, q.ViewTop + q.ViewHeight / 2.0F)
                   Dim before = centre()
                   ' Each zoom step doubles or halves. One step in goes from 100 to 200, and the
                   ' centre moves by at most one unit.
                   f.mnuViewZoomIn_Click(f.mnuViewZoomIn, EventArgs.Empty)
                   Assert.Equal({200.0, "200%"}, {q.ZoomLevel, ZoomPanel(f)})
                   Assert.InRange(centre().X, before.X - 1, before.X + 1)
                   f.tbtnZoomIn.PerformClick()
                   Assert.Equal("400%", ZoomPanel(f))
                   ' From 400, three "-" keys halve three times, to 200, 100 and then 50.
                   Input.Type(f, "-"c)
                   Input.Type(f, "-"c)
                   Input.Type(f, "-"c)
                   Assert.Equal({50.0, "50%"}, {q.ZoomLevel, ZoomPanel(f)})
                   ' One step out and one "+" cancel each other, so the panel is back at 50%.
                   f.tbtnZoomOut.PerformClick()
                   Input.Type(f, "+"c)
                   Assert.Equal("50%", ZoomPanel(f))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub BothToolbarsShowWholeAtAWideWindow()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   f.Width = 1200
                   ' DoEvents lets the layout run after the width change, before any bounds are
                   ' read.
                   Application.DoEvents()
                   Dim button = f._tbToolBar_1.RectangleToScreen(f.tbtRotate.Bounds)
                   Dim c As Control = f._tbToolBar_1
                   ' The rotate button's screen rectangle must lie inside the client area of each
                   ' container up to the form. A clipped toolbar would fail at the first container
                   ' that cuts it off.
                   Do Until c Is Nothing
                       Assert.True(c.RectangleToScreen(c.ClientRectangle).Contains(button), c.Name)
                       c = c.Parent
                   Loop
                   ' The toolbars must sit wholly above the main panel, not over it.
                   Assert.True(button.Bottom <= f.pnlMain.RectangleToScreen(f.pnlMain.ClientRectangle).Top)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomOneToOneFitsThePageInTheView()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   f.tbtnZoom1To1.PerformClick()
                   ' Fitting shows the whole page: the view starts at or before the page origin
                   ' and is at least as large as the page.
                   Assert.True(q.ViewLeft <= 0 AndAlso q.ViewTop <= 0 AndAlso q.ViewWidth >= q.PageWidth AndAlso q.ViewHeight >= q.PageHeight)
                   ' At least one side of the view is less than 20% larger than the page, so the
                   ' fit is not much further out than needed.
                   Assert.True(q.ViewWidth < q.PageWidth * 1.2 OrElse q.ViewHeight < q.PageHeight * 1.2)
                   ' CShort rounds the zoom to a whole number, matching what the panel shows.
                   Assert.Equal(CShort(q.ZoomLevel) & "%", ZoomPanel(f))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomWindowToolZoomsToTheBoxDragged()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   f.mnuViewZoomWindow_Click(f.mnuViewZoomWindow, EventArgs.Empty)
                   Assert.Equal(BellaRo.TOOL_STATE.TOOL_ZOOMWINDOW, q.DrawShape)
                   ' The drag from (100, 100) to (150, 125) is a 50 by 25 box. Filling the view
                   ' with it needs far more than 300%.
                   Input.Drag(Input.Drawing(q), 100, 100, 150, 125)
                   Assert.True(q.ZoomLevel > 300)
                   ' The box's centre, 125 pixels in at the starting zoom, becomes the centre of
                   ' the view.
                   Assert.InRange(q.ViewLeft + q.ViewWidth / 2.0, 120, 130)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZoomTypedInTheStatusBarIsShown()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim panel = f.sbStatusBar.Panels("sbpZoomlevel")
                   ' OnPanelClick is protected, so it is called through reflection to act as a
                   ' left click on the zoom panel.
                   Dim click = Sub() f.sbStatusBar.GetType().GetMethod("OnPanelClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.sbStatusBar, {New StatusBarPanelClickEventArgs(panel, MouseButtons.Left, 1, 0, 0)})
                   Find.Answer("Change Zoom", "150")
                   click()
                   ' A non-numeric entry is refused and leaves the 150% set by the first entry.
                   Find.Answer("Change Zoom", "big")
                   click()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal({150.0, "150%"}, {f.quadaTra0.ZoomLevel, panel.Text})
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanButtonsMoveTheViewByPanPercentOfItsSize()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   Dim left = q.ViewLeft, top = q.ViewTop
                   f.tbtnPanRight.PerformClick()
                   ' A pan moves the view by 90% of the control's width, and the same share of its
                   ' height vertically. Each opposite pan returns it, within 2 units.
                   Assert.InRange(q.ViewLeft - left, CInt(q.Width * 0.9) - 2, CInt(q.Width * 0.9) + 2)
                   f.tbtnPanLeft.PerformClick()
                   Assert.InRange(q.ViewLeft, left - 2, left + 2)
                   f.tbtnPanDown.PerformClick()
                   Assert.InRange(q.ViewTop - top, CInt(q.Height * 0.9) - 2, CInt(q.Height * 0.9) + 2)
                   f.tbtnPanUp.PerformClick()
                   Assert.InRange(q.ViewTop, top - 2, top + 2)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub FindCenterOnAndZoomAndCenterShowTheUnitNamedOrSelected()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   q.PrireBexs.AddUnit("A1", 0, 0, 100, 100, 0)
                   ' B7's box runs from 1500 to 1600 each way, so centring on it puts the view
                   ' centre at (1550, 1550). A1 likewise gives (50, 50).
                   q.PrireBexs.AddUnit("B7", 1500, 1500, 100, 100, 0)
                   Dim centre = Function() New Point(CInt(q.ViewLeft + q.ViewWidth / 2), CInt(q.ViewTop + q.ViewHeight / 2))
                   Find.Answer("Find Unit", "B7")
                   f.tbtnFind.PerformClick()
                   Assert.Equal("B7", q.SelPrireBexs.Item(0).Name)
                   Assert.Equal(New Point(1550, 1550), centre())
                   q.SelPrireBexs.UnSelect()
                   Find.Answer("Center On Unit", "A1")
                   f.tbtnCenterOn.PerformClick()
                   Assert.Equal(New Point(50, 50), centre())
                   ' This selects B7, so Zoom And Center uses the selection without asking and
                   ' zooms to 400%.
                   q.PrireBexs.Find("B7")
                   f.tbtnZoomAndCenterOn.PerformClick()
                   Assert.Equal({400.0, "400%"}, {q.ZoomLevel, ZoomPanel(f)})
                   Assert.Equal(New Point(1550, 1550), centre())
                   q.SelPrireBexs.UnSelect()
                   ' With nothing selected, the command asks for a unit name instead.
                   Find.Answer("Zoom and Center On Unit", "A1")
                   f.tbtnZoomAndCenterOn.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal(New Point(50, 50), centre())
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub MiniMapShowsTheDrawingAndTheViewAndMovesTheViewWhereClicked()
        UI.Run(Sub()
                   Dim file = Builder.Layout(Builder.InFolder("Minimap.pti"), "A1", "A2")
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0, map = f.IsiTemplatePreview
                   f.LoadFile(file)
                   ' The preview control doubles as a mini map once a layout is loaded. It shows
                   ' the drawing's units plus the QuadaTraScreen unit marking the main view.
                   Dim marker = Function() map.PrireBexs.Item("QuadaTraScreen")
                   Assert.NotNull(map.PrireBexs.Item("A2"))
                   ' ToOle gives the colour in the BGR integer form the unit's LineColor holds.
                   Assert.Equal(CUInt(ColorTranslator.ToOle(Color.Red)), marker().LineColor)
                   f.tbtnZoomIn.PerformClick()
                   f.tbtnPanRight.PerformClick()
                   Dim view = New Rectangle(q.ViewLeft, q.ViewTop, q.ViewWidth, q.ViewHeight)
                   ' The map is saved only to read the marker's box. Its FileName is set back
                   ' afterwards.
                   Dim shown As String = map.FileName
                   map.Save(Builder.InFolder("Map.pti"))
                   map.FileName = shown
                   Assert.Contains("name=QuadaTraScreen" & vbTab & "box=" & view.X & "," & view.Y & "," & view.Width & "," & view.Height, IO.File.ReadAllText(Builder.InFolder("Map.pti")))
                   Dim mapDrawing = Input.Drawing(map)
                   ' Drawing point (1000, 500) is turned into map pixels as (value − view origin)
                   ' × ZoomLevel / 100. With origin 0 and zoom 10, x 1000 gives 100 pixels.
                   Dim at = New Point(CInt((1000 - map.ViewLeft) * map.ZoomLevel / 100), CInt((500 - map.ViewTop) * map.ZoomLevel / 100))
                   Input.Click(mapDrawing, at.X, at.Y)
                   ' Clicking the map centres the main view on the clicked point, within 10 units.
                   Assert.InRange(q.ViewLeft + q.ViewWidth / 2.0, 990, 1010)
                   Assert.InRange(q.ViewTop + q.ViewHeight / 2.0, 490, 510)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ToolbarAndStatusBarHideAndShowFromTheViewMenu()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   ' Each menu handler toggles its bar, so two calls leave them visible again.
                   ' Both toolbars follow the one menu item.
                   f.mnuViewToolbar_Click(f.mnuViewToolbar, EventArgs.Empty)
                   f.mnuViewStatusBar_Click(f.mnuViewStatusBar, EventArgs.Empty)
                   Assert.Equal({False, False, False}, {f._tbToolBar_0.Visible, f._tbToolBar_1.Visible, f.sbStatusBar.Visible})
                   f.mnuViewToolbar_Click(f.mnuViewToolbar, EventArgs.Empty)
                   f.mnuViewStatusBar_Click(f.mnuViewStatusBar, EventArgs.Empty)
                   Assert.Equal({True, True, True}, {f._tbToolBar_0.Visible, f._tbToolBar_1.Visible, f.sbStatusBar.Visible})
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub SidePanelAndDrawingFollowTheWindowSize()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   f.Size = New Size(1000, 800)
                   ' After a resize the drawing matches the side panel's height. Its width is what
                   ' is left of the 1000-pixel window past its left edge, less 15.
                   Assert.Equal(f.fraTemplates.Height, f.quadaTra0.Height)
                   Assert.Equal(1000 - f.quadaTra0.Left - 15, f.quadaTra0.Width)
                   ' fbFont sits at the bottom of the side panel, 3 pixels above the panel's lower
                   ' edge.
                   Assert.Equal(f.fraTemplates.Height - f.fbFont.Height - 3, f.fbFont.Top)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndDrawingControlVersions()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim seen As New List(Of String)
                   Find.Press("SiteBuilder", "OK", seen)
                   f.mnuHelpAbout_Click(f.mnuHelpAbout, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.Contains("v1.0.0.0", seen(0))
                   ' The message ends with the drawing control's own version, after the program's
                   ' version.
                   Assert.EndsWith("QuadaTra v" & f.quadaTra0.Version, seen(0))
                   Builder.Close(f)
               End Sub)
    End Sub
End Class
