''' <summary>SiteBuilder's start, through Routines.Main as the program runs it.</summary>
Public Class SiteBuilderStartTests
    <Fact>
    Public Sub MainShowsTheMainWindowWithItsDrawingAndTemplateTree()
        UI.Run(Sub()
                   Dim groups As String = Nothing, shown As Boolean, zoomPanel As String = Nothing
                   ' The callback is registered before Main because Main returns only once the
                   ' window closes. It runs once Application.MessageLoop is true, reads the
                   ' drawing, the template tree and the zoom panel, then closes the window so Main
                   ' can return.
                   Find.WhenShown(Of SiteBuilder.frmMain)(Sub(f)
                                                              UI.WaitFor(Function() f.tvwTemplates.Nodes.Count > 0, 2)
                                                              ' Routines.quadaTra must refer to the very control
                                                              ' the window shows.
                                                              shown = SiteBuilder.Routines.quadaTra Is f.quadaTra0 AndAlso f.quadaTra0.Visible
                                                              groups = String.Join(",", f.tvwTemplates.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                                              zoomPanel = f.sbStatusBar.Panels("sbpZoomlevel").Text
                                                              f.Close()
                                                          End Sub, Function(f) Application.MessageLoop)
                   SiteBuilder.Routines.Main()
                   Assert.True(shown)
                   Assert.Equal("Units,Features,Other", groups)
                   Assert.Equal("100%", zoomPanel)
               End Sub)
    End Sub
End Class
