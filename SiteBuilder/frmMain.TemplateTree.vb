Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	Public Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
		If quadaTra.IsDirty Then
			' The style sum is 1 + 2 = 3, which is the Yes/No/Cancel set, so the dialog offers the
			' Yes and Cancel buttons tested below; No falls through and discards the changes.
			Select Case MsgBox("Do you want to save changes to the current Site?", MsgBoxStyle.OKCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Open File")
				Case MsgBoxResult.Yes
					Dim strFileName As String
					' The file name is asked for here instead of calling mnuFileSave_Click, so
					' that an empty name (the dialog dismissed) can cancel the whole close.
					strFileName = Routines.PromptForSave(Me, New System.Windows.Forms.SaveFileDialog, VB6.GetPath, Routines.msDefExt, Routines.msFileFilter)
					If strFileName <> "" Then
						' If the save fails, the drawing is left open and untouched, so no unsaved
						' work is cleared.
						If Not SaveFile(strFileName) Then Exit Sub
					Else
						GoTo Cancel_Click
					End If
				Case MsgBoxResult.Cancel
					GoTo Cancel_Click
			End Select
		End If
		' The file name is blanked before ShowMiniDrawing runs, so the overview treats the result
		' as a new drawing and builds a blank page instead of loading a file.
		quadaTra.FileName = ""
		quadaTra.Clear()
		ShowMiniDrawing()
Cancel_Click: 
	End Sub
	
	Public Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
		Dim strFileName As String
		If quadaTra.IsDirty Then
			' This is the same Yes/No/Cancel prompt as on close; Yes saves through the regular
			' save handler before the open dialog appears, and a save that fails or is cancelled
			' leaves the drawing dirty and ends the command.
			Select Case MsgBox("Do you want to save changes to the current Site?", MsgBoxStyle.OKCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Open File")
				Case MsgBoxResult.Yes
					mnuFileSave_Click(mnuFileSave, New System.EventArgs())
					If quadaTra.IsDirty Then GoTo Cancel_Click
				Case MsgBoxResult.Cancel
					GoTo Cancel_Click
			End Select
		End If
		strFileName = Routines.PromptForOpenWithPreview(Me, New System.Windows.Forms.OpenFileDialog, VB6.GetPath, Routines.msDefExt, Routines.msFileFilter)
		LoadFile(strFileName)
Cancel_Click: 
	End Sub
	
	Public Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
		Dim sPageHeight As Short
		Dim sPageWidth As Short
		Dim strInput As String
		
		If quadaTra.IsDirty Then
			Select Case MsgBox("Do you want to save changes to the current Site?", MsgBoxStyle.OKCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, "Open File")
				Case MsgBoxResult.Yes
					mnuFileSave_Click(mnuFileSave, New System.EventArgs())
					If quadaTra.IsDirty Then GoTo Cancel_Click
				Case MsgBoxResult.Cancel
					GoTo Cancel_Click
			End Select
		End If
		' An empty answer, or one that is not a whole number in Short range, leaves sPageHeight
		' at 0, which fails the range check below and cancels the new drawing.
		strInput = InputBox("Page height?" & vbCrLf & vbCrLf & "(1 to " & CStr(10000) & ")", "Page Height")
		If strInput <> "" Then
			Short.TryParse(strInput, sPageHeight)
		End If
		
		' The page must be 1 to 10000 units on each side; for example, 0 or 12000 ends the command
		' with the current drawing kept.
		If sPageHeight < 1 Or sPageHeight > 10000 Then GoTo Cancel_Click
		
		strInput = InputBox("Page width?" & vbCrLf & vbCrLf & "(1 to " & CStr(10000) & ")", "Page Width")
		If strInput <> "" Then
			Short.TryParse(strInput, sPageWidth)
		End If
		
		If sPageWidth < 1 Or sPageWidth > 10000 Then GoTo Cancel_Click
		Try
			quadaTra.FileName = ""
			' NewDrawing takes width first and height second, which is the reverse of the order in
			' which the prompts ask.
			quadaTra.NewDrawing(sPageWidth, sPageHeight)
		Catch ex As Exception
			MsgBox("An error has occurred.  Please restart the application.", MsgBoxStyle.Exclamation)
			Exit Sub
		End Try
		
		' With no file name yet, the title shows "(Untitled)" followed by the executing assembly's
		' name.
		Me.Text = "(Untitled) - " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
		UpdateMenuSettings()
		ShowMiniDrawing()
Cancel_Click: 
	End Sub

	Private Sub tvwTemplates_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles tvwTemplates.KeyDown
		' Escape ends a drag in either phase: while the drag image handle is set, or once
		' m_dragging has been set by BeginDrag. Both halves of the teardown run so the globals
		' return to their idle state.
		If m_himlDrag And eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
			'cancel drag
			EndDrag1()
			EndDrag2()
		End If
        If m_dragging And eventArgs.KeyCode = Keys.Escape Then
            'cancel drag
            EndDrag1()
            EndDrag2()
        End If
	End Sub
	
	Private Sub tvwTemplates_MouseDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tvwTemplates.MouseDown
		'begin drag rclick or lclick
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left And Not m_dragging Then
			' The button and the press point, in the tree's own coordinates as MouseMove gives
			' them, are recorded here; MouseMove only continues with this same button, and
			' BeginDrag measures the movement from this point.
			m_iButton = eventArgs.Button
			' The tree takes the keys, so that Escape can end the drag.
			tvwTemplates.Focus()
			m_ptBtnDown = New Point(eventArgs.X, eventArgs.Y)
			m_nodDrag = tvwTemplates.GetNodeAt(New Point(eventArgs.X, eventArgs.Y))
			tvwTemplates.SelectedNode = m_nodDrag
			
			If Not IsNothing(m_nodDrag) Then
				' Top-level nodes have no parent and are group headers, so pressing on one clears
				' the drag state at once.
				If IsNothing(m_nodDrag.Parent) Then
					'can't drag the root node
					EndDrag1()
					EndDrag2()
				End If
			End If
		Else
			' Any other button, or a press while a drag is already running, resets the drag state.
			EndDrag1()
			EndDrag2()
		End If
	End Sub
	
	Private Sub tvwTemplates_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tvwTemplates.MouseMove
		'continue drag rclick or lclick
		If eventArgs.Button = m_iButton Then 'if the button is specified one
			If (Not m_dragging) And (Not IsNothing(m_nodDrag)) Then 'begin the drag
                ' Only leaf templates start a drag. Until BeginDrag sees movement past the
                ' m_szDrag threshold, each move also refreshes the preview with this template.
                If m_nodDrag.GetNodeCount(True) = 0 Then 'only the end nodes can be dragged
                    BeginDrag(eventArgs.X, eventArgs.Y)
                    ShowTemplatePreview(CStr(m_nodDrag.Tag), (m_nodDrag.Text))
                End If
            ElseIf m_dragging Then 'do the drag
                DoDrag()
            End If
        End If
	End Sub
	
	Private Sub tvwTemplates_MouseUpEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tvwTemplates.MouseUp
		If Not (m_dragging And (eventArgs.Button = m_iButton)) Then
			Exit Sub
		End If
		
		' Capture and cursor are released first, but m_nodDrag stays set until EndDrag2 at the
		' end, because the drop code below still reads its Tag and Parent.
		EndDrag1()
		
		'get the position relative to the pnlMain the treeview is in
		Dim ctl As System.Windows.Forms.Control
		Dim ptClient As Drawing.Point
		' The tree view holds mouse capture during the drag, so these coordinates stay relative to
		' the tree even when the pointer is over the drawing. Adding the tree's and frame's
		' locations converts them into pnlMain client coordinates for the hit test.
		ptClient.X = eventArgs.X + tvwTemplates.Location.X + fraTemplates.Location.X + 2
		ptClient.Y = eventArgs.Y + tvwTemplates.Location.Y + fraTemplates.Location.Y + 2
		
		ctl = pnlMain.GetChildAtPoint(ptClient)
		
		If Not IsNothing(ctl) Then
			If ctl.Name = "quadaTra0" Then
				' Subtracting quadaTra0's location turns the same point into drawing-control client
				' coordinates. For example, X = 300 in the tree, with the tree at 5, the frame at
				' 3 and quadaTra0 at 200, gives 300 + 5 + 3 - 200 + 2 = 110.
				ptClient.X = eventArgs.X + tvwTemplates.Location.X + fraTemplates.Location.X - quadaTra0.Location.X + 2
				ptClient.Y = eventArgs.Y + tvwTemplates.Location.Y + fraTemplates.Location.Y - quadaTra0.Location.Y + 2
				quadaTra.InsertFileFromClient(m_nodDrag.Tag, CShort(ptClient.X), CShort(ptClient.Y), True)
				Dim i As Short
				' Inserted objects are left selected, so this loop locks the size of everything
				' the template just added.
				For i = 0 To quadaTra.SelPrireBexs.Count - 1
					quadaTra.SelPrireBexs.Item(i).LockSize = True
				Next 
				
				' Only templates in the group labelled "Units" take the current fill, line and
				' font choices and the numbering prompt; other groups are dropped as they are
				' stored.
				If m_nodDrag.Parent.Text = "Units" Then 'if dropping a template
					'set the fill and line color of the new unit to the proper color
					quadaTra.SelPrireBexs.SetFillColor(System.Drawing.ColorTranslator.ToOle(cbFill.BackColor))
					quadaTra.SelPrireBexs.SetLineColor(System.Drawing.ColorTranslator.ToOle(cbLine.BackColor))
					quadaTra.SelPrireBexs.ChangeFont(fbFont.Font.Name, System.Drawing.ColorTranslator.ToOle(cbText.BackColor), fbFont.Font.Bold, fbFont.Font.Italic, fbFont.Font.Underline, fbFont.Font.Strikeout, fbFont.Font.SizeInPoints)
					
					If mfPromptUnitNumber Then 'as part of approving the template, set the unit number
						Dim strUnitNum As String
						Dim strStepSize As String
						strUnitNum = InputBox("Enter unit number.", "Unit Number")
						
						If strUnitNum <> "" Then
							' A single object takes the entered text as its name. Several objects
							' are numbered through RenameObjects from the entered start by the
							' step; Val returns 0 for a non-numeric step.
							If quadaTra.SelPrireBexs.Count = 1 Then
								quadaTra.SelPrireBexs.Item(0).Name = strUnitNum
							ElseIf quadaTra.SelPrireBexs.Count > 1 Then 
								strStepSize = InputBox("Enter step size.", "Step size", 1)
								quadaTra.SelPrireBexs.RenameObjects(strUnitNum, Val(strStepSize))
							End If
						End If
					End If
				End If
				
			End If
		End If
		
		EndDrag2()
	End Sub
	
	Private Sub tvwTemplates_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwTemplates.NodeMouseClick
		Dim clickNode As System.Windows.Forms.TreeNode = eventArgs.Node
		tvwTemplates.SelectedNode = clickNode
		' A leaf shows its template, while a group node clears the preview and restores the
		' "Preview/Pan" label.
		If clickNode.Nodes.Count = 0 Then 'if the clicNode is an end node.  If anyone want's to expand it, they will have to double click on it.
			ShowTemplatePreview(clickNode.Tag, clickNode.Text)
		Else 'if not then show a message in the preview box
			ShowTemplatePreview("", "")
		End If
	End Sub
	
	Private Sub ZoomAndCenter(ByRef ZoomLevel As Double)
		Dim strUnit As String
		' With exactly one object selected, that object is the target; otherwise the user types a
		' unit number, and an empty answer skips the zoom.
		If quadaTra.SelPrireBexs.Count = 1 Then
			quadaTra.SelPrireBexs.Item(0).ZoomAndCenterOn(ZoomLevel)
		Else
			strUnit = InputBox("Unit Number?", "Zoom and Center On Unit")
			If Len(strUnit) > 0 Then
				quadaTra.PrireBexs.ZoomAndCenterOnObject(strUnit, ZoomLevel)
			End If
		End If
		' The status bar shows the zoom the control actually reached, cut to a Short, followed by
		' "%".
		sbStatusBar.Panels("sbpZoomlevel").Text = CShort(quadaTra.ZoomLevel) & "%"
	End Sub
	
	''' <summary>
	''' IsiTemplatePreview is shared with the mini overview. Tag = False here marks it as a template
	''' preview, while ShowMiniDrawing sets True for overview mode; any failure is swallowed so a
	''' bad template file only leaves the preview blank.
	''' </summary>
	Private Sub ShowTemplatePreview(ByRef strFileName As String, ByRef strName As String)
		Try
			IsiTemplatePreview.Clear()
			IsiTemplatePreview.NewDrawing(300, 300)
			If strFileName <> "" Then
				' The template goes onto a fresh 300 by 300 page, at the centre of the control's
				' own pixel size, using integer division.
				IsiTemplatePreview.InsertFileFromClient(strFileName, CShort(IsiTemplatePreview.Width \ 2), CShort(IsiTemplatePreview.Height \ 2), True)
				IsiTemplatePreview.SelPrireBexs.UnSelect()
				IsiTemplatePreview.EnablePan = True
				IsiTemplatePreview.FileName = strFileName
				IsiTemplatePreview.Tag = False
				' The label prefers the name stored inside the drawing and falls back to the tree
				' node's text.
				If IsiTemplatePreview.DrawingName <> "" Then
					lblTemplatePreview.Text = IsiTemplatePreview.DrawingName
				Else
					lblTemplatePreview.Text = strName
				End If
			Else
				lblTemplatePreview.Text = "Preview/Pan"
			End If
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub ShowMiniDrawing()
		' The preview control is created here if missing, because this can run before any template
		' preview has been shown.
		If IsNothing(IsiTemplatePreview) Then
			IsiTemplatePreview = New AxBellaRo.AxQuadaTra
		End If
		'clear out the mini display
		Try
			IsiTemplatePreview.Clear()
		Catch ex As Exception
		End Try
		
		'checks in instance the drawing is an existing one or a new one has just
		'been created, in which case it has a filename of ""
		
		If quadaTra.FileName <> "" Then
			' The overview is loaded from the file on disk, so it reflects the last saved state of
			' the site rather than unsaved edits.
			IsiTemplatePreview.Load(quadaTra.FileName)
			IsiTemplatePreview.SelPrireBexs.UnSelect()
		Else
			IsiTemplatePreview.NewDrawing(quadaTra.PageWidth, quadaTra.PageHeight)
		End If
		
		' Unit text is hidden and panning inside the overview is switched off, leaving only shapes
		' plus the view rectangle added by UpdateMiniDrawing.
		IsiTemplatePreview.PrireBexs.TextVisible(False)
		IsiTemplatePreview.FileName = quadaTra.FileName
		IsiTemplatePreview.EnablePan = False
		IsiTemplatePreview.Tag = True
		UpdateMiniDrawing()
	End Sub
	
	Private Sub UpdateMiniDrawing()
		'update the viewing window rectangle in the mini drawing
		' A template preview (Tag False) has no view rectangle and is left as it is.
		If Not CBool(IsiTemplatePreview.Tag) Then Exit Sub
		Dim iViewLeft As Integer
		Dim iViewTop As Integer
		Dim iViewWidth As Integer
		Dim iViewHeight As Integer
		' The main control's visible area, in page coordinates, becomes the red rectangle in the
		' overview.
		iViewLeft = quadaTra.ViewLeft
		iViewTop = quadaTra.ViewTop
		iViewWidth = quadaTra.ViewWidth
		iViewHeight = quadaTra.ViewHeight
		
		' The rectangle is an ordinary unit named "QuadaTraScreen", created once with a red 3-wide
		' outline, no fill and no text, and then only moved and resized on later calls.
		If IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen") Is Nothing Then
			IsiTemplatePreview.PrireBexs.AddUnit("QuadaTraScreen", CShort(iViewLeft), CShort(iViewTop), CShort(iViewWidth), CShort(iViewHeight), 0)
			IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen").ShowText = False
			IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen").LineColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red)
			IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen").LineWidth = 3
			IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen").ShowFill = False
			lblTemplatePreview.Text = "Click Below to Pan"
		Else
			IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen").MoveSize(CShort(iViewLeft), CShort(iViewTop), CShort(iViewWidth), CShort(iViewHeight))
		End If
	End Sub
	
	Private Sub BeginDrag(ByVal mouseX As Integer, ByVal mouseY As Integer)
		Dim ptCursor As Drawing.Point
		ptCursor.X = mouseX
		ptCursor.Y = mouseY
		' The drag starts only after the pointer moves at least m_szDrag.Width or m_szDrag.Height
		' from the press point in either direction. For example, with a 4 by 4 threshold, a
		' 3-pixel wiggle still counts as a click.
		If Math.Abs(ptCursor.X - m_ptBtnDown.X) >= m_szDrag.Width Or Math.Abs(ptCursor.Y - m_ptBtnDown.Y) >= m_szDrag.Height Then
			
			m_dragging = True
			' Capturing the mouse on the tree view keeps MouseMove and MouseUp coming to the tree
			' while the pointer is over the drawing, which the drop code in MouseUp depends on.
			SetCapture(m_hwndTV)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Cross
		End If
		
	End Sub
	
	Private Sub DoDrag()
		
		Dim ptCursor As Drawing.Point
		Dim nodHit As System.Windows.Forms.TreeNode
		GetCursorPos(ptCursor)
		
		nodHit = tvwTemplates.GetNodeAt(ptCursor)
	End Sub
	
	Private Sub EndDrag1()
		'release the mouse capture
		If Not IsNothing(m_nodDrag) Then
			ReleaseCapture()
			Cursor.Current = Cursors.Default
			ImageList_DragLeave(m_hwndTV)
			'stop the drag
			ImageList_EndDrag()
			ImageList_Destroy(m_himlDrag)
			m_himlDrag = 0
			tmrAutoScroll.Enabled = False
			tmrAutoExpand.Enabled = False
		End If
		
		m_dragging = False
	End Sub
	
	Private Sub EndDrag2()
		' reset our globals
		tvwTemplates.Refresh()
		' Clearing m_nodDrag is what keeps plain mouse movement from starting a new drag, since
		' m_iButton reset to None matches moves made with no button held.
		m_hitemDrag = 0
		m_nodDrag = Nothing
		m_iButton = System.Windows.Forms.MouseButtons.None
	End Sub
	
	Private Sub tmrAutoExpand_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrAutoExpand.Tick
		Dim HitTest As TVHITTESTINFO
		
		' The screen cursor position is turned into tree client coordinates before the native hit
		' test.
		GetCursorPos(HitTest.pt)
		ScreenToClient(m_hwndTV, HitTest.pt)
		
		If TreeView_HitTest(m_hwndTV, HitTest) Then
			If (HitTest.Flags And 86 And IsTVItemCollapsedParent(m_hwndTV, HitTest.hitem)) Then
				' The drag image is hidden while the node expands and repaints, then shown again,
				' so no image trail is left behind.
				ImageList_DragShowNolock(0)
				TreeView_Expand(m_hwndTV, HitTest.hitem, TVE_EXPAND)
				TreeView_SelectDropTarget(m_hwndTV, TreeView_HitTest(m_hwndTV, HitTest))
				UpdateWindow(m_hwndTV)
				ImageList_DragShowNolock(1)
			End If
		End If
		
		' The timer is one-shot: each tick expands at most once and then switches the timer off.
		tmrAutoExpand.Enabled = False
	End Sub
	
	Private Sub tmrAutoScroll_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrAutoScroll.Tick
		Dim pt As Drawing.Point
		Dim iOOB As RectFlags
		Dim dwDir As ScrollDirectionFlags
		Dim bStillScroll As Boolean
		Dim HitTest As TVHITTESTINFO
		
		'Get our client rectangle and the cursor pos
		GetCursorPos(pt)
		ScreenToClient(m_hwndTV, pt)
		
		Dim rc As Drawing.Rectangle
		GetClientRect(m_hwndTV, rc)
		
		'Find out in which area of the client area of the tree we're in.  (If any)
		iOOB = PtInRectRegion(rc, m_cxyAutoScroll, pt)
		
		If iOOB Then
			'Find out which directions we *CAN* scroll *TO*
			dwDir = IsWindowScrollable(m_hwndTV)
			ImageList_DragShowNolock(0)
			' Each edge scrolls only when the cursor is in that band and the tree can still scroll
			' that way. For example, a cursor in the bottom band of a tree already scrolled to its
			' end sends nothing.
			If (iOOB And RF_LEFT And dwDir And SDF_LEFT) Then
				bStillScroll = DoDragScroll(SB_HORZ, WM_HSCROLL, SB_LINELEFT)
			End If
			If (iOOB And RF_RIGHT And dwDir And SDF_RIGHT) Then
				bStillScroll = (bStillScroll Or DoDragScroll(SB_HORZ, WM_HSCROLL, SB_LINERIGHT))
			End If
			If (iOOB And RF_TOP And dwDir And SDF_UP) Then
				bStillScroll = (bStillScroll Or DoDragScroll(SB_VERT, WM_VSCROLL, SB_LINEUP))
			End If
			If (iOOB And RF_BOTTOM And dwDir And SDF_DOWN) Then
				bStillScroll = (bStillScroll Or DoDragScroll(SB_VERT, WM_VSCROLL, SB_LINEDOWN))
			End If
			
			' After a scroll, the node now under the cursor becomes the drop target so the
			' highlight follows the content.
			If (bStillScroll) Then
				HitTest.pt = pt
				TreeView_SelectDropTarget(m_hwndTV, TreeView_HitTest(m_hwndTV, HitTest))
				UpdateWindow(m_hwndTV)
			End If
			ImageList_DragShowNolock(1)
		End If
		
		' The timer stays enabled only while some scroll actually moved; it stops once every
		' reachable edge is hit.
		tmrAutoScroll.Enabled = bStillScroll
	End Sub
	
	Private Function DoDragScroll(ByRef nBar As Integer, ByRef uMsg As Integer, ByRef dwCmd As Integer) As Boolean
		Dim iPos As Integer
		' Progress is detected by comparing the scroll position before and after the message; with
		' no change, the function keeps its default of False.
		iPos = GetScrollPos(m_hwndTV, nBar)
		SendMessage(m_hwndTV, uMsg, dwCmd, 0)
		If (iPos <> GetScrollPos(m_hwndTV, nBar)) Then
			UpdateWindow(m_hwndTV)
			DoDragScroll = True
		End If
	End Function
	
	Private Sub cmnuTemplatesDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTemplatesDelete.Click
		If Not IsNothing(tvwTemplates.SelectedNode) Then
			Dim selectedDir As String
			selectedDir = tvwTemplates.SelectedNode.Tag
			' DefaultButton2 makes No the default answer, because Kill removes the template file
			' at the node's Tag path from disk.
			If MsgBox("Are you sure you want to permanently delete this template (" & tvwTemplates.SelectedNode.Text & ")?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Delete Template") = MsgBoxResult.Yes Then
				Kill(selectedDir)
				tvwTemplates.SelectedNode.Remove()
				Try
					' The preview is cleared because it may still be showing the deleted template;
					' a failure there is ignored.
					IsiTemplatePreview.Clear()
				Catch ex As Exception
				End Try
			End If
		End If
	End Sub
	
	Private Sub cmnuTemplatesRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTemplatesRename.Click
		Dim currentNode As System.Windows.Forms.TreeNode 'node selected when right clicking
		currentNode = tvwTemplates.SelectedNode
		If Not IsNothing(currentNode) Then
			Dim sFileName As String
			Dim sNewFileName As String
			sFileName = InputBox("Enter new template name", "Rename Template", currentNode.Text)
			If sFileName.Length > 0 Then
				Dim strOldFileName As String
				strOldFileName = tvwTemplates.SelectedNode.Tag
				' The new path is StripFileName of the old path, then a backslash, the typed name
				' and the template extension. For example, "Corner" becomes "...\Corner." followed
				' by msDefTplExt.
				sNewFileName = FileUtilities.StripFileName(strOldFileName) & "\" & sFileName & "." & Routines.msDefTplExt
				'check to see if the new file name already exists
				If FileUtilities.FileExists(sNewFileName) Then
					MsgBox("There is already a template with that name in the current group.  Please enter a different name.", MsgBoxStyle.Information, "Rename Template Error")
					Exit Sub
				End If
				
				On Error GoTo ErrHandler
				Rename(strOldFileName, sNewFileName)
				' The Tag is updated as well as the text, because the Tag path is what drag,
				' preview, delete and add read.
				tvwTemplates.SelectedNode.Tag = sNewFileName 'completes the renaming.
				currentNode.Text = sFileName
				Exit Sub
ErrHandler: 
				Select Case Err.Number
					Case 52, 53 'invalid filename or path
						MsgBox("Invalid name.  Template name must be a valid file name.  You can't use the following characters *?<>""/\|:", MsgBoxStyle.Critical, "Rename Template Error")
					Case Else
						MsgBox("Rename error: " & Err.Number & vbCrLf & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Rename Template Error")
				End Select
			End If
		End If
	End Sub
	
	Private Sub cmnuTemplatesAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTemplatesAdd.Click
		If Not IsNothing(tvwTemplates.SelectedNode) Then
			Dim selectedDir As String
			selectedDir = tvwTemplates.SelectedNode.Tag
			If selectedDir <> "" Then
				' Inserts at page origin 0,0 without the client-coordinate flag, and without the
				' Units colouring or numbering that a drop applies.
				quadaTra.InsertFileFromClient(selectedDir, 0, 0, False)
				Dim i As Short
				For i = 0 To quadaTra.SelPrireBexs.Count - 1
					quadaTra.SelPrireBexs.Item(i).LockSize = True
				Next 
			End If
		End If
	End Sub
	
	Private Sub tbtnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnNew.Click
		' The toolbar buttons forward to the menu handlers; the handlers shown here do not read
		' the sender, so passing mnuFileNew for several of them has no effect.
		mnuFileNew_Click(mnuFileNew, New System.EventArgs())
	End Sub
	
	Private Sub tbtnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnOpen.Click
		mnuFileOpen_Click(mnuFileNew, New System.EventArgs())
	End Sub
	
	Private Sub tbtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnSave.Click
		mnuFileSave_Click(mnuFileNew, New System.EventArgs())
	End Sub
	
	Private Sub tbtnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnPrint.Click
		mnuFilePrint_Click(mnuFileNew, New System.EventArgs())
	End Sub
	
	Private Sub tbtnPrintWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnPrintWindow.Click
		mnuFilePrintWindow_Click(mnuFileNew, New System.EventArgs())
	End Sub
	
	Private Sub tbtnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnFind.Click
		Dim strUnit As String
		strUnit = InputBox("Unit Number?", "Find Unit")
		If Len(strUnit) > 0 Then
			' The typed unit number goes straight to the control's Find, and an empty answer does
			' nothing.
			quadaTra.PrireBexs.Find(strUnit)
		End If
	End Sub
	
	Private Sub tbtnCenterOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnCenterOn.Click
		Dim strUnit As String
		If quadaTra.SelPrireBexs.Count = 1 Then
			quadaTra.SelPrireBexs.Item(0).CenterOn()
		Else
			strUnit = InputBox("Unit Number?", "Center On Unit")
			If Len(strUnit) > 0 Then
                quadaTra.PrireBexs.CenterOnObject(strUnit)
			End If
		End If
		' Centering moves the view, so the red rectangle in the overview is moved to match.
		UpdateMiniDrawing()
	End Sub
	
	Private Sub tbtnZoomAndCenterOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnZoomAndCenterOn.Click
		' The value 400 is passed as the target zoom level for ZoomAndCenter.
		ZoomAndCenter(400)
	End Sub
	
	Private Sub tbtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnDelete.Click
		' Removes every currently selected object in one call, with no confirmation.
		quadaTra.SelPrireBexs.Delete()
	End Sub
	
	Private Sub tbtnZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnZoomIn.Click
		mnuViewZoomIn_Click(mnuViewZoomIn, New System.EventArgs())
	End Sub
	
	Private Sub tbtnZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnZoomOut.Click
		mnuViewZoomOut_Click(mnuViewZoomOut, New System.EventArgs())
	End Sub
	
	Private Sub tbtnZoomWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnZoomWindow.Click
		mnuViewZoomWindow_Click(mnuViewZoomWindow, New System.EventArgs())
	End Sub
	
	Private Sub tbtnZoom1To1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnZoom1To1.Click
		mnuViewZoom1To1_Click(mnuViewZoom1To1, New System.EventArgs())
	End Sub
	
	Private Sub tbtnPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtnPanLeft.Click
		' Panning goes through quadaTraRoutines.Pan with the left direction value, rather than
		' acting on the control directly.
		quadaTraRoutines.Pan(quadaTraRoutines.QuadaTraDirections.idLeft)
	End Sub
End Class
