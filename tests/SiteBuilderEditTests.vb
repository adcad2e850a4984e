''' <summary>SiteBuilder's editing jobs, through frmMain's and frmAddUnit's own handlers.</summary>
Public Class SiteBuilderEditTests
    ''' <summary>Fills in the add-unit dialog and presses OK.</summary>
    Private Shared Sub AnswerAddUnit(number As String, width As String, height As String, Optional rotation As String = "0", Optional orientation As Integer = 0, Optional count As String = "", Optional stepSize As String = "1")
        ' The answers are handed to Find.WhenShown before anything opens frmAddUnit, so a caller
        ' must call this first and then click the menu item or toolbar button. The default count
        ' of "" leaves txtNumberOfUnits blank, which gives a single unit; a count with stepSize
        ' gives a numbered range.
        Find.WhenShown(Of SiteBuilder.frmAddUnit)(Sub(d)
                                                      d.txtUnitNumber.Text = number
                                                      d.txtWidth.Text = width
                                                      d.txtHeight.Text = height
                                                      d.txtRotation.Text = rotation
                                                      d.cboTextOrientation.SelectedIndex = orientation
                                                      d.txtNumberOfUnits.Text = count
                                                      d.txtStep.Text = stepSize
                                                      ' OK is pressed only after every field is set, so
                                                      ' the dialog's checks see the whole set of answers
                                                      ' at once.
                                                      d.cmdOK.PerformClick()
                                                  End Sub)
    End Sub

    ''' <summary>
    ''' Names come out in PrireBexs index order, and the z-order tests read the stacking from it:
    ''' after A is brought to the front, "A,B,C" becomes "B,C,A".
    ''' </summary>
    Private Shared Function Names(q As AxBellaRo.AxQuadaTra) As String
        Return String.Join(",", Enumerable.Range(0, q.PrireBexs.Count).Select(Function(i) q.PrireBexs.Item(i).Name))
    End Function

    <Fact>
    Public Sub AddUnitAddsTheUnitWithTheSizeRotationAndTextOrientationGiven()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   AnswerAddUnit("a12", "20", "10", "30", 2)
                   f.mnuAddUnit_Click(f.mnuAddUnit, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.True(UI.TakesInput(f))
                   Dim unit = f.quadaTra0.PrireBexs.Item("a12")
                   Assert.Equal({30.0, 2.0}, {unit.Rotation, CDbl(unit.TextOrientation)})
                   ' The width and height typed in are stored at ten times their value: 20 by 10
                   ' becomes a box 200 by 100 at the origin.
                   Assert.Equal("0,0,200,100", Builder.Boxes(f.quadaTra0)("a12"))
                   ' The new unit is left as the only selected object, so it can be moved or
                   ' edited straight away.
                   Assert.Equal("a12", f.quadaTra0.SelPrireBexs.Item(0).Name)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddRangeNumbersTheUnitsFromTheStartByTheStepSideBySide()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   ' A start of "100" with count "3" and step "2" should give 100, 102 and 104.
                   ' Each unit is 10 by 20, which the drawing stores as 100 by 200.
                   AnswerAddUnit("100", "10", "20", count:="3", stepSize:="2")
                   f.tbtnAddUnits.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal("100,102,104", Names(f.quadaTra0))
                   Dim boxes = Builder.Boxes(f.quadaTra0)
                   ' The units go side by side, each starting where the last one ends: x is 0,
                   ' then 0+100, then 100+100.
                   Assert.Equal({"0,0,100,200", "100,0,100,200", "200,0,100,200"}, {boxes("100"), boxes("102"), boxes("104")})
                   ' A first OK refused for its width, with no count yet, still leaves the range to the next OK.
                   Find.WhenShown(Of SiteBuilder.frmAddUnit)(Sub(d)
                                                                 d.txtUnitNumber.Text = "200"
                                                                 d.txtHeight.Text = "20"
                                                                 d.txtWidth.Text = "0"
                                                                 d.cmdOK.PerformClick()
                                                                 d.txtWidth.Text = "10"
                                                                 d.txtNumberOfUnits.Text = "2"
                                                                 d.cmdOK.PerformClick()
                                                             End Sub)
                   ' The refused width raises a message box titled "Add Unit". Pressing its OK
                   ' returns to the open dialog, where the handler sets the width and count and
                   ' presses OK again.
                   Find.Press("Add Unit", "OK")
                   f.tbtnAddUnits.PerformClick()
                   Assert.True(Find.AllAnswered())
                   ' The second run starts at 200 with a count of 2 and the step the dialog
                   ' already holds. It adds 200 and 201 after the earlier three.
                   Assert.Equal("100,102,104,200,201", Names(f.quadaTra0))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub AddUnitRefusesLongNumbersBadCharactersAndSizesUnderOne()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim seen As New List(Of String)
                   Dim still As New List(Of Boolean)
                   ' There are five bad entries: a seven-character number, a leading minus, a
                   ' trailing minus, a width of 0 and a height of 0.5. The 0.5 is not zero but is
                   ' still below the minimum of 1.
                   For Each entry In {({"1234567", "5", "5"}), ({"-12", "5", "5"}), ({"12-", "5", "5"}), ({"12", "0", "5"}), ({"12", "5", "0.5"})}
                       Dim values = entry
                       Find.WhenShown(Of SiteBuilder.frmAddUnit)(Sub(d)
                                                                     d.txtUnitNumber.Text = values(0)
                                                                     d.txtWidth.Text = values(1)
                                                                     d.txtHeight.Text = values(2)
                                                                     d.cmdOK.PerformClick()
                                                                     ' Pending messages are processed before Visible is
                                                                     ' read, so each refusal has run first.
                                                                     Application.DoEvents()
                                                                     still.Add(d.Visible)
                                                                     d.cmdCancel.PerformClick()
                                                                 End Sub)
                       Find.Press("Add Unit", "OK", seen)
                       f.mnuAddUnit_Click(f.mnuAddUnit, EventArgs.Empty)
                   Next
                   Assert.True(Find.AllAnswered())
                   Assert.Equal({"The Unit Number must be 1 and 6 characters.", "The Unit Number contains invalid characters.", "The Unit Number contains invalid characters.",
                                 "Width and height must be greater than or equal to 1.", "Width and height must be greater than or equal to 1."}, seen)
                   Assert.Equal({True, True, True, True, True}, still)
                   Assert.Equal(0, f.quadaTra0.PrireBexs.Count)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub DrawingToolsFromTheMenuAndTheToolbarDrawTheirShapes()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   Dim tools As New List(Of BellaRo.TOOL_STATE)
                   ' There are fourteen handlers: seven menu items, then the seven toolbar buttons
                   ' for the same tools in the same order. DrawShape is read after each one.
                   For Each handler As Action In {Sub() f.mnuDrawSelect_Click(Nothing, Nothing), Sub() f.mnuDrawLines_Click(Nothing, Nothing), Sub() f.mnuDrawPolygon_Click(Nothing, Nothing),
                                                  Sub() f.mnuDrawPolyline_Click(Nothing, Nothing), Sub() f.mnuDrawRectangles_Click(Nothing, Nothing), Sub() f.mnuDrawRoundedRectagle_Click(Nothing, Nothing),
                                                  Sub() f.mnuDrawCircles_Click(Nothing, Nothing), Sub() f.tbtnSelect.PerformClick(), Sub() f.tbtnDrawLine.PerformClick(), Sub() f.tbtnDrawPolygon.PerformClick(),
                                                  Sub() f.tbtnDrawPolyline.PerformClick(), Sub() f.tbtnDrawRectangle.PerformClick(), Sub() f.tbtnDrawRoundedRectangle.PerformClick(), Sub() f.tbtnDrawOval.PerformClick()}
                       handler()
                       tools.Add(q.DrawShape)
                   Next
                   Assert.Equal({0, 1, 5, 6, 2, 3, 4, 0, 1, 5, 6, 2, 3, 4}, tools.Select(Function(t) CInt(t)))
                   Input.Drag(Input.Drawing(q), 100, 100, 310, 190)
                   f.tbtnDrawRectangle.PerformClick()
                   Input.Drag(Input.Drawing(q), 400, 100, 500, 300)
                   Assert.Equal(2, q.PrireBexs.Count)
                   f.tbtnSelect.PerformClick()
                   ' The point 450,200 lies inside the rectangle dragged from 400,100 to 500,300,
                   ' so the select tool picks exactly one object.
                   Input.Click(Input.Drawing(q), 450, 200)
                   Assert.Equal(1, q.SelPrireBexs.Count)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub DraggingAUnitFartherThanItsSizeMovesAndSnapsItTheWholeWay()
        UI.Run(Sub()
                   ' With a snap size of 100, the final position of the drag is rounded to the
                   ' nearest multiple of 100.
                   Dim f = Builder.Open("[General]", "SnapToGrid = 1", "SnapSize = 100")
                   Dim q = f.quadaTra0
                   q.PrireBexs.AddUnit("A", 0, 0, 100, 100, 0)
                   ' Each mouse step passes its drawing coordinates through Input.Spot and then
                   ' calls the named mouse method on the drawing control.
                   Dim mouse = Sub(method As String, x As Integer, y As Integer)
                                   Dim spot = Input.Spot(q, x, y)
                                   Input.Mouse(Input.Drawing(q), method, spot.X, spot.Y)
                               End Sub
                   mouse("OnMouseDown", 50, 50)
                   ' The first move is 150 units, more than the unit's 100 size. The unit must
                   ' still follow the whole drag.
                   mouse("OnMouseMove", 200, 50)
                   mouse("OnMouseMove", 360, 240)
                   mouse("OnMouseUp", 360, 240)
                   ' Down at 50,50 and up at 360,240 is an offset of 310,190. That moves A's
                   ' corner from 0,0 to 310,190, which snaps to 300,200.
                   Assert.Equal("300,200,100,100", Builder.Boxes(q)("A"))
                   Assert.Equal("A", q.SelPrireBexs.Item(0).Name)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ZOrderAndAlignmentButtonsActOnTheSelection()
        UI.Run(Sub()
                   ' Snap is off so that the alignment results below are not rounded to a grid.
                   Dim f = Builder.Open("[General]", "SnapToGrid = 0")
                   Dim q = f.quadaTra0
                   q.PrireBexs.AddUnit("A", 0, 0, 100, 100, 0)
                   q.PrireBexs.AddUnit("B", 150, 300, 100, 50, 0)
                   q.PrireBexs.AddUnit("C", 500, 120, 80, 100, 0)
                   ' Finding A selects it, so the z-order buttons act on A alone.
                   q.PrireBexs.Find("A")
                   f.tbtnBringToFront.PerformClick()
                   Assert.Equal("B,C,A", Names(q))
                   f.tbtnMoveBackward.PerformClick()
                   Assert.Equal("B,A,C", Names(q))
                   f.tbtnSendToBack.PerformClick()
                   Assert.Equal("A,B,C", Names(q))
                   f.tbtnMoveForward.PerformClick()
                   Assert.Equal("B,A,C", Names(q))
                   ' Each result is always read in the order A, B, C, whatever the stacking order
                   ' now is. Each button acts on the positions left by the one before.
                   Dim boxesAfter = Function(button As ToolStripButton)
                                        button.PerformClick()
                                        Dim all = Builder.Boxes(q)
                                        Return String.Join(" ", all("A"), all("B"), all("C"))
                                    End Function
                   ' Select all three, then align them each way.
                   Input.DragOver(q, 590, 500, -10, -10)
                   Assert.Equal(3, q.SelPrireBexs.Count)
                   ' Top aligns to the smallest top, 0, which moves B up from 300.
                   Assert.Equal("0,0,100,100 150,0,100,50 500,0,80,100", boxesAfter(f.tbtnAlignTop))
                   ' Bottom aligns to the largest bottom, 100: B's height is 50, so its top
                   ' becomes 50.
                   Assert.Equal("0,0,100,100 150,50,100,50 500,0,80,100", boxesAfter(f.tbtnAlignBottom))
                   Assert.Equal("0,0,100,100 0,50,100,50 0,0,80,100", boxesAfter(f.tbtnAlignLeft))
                   ' Right aligns to the largest right edge, 100: C's width is 80, so its left
                   ' becomes 20.
                   Assert.Equal("0,0,100,100 0,50,100,50 20,0,80,100", boxesAfter(f.tbtnAlignRight))
                   ' A stays at 0, C goes under it at 100 and B under C at 200, each starting
                   ' where the one above ends. C's left also moves from 20 to 0.
                   Assert.Equal("0,0,100,100 0,200,100,50 0,100,80,100", boxesAfter(f.tbtnAlignTopToBottom))
                   ' B goes first at 0, A follows at 100 and C at 200, each starting where the one
                   ' before ends. All three tops come back to 0.
                   Assert.Equal("100,0,100,100 0,0,100,50 200,0,80,100", boxesAfter(f.tbtnAlignLeftToRight))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub RotateGivesOneObjectTheAngleAndTurnsSeveralByIt()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   ' Both units start at 30 degrees, so the two rotate styles can be told apart.
                   q.PrireBexs.AddUnit("A", 0, 0, 100, 100, 30)
                   q.PrireBexs.AddUnit("B", 300, 0, 100, 100, 30)
                   q.PrireBexs.Find("A")
                   ' With one object selected the prompt is titled "Rotate Single Object", and the
                   ' value entered becomes its angle: 30 becomes 45.
                   Find.Answer("Rotate Single Object", "45")
                   f.tbtRotate.PerformClick()
                   Assert.Equal(45.0, q.PrireBexs.Item("A").Rotation)
                   q.PrireBexs.Item("A").Rotation = 30
                   Input.DragOver(q, 450, 150, -10, -10)
                   Assert.Equal(2, q.SelPrireBexs.Count)
                   ' With several objects selected the prompt title changes, and the value is
                   ' added to each angle: 30 and -10 give 20 for both.
                   Find.Answer("Rotate Multiple Objects", "-10")
                   f.tbtRotate.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal({20.0, 20.0}, {q.PrireBexs.Item("A").Rotation, q.PrireBexs.Item("B").Rotation})
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ColourButtonsAndFontBrowserSetTheDrawingDefaultsKeptInTheIni()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0
                   Dim picked As New List(Of Color)
                   ' Each PickColor answers the next colour dialog with a different choice, and
                   ' adds the colour chosen to picked in order: fill, line, then text.
                   Find.PickColor(1, picked)
                   f.cbFill.PerformClick()
                   Find.PickColor(2, picked)
                   f.cbLine.PerformClick()
                   Find.PickColor(3, picked)
                   f.cbText.PerformClick()
                   Find.PickFontSize("14")
                   f.fbFont.picBrowse.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal(picked.Select(Function(c) c.ToArgb()), {f.cbFill.BackColor, f.cbLine.BackColor, f.cbText.BackColor}.Select(Function(c) c.ToArgb()))
                   Assert.Equal(picked.Select(Function(c) c.ToArgb()), {q.DefaultFillColor, q.DefaultLineColor, q.DefaultTextColor}.Select(Function(c) c.ToArgb()))
                   Assert.Equal(14.0F, f.fbFont.Font.SizeInPoints)
                   Assert.Equal(14.0F, q.DefaultFont.SizeInPoints)
                   q.PrireBexs.AddUnit("A", 0, 0, 100, 100, 0)
                   ' A unit added after the choice takes the default fill, stored as the OLE value
                   ' of the colour in an unsigned integer.
                   Assert.Equal(CUInt(ColorTranslator.ToOle(picked(0))), q.PrireBexs.Item("A").FillColor)
                   Builder.Close(f)
                   ' The INI is read only after the window closes, and it must hold the fill
                   ' colour and font size chosen.
                   Dim ini = IO.File.ReadAllText(Builder.InFolder("SiteBuilder.ini"))
                   Assert.Contains("Fill = " & ColorTranslator.ToOle(picked(0)), ini)
                   Assert.Contains("Size = 14", ini)
               End Sub)
    End Sub

    <Fact>
    Public Sub PanPathIsMadeClearedEditedAndTestedInEitherStyle()
        UI.Run(Sub()
                   Dim f = Builder.Open("[Panning]", "PanningZoom = 250", "PanningInterval = 10")
                   Dim q = f.quadaTra0
                   q.PrireBexs.AddUnit("P1", 0, 0, 10, 10, 0)
                   q.PrireBexs.AddUnit("P2", 900, 900, 10, 10, 0)
                   ' Dragging from 990,990 back to 0,0 draws a box round both P1 and P2, which
                   ' selects them for the conversion.
                   Input.Drag(Input.Drawing(q), 990, 990, 0, 0)
                   f.mnuSettingsConvertToPanningPath_Click(Nothing, Nothing)
                   q.SelPrireBexs.UnSelect()
                   ' Editing the pan path selects its objects again, so the selection count shows
                   ' whether a path exists.
                   f.mnuSettingsEditPanningPath_Click(Nothing, Nothing)
                   Assert.Equal(2, q.SelPrireBexs.Count)
                   f.mnuSettingsClearPanningPath_Click(Nothing, Nothing)
                   q.SelPrireBexs.UnSelect()
                   f.mnuSettingsEditPanningPath_Click(Nothing, Nothing)
                   Assert.Equal(0, q.SelPrireBexs.Count)
                   Input.Drag(Input.Drawing(q), 990, 990, 0, 0)
                   f.mnuSettingsConvertToPanningPath_Click(Nothing, Nothing)
                   f.mnuSettingsPanningStyleBounce_Click(Nothing, Nothing)
                   ' Bounce and Restart are exclusive checks, and BouncePath follows Bounce.
                   Assert.Equal({True, False, True}, {f.mnuSettingsPanningStyleBounce.Checked, f.mnuSettingsPanningStyleRestart.Checked, q.Panning.BouncePath})
                   f.mnuSettingsPanningStyleRestart_Click(Nothing, Nothing)
                   Assert.Equal({False, True, False}, {f.mnuSettingsPanningStyleBounce.Checked, f.mnuSettingsPanningStyleRestart.Checked, q.Panning.BouncePath})
                   Dim before = {q.ZoomLevel, q.ViewLeft, q.ViewTop}
                   ' There are three ways to stop the test: a click on the drawing, Esc (character
                   ' 27), and choosing the test item again. Each run must end with the same
                   ' restored state.
                   For Each stopper As Action In {Sub() Input.Click(Input.Drawing(q), 10, 10), Sub() Input.Type(f, ChrW(27)), Sub() f.mnuSettingsTestPanningPath_Click(Nothing, Nothing)}
                       f.mnuSettingsTestPanningPath_Click(Nothing, Nothing)
                       ' While the path is being tested, the grid is hidden, the control is
                       ' inactive and the zoom is PanningZoom.
                       Assert.Equal({True, False, False}, {q.Panning.IsPanning, q.Grid, q.Active})
                       Assert.Equal(250.0, q.ZoomLevel)
                       Dim start = q.ViewLeft
                       Assert.True(UI.WaitFor(Function() q.ViewLeft > start + 20, 5))
                       stopper()
                       Assert.Equal({False, True, True}, {q.Panning.IsPanning, q.Grid, q.Active})
                       Assert.Equal(before, {q.ZoomLevel, q.ViewLeft, q.ViewTop})
                   Next
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub SnapPromptAndOverrideUnselectableToggleTheirChecksAndEffects()
        UI.Run(Sub()
                   Dim f = Builder.Open("[General]", "SnapToGrid = 0", "SnapSize = 100")
                   Dim q = f.quadaTra0
                   ' The INI starts with snap off, so this click turns it on, and both the menu
                   ' check and the control's Snap must follow.
                   f.mnuSettingsSnapToGrid_Click(Nothing, Nothing)
                   Assert.True(f.mnuSettingsSnapToGrid.Checked AndAlso q.Snap)
                   f.tbtnDrawRectangle.PerformClick()
                   ' The drag from 130,160 to 290,310 snaps to the corners 100,200 and 300,300,
                   ' which gives a box 200 wide and 100 high.
                   Input.Drag(Input.Drawing(q), 130, 160, 290, 310)
                   ' The rectangle is named because Builder.Boxes keeps only objects with a name.
                   q.SelPrireBexs.Item(0).Name = "R"
                   Assert.Equal("100,200,200,100", Builder.Boxes(q)("R"))
                   f.mnuSettingsSnapToGrid_Click(Nothing, Nothing)
                   Assert.False(f.mnuSettingsSnapToGrid.Checked OrElse q.Snap)
                   f.mnuSettingsPromptUnitNumber_Click(Nothing, Nothing)
                   Assert.True(f.mnuSettingsPromptUnitNumber.Checked)
                   ' A pan-path object can be selected by clicking only while unselectable objects are overridden.
                   f.tbtnSelect.PerformClick()
                   ' The rectangle is still selected from the drawing, so it becomes the pan path.
                   ' Clicking at 150,250 inside it then selects nothing until the override is on.
                   f.mnuSettingsConvertToPanningPath_Click(Nothing, Nothing)
                   q.SelPrireBexs.UnSelect()
                   Input.Click(Input.Drawing(q), 150, 250)
                   Assert.Equal(0, q.SelPrireBexs.Count)
                   f.mnuSettingsOverrideUnselectable_Click(Nothing, Nothing)
                   Assert.True(f.mnuSettingsOverrideUnselectable.Checked)
                   Input.Click(Input.Drawing(q), 150, 250)
                   Assert.Equal(1, q.SelPrireBexs.Count)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub FindDuplicatesListsTheNamesUsedMoreThanOnce()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   ' A1 appears twice, B2 once, and C3 and c3 once each. The expected list counts
                   ' C3 (2), so names are matched without regard to case.
                   For Each name In {"A1", "B2", "A1", "C3", "c3"}
                       f.quadaTra0.PrireBexs.AddUnit(name, 0, 0, 10, 10, 0)
                   Next
                   f.mnuSettingsFindDuplicates_Click(Nothing, Nothing)
                   ' DefInstance gives the dialog opened by the menu item. The same instance is
                   ' read again after the second search, so its list must be refilled, not added
                   ' to.
                   Dim found = SiteBuilder.frmFindDuplicates.DefInstance
                   Assert.True(found.Visible)
                   Assert.Equal({"A1 (2)", "C3 (2)"}, found.lstDuplicates.Items.Cast(Of String))
                   f.quadaTra0.PrireBexs.AddUnit("B2", 0, 0, 10, 10, 0)
                   f.mnuSettingsFindDuplicates_Click(Nothing, Nothing)
                   Assert.Equal({"A1 (2)", "B2 (2)", "C3 (2)"}, found.lstDuplicates.Items.Cast(Of String))
                   found.Close()
                   Builder.Close(f)
               End Sub)
    End Sub
End Class
