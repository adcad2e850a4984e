''' <summary>SiteGraphics's start: the licence gate, and the display that stands behind it.</summary>
Public Class SiteGraphicsStartTests
    Friend Shared ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Saves a layout with the drawing control into the program's folder, as SiteBuilder saves
    ''' one, and writes the program's INI: no close password, this screen's colour depth, then the
    ''' lines given.
    ''' </summary>
    Friend Shared Sub PrepareSite(ParamArray ini() As String)
        Using q As New AxBellaRo.AxQuadaTra
            q.NewDrawing(2000, 1000)
            q.PrireBexs.AddUnit("A12", 100, 100, 200, 100, 0)
            q.PrireBexs.AddUnit("12B", 400, 100, 200, 100, 0)
            q.Save(IO.Path.Combine(Folder, "Site.peldelin"))
        End Using
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "SiteGraphics.ini"), {"[General]", "UsePassword = 0", "CurrentColorDepth = 24"}.Concat(ini))
    End Sub

    <Fact>
    Public Sub MainEndsAtTheLicenceRefusalWithNoMainForm()
        UI.Run(Sub()
                   Dim seen As New List(Of String)
                   Find.Press("SiteGraphics", "OK", seen)
                   SiteGraphics.Routines.Main()
                   Assert.True(Find.AllAnswered())
                   Assert.StartsWith("Invalid code.", seen(0))
                   Assert.Null(SiteGraphics.Routines.frmMainForm)
               End Sub)
    End Sub

    <Fact>
    Public Sub DisplayLoadsTheLayoutAndTheSettings()
        UI.Run(Sub()
                   PrepareSite("MaxEvents = 7", "[Labels]", "FormCaption = - Test Site")
                   Using f As New SiteGraphics.frmFalconDisplay
                       f.Show()
                       Dim layout As AxBellaRo.AxQuadaTra = f.fpcLayout.GetQuadaTra
                       Assert.True(UI.WaitFor(Function() layout.PrireBexs.Count = 2, 5))
                       Assert.Equal("A12", layout.PrireBexs.Item(0).Name)
                       Assert.Equal(7, f.fpcLayout.MaxEvents)
                       Assert.Equal("Site Graphics 1.0.0- Test Site", f.Text)
                       Assert.True(f.fpcLayout.txtEvent.Visible)
                       f.Close()
                   End Using
               End Sub)
    End Sub
End Class
