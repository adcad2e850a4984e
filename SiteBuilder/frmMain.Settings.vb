Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Lazily creates the form on first use and again after it has been closed and disposed, so
	''' callers always get a live instance.
	''' </summary>
	Public Shared Property DefInstance() As frmMain
		Get
			' Without the IsDisposed check, a form that had been closed would be returned and fail
			' when shown again.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmMain()
				m_InitializingDefInstance = False
			End If
			' Assigning to the property name sets the value the getter returns.
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmMain)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	''' <summary>
	''' Starts the dialog from the current drawing default and changes nothing on Cancel. On OK it
	''' updates both the drawing default and the button colour, keeping them equal, since
	''' SaveINISettings saves the colour from the button.
	''' </summary>
	Private Sub cbFill_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles cbFill.Click
		Dim dlg As New ColorDialog
		
		dlg.Color = Routines.quadaTra.DefaultFillColor
		' Limits the choice to solid colours, so the picked value maps directly onto the OLE
		' colour number saved later.
		dlg.SolidColorOnly = True
		If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			Routines.quadaTra.DefaultFillColor = dlg.Color
			cbFill.BackColor = dlg.Color
		End If
	End Sub
	
	''' <summary>
	''' Same pattern as cbFill_Click, applied to the default line colour.
	''' </summary>
	Private Sub cbLine_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles cbLine.Click
		Dim dlg As New ColorDialog
		
		dlg.Color = Routines.quadaTra.DefaultLineColor
		dlg.SolidColorOnly = True
		If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			Routines.quadaTra.DefaultLineColor = dlg.Color
			cbLine.BackColor = dlg.Color
		End If
	End Sub
	
	''' <summary>
	''' Same pattern as cbFill_Click, applied to the default text colour.
	''' </summary>
	Private Sub cbText_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles cbText.Click
		Dim dlg As New ColorDialog
		
		dlg.Color = Routines.quadaTra.DefaultTextColor
		dlg.SolidColorOnly = True
		If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			Routines.quadaTra.DefaultTextColor = dlg.Color
			cbText.BackColor = dlg.Color
		End If
	End Sub
	
	''' <summary>
	''' Any exception from the drawing is swallowed, so a font it rejects leaves its previous
	''' default font in place.
	''' </summary>
	Private Sub fbFont_Change(ByVal Sender As System.Object, ByVal e As FontBrowser.ChangeEventArgs) Handles fbFont.Change
        Try
            Routines.quadaTra.DefaultFont = e.Font_Renamed
        Catch exp As Exception
        End Try
            
	End Sub

	''' <summary>
	''' Order matters. The window is placed from the registry first, then LoadINISettings sets
	''' m_Password and the extensions, then the password is checked, the folders are created, and
	''' templates are listed.
	''' </summary>
	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Icon = My.Resources.SiteBuilder
		Text = "(Untitled) - " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
		' GetSetting reads per-user settings stored under the assembly name, with defaults of 100,
		' 100, 650 and 650. Going through CSng and then CInt accepts decimals, so "120.5" rounds
		' to 120.
		Me.Left = CInt(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainLeft", CStr(100))))
		Me.Top = CInt(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainTop", CStr(100))))
		Me.Width = CInt(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainWidth", CStr(650))))
		Me.Height = CInt(CSng(GetSetting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, "Settings", "MainHeight", CStr(650))))

		' Must run before VerifyPassword, which needs m_Password, and before LoadTemplates, which
		' needs Routines.msDefTplExt.
		LoadINISettings()
		' A failed check executes End, which stops the whole application without running the rest
		' of Load.
		If Not modSharedRoutines.VerifyPassword(m_Password) Then
			End
		End If

		Dim i As Short
		Dim rcItem As System.Drawing.Rectangle
		Dim strSubDir As String
		' Dir returns an empty string when the folder is missing, and only then is it created.
		Dim strDir As String = Support.GetPath() & "\Bitmaps"

		' Make sure the working folders exist
		If Dir(strDir, FileAttribute.Directory) = "" Then
			MkDir(strDir)
		End If
		strDir = Support.GetPath() & "\Templates"
		If Dir(strDir, FileAttribute.Directory) = "" Then
			MkDir(strDir)
		End If
		' Choose is 1-based, so i = 1, 2 and 3 give Units, Features and Other. MkDir creates only
		' one level, which is why Templates is made first.
		For i = 1 To 3
			strSubDir = "\" & Choose(i, "Units", "Features", "Other")
			If Dir(strDir & strSubDir, FileAttribute.Directory) = "" Then
				MkDir(strDir & strSubDir)
			End If
		Next i

		' Both drawing controls get the application path before LoadTemplates clears the preview
		' control.
		Routines.quadaTra.ExecutablePath = Support.GetPath()
		IsiTemplatePreview.ExecutablePath = Support.GetPath()
		LoadTemplates()
		' Starts unchecked and pushes that state into the drawing, so the menu and the drawing
		' agree.
		mnuSettingsOverrideUnselectable.Checked = False
		Routines.quadaTra.PrireBexs.OverrideUnselectable(mnuSettingsOverrideUnselectable.Checked)
		' Reset after all start-up changes so the drawing begins unmodified.
		Routines.quadaTra.IsDirty = False
		' Shown as a whole percentage; for example, a ZoomLevel of 100.4 becomes CShort 100 and is
		' shown as "100%".
		sbStatusBar.Panels("sbpZoomlevel").Text = CStr(CShort(Routines.quadaTra.ZoomLevel)) & "%"
		ShowMiniDrawing()
		' Help contents and its separator are hidden at start-up.
		mnuHelpContents.Visible = False
		ToolStripSeparator12.Visible = False

		' Set up treeview drag and drop
		m_hwndTV = tvwTemplates.Handle.ToInt32()
		' Makes the autoscroll margin two rows tall. For example, an 18 pixel root row gives 36
		' pixels.
		If modTVwDragDrop.TreeView_GetItemRect(m_hwndTV, modTVwDragDrop.TreeView_GetRoot(m_hwndTV), rcItem, modTVwDragDrop.CBoolean.CTrue) Then
			m_cxyAutoScroll = (rcItem.Bottom - rcItem.Top) * 2
		Else
			m_cxyAutoScroll = 32
		End If
		' Both timers start disabled.
		tmrAutoExpand.Enabled = False
		tmrAutoExpand.Interval = 1000
		tmrAutoScroll.Enabled = False
		tmrAutoScroll.Interval = 200
		' This value and the next set how far the mouse must move with the button down before the
		' move counts as a drag.
		m_szDrag.Width = modTVwDragDrop.GetSystemMetrics(68) 'SM_CXDRAG
		m_szDrag.Height = modTVwDragDrop.GetSystemMetrics(69) 'SM_CYDRAG
	End Sub
	
	''' <summary>
	''' Handles typed characters, not key codes: Escape during panning routes to the test-panning
	''' handler, and + and - zoom in and out.
	''' </summary>
	Private Sub frmMain_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Asc of the Escape character is 27, the same number as Keys.Escape.
        If KeyAscii = System.Windows.Forms.Keys.Escape And Routines.quadaTra.Panning.IsPanning Then
            mnuSettingsTestPanningPath_Click(mnuSettingsTestPanningPath, New System.EventArgs())
        End If
        ' Because these are typed characters, the plus key on the keypad and Shift+= both give 43.
        Select Case (KeyAscii)
            Case 43 ' + key
                mnuViewZoomIn_Click(mnuViewZoomIn, New System.EventArgs())
            Case 45 ' - key
                mnuViewZoomOut_Click(mnuViewZoomOut, New System.EventArgs())
        End Select
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	''' <summary>
	''' Shows the frmAddUnit default instance modally and reads its fields. It then adds one unit or
	''' a batch and applies the chosen text orientation to the current selection.
	''' </summary>
	Sub AddUnit(ByRef fMultiples As Boolean, ByRef fPolygon As Boolean)
		Dim ok As Boolean
		Dim i As Short
		
		Dim dlgAddUnit As frmAddUnit = New frmAddUnit
		
		Dim strUnitNumber As String
		Dim nStep As Short
		Dim nLeft As Short
		Dim nTop As Short
		Dim nAngle As Double
		Dim lWidth As Short
		Dim lHeight As Short
		Dim TextOrientation As String
		Dim nSides As Integer
		Dim nNumUnits As Integer
		Dim cTextOrientation As Short
		
		' Set before ShowDialog so they are already in place while the dialog is open.
		frmAddUnit.DefInstance.MultipleUnits = fMultiples
        frmAddUnit.DefInstance.PolygonUnits = fPolygon
        frmAddUnit.DefInstance.ShowDialog()

        ' Tag marks acceptance, and CBool of an unset Tag (Nothing) is False. A dialog that never
        ' sets Tag therefore counts as cancelled and adds nothing.
        If CBool(frmAddUnit.DefInstance.Tag) = False Then frmAddUnit.DefInstance.Close() : Exit Sub
		' Retireve values entered in dialog
        strUnitNumber = frmAddUnit.DefInstance.txtUnitNumber.Text
        ' Val reads only the leading number and gives 0 for empty text, so "5 ft" yields 5.
        nStep = Val(frmAddUnit.DefInstance.txtStep.Text)
        nAngle = Val(frmAddUnit.DefInstance.txtRotation.Text)
        ' Sizes in feet are scaled by the ten drawing units a foot into Shorts; for example, "12.5"
        ' becomes 125. An entry above 3276.7 does not fit in a Short and raises an overflow error.
        lWidth = Val(frmAddUnit.DefInstance.txtWidth.Text) * miQuadaTraUnitsPerFoot
        lHeight = Val(frmAddUnit.DefInstance.txtHeight.Text) * miQuadaTraUnitsPerFoot
        ' LCase makes the match case-insensitive. Any text other than horizontal or vertical gives
        ' orientation 0.
        TextOrientation = LCase(frmAddUnit.DefInstance.cboTextOrientation.Text)
        nNumUnits = Val(frmAddUnit.DefInstance.txtNumberOfUnits.Text)
        If TextOrientation = "horizontal" Then
            cTextOrientation = 1
        ElseIf TextOrientation = "vertical" Then 
            cTextOrientation = 2
        Else
            cTextOrientation = 0
        End If
        nSides = Val(frmAddUnit.DefInstance.txtNumberOfSides.Text)
        ' A non-polygon dialog, or any side count of 4 or fewer other than 3, becomes 4. So 0, 2
        ' and 4 give 4, while 3 and 6 are kept.
        If frmAddUnit.DefInstance.PolygonUnits = False Or (nSides <> 3 And nSides <= 4) Then
            nSides = 4 'Rectangle
        End If
		nLeft = 0
		nTop = 0
        ' The batch call is used only in multiple mode with more than one unit. A count of 0 or 1
        ' falls back to a single add.
        If frmAddUnit.DefInstance.MultipleUnits = True And nNumUnits > 1 Then
            ' Add unit
            ok = Routines.quadaTra.PrireBexs.AddUnitsFromClient(strUnitNumber, nLeft, nTop, lWidth, lHeight, nAngle, nNumUnits, nStep)
        Else
            ok = Routines.quadaTra.PrireBexs.AddUnitFromClient(strUnitNumber, nLeft, nTop, lWidth, lHeight, nAngle, False)
        End If

        ' Set text orientation
        If ok = True Then
            ' SelPrireBexs is zero-based, so the loop runs from 0 to Count - 1.
            For i = 0 To Routines.quadaTra.SelPrireBexs.Count - 1
                Routines.quadaTra.SelPrireBexs.Item(i).TextOrientation = cTextOrientation
            Next
        End If
        ' Reached on both add paths after the orientation step.
        frmAddUnit.DefInstance.Close()
	End Sub
    ''' <summary>
    ''' Swallows any exception, like fbFont_Change, so an unusable font leaves the drawing's
    ''' previous default font unchanged.
    ''' </summary>
    Private Sub setIsiFont(ByRef font As System.Drawing.Font)
        Try
            Routines.quadaTra.DefaultFont = font
        Catch ex As System.Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reads the sections in a fixed order. Any error jumps to tagError, shows a message and exits
    ''' through tagExit, so the settings after the failing key keep their earlier values.
    ''' </summary>
    Public Sub LoadINISettings()
        'Purpose:   Deserialize settings from INI file.

        Dim iniFile As clsIniFile
        Dim font As System.Drawing.Font
        On Error GoTo tagError

        ' Create object
        iniFile = New clsIniFile
        ' Makes the object work with the application's own INI file.
        iniFile.UseWinINI = False

        ' Use current control font as starting point
        font = System.Windows.Forms.Control.DefaultFont.Clone()

        ' Read from INI file
        With iniFile
            'General settings
            .SectionName = "General"
            ' Only the stored value 1 means True; any other number is False.
            mfPromptUnitNumber = (.GetInt("PromptForUnit", 0) = 1)
            mnuSettingsPromptUnitNumber.Checked = mfPromptUnitNumber

            Routines.quadaTra.Grid = (.GetInt("ShowGrid", 1) = 1)
            ' GridSize and SnapSize both default to 100.
            Routines.quadaTra.GridSize = .GetInt("GridSize", 100)
            Routines.quadaTra.Snap = (.GetInt("SnapToGrid", 1) = 1)
            mnuSettingsSnapToGrid.Checked = Routines.quadaTra.Snap()
            Routines.quadaTra.SnapSize = .GetInt("SnapSize", 100)

            Routines.quadaTra.FontAutoScaleMax = .GetInt("FontAutoScaleMax", 50)

            ' The filter is built from the layout extension; with "pti" it becomes "PTI Site Plan
            ' (*.pti)|*.pti|All Files (*.*)|*.*".
            Routines.msDefExt = .GetString("LayoutExtension", "pti")
            Routines.msDefTplExt = .GetString("TemplateExtension", "pti")
            Routines.msFileFilter = "PTI Site Plan (*." & Routines.msDefExt & ")|*." & Routines.msDefExt & "|All Files (*.*)|*.*"

            mdMapZoomLevel = .GetInt("MapZoom", 400)

            'Get the password
            m_Password = .GetString("Password", "PASSWORD_KEY_PLACEHOLDER")
            ' A blank stored key is replaced by the same built-in default that is used when the
            ' key is absent.
            If Len(m_Password) = 0 Then m_Password = "PASSWORD_KEY_PLACEHOLDER"
            ' The test is against 0, so any non-zero UsePassword keeps the key. Zero or a missing
            ' entry clears it, and VerifyPassword then receives an empty string.
            If .GetInt("UsePassword", 0) = 0 Then m_Password = "" 'Only use if set to 1

            .SectionName = "Colors"
            ' Colours are stored as OLE numbers in text. For example, RGB(192, 192, 192) is
            ' 12632256; Val turns it back into a number and FromOle into a Color.
            cbFill.BackColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Fill", RGB(192, 192, 192))))
            cbLine.BackColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Line", RGB(0, 0, 0))))
            cbText.BackColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Text", RGB(255, 0, 0))))
            Routines.quadaTra.BackColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("PageBackground", RGB(255, 255, 255))))
            Routines.quadaTra.GridColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Grid", RGB(0, 0, 255))))
            ' Kept as the raw number and not applied to any control here.
            mlMapUnitColor = Val(.GetString("MapUnit", RGB(0, 0, 255)))

            ' The drawing defaults are copied from the buttons, so the buttons and the drawing
            ' start equal.
            Routines.quadaTra.DefaultFillColor = cbFill.BackColor
            Routines.quadaTra.DefaultLineColor = cbLine.BackColor
            Routines.quadaTra.DefaultTextColor = cbText.BackColor

            'Load the Font Style Browser
            .SectionName = "Fonts"
            ' Each FontChange call returns a font built from the previous one. The starting point
            ' is a clone of Control.DefaultFont, so the shared default is never altered.
            font = Support.FontChangeName(font, .GetString("Name", "Arial"))
            ' Val reads the size text, so "8" gives 8 and "8.25" gives 8.25, matching what
            ' SaveINISettings writes.
            font = Support.FontChangeSize(font, Val(.GetString("Size", "8")))
            font = Support.FontChangeBold(font, (.GetInt("Bold", 0) = 1))
            font = Support.FontChangeItalic(font, (.GetInt("Italic", 0) = 1))
            font = Support.FontChangeUnderline(font, (.GetInt("Underline", 0) = 1))
            font = Support.FontChangeStrikeout(font, (.GetInt("Strikethrough", 0) = 1))
            font = Support.FontChangeGdiCharSet(font, .GetInt("Charset", 0))
            ' The same font goes to the browser and to the drawing; the drawing side ignores any
            ' failure.
            fbFont.Font = font
            setIsiFont(font)
            'Panning interval
            .SectionName = "Panning"
            ' Defaults to 35. The inflate size and white fill edge are fixed here rather than read
            ' from the INI file.
            Routines.quadaTra.Panning.Interval = .GetInt("PanningInterval", 35)
            Routines.quadaTra.Panning.InflateSize = 1
            Routines.quadaTra.Panning.WhiteFillEdge = False
            mdPanningZoomLevel = .GetInt("PanningZoom", 300)

            ' Load MRU list
            .SectionName = "FileMRU"
            ' The full path is kept in Tag, and the caption is built from it by FixMRUCaption with
            ' the slot number. This repeats for slots 2 and 3.
            _mnuFileMRU_1.Tag = .GetString("MRU1", "")
            _mnuFileMRU_1.Text = FixMRUCaption(CStr(_mnuFileMRU_1.Tag), 1)
            _mnuFileMRU_2.Tag = .GetString("MRU2", "")
            _mnuFileMRU_2.Text = FixMRUCaption(CStr(_mnuFileMRU_2.Tag), 2)
            _mnuFileMRU_3.Tag = .GetString("MRU3", "")
            _mnuFileMRU_3.Text = FixMRUCaption(CStr(_mnuFileMRU_3.Tag), 3)

        End With

