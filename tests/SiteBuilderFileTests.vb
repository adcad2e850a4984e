''' <summary>SiteBuilder's file jobs, through frmMain's own handlers, with the dialogs answered as a user would.</summary>
Public Class SiteBuilderFileTests
    Private Const Title As String = " - SiteBuilder"

    ''' <summary>
    ''' Opens frmMain with UsePassword = 1, so the login prompt appears while the window loads. The
    ''' answer is queued first because the prompt shows inside Builder.Open, and AllAnswered
    ''' confirms it was used. A matching entry leaves the window visible.
    ''' </summary>
    <Fact>
    Public Sub PasswordAtStartAdmitsOnlyThePasswordSet()
        UI.Run(Sub()
                   Find.Login("secret")
                   Dim f = Builder.Open("[General]", "UsePassword = 1", "Password = secret")
                   Assert.True(Find.AllAnswered())
                   Assert.True(f.Visible)
                   Builder.Close(f)
                   ' A wrong password fails the check, on which frmMain_Load ends the program.
                   Find.Login("guess")
                   ' The queued wrong entry is used up by this call, as the following AllAnswered
                   ' check shows. It fails to match the configured password, so the result is
                   ' False.
                   Assert.False(SiteBuilder.modSharedRoutines.VerifyPassword("secret"))
                   Assert.True(Find.AllAnswered())
               End Sub)
    End Sub

    ''' <summary>
    ''' A changed drawing makes New ask about saving first. New then asks for the page height and
    ''' width, and the new page must have those sizes and no units.
    ''' </summary>
    <Fact>
    Public Sub NewAsksToSaveThenShowsAnEmptyPageOfTheSizeTyped()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   ' Adding one unit gives New a drawing to ask about. Answering No to the "Open
                   ' File" question discards the unit, which is why the count is expected to be 0
                   ' afterwards.
                   f.quadaTra0.PrireBexs.AddUnit("A1", 0, 0, 100, 100, 0)
                   Find.Press("Open File", "No")
                   ' Answers are matched by dialog title, not by order, and are queued before the
                   ' handler runs because its dialogs appear during the call. Height 500 and width
                   ' 800 come back as PageWidth 800 and PageHeight 500.
                   Find.Answer("Page Height", "500")
                   Find.Answer("Page Width", "800")
                   f.mnuFileNew_Click(f.mnuFileNew, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.Equal({800S, 500S, 0}, {f.quadaTra0.PageWidth, f.quadaTra0.PageHeight, CShort(f.quadaTra0.PrireBexs.Count)})
                   Assert.Equal("(Untitled)" & Title, f.Text)
                   Builder.Close(f)
               End Sub)
    End Sub

    ''' <summary>
    ''' Cancelling the save question leaves the drawing alone. Clearing IsDirty afterwards makes the
    ''' later calls skip that question and go straight to the page-size prompts, so each loop pass
    ''' tests only the size checks.
    ''' </summary>
    <Fact>
    Public Sub NewKeepsTheDrawingWhenCancelledOrGivenAPageOutOfRange()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   f.quadaTra0.PrireBexs.AddUnit("A1", 0, 0, 100, 100, 0)
                   Find.Press("Open File", "Cancel")
                   f.mnuFileNew_Click(f.mnuFileNew, EventArgs.Empty)
                   f.quadaTra0.IsDirty = False
                   ' Each entry is the text typed for height and, if given, width. "12000" is
                   ' refused as a height, so the width prompt never shows; AllAnswered holds only
                   ' because no width was queued for it. "abc" is refused the same way. With "500"
                   ' and "40000", the height passes and the width is refused. After all three
                   ' passes the one unit remains.
                   For Each typed In {({"12000"}), ({"abc"}), ({"500", "40000"})}
                       Find.Answer("Page Height", typed(0))
                       If typed.Length > 1 Then Find.Answer("Page Width", typed(1))
                       f.mnuFileNew_Click(f.mnuFileNew, EventArgs.Empty)
                   Next
                   Assert.True(Find.AllAnswered())
                   Assert.Equal(1, f.quadaTra0.PrireBexs.Count)
                   Builder.Close(f)
               End Sub)
    End Sub

    ''' <summary>
    ''' Opening a layout must show its units, set the caption and put the path first in the MRU
    ''' list. The entry must also work from a fresh start.
    ''' </summary>
    <Fact>
    Public Sub OpenShowsTheLayoutAndHeadsTheMruWhichSurvivesARestart()
        UI.Run(Sub()
                   Dim file = Builder.Layout(Builder.InFolder("Opened.pti"), "A1", "A2")
                   Dim f = Builder.Open()
                   Find.ChooseFile("Open", file)
                   f.mnuFileOpen_Click(f.mnuFileOpen, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.Equal(2, f.quadaTra0.PrireBexs.Count)
                   Assert.Equal("Opened.pti" & Title, f.Text)
                   ' The MRU entry keeps the full path in Tag. Its caption shows only the numbered
                   ' file name, as the restart check below reads it.
                   Assert.Equal(file, f._mnuFileMRU_1.Tag)
                   Builder.Close(f)
                   ' Builder.Start makes a new window after the first one closed. Finding the path
                   ' here shows the MRU list outlived the first window.
                   f = Builder.Start()
                   Assert.Equal(file, f._mnuFileMRU_1.Tag)
                   ' The leading ampersand makes 1 the menu item's access key.
                   Assert.Equal("&1 Opened.pti", f._mnuFileMRU_1.Text)
                   ' Clicking the remembered entry reopens the layout, bringing back its two
                   ' units.
                   f._mnuFileMRU_1.PerformClick()
                   Assert.Equal(2, f.quadaTra0.PrireBexs.Count)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub OpenNewAndMruKeepAChangedDrawingWhoseSaveIsCancelled()
        UI.Run(Sub()
                   Dim file = Builder.Layout(Builder.InFolder("Other.pti"), "B1", "B2")
                   ' The settings seed MRU1 with a second layout, so the MRU command later has a
                   ' real file to switch to.
                   Dim f = Builder.Open("[FileMRU]", "MRU1 = " & file)
                   f.quadaTra0.PrireBexs.AddUnit("A1", 0, 0, 100, 100, 0)
                   ' The answer to the command's next dialog is left over when the command ends at the cancelled save.
                   Find.Press("Open File", "Yes")
                   ' Choosing Nothing cancels the Save As dialog. That ends the command without
                   ' opening anything and leaves the drawing as it was.
                   Find.ChooseFile("Save As", Nothing)
                   Find.ChooseFile("Open", Nothing)
                   f.mnuFileOpen_Click(f.mnuFileOpen, EventArgs.Empty)
                   Assert.False(Find.AllAnswered())
                   Find.Press("Open File", "Yes")
                   Find.ChooseFile("Save As", Nothing)
                   ' New is cut short in the same way, so this page-height answer stays unused and
                   ' AllAnswered is False again.
                   Find.Answer("Page Height", Nothing)
                   f.mnuFileNew_Click(f.mnuFileNew, EventArgs.Empty)
                   Assert.False(Find.AllAnswered())
                   Find.Press("Open File", "Yes")
                   Find.ChooseFile("Save As", Nothing)
                   ' The MRU command has no dialog after the save question. Both answers queued
                   ' for it are therefore used, and AllAnswered holds.
                   f._mnuFileMRU_1.PerformClick()
                   Assert.True(Find.AllAnswered())
                   ' After Open, New and MRU all stopped at the cancelled save, the one added unit
                   ' and the untitled caption are still there.
                   Assert.Equal({"1", "(Untitled)" & Title}, {CStr(f.quadaTra0.PrireBexs.Count), f.Text})
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub MruReportsAFileThatIsGone()
        UI.Run(Sub()
                   Dim seen As New List(Of String)
                   ' The MRU entry names a file that is not created here, so following it must
                   ' report the missing file instead of loading.
                   Dim f = Builder.Open("[FileMRU]", "MRU1 = " & Builder.InFolder("Gone.pti"))
                   ' The seen list receives the message box text, so its wording can be checked
                   ' below.
                   Find.Press("Load File", "OK", seen)
                   f._mnuFileMRU_1.PerformClick()
                   Assert.True(Find.AllAnswered())
                   Assert.Equal("The file '" & Builder.InFolder("Gone.pti") & "' does not exist.", seen(0))
                   Builder.Close(f)
               End Sub)
    End Sub

    ''' <summary>
    ''' Runs the built program under Mono with a layout path as its argument. It passes once a
    ''' window whose caption names that layout shows up in the X window tree.
    ''' </summary>
    <Fact>
    Public Sub FileNamedOnTheCommandLineOpensInTheWindow()
        Dim file = Builder.Layout(Builder.InFolder("Command Line.pti"), "A1")
        ' WriteAllLines overwrites the file, replacing any settings left by earlier tests with a
        ' bare [General] section.
        IO.File.WriteAllLines(Builder.InFolder("SiteBuilder.ini"), {"[General]"})
        ' Both paths are wrapped in quotes because "Command Line.pti" contains a space. Without
        ' them it would arrive as two arguments.
        Dim start As New ProcessStartInfo("mono", """" & Builder.InFolder("SiteBuilder.exe") & """ """ & file & """") With {.UseShellExecute = False}
        ' MONO_IOMAP is Mono's switch for handling Windows-style paths and file-name case.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Using program As Process = Process.Start(start)
            Dim windows As String = ""
            Dim until As Date = Now.AddSeconds(30)
            ' The tree is polled every half second for up to 30 seconds. xwininfo prints window
            ' names in double quotes, which is why the quotes are part of the text searched for.
            Do Until windows.Contains("""Command Line.pti - SiteBuilder""") OrElse Now > until
                Threading.Thread.Sleep(500)
                Dim tree As New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using xwininfo As Process = Process.Start(tree)
                    windows = xwininfo.StandardOutput.ReadToEnd()
                End Using
            Loop
            ' The program is killed whether the window was found or the time ran out. The
            ' assertion follows so that a failure does not leave the process running.
            program.Kill()
            Assert.Contains("""Command Line.pti - SiteBuilder""", windows)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsksForANameOnceThenSavesInPlace()
        UI.Run(Sub()
                   Dim file = Builder.InFolder("Saved.pti")
                   ' The target is deleted first, so the file read back later can only come from
                   ' these saves.
                   IO.File.Delete(file)
                   Dim f = Builder.Open()
                   f.quadaTra0.PrireBexs.AddUnit("A1", 0, 0, 100, 100, 0)
                   ' An untitled drawing has no name yet, so Save falls back to the Save As
                   ' dialog. This queued path answers it.
                   Find.ChooseFile("Save As", file)
                   f.mnuFileSave_Click(f.mnuFileSave, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.Equal({"Saved.pti" & Title, file}, {f.Text, CStr(f._mnuFileMRU_1.Tag)})
                   f.quadaTra0.PrireBexs.AddUnit("A2", 200, 0, 100, 100, 0)
                   ' No answer is queued for this second Save. It must write straight to the name
                   ' chosen before, then clear IsDirty and put the new unit A2 in the file.
                   f.mnuFileSave_Click(f.mnuFileSave, EventArgs.Empty)
                   Assert.False(f.quadaTra0.IsDirty)
                   Assert.Contains("name=A2", IO.File.ReadAllText(file))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsReportsAReadOnlyTarget()
        UI.Run(Sub()
                   Dim file = Builder.Layout(Builder.InFolder("Locked.pti"))
                   ' Making the existing layout read-only forces the write to fail after the name
                   ' has been chosen.
                   IO.File.SetAttributes(file, IO.FileAttributes.ReadOnly)
                   Dim seen As New List(Of String)
                   Dim f = Builder.Open()
                   f.quadaTra0.PrireBexs.AddUnit("A1", 0, 0, 100, 100, 0)
                   Find.ChooseFile("Save As", file)
                   ' Two dialogs follow the choice of an existing file. A "Save" dialog is
                   ' answered with OK, and the "Save File" message that carries the read-only text
                   ' is collected in seen.
                   Find.Press("Save", "OK")
                   Find.Press("Save File", "OK", seen)
                   f.mnuFileSaveAs_Click(f.mnuFileSaveAs, EventArgs.Empty)
                   ' The attribute is reset before any assertion can fail, so the file is never
                   ' left read-only.
                   IO.File.SetAttributes(file, IO.FileAttributes.Normal)
                   Assert.True(Find.AllAnswered())
                   Assert.Equal("File is read only.  Changes were not saved.", seen(0))
                   ' The caption stays untitled: a failed save does not adopt the chosen name.
                   Assert.Equal("(Untitled)" & Title, f.Text)
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAsTemplateWritesTheFittedDrawingAndListsItAtOnce()
        UI.Run(Sub()
                   Dim file = Builder.InFolder("Templates", "Units", "Corner.pti")
                   IO.File.Delete(file)
                   Dim f = Builder.Open()
                   ' The unit's box is 200 by 100 at (300, 400). The template's page is expected
                   ' to shrink to that size, not to the drawing's own page.
                   f.quadaTra0.PrireBexs.AddUnit("A1", 300, 400, 200, 100, 0)
                   Find.ChooseFile("Save As", file)
                   f.mnuFileSaveAsTemplate_Click(f.mnuFileSaveAsTemplate, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   ' The second line of the template file is the page line. It reads 200 and 100
                   ' tab-separated, matching the one unit's width and height.
                   Assert.Equal("page" & vbTab & "200" & vbTab & "100", IO.File.ReadAllLines(file)(1))
                   ' The live drawing keeps its 1000 by 1000 page and is marked unchanged: only
                   ' the written template is fitted.
                   Assert.Equal({1000S, 1000S}, {f.quadaTra0.PageWidth, f.quadaTra0.PageHeight})
                   Assert.False(f.quadaTra0.IsDirty)
                   ' The new template must appear under the Units group at once, listed without
                   ' its extension.
                   Dim units As TreeNode = f.tvwTemplates.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Units")
                   Assert.Contains("Corner", units.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingAChangedDrawingAsksAndKeepsTheSettingsForTheNextStart()
        UI.Run(Sub()
                   Dim file = Builder.Layout(Builder.InFolder("Closing.pti"), "A1")
                   Dim f = Builder.Open()
                   f.LoadFile(file)
                   f.quadaTra0.PrireBexs.AddUnit("A2", 400, 0, 100, 100, 0)
                   ' Toggles a setting and moves the window. Both must come back on the next
                   ' start, which shows closing saves settings as well as the drawing.
                   f.mnuSettingsPromptUnitNumber_Click(f.mnuSettingsPromptUnitNumber, EventArgs.Empty)
                   f.SetBounds(40, 30, 900, 700)
                   Find.Press("Close Site Builder", "Cancel")
                   ' Cancel at the close question keeps the window open and undisposed.
                   f.mnuFileExit_Click(f.mnuFileExit, EventArgs.Empty)
                   Assert.False(f.IsDisposed)
                   ' With the layout read-only, answering Yes leads to a failed save. The "Save
                   ' File" message is acknowledged and the window still stays open.
                   IO.File.SetAttributes(file, IO.FileAttributes.ReadOnly)
                   Find.Press("Close Site Builder", "Yes")
                   Find.Press("Save File", "OK")
                   f.mnuFileExit_Click(f.mnuFileExit, EventArgs.Empty)
                   IO.File.SetAttributes(file, IO.FileAttributes.Normal)
                   Assert.False(f.IsDisposed)
                   ' Once the file is writable again, Yes saves A2 and the window closes and is
                   ' disposed.
                   Find.Press("Close Site Builder", "Yes")
                   f.mnuFileExit_Click(f.mnuFileExit, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Assert.True(f.IsDisposed)
                   Assert.Contains("name=A2", IO.File.ReadAllText(file))
                   ' A fresh start must show the setting, bounds and MRU entry saved at the close
                   ' above.
                   f = Builder.Start()
                   Assert.True(f.mnuSettingsPromptUnitNumber.Checked)
                   Assert.Equal(New Rectangle(40, 30, 900, 700), f.Bounds)
                   Assert.Equal(file, f._mnuFileMRU_1.Tag)
                   f.quadaTra0.PrireBexs.AddUnit("A3", 400, 0, 100, 100, 0)
                   ' Closing through Close instead of the menu asks the same question. No closes
                   ' without writing A3, as the last assertion checks.
                   Find.Press("Close Site Builder", "No")
                   f.Close()
                   Assert.True(Find.AllAnswered())
                   Assert.True(f.IsDisposed)
                   Assert.DoesNotContain("name=A3", IO.File.ReadAllText(file))
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintWritesThePrintoutAndPrintWindowPrintsTheBoxDragged()
        UI.Run(Sub()
                   ' Printing produces Printout.png in the current directory. It is deleted before
                   ' each print, so its presence proves that print wrote it.
                   Dim printout = IO.Path.Combine(Environment.CurrentDirectory, "Printout.png")
                   IO.File.Delete(printout)
                   Dim f = Builder.Open()
                   f.mnuFilePrint_Click(f.mnuFilePrint, EventArgs.Empty)
                   Assert.True(IO.File.Exists(printout))
                   IO.File.Delete(printout)
                   f.mnuFilePrintWindow_Click(f.mnuFilePrintWindow, EventArgs.Empty)
                   ' Print Window waits for a box to be dragged on the drawing. Dragging from (10,
                   ' 20) to (110, 70) is 100 across and 50 down, which the printout's size must
                   ' match.
                   Input.Drag(Input.Drawing(f.quadaTra0), 10, 20, 110, 70)
                   Using page As New Bitmap(printout)
                       Assert.Equal(New Size(100, 50), page.Size)
                   End Using
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintMapPrintsTheUnitInTheMapColourThenRestoresTheView()
        UI.Run(Sub()
                   Dim printout = IO.Path.Combine(Environment.CurrentDirectory, "Printout.png")
                   IO.File.Delete(printout)
                   ' MapUnit = 65280 is 0x00FF00: only the green byte is 255. That is why the
                   ' centre pixel is compared with Color.Lime.
                   Dim f = Builder.Open("[General]", "MapZoom = 50", "[Colors]", "MapUnit = 65280")
                   Dim q = f.quadaTra0
                   q.PrireBexs.AddUnit("A1", 600, 600, 200, 100, 0)
                   Dim fill As UInteger = q.PrireBexs.Item("A1").FillColor
                   ' Zoom and view position are recorded now so they can be compared after
                   ' printing, showing Print Map puts them back.
                   Dim before = {q.ZoomLevel, q.ViewLeft, q.ViewTop}
                   Find.Answer("Print Unit Map", "A1")
                   f.mnuFilePrintMap_Click(f.mnuFilePrintMap, EventArgs.Empty)
                   Assert.True(Find.AllAnswered())
                   Using page As New Bitmap(printout)
                       ' The unit is centred on the printed page, so the middle pixel shows the
                       ' map colour, not the unit's own fill.
                       Assert.Equal(Color.Lime.ToArgb(), page.GetPixel(page.Width \ 2, page.Height \ 2).ToArgb())
                   End Using
                   ' The unit's own fill colour is restored after printing.
                   Assert.Equal(fill, q.PrireBexs.Item("A1").FillColor)
                   Assert.Equal(before, {q.ZoomLevel, q.ViewLeft, q.ViewTop})
                   Dim seen As New List(Of String)
                   ' A unit name not in the drawing is refused with a message, and nothing is
                   ' printed.
                   Find.Answer("Print Unit Map", "B9")
                   Find.Press("Print Map", "OK", seen)
                   f.mnuFilePrintMap_Click(f.mnuFilePrintMap, EventArgs.Empty)
                   Assert.Equal("Unit B9 doesn't exist in this site.", seen(0))
                   Builder.Close(f)
               End Sub)
    End Sub

    <Fact>
    Public Sub ResizePageFitsThePageToTheDrawing()
        UI.Run(Sub()
                   Dim f = Builder.Open()
                   f.quadaTra0.PrireBexs.AddUnit("A1", 100, 100, 200, 100, 0)
                   f.quadaTra0.PrireBexs.AddUnit("A2", 500, 300, 200, 100, 0)
                   f.mnuFileResize_Click(f.mnuFileResize, EventArgs.Empty)
                   ' A1 covers x 100 to 300 and y 100 to 200. A2 covers x 500 to 700 and y 300 to
                   ' 400. The units span 700 − 100 = 600 across and 400 − 100 = 300 down, which is
                   ' the page expected.
                   Assert.Equal({600S, 300S}, {f.quadaTra0.PageWidth, f.quadaTra0.PageHeight})
                   Builder.Close(f)
               End Sub)
    End Sub
End Class
