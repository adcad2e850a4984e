Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports BellaRo
Partial Friend Class frmMain
  Inherits System.Windows.Forms.Form

#Region "Event Handlers"

  ''' <summary>
  ''' Runs whenever the form closes, including through mnuFileExit. A dirty layout triggers a save
  ''' prompt before the window settings are written to the registry. The Cancel answer and a
  ''' cancelled file dialog set eventArgs.Cancel so the window stays open. A failed SaveFile does
  ''' the same, and jumps to EventExitSub, which skips the settings writes below.
  ''' </summary>
  Private Sub frmMain_Closing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If quadaTra.IsDirty Then
      ' Save changes before shutting down?
      Select Case MsgBox("The layout has been changed since the last save." & vbNewLine & vbNewLine & _
        "Do you want to save the layout now?", CType(MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore _
        + MsgBoxStyle.OkCancel, MsgBoxStyle), "Close Site Builder")
        ' A layout that already has a file name is saved in place. An unnamed one goes through the
        ' save dialog first, using the same default extension and filter as File Save.
        Case MsgBoxResult.Yes
          ' Save changes to current file
          Dim sFile As String = quadaTra.FileName
          If sFile <> "" Then
            If Not SaveFile(sFile) Then eventArgs.Cancel = True : GoTo EventExitSub
          Else
            ' File hasn't been saved yet.  Prompt user for name.
            sFile = PromptForSave(Me, New SaveFileDialog, GetPath, msDefExt, msFileFilter)
            If sFile <> "" Then
              If Not SaveFile(sFile) Then eventArgs.Cancel = True : GoTo EventExitSub
            Else
              ' User cancelled so stop closing the form.
              eventArgs.Cancel = True
              GoTo EventExitSub
            End If
          End If
        ' Any other answer falls through to the settings writes and lets the close go ahead
        ' without saving.
        Case MsgBoxResult.Cancel
          eventArgs.Cancel = True
          GoTo EventExitSub
      End Select
    End If

    'Save general settings
    SaveINISettings()

    ' Position and size are stored only for a normal or maximized window, so the restore values
    ' never come from a minimized one. Each value is written as a string under the "Settings"
    ' section, keyed by the executing assembly's name.
    If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
      SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainLeft", CType(Me.Left, String))
      SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainTop", CType(Me.Top, String))
      SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainWidth", CType(Me.Width, String))
      SaveSetting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, "Settings", "MainHeight", CType(Me.Height, String))
    End If