' Shared by the success and error paths. On Error Resume Next stops the cleanup from re-entering
' the handler.
tagExit:
        On Error Resume Next
        iniFile = Nothing
        Exit Sub

tagError:
        ' Error occured, notify user but continue
        MsgBox("Unexpected error." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
            Err.Description, MsgBoxStyle.Critical, "Load INI Settings Error")
        ' Resume clears the error state before continuing at tagExit.
        Resume tagExit

    End Sub

    ''' <summary>
    ''' Writes the General flags, the three button colours, the font and the MRU paths under the
    ''' same keys LoadINISettings reads. Error handling is the same as in LoadINISettings.
    ''' </summary>
    Public Sub SaveINISettings()
        Dim iniFile As clsIniFile
        Dim font As System.Drawing.Font
        ' Create object
        On Error GoTo tagError
        iniFile = New clsIniFile
        iniFile.UseWinINI = False

        ' Write to INI file
        With iniFile
            'General settings
            .SectionName = "General"
            ' Booleans are stored as 1 or 0, matching the "= 1" tests on load.
            .PutInt("PromptForUnit", IIf(mfPromptUnitNumber, 1, 0))
            .PutInt("SnapToGrid", IIf(Routines.quadaTra.Snap, 1, 0))
            .PutInt("ShowGrid", IIf(Routines.quadaTra.Grid, 1, 0))

            .SectionName = "Colors"
            ' ToOle gives an Integer, which is stored as decimal text so that Val in
            ' LoadINISettings can read it back.
            .PutString("Fill", System.Drawing.ColorTranslator.ToOle(cbFill.BackColor).ToString())
            .PutString("Line", System.Drawing.ColorTranslator.ToOle(cbLine.BackColor).ToString())
            .PutString("Text", System.Drawing.ColorTranslator.ToOle(cbText.BackColor).ToString())

            'Save the Font Style Browser
            .SectionName = "Fonts"
            font = fbFont.Font
            .PutString("Name", font.Name)
            ' The point size is saved, so a font of 8.25 pt is written as "8.25".
            .PutString("Size", font.SizeInPoints)
            .PutInt("Bold", IIf(font.Bold, 1, 0))
            .PutInt("Italic", IIf(font.Italic, 1, 0))
            .PutInt("Underline", IIf(font.Underline, 1, 0))
            .PutInt("Strikethrough", IIf(font.Strikeout, 1, 0))
            .PutInt("Charset", font.GdiCharSet)

            'Save the MRU settings
            .SectionName = "FileMRU"
            ' Tag holds the full path; an empty slot stores an empty string.
            .PutString("MRU1", CStr(_mnuFileMRU_1.Tag))
            .PutString("MRU2", CStr(_mnuFileMRU_2.Tag))
            .PutString("MRU3", CStr(_mnuFileMRU_3.Tag))

        End With
