''' <summary>SiteBuilder's templates and options, through frmMain's and frmOptions' own handlers.</summary>
Public Class SiteBuilderTemplateTests
    ''' <summary>
    ''' Finds a top-level node of the template tree by its caption. First throws if no such group is
    ''' listed.
    ''' </summary>
    Private Shared Function Group(f As SiteBuilder.frmMain, name As String) As TreeNode
        Return f.tvwTemplates.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
    End Function

    ''' <summary>
    ''' Creates the group folder under Templates and deletes the files already in it, so the group
    ''' holds only this template. Returns the path of the new layout made from the given unit names.
    ''' </summary>
    Private Shared Function Template(group As String, name As String, ParamArray units() As String) As String
        Dim folder = IO.Directory.CreateDirectory(Builder.InFolder("Templates", group)).FullName
        For Each old In IO.Directory.GetFiles(folder)
            IO.File.Delete(old)
        Next
        Return Builder.Layout(IO.Path.Combine(folder, name & ".pti"), units)
    End Function

    <Fact>
    Public Sub TreeListsTheTemplatesByFolderAndPreviewsTheOneClicked()
        UI.Run(Sub()
                   Dim file = Template("Units", "Box", "T1", "T2")
                   Template("Features", "Gate")
                   ' A folder whose name ends in .pti is still listed as a group, under its full
                   ' name, not as a template.
                   IO.Directory.CreateDirectory(Builder.InFolder("Templates", "Box.pti"))
                   ' A layout placed directly in Templates, outside any group folder.
                   Builder.Layout(Builder.InFolder("Templates", "Loose.pti"))
                   Dim f = Builder.Open()
                   ' Sorting puts "Templates" first, because False sorts before True, and the rest
                   ' alphabetically. The check therefore does not depend on the tree's own order.
                   Assert.Equal({"Templates", "Box.pti", "Features", "Other", "Units"}, f.tvwTemplates.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t <> "Templates").ThenBy(Function(t) t))
                   ' Files at the root are gathered under a node captioned "Templates", with the
                   ' extension dropped from the name.
                   Assert.Equal({"Loose"}, Group(f, "Templates").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   ' Tags may hold backslashes, so they are switched to forward slashes before
                   ' being compared with the paths built here.
                   Assert.Equal(Builder.InFolder("Templates"), CStr(Group(f, "Templates").Tag).Replace("\", "/"))
                   Dim box = Group(f, "Units").Nodes(0)
                   Assert.True(Group(f, "Units").IsExpanded)
                   Assert.Equal(file, CStr(box.Tag).Replace("\", "/"))
                   Input.NodeClick(f.tvwTemplates, box)
                   ' Center On still asks for a unit after a template click. Answering Nothing
                   ' cancels it, so the preview state read below is what the click left.
                   Find.Answer("Center On Unit", Nothing)
                   f.tbtnCenterOn.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal("Box", f.lblTemplatePreview.Text)
                   Assert.NotNull(f.IsiTemplatePreview.PrireBexs.Item("T2"))
                   ' The preview shows only the template's units, without the QuadaTraScreen
                   ' marker unit the mini map adds.
                   Assert.Null(f.IsiTemplatePreview.PrireBexs.Item("QuadaTraScreen"))
                   Input.NodeClick(f.tvwTemplates, Group(f, "Features"))
                   ' Clicking a group node clears the preview and restores its idle caption.
                   Assert.Equal({"Preview/Pan", "0"}, {f.lblTemplatePreview.Text, CStr(f.IsiTemplatePreview.PrireBexs.Count)})
                   Builder.Close(f)
                   ' The stray folder and file are removed, so later tests see only the group
                   ' folders.
                   IO.Directory.Delete(Builder.InFolder("Templates", "Box.pti"))
                   IO.File.Delete(Builder.InFolder("Templates", "Loose.pti"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DroppingAUnitsTemplateInsertsItLockedInThePanelStyleAndNumbered()
        UI.Run(Sub()
                   Template("Units", "Box", "T")
                   ' PromptForUnit makes the drop ask for a unit number. SnapToGrid = 0 keeps the
                   ' drop point exact, and Fill supplies the colour the inserted unit must take.
                   Dim f = Builder.Open("[General]", "PromptForUnit = 1", "SnapToGrid = 0", "[Colors]", "Fill = 65535")
                   Dim q = f.quadaTra0, tree = f.tvwTemplates
                   Dim node = Group(f, "Units").Nodes(0)
                   Dim grab = New Point(node.Bounds.X + 5, node.Bounds.Y + 5)
                   Input.Mouse(tree, "OnMouseDown", grab.X, grab.Y)
                   ' A one-pixel move is too small to start a drag, so the tree has not captured
                   ' the mouse.
                   Input.Mouse(tree, "OnMouseMove", grab.X + 1, grab.Y)
                   Assert.False(tree.Capture)
                   ' A 30-pixel move starts the drag that the release below completes.
                   Input.Mouse(tree, "OnMouseMove", grab.X + 30, grab.Y + 30)
                   Find.Answer("Unit Number", "A5")
                   ' The release is placed over the drawing by subtracting the panel's and the
                   ' tree's offsets, so it is given in the tree's own coordinates.
                   Input.Mouse(tree, "OnMouseUp", q.Left + 300 - tree.Left - f.fraTemplates.Left - 2, q.Top + 200 - tree.Top - f.fraTemplates.Top - 2)
                   Assert.True(Find.AllAnswered())
                   Dim unit = q.PrireBexs.Item("A5")
                   Assert.NotNull(unit)
                   Assert.True(unit.LockSize)
                   Assert.Equal(65535UI, unit.FillColor)
                   ' The number typed at the prompt becomes the unit's name. Its box
                   ' 200,150,200,100 is a 200 by 100 unit centred on (300, 200).
                   Assert.Equal("200,150,200,100", Builder.Boxes(q)("A5"))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub EscapeEndsATemplateDragBegunWhileTheDrawingHadTheFocus()
        UI.Run(Sub()
                   Template("Units", "Box", "T")
                   Dim f = Builder.Open()
                   Dim q = f.quadaTra0, tree = f.tvwTemplates
                   ' The drawing starts with the focus. Starting the drag must move focus to the
                   ' tree, or the Escape key below would not reach it.
                   Input.Drawing(q).Focus()
                   Dim node = Group(f, "Units").Nodes(0)
                   Input.Mouse(tree, "OnMouseDown", node.Bounds.X + 5, node.Bounds.Y + 5)
                   Input.Mouse(tree, "OnMouseMove", node.Bounds.X + 35, node.Bounds.Y + 35)
                   Assert.True(UI.WaitFor(Function() tree.Focused, 2))
                   ' Escape ends the drag. The later release over the drawing then inserts
                   ' nothing, so the count stays 0.
                   Input.PressKey(tree, Keys.Escape)
                   Input.Mouse(tree, "OnMouseUp", q.Left + 300 - tree.Left - f.fraTemplates.Left, q.Top + 200 - tree.Top - f.fraTemplates.Top)
                   Assert.Equal(0, q.PrireBexs.Count)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ContextMenuDeletesAndRenamesTemplatesAndAddInsertsOne()
        UI.Run(Sub()
                   Dim file = Template("Other", "Sign", "S1")
                   ' A second template in the same group gives the first rename a name that is
                   ' already taken.
                   Builder.Layout(Builder.InFolder("Templates", "Other", "Post.pti"), "P1")
                   Dim f = Builder.Open()
                   Dim other = Group(f, "Other")
                   f.tvwTemplates.SelectedNode = other.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Sign")
                   Dim seen As New List(Of String)
                   ' Renaming to "Post" clashes with the existing template and is refused with a
                   ' message. The next rename to "Banner" succeeds and renames the file on disk.
                   Find.Answer("Rename Template", "Post")
                   Find.Press("Rename Template Error", "OK", seen)
                   f.cmnuTemplatesRename.PerformClick()
                   Find.Answer("Rename Template", "Banner")
                   f.cmnuTemplatesRename.PerformClick()
                   Assert.Equal("There is already a template with that name in the current group.  Please enter a different name.", seen(0))
                   Assert.Equal("Banner", f.tvwTemplates.SelectedNode.Text)
                   Assert.True(IO.File.Exists(Builder.InFolder("Templates", "Other", "Banner.pti")) AndAlso Not IO.File.Exists(file))
                   ' Add From Template inserts the chosen layout's units locked in size, as with a
                   ' drop from the tree.
                   Find.ChooseFile("Open", Builder.InFolder("Templates", "Other", "Banner.pti"))
                   f.mnuAddFromTemplate_Click(f.mnuAddFromTemplate, EventArgs.Empty)
                   Assert.True(f.quadaTra0.PrireBexs.Item("S1").LockSize)
                   ' Yes to the delete question removes the selected template's file and its node,
                   ' leaving only Post in the group.
                   Find.Press("Delete Template", "Yes")
                   f.cmnuTemplatesDelete.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.False(IO.File.Exists(Builder.InFolder("Templates", "Other", "Banner.pti")))
                   Assert.Equal({"Post"}, other.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ManageTemplatesReloadsTheTreeWhenExplorerEnds()
        UI.Run(Sub()
                   Template("Features", "Gate")
                   Dim f = Builder.Open()
                   Assert.Equal({"Gate"}, Group(f, "Features").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   ' This template is written after the window loaded, so it shows up only when
                   ' the command reloads the tree.
                   Builder.Layout(Builder.InFolder("Templates", "Features", "Fence.pti"))
                   f.mnuFileManageTemplates_Click(f.mnuFileManageTemplates, EventArgs.Empty)
                   ' Sorted so the check does not depend on the order the reload lists files.
                   Assert.Equal({"Fence", "Gate"}, Group(f, "Features").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub OptionsShowTheIniWriteItOnOkAndTheWindowAppliesIt()
        UI.Run(Sub()
                   ' Each value is seeded in the settings so the dialog's controls can be checked
                   ' against them.
                   Dim f = Builder.Open("[General]", "GridSize = 50", "MapZoom = 800", "UsePassword = 0", "[Panning]", "PanningInterval = 20")
                   Dim shown As New List(Of String)
                   Find.WhenShown(Of SiteBuilder.frmOptions)(Sub(o)
                                                                 ' Values are read when the dialog opens, before the
                                                                 ' edits and OK. They show what the dialog loaded.
                                                                 shown.AddRange({CStr(o.txtGridSize.Value), CStr(o.txtMapZoomLevel.Value), CStr(o.nudPanSpeed.Value), CStr(o.chkUsePassword.CheckState)})
                                                                 o.txtGridSize.Value = 250
                                                                 o.chkShowGrid.Checked = False
                                                                 o.cmdOK.PerformClick()
                                                             End Sub)
                   f.mnuViewOptions_Click(f.mnuViewOptions, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   ' A PanningInterval of 20 appears as 40 in nudPanSpeed, and UsePassword = 0 as
                   ' an unchecked box.
                   Assert.Equal({"50", "800", "40", "0"}, shown)
                   Assert.Equal(250S, f.quadaTra0.GridSize)
                   Assert.False(f.quadaTra0.Grid)
                   ' The second pass edits the grid size and then cancels. The window and the
                   ' settings file must both keep 250.
                   Find.WhenShown(Of SiteBuilder.frmOptions)(Sub(o)
                                                                 o.txtGridSize.Value = 300
                                                                 o.cmdCancel.PerformClick()
                                                             End Sub)
                   f.mnuViewOptions_Click(f.mnuViewOptions, EventArgs.Empty)
                   Assert.Equal(250S, f.quadaTra0.GridSize)
                   Assert.Contains("GridSize = 250", IO.File.ReadAllText(Builder.InFolder("SiteBuilder.ini")))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ChangePasswordAsksTheCurrentOneThroughTheLoginForm()
        UI.Run(Sub()
                   Dim f = Builder.Open("[General]", "Password = old", "UsePassword = 0")
                   Dim seen As New List(Of String)
                   Find.WhenShown(Of SiteBuilder.frmOptions)(Sub(o)
                                                                 ' Tab index 2 holds the password and association
                                                                 ' buttons used here.
                                                                 o.tabOptions.SelectedIndex = 2
                                                                 o.cmdPassword.PerformClick()
                                                             End Sub)
                   ' The login form is answered with the current password and then the new one.
                   Find.Login("old", "new")
                   Find.Press("Change Password", "OK", seen)
                   ' The last queued handler closes the dialog with OK after the password change
                   ' has been confirmed.
                   Find.WhenShown(Of SiteBuilder.frmOptions)(Sub(o) o.cmdOK.PerformClick())
                   f.mnuViewOptions_Click(f.mnuViewOptions, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.Equal("Password changed.", seen(0))
                   Assert.Contains("Password = new", IO.File.ReadAllText(Builder.InFolder("SiteBuilder.ini")))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub AssociateButtonsRegisterTheExtensionsWithSiteBuilder()
        UI.Run(Sub()
                   ' Custom layout and template extensions, so the registration is checked under
                   ' these names.
                   Dim f = Builder.Open("[General]", "LayoutExtension = sbl", "TemplateExtension = sbt")
                   Find.WhenShown(Of SiteBuilder.frmOptions)(Sub(o)
                                                                 o.tabOptions.SelectedIndex = 2
                                                                 ' Items 0 and 1 of the button array register the
                                                                 ' layout and template extensions. Each shows one
                                                                 ' "Associate Extension" message, hence the two
                                                                 ' presses queued.
                                                                 o.cmdAssociateLayout.Item(0).PerformClick()
                                                                 o.cmdAssociateLayout.Item(1).PerformClick()
                                                                 o.cmdCancel.PerformClick()
                                                             End Sub)
                   Find.Press("Associate Extension", "OK")
                   Find.Press("Associate Extension", "OK")
                   f.mnuViewOptions_Click(f.mnuViewOptions, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Dim root = Microsoft.Win32.Registry.ClassesRoot
                   ' Each extension key's default value names its file type.
                   Assert.Equal({"SiteBuilder.Layout", "SiteBuilder.Template"}, {root.OpenSubKey(".sbl").GetValue(""), root.OpenSubKey(".sbt").GetValue("")})
                   ' The open command quotes the program path and the "%1" placeholder that the
                   ' shell fills with the file's path. The path is built from the test folder with
                   ' its trailing slash removed.
                   Assert.Equal("""" & Builder.Folder.TrimEnd("/"c) & "\SiteBuilder"" ""%1""", root.OpenSubKey("SiteBuilder.Layout\shell\open\command").GetValue(""))
                   Builder.Close(f)
               End Sub)
    End Sub
End Class