EventExitSub:
  End Sub

  ''' <summary>
  ''' Calls the Test Panning menu handler rather than stopping directly. Because that item is
  ''' checked while panning runs, the toggle takes the "off" branch, which stops panning and
  ''' restores the saved grid, zoom and view.
  ''' </summary>
  Private Sub quadaTra0_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles quadaTra0.ClickEvent
    ' If user clicks on the drawing window when panning then stop panning.
    If quadaTra.Panning.IsPanning Then
      Me.mnuSettingsTestPanningPath_Click(Me.mnuSettingsTestPanningPath, New System.EventArgs)
    End If
  End Sub

  Private Sub quadaTra0_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles quadaTra0.Enter
    ' The preview is reloaded only when the main drawing has a file name and the preview holds a
    ' different file. This avoids reloading on every focus change. Setting Tag to True marks the
    ' preview as showing the main layout, which IsiTemplatePreview_ClickXY checks before it
    ' navigates.
    If IsiTemplatePreview.FileName <> quadaTra.FileName And quadaTra.FileName <> "" Then
      IsiTemplatePreview.FileName = quadaTra.FileName
      IsiTemplatePreview.Load(IsiTemplatePreview.FileName)
      IsiTemplatePreview.Tag = True
      IsiTemplatePreview.PrireBexs.TextVisible(False)

      UpdateMiniDrawing()
    End If
  End Sub

  Private Sub quadaTra0_OnPan(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles quadaTra0.OnPan
    ' Keeps the preview's view marker in step with the main drawing after every pan. ZoomChanged
    ' does the same after every zoom change.
    UpdateMiniDrawing()
  End Sub

  Private Sub quadaTra0_ZoomChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles quadaTra0.ZoomChanged
    UpdateMiniDrawing()
  End Sub

  '*****************************
  'IsiTemplatePreview_ClickXY
  '*****************************
  Private Sub IsiTemplatePreview_ClickXY(ByVal eventSender As System.Object, ByVal eventArgs As AxBellaRo._DQuadaTraEvents_ClickXYEvent) Handles IsiTemplatePreview.ClickXY
    ' Clicks on the preview move the main view only when Tag says the preview holds the main
    ' layout; a click on a template preview does nothing here.
    If CType(IsiTemplatePreview.Tag, Boolean) Then
      ' If user clicks on the drawing window when panning then stop panning.
      If quadaTra.Panning.IsPanning Then
        Me.mnuSettingsTestPanningPath_Click(Me.mnuSettingsTestPanningPath, New System.EventArgs)
      End If
      ' Panning is stopped first because stopping restores the saved view position. If the view
      ' were centred first, that restore would undo the centring.
      quadaTra.CenterOnXY(eventArgs.x, eventArgs.y)

      UpdateMiniDrawing()
    End If
  End Sub

#End Region

  Public Sub mnuAddFromTemplate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddFromTemplate.Click
    'Insert units from a template
    Dim sTemplate As String
    Dim i As Short

    ' Opens the dialog in the Templates folder under GetPath. The template filter comes first, so
    ' template files are listed by default, and the normal layout filter follows. An empty result
    ' means the dialog was cancelled and nothing is inserted.
    sTemplate = PromptForOpenWithPreview(Me, New OpenFileDialog, GetPath() & "\Templates", msDefTplExt, "Templates (*." & msDefTplExt & ")|*." & msDefTplExt & "|" & msFileFilter)
    If sTemplate <> "" Then
      quadaTra.InsertFileFromClient(sTemplate, 0, 0, False)

      ' make sure the objects can be moved
      For i = 0 To quadaTra.SelPrireBexs.Count - 1
        ' Sets LockSize on every object in the current selection after the insert. With an empty
        ' selection, Count - 1 is -1 and the loop body never runs.
        quadaTra.SelPrireBexs.Item(i).LockSize = True
      Next
    End If
  End Sub

  Public Sub mnuAddTemplateToLayout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddFromTemplate.Click
  End Sub

  ' Add an N-sided unit
  Public Sub mnuAddNSidedUnit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddNSidedUnit.Click
    ' The three unit menu items differ only in the two Boolean flags they pass to AddUnit.
    AddUnit(False, True)
  End Sub

  Public Sub mnuAddRangeOfUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddRangeOfUnits.Click
    AddUnit(True, False)
  End Sub

  Public Sub mnuAddText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddText.Click
  End Sub

  Public Sub mnuAddUnit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddUnit.Click
    AddUnit(False, False)
  End Sub

  Public Sub mnuDrawRoundedRectagle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawRoundedRectagle.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_ROUNDRECTANGLE
  End Sub

  Public Sub mnuDrawSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawSelect.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_SELECT
  End Sub

  Public Sub mnuDrawCircles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawCircles.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_ELLIPSE
  End Sub

  Public Sub mnuDrawLines_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawLines.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_LINE
  End Sub

  Public Sub mnuDrawPolygon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawPolygon.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_POLYGON
  End Sub

  Public Sub mnuDrawPolyline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawPolyline.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_POLYLINE
  End Sub

  Public Sub mnuDrawRectangles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawRectangles.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_RECTANGLE
  End Sub

  Public Sub mnuDrawUnits_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawUnits.Click
    ' Selects the same TOOL_RECTANGLE tool as mnuDrawRectangles.
    quadaTra.DrawShape = TOOL_STATE.TOOL_RECTANGLE
  End Sub

  Public Sub mnuFileManageTemplates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileManageTemplates.Click
    ' ShellAndWait blocks until the Explorer window rooted at the Templates folder is closed.
    ' LoadTemplates then rereads the folder, so templates added or deleted there appear in the
    ' tree.
    ShellAndWait("Explorer.exe /e, /root, " & GetPath() & "\Templates", AppWinStyle.NormalFocus)
    LoadTemplates()
  End Sub

  ''' <summary>
  ''' Shared by the three MRU items; each passes its Tag, which holds the full path. An empty Tag
  ''' belongs to an unused slot, and clicking it does nothing.
  ''' </summary>
  Private Sub process_mnuFileMRU_click(ByVal filename As String)
    ' Make sure there's something there!
    If Len(filename) = 0 Then Exit Sub
    If Not FileUtilities.FileExists(filename) Then
      MsgBox("The file '" & filename & "' does not exist.", MsgBoxStyle.Information, "Load File")
      Exit Sub
    End If
    ' If site is dirty and a different site is being opened then ask if they want to save.
    If quadaTra.IsDirty And CStr(quadaTra.FileName) <> filename Then
      'Save changes to current file
      Select Case MsgBox("Do you want to save changes to the current Site?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, MsgBoxStyle), "Open File")
        ' Yes saves through the File Save handler, so an unnamed layout gets the save dialog; a
        ' save that fails or is cancelled leaves the layout dirty and abandons the open. Cancel
        ' abandons it too, and No goes straight on to LoadFile.
        Case MsgBoxResult.Yes
          mnuFileSave_Click(Me.mnuFileSave, New System.EventArgs)
          If quadaTra.IsDirty Then Exit Sub
        Case MsgBoxResult.Cancel
          Exit Sub
      End Select
      ' If the same site is opened then see if they want to reload it in case they have REALLY messed it up!
    ElseIf CStr(quadaTra.FileName) = filename And Len(quadaTra.FileName) > 0 Then
      ' Reopening the file already shown is treated as a reload from disk. Any answer other than
      ' Yes leaves the current drawing untouched.
      Dim reload As MsgBoxResult = MsgBox("Do you want to reload the site from the file on disk?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, MsgBoxStyle), "Open File")
      'reimport the existing units (return to original state on reload)
      If reload <> MsgBoxResult.Yes Then
        Exit Sub
      End If
    End If
    LoadFile(filename)
  End Sub

  Public Sub _mnuFileMRU_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuFileMRU_1.Click
    process_mnuFileMRU_click(_mnuFileMRU_1.Tag)
  End Sub

  Public Sub _mnuFileMRU_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuFileMRU_2.Click
    process_mnuFileMRU_click(_mnuFileMRU_2.Tag)
  End Sub

  Public Sub _mnuFileMRU_3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuFileMRU_3.Click
    process_mnuFileMRU_click(_mnuFileMRU_3.Tag)
  End Sub

  Private Sub AddFileMRU(ByRef strFileName As String)

    'Make sure there's something there!
    If Len(strFileName) = 0 Then Exit Sub

    'Check if the file name is already in the top 3 on the MRU

    If LCase(_mnuFileMRU_1.Tag) = LCase(strFileName) Then Exit Sub
    ' The comparison ignores case, so C:\A.SIT and c:\a.sit count as one entry. A file already in
    ' any of the three slots is left where it is rather than moved to the top.
    If LCase(_mnuFileMRU_2.Tag) = LCase(strFileName) Then Exit Sub
    If LCase(_mnuFileMRU_3.Tag) = LCase(strFileName) Then Exit Sub
    'Need to add the file to the list
    'Move the second one down to the third on the list
    _mnuFileMRU_3.Tag = _mnuFileMRU_2.Tag
    ' Slots are shifted bottom-up so no value is overwritten before it is copied. For example,
    ' with A, B, C listed, opening D gives D, A, B, and C drops off the list. Each caption is
    ' rebuilt so its number matches its new slot.
    _mnuFileMRU_3.Text = FixMRUCaption(_mnuFileMRU_3.Tag, 3)
    'Move the first one down to the second on the list
    _mnuFileMRU_2.Tag = _mnuFileMRU_1.Tag
    _mnuFileMRU_2.Text = FixMRUCaption(_mnuFileMRU_2.Tag, 2)
    'Add the new file name
    _mnuFileMRU_1.Tag = strFileName
    _mnuFileMRU_1.Text = FixMRUCaption(strFileName, 1)

  End Sub

  Public Function FixMRUCaption(ByVal strFileName As String, ByVal Index As Short) As String
    ' The leading "&" makes the slot number the menu access key. For example, index 2 gives "&2 "
    ' followed by whatever FileUtilities.GetFileName returns for the path.
    Return "&" & Index & " " & FileUtilities.GetFileName(strFileName)
  End Function

  Public Sub mnuFilePrintMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrintMap.Click

    ' Any runtime error in the print sequence jumps to Bye2, which shows the error number and
    ' description and then resumes at Bye to leave the sub.
    On Error GoTo Bye2
    Dim rdOldZoom As Double
    Dim riOldTop As Integer
    Dim riOldLeft As Integer
    Dim riOldColor As Integer

    ' InputBox returns an empty string on Cancel, so the Len check below also covers a cancelled
    ' prompt. The typed text is used directly as the key into PrireBexs.
    Dim msUnitNumber = InputBox("Unit Number?", "Print Unit Map")

    If Len(msUnitNumber) > 0 Then
      If quadaTra.PrireBexs.Item(msUnitNumber) Is Nothing Then
        MsgBox("Unit " & msUnitNumber & " doesn't exist in this site.", , "Print Map")
        Exit Sub
      End If
      ' The zoom, view origin and unit fill colour are captured first so the drawing can be put
      ' back exactly as it was after printing.
      rdOldZoom = quadaTra.ZoomLevel
      riOldLeft = quadaTra.ViewLeft
      riOldTop = quadaTra.ViewTop

      riOldColor = CInt(quadaTra.PrireBexs.Item(msUnitNumber).FillColor)

      ' Zooms to the configured map level centred on the unit. The unit is then filled with the
      ' map highlight colour so it stands out on the printout.
      quadaTra.PrireBexs.Item(msUnitNumber).ZoomAndCenterOn(mdMapZoomLevel)

      quadaTra.PrireBexs.Item(msUnitNumber).FillColor = CUInt(mlMapUnitColor)
      quadaTra.PrintDrawing()
      quadaTra.PrireBexs.Item(msUnitNumber).FillColor = CUInt(riOldColor)

      ' The fill colour is restored before the view, so the layout keeps its own colours whatever
      ' view is shown afterwards.
      quadaTra.ZoomLevel = rdOldZoom
      quadaTra.ViewLeft = CShort(riOldLeft)
      quadaTra.ViewTop = CShort(riOldTop)
    End If
Bye:
    Exit Sub
Bye2:
    MsgBox("Unexpected error: " & Err.Number & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Print Map")
    Resume Bye
  End Sub

  Public Sub mnuFilePrintWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrintWindow.Click
    ' Unlike File Print, this does not print at once; it switches the drawing to the print-view
    ' tool.
    quadaTra.DrawShape = TOOL_STATE.TOOL_PRINTWINDOW
  End Sub

  Public Sub mnuFileResize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileResize.Click
    quadaTra.ResizePageToObjects()
  End Sub

  Public Sub mnuSettingsClearPanningPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsClearPanningPath.Click
    quadaTra.Panning.ClearPanPath()
  End Sub

  Public Sub mnuSettingsConvertToPanningPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsConvertToPanningPath.Click
    ' Turns the currently selected objects into the drawing's panning path, which Edit, Clear and
    ' Test Panning Path then work on.
    quadaTra.SelPrireBexs.MakeIntoPanPath()
  End Sub

  Public Sub mnuSettingsEditPanningPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsEditPanningPath.Click
    quadaTra.Panning.EditPanPath()
  End Sub

  Public Sub mnuSettingsFindDuplicates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsFindDuplicates.Click
    frmFindDuplicates.DefInstance.ListDuplicates()
    ShowForm(frmFindDuplicates.DefInstance, 0, Me)
  End Sub

  ' This override means that this is the default available setting.
  ' If Overrides are on then everything can be selected.
  Public Sub mnuSettingsOverrideUnselectable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsOverrideUnselectable.Click
    ' The menu check is the stored state; it is flipped first and then pushed to the objects
    ' collection, so the two always agree.
    mnuSettingsOverrideUnselectable.Checked = Not mnuSettingsOverrideUnselectable.Checked
    quadaTra.PrireBexs.OverrideUnselectable(mnuSettingsOverrideUnselectable.Checked)

  End Sub

  Public Sub mnuSettingsPanningStyleBounce_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsPanningStyleBounce.Click
    ' Bounce and Restart act as a pair of radio items. Exactly one is checked, and it matches
    ' Panning.BouncePath.
    mnuSettingsPanningStyleBounce.Checked = True
    mnuSettingsPanningStyleRestart.Checked = False

    quadaTra.Panning.BouncePath = True
  End Sub

  Public Sub mnuSettingsPanningStyleRestart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsPanningStyleRestart.Click
    mnuSettingsPanningStyleBounce.Checked = False
    mnuSettingsPanningStyleRestart.Checked = True

    quadaTra.Panning.BouncePath = False

  End Sub

  Public Sub mnuSettingsPromptUnitNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsPromptUnitNumber.Click
    mnuSettingsPromptUnitNumber.Checked = Not mnuSettingsPromptUnitNumber.Checked
    ' Only the field and the menu check are updated here; nothing is sent to the drawing control.
    mfPromptUnitNumber = mnuSettingsPromptUnitNumber.Checked
  End Sub

  Public Sub mnuSettingsSnapToGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsSnapToGrid.Click
    mnuSettingsSnapToGrid.Checked = Not mnuSettingsSnapToGrid.Checked
    mfSnapToGrid = mnuSettingsSnapToGrid.Checked
    ' The menu check, mfSnapToGrid and the control's Snap property are kept equal.
    quadaTra.Snap = mfSnapToGrid
  End Sub

  Public Sub mnuSettingsTestPanningPath_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSettingsTestPanningPath.Click

    ' Flipping the check first decides the branch. This handler is also called from the drawing
    ' and preview click handlers to stop a running pan.
    mnuSettingsTestPanningPath.Checked = Not mnuSettingsTestPanningPath.Checked

    If mnuSettingsTestPanningPath.Checked Then
      ' Panning started from off.
      mlOldGrid = quadaTra.Grid
      mdOldZoomLevel = quadaTra.ZoomLevel
      mlOldViewLeft = quadaTra.ViewLeft
      mlOldViewTop = quadaTra.ViewTop

      quadaTra.Grid = False
      quadaTra.ZoomLevel = mdPanningZoomLevel
      quadaTra.Active = False
      sbStatusBar.Text = "Click Drawing to Stop Panning"
      ' Lets pending messages run so the status text and the redraw at the panning zoom appear
      ' before Panning.Start is called.
      System.Windows.Forms.Application.DoEvents()

      quadaTra.Panning.Start()

    Else
      ' Test Panning was turned off.
      quadaTra.Panning.Stop()
      sbStatusBar.Text = ""
      ' Restores the state captured when panning started. The view origin is set after the zoom,
      ' so the saved position is the last value applied.
      quadaTra.Active = True
      quadaTra.Grid = mlOldGrid
      quadaTra.ZoomLevel = mdOldZoomLevel
      quadaTra.ViewLeft = CShort(mlOldViewLeft)
      quadaTra.ViewTop = CShort(mlOldViewTop)
    End If

  End Sub

  Public Sub mnuTemplatesDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    ' User wants to delete the object from disk.

    If Not IsNothing(tvwTemplates.SelectedNode) Then
      ' Each template node's Tag holds the template's file path. The confirmation defaults to No.
      Dim sFileName = CType(tvwTemplates.SelectedNode.Tag, String)
      ' Delete image from treeview and disk.
      If MsgBox("Are you sure you want to permanently delete this template?", CType(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Delete Template") = MsgBoxResult.Yes Then
        ' Delete file from disk
        Kill(sFileName)
        ' The node is removed only after Kill succeeds, so if the file cannot be deleted the
        ' exception leaves the tree unchanged.
        tvwTemplates.Nodes.Remove(tvwTemplates.SelectedNode)
        ' Any exception from clearing the preview is swallowed so the delete still completes.
        Try
          IsiTemplatePreview.Clear()
        Catch ex As Exception

        End Try

      Else
      End If
    End If

  End Sub

  Public Sub mnuViewProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProperties.Click
  End Sub

  Public Sub mnuViewZoom1To1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewZoom1To1.Click
    Zoom(quadaTraDirections.id1to1)
    ' CShort rounds the zoom for display, so a zoom of 87.6 shows as "88%". Zoom In and Zoom Out
    ' update the panel the same way.
    sbStatusBar.Panels("sbpZoomlevel").Text = CShort(quadaTra.ZoomLevel) & "%"


  End Sub

  Public Sub mnuViewZoomIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewZoomIn.Click
    Zoom(quadaTraDirections.idIn)
    sbStatusBar.Panels("sbpZoomlevel").Text = CShort(quadaTra.ZoomLevel) & "%"

  End Sub

  Public Sub mnuViewZoomOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewZoomOut.Click
    Zoom(quadaTraDirections.idOut)
    sbStatusBar.Panels("sbpZoomlevel").Text = CShort(quadaTra.ZoomLevel) & "%"

  End Sub

  Public Sub mnuViewZoomWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewZoomWindow.Click
    quadaTra.DrawShape = TOOL_STATE.TOOL_ZOOMWINDOW
  End Sub

  Private Sub sbStatusBar_PanelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles sbStatusBar.PanelClick
    Dim strUserInput As String
    ' Only the zoom panel reacts to clicks. Typing "150" sets ZoomLevel to 150 and shows "150%",
    ' while non-numeric text or Cancel leaves the zoom unchanged.
    Select Case eventArgs.StatusBarPanel.Name
      Case "sbpZoomlevel"
        ' Change zoom here.
        strUserInput = InputBox("New Zoom?", "Change Zoom")
        If IsNumeric(strUserInput) Then
          quadaTra.ZoomLevel = CDbl(strUserInput)
          sbStatusBar.Panels("sbpZoomlevel").Text = CShort(quadaTra.ZoomLevel) & "%"
        Else

        End If

    End Select

  End Sub

  Public Sub mnuHelpAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelpAbout.Click
    Dim sVersion As String
    Dim oAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
    Dim oName As System.Reflection.AssemblyName = oAsm.GetName()

    ' The version comes from the executing assembly and is shown with all four components. The
    ' control's own version is appended below it.
    sVersion = "PELDELIN Security Systems" & vbNewLine & vbNewLine & _
    ChrW(169) & " 1999-2011" & vbNewLine & vbNewLine & _
    "v" & oName.Version.ToString(4)

    sVersion = sVersion & vbNewLine & vbNewLine & "QuadaTra v" & quadaTra.Version


    ' The box title is the ProductName from the file version info of the running assembly.
    MsgBox(sVersion, MsgBoxStyle.Information, FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).ProductName)
  End Sub

  Public Sub mnuViewOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewOptions.Click

    ' Save the settings so on resize won't trash the .ini file.
    SaveINISettings()

    ' LoadINISettings runs after the options form closes, so whatever that form stored is applied
    ' to this window.
    ShowForm(frmOptions.DefInstance, 1, Me)
    LoadINISettings()
  End Sub

  Public Sub mnuViewStatusBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewStatusBar.Click
    mnuViewStatusBar.Checked = Not mnuViewStatusBar.Checked

    sbStatusBar.Visible = mnuViewStatusBar.Checked

  End Sub

  Public Sub mnuViewToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewToolbar.Click
    mnuViewToolbar.Checked = Not mnuViewToolbar.Checked

    ' Both toolbar strips follow the single View Toolbar check.
    _tbToolBar_0.Visible = mnuViewToolbar.Checked
    _tbToolBar_1.Visible = mnuViewToolbar.Checked

  End Sub

  Public Sub mnuFileExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileExit.Click
    ' Close raises FormClosing, so exiting from the menu goes through the same save prompt as
    ' closing the window.
    Me.Close()
  End Sub

  Public Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click
    quadaTra.PrintDrawing()
  End Sub

  Public Sub mnuFileSaveAs_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuFileSaveAs.Click
    Dim sFile As String = PromptForSave(Me, New SaveFileDialog, GetPath, msDefExt, msFileFilter)
    ' An empty result means the dialog was cancelled. ShowMiniDrawing runs only after a successful
    ' save.
    If sFile <> "" Then
      If Not SaveFile(sFile) Then GoTo EventExitSub
      ShowMiniDrawing()
    End If
EventExitSub:
  End Sub

  Public Sub mnuFileSaveAsTemplate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAsTemplate.Click
    Dim lPageHeight As Integer
    Dim lPageWidth As Integer

    ' Templates are saved into the Templates folder under GetPath, with the template extension
    ' listed first in the filter.
    Dim sFile As String = PromptForSave(Me, New SaveFileDialog, GetPath & "\Templates", msDefTplExt, "Templates (*." & msDefTplExt & ")|*." & msDefTplExt & "|" & msFileFilter)
    If sFile <> "" Then
      ' save current page height and width
      lPageHeight = quadaTra.PageHeight
      lPageWidth = quadaTra.PageWidth

      ' resize page to all objects before saving
      quadaTra.ResizePageToObjects()

      ' The page is shrunk to the objects only for the save, so the template stores just their
      ' extent. The original page size is restored whether or not the save succeeds.
      If SaveFile(sFile) Then
        'restore current page size
        quadaTra.PageHeight = CShort(lPageHeight)
        quadaTra.PageWidth = CShort(lPageWidth)

        'reset the isdirty flag to ignore this change
        quadaTra.IsDirty = False
        ' Refreshes the template tree so the new template can be picked at once.
        LoadTemplates()
      Else
        'restore current page size
        quadaTra.PageHeight = CShort(lPageHeight)
        quadaTra.PageWidth = CShort(lPageWidth)
      End If


    End If
  End Sub

  Public Sub mnuFileSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSave.Click
    'Save current file
    If quadaTra.FileName = "" Then
      ' This is a new file and must be saved as something.
      Dim sFileName = PromptForSave(Me, New SaveFileDialog, GetPath, msDefExt, msFileFilter)
      ' If the save dialog is cancelled, nothing is saved, but execution still reaches
      ' ShowMiniDrawing.
      If sFileName <> "" Then
        If Not SaveFile(sFileName) Then GoTo EventExitSub
      Else
      End If
    Else
      If Not SaveFile(quadaTra.FileName) Then GoTo EventExitSub
    End If
    ' Reached after a successful save or a cancelled dialog; a failed SaveFile jumps past it.
    ShowMiniDrawing()

EventExitSub:
  End Sub

End Class