tagExit:
        On Error Resume Next
        iniFile = Nothing
        Exit Sub

tagError:
        ' Error occured, notify user but continue
        MsgBox("Unexpected error." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
            Err.Description, MsgBoxStyle.Critical, "Save INI Settings Error")
        Resume tagExit

    End Sub
    ''' <summary>
    ''' Rebuilds the template tree. Loose files in Templates go under a "Templates" node, and each
    ''' subfolder gets its own top-level node. File nodes show the name without its extension and
    ''' keep the full path in Tag.
    ''' </summary>
    Public Sub LoadTemplates()
        Dim dirTemp As New clsDir
        Dim dirSubs As New clsDir

        Dim i, j As Short
        Dim objNode As System.Windows.Forms.TreeNode
        Dim objParentNode As System.Windows.Forms.TreeNode
        Dim strKey As String

        Dim Err As System.Exception
        Dim DirName As String


        ' Clear the treeview
        tvwTemplates.Nodes.Clear()
        ' Clear the preview box
        Try
            ' Any error from clearing the preview is ignored.
            IsiTemplatePreview.Clear()
        Catch Err
        End Try

        ' Fill the combo array...find any files
        dirTemp.FillFiles((Support.GetPath() & "\Templates"), "*." & Routines.msDefTplExt)
        ' The "Templates" node is created only when the folder itself holds matching files.
        If dirTemp.FileList.Count > 0 Then
            objParentNode = tvwTemplates.Nodes.Add("Templates", "Templates", 2, 3)             'add node
            objParentNode.Tag = dirTemp.RootDir

            ' Add the new entry in the combo array
            For i = 1 To dirTemp.FileList.Count
                ' FileList is 1-based, running from 1 to Count.
                strKey = dirTemp.FileList.Item(i)
                ' Strips the extension: for "Lot A.pti", InStrRev gives 6 and Left keeps 5
                ' characters, giving "Lot A". The "*.ext" pattern ensures every match contains a
                ' dot.
                strKey = VB.Left(strKey, VB.InStrRev(strKey, ".") - 1)
                objNode = objParentNode.Nodes.Add(objParentNode.StateImageKey, strKey, 4, 5)
                ' The full path plus the template context menu let the menu actions act on the
                ' file.
                objNode.Tag = dirTemp.RootDir & "\" & dirTemp.FileList.Item(i)
                objNode.ContextMenuStrip = mnuTemplates
            Next i
        End If

        ' Fill the combo array...find any subdirs
        dirTemp.FillFolders((Support.GetPath() & "\Templates"), "*.*")
        ' Every subfolder becomes a node, even an empty one. dirSubs is refilled for each folder
        ' before its RootDir is read.
        For j = 1 To dirTemp.DirList.Count
            dirSubs.FillFiles(dirTemp.RootDir & "\" & dirTemp.DirList.Item(j), "*." & Routines.msDefTplExt)
            ' The node text is the last part of the folder path.
            DirName = FileUtilities.GetFileName(dirSubs.RootDir)
            objNode = tvwTemplates.Nodes.Add(DirName, DirName, 2, 3)       'add node
            objNode.Tag = dirSubs.RootDir
            If dirSubs.FileList.Count > 0 Then
                For i = 1 To dirSubs.FileList.Count
                    strKey = dirSubs.FileList.Item(i)
                    strKey = VB.Left(strKey, VB.InStrRev(strKey, ".") - 1)
                    objParentNode = objNode.Nodes.Add(objNode.SelectedImageKey, strKey, 4, 5)             'add node
                    objParentNode.Tag = dirSubs.RootDir & "\" & dirSubs.FileList.Item(i)
                    objParentNode.ContextMenuStrip = mnuTemplates
                Next i
                ' Only a folder named exactly "Units" that holds templates is expanded.
                If objNode.Text = "Units" Then
                    objNode.Expand()
                End If
            End If
        Next j
    End Sub
    ''' <summary>
    ''' An empty name does nothing. Otherwise the method loads the file, resets the zoom to 1:1,
    ''' records the name in the title and MRU list, and refreshes the status bar, menu and mini
    ''' drawing.
    ''' </summary>
    Public Sub LoadFile(ByRef strFileName As String)
        If strFileName <> "" Then
            Try
                Routines.quadaTra.Load(strFileName)
                ' Runs before the status bar update, so the panel shows the zoom after the reset.
                mnuViewZoom1To1_Click(mnuViewZoom1To1, New System.EventArgs())
                ' The name is set only after Load has returned without an exception.
                Routines.quadaTra.FileName = strFileName
                Text = FileUtilities.GetFileName(strFileName) & " - " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
                sbStatusBar.Panels("sbpZoomlevel").Text = CStr(CShort(Routines.quadaTra.ZoomLevel)) & "%"
                UpdateMenuSettings()
                AddFileMRU(strFileName)
                ShowMiniDrawing()

            Catch ex As Exception

                ' Any failure in the steps above ends here, and the steps after the failing call
                ' are skipped.
                MsgBox("An error has occurred.  Please restart the application.", MsgBoxStyle.Exclamation)
                Exit Sub
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The two panning style items are kept mutually exclusive, following Panning.BouncePath.
    ''' </summary>
    Private Sub UpdateMenuSettings()
        'Purpose:   Update checks for menu
        mnuSettingsPanningStyleBounce.Checked = Routines.quadaTra.Panning.BouncePath
        mnuSettingsPanningStyleRestart.Checked = Not mnuSettingsPanningStyleBounce.Checked
    End Sub

	''' <summary>
	''' Lays the side panel out from the bottom up: font browser, then the text, line and fill
	''' buttons with their labels, then the preview, and the tree takes the remaining height.
	''' </summary>
	Private Sub frmMain_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' Below 560 the layout is left unchanged. At a height of 700, with a frame top of 40 and a
		' 22 pixel status bar, the frame height becomes 700 - 40 - 22 - 72 = 566.
		If Me.Height >= 560 Then
			fraTemplates.Height = (Me.Height - fraTemplates.Top - sbStatusBar.Height) - 72
			fbFont.Top = fraTemplates.Height - fbFont.Height - 3
			lblFont.Top = fbFont.Top
			cbText.Top = fbFont.Top - cbText.Height
			lblColors(2).Top = cbText.top
			cbLine.Top = cbText.Top - cbFill.Height
			lblColors(1).Top = cbLine.top
			cbFill.Top = cbLine.Top - cbFill.Height
			lblColors(0).Top = cbFill.top
			' The preview sits 3 pixels above the fill button, and the tree then fills the space
			' down to the preview label.
			IsiTemplatePreview.Top = cbFill.Top - IsiTemplatePreview.Height - 3
			lblTemplatePreview.Top = IsiTemplatePreview.Top - lblTemplatePreview.Height
			tvwTemplates.Height = lblTemplatePreview.Top - tvwTemplates.Top - 3
			' Guards against Routines.quadaTra being Nothing.
			If Not IsNothing(Routines.quadaTra) Then
				Routines.quadaTra.Height = fraTemplates.Height
			End If
			' Width is adjusted only once the form is at least 670 wide, leaving a 15 pixel margin
			' on the right.
			If Me.Width >= 670 AndAlso Not IsNothing(Routines.quadaTra) Then
				Routines.quadaTra.Width = (Me.Width - Routines.quadaTra.Left) - 15
			End If
		End If
	End Sub
	''' <summary>
	''' A Save result of 0 counts as failure, and the function returns False. The message then says
	''' whether the target exists and is read-only; any other result records the name and returns
	''' True.
	''' </summary>
	Private Function SaveFile(ByRef strFileName As String) As Boolean
        If Routines.quadaTra.Save(strFileName) = 0 Then
            If FileUtilities.FileExists(strFileName) Then
                ' The ReadOnly bit is tested with And, so a file with other attributes set as well
                ' is still reported as read-only.
                If GetAttr(strFileName) And FileAttribute.ReadOnly Then
                    MsgBox("File is read only.  Changes were not saved.", MsgBoxStyle.OkOnly, "Save File")
                Else
                    MsgBox("Unexpected error.  Changes were not saved.", MsgBoxStyle.OkOnly, "Save File")
                End If
            Else
                MsgBox("Unexpected error.  Changes were not saved.", MsgBoxStyle.OkOnly, "Save File")
            End If
        Else
            ' Only after a save that does not return 0 do the file name, title and MRU list
            ' change.
            Routines.quadaTra.FileName = strFileName
            Text = FileUtilities.GetFileName(strFileName) & " - " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
            AddFileMRU(strFileName)
            SaveFile = True
        End If
    End Function
End Class
