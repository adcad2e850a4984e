''' <summary>SiteGraphics's start: the licence gate, and the display that stands behind it.</summary>
Public Class SiteGraphicsStartTests
    <Fact>
    Public Sub MainEndsAtTheLicenceRefusalWithNoMainForm()
        UI.Run(Sub()
                   Dim seen As New List(Of String)
                   Find.Press("SiteGraphics", "OK", seen)
                   ' Main checks the licence first. Here it is refused with a message starting
                   ' "Invalid code.", and Main returns without setting a main form.
                   SiteGraphics.Routines.Main()
                   Assert.True(Find.AllAnswered())
                   Assert.StartsWith("Invalid code.", seen(0))
                   Assert.Null(SiteGraphics.Routines.frmMainForm)
               End Sub)
    End Sub

    <Fact>
    Public Sub DisplayLoadsTheLayoutAndTheSettings()
        UI.Run(Sub()
                   Display.Prepare({"A12", "12B"}, "MaxEvents = 7", "[Labels]", "FormCaption = - Test Site")
                   Using f As New SiteGraphics.frmFalconDisplay
                       f.Show()
                       Dim layout As AxBellaRo.AxQuadaTra = f.fpcLayout.GetQuadaTra
                       ' The test waits for 12B to appear before reading the list. A12, first in
                       ' the prepared list, is item 0.
                       Assert.True(UI.WaitFor(Function() layout.PrireBexs.Item("12B") IsNot Nothing, 5))
                       Assert.Equal("A12", layout.PrireBexs.Item(0).Name)
                       Assert.Equal(7, f.fpcLayout.MaxEvents)
                       ' FormCaption is appended directly to the base caption, with no space added
                       ' between them.
                       Assert.Equal("Site Graphics 1.0.0- Test Site", f.Text)
                       Assert.True(f.fpcLayout.txtEvent.Visible)
                       f.Close()
                   End Using
               End Sub)
    End Sub
End Class
