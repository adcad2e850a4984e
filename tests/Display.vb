''' <summary>SiteGraphics's display, created behind the licence check, and the panel lines that feed it.</summary>
Module Display
    Public ReadOnly Folder As String = Builder.Folder
    ''' <summary>The port file of FalconPort 7, "Com8", in the working folder.</summary>
    Public ReadOnly Port As String = IO.Path.Combine(Environment.CurrentDirectory, "Com8")

    ''' <summary>
    ''' Saves a layout of these units side by side into the program's folder, as SiteBuilder saves
    ''' one with a pan path from left to right (P to P1), empties the port file and writes the INI:
    ''' no close password, this screen's colour depth, port Com8, no auto-pan for ten minutes unless
    ''' the lines given say otherwise, then those lines.
    ''' </summary>
    Public Sub Prepare(units() As String, ParamArray ini() As String)
        Using q As New AxBellaRo.AxQuadaTra
            q.NewDrawing(3000, 1000)
            For i As Integer = 0 To units.Length - 1
                q.PrireBexs.AddUnit(units(i), CShort(100 + 300 * i), 100, 200, 100, 0)
            Next
            q.PrireBexs.AddUnitsFromClient("P", 0, 0, 10, 10, 0, 2, 1)
            q.SelPrireBexs.Item(0).MoveSize(100, 500, 10, 10)
            q.SelPrireBexs.Item(1).MoveSize(2900, 500, 10, 10)
            q.SelPrireBexs.MakeIntoPanPath()
            q.Save(IO.Path.Combine(Folder, "Site.peldelin"))
        End Using
        IO.File.WriteAllText(Port, "")
        Dim lines As New List(Of String) From {"[General]"}
        lines.AddRange({"UsePassword = 0", "CurrentColorDepth = 24", "FalconPort = 7"}.Where(Function(d) Not ini.Any(Function(l) l.Split("="c)(0) = d.Split("="c)(0))))
        lines.AddRange(ini)
        If Not ini.Contains("[Scroll & Zoom]") Then lines.AddRange({"[Scroll & Zoom]", "AutoTimeout = 600"})
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "SiteGraphics.ini"), lines)
    End Sub

    Public Function Open(units() As String, ParamArray ini() As String) As SiteGraphics.frmFalconDisplay
        Prepare(units, ini)
        Dim f As New SiteGraphics.frmFalconDisplay
        SiteGraphics.Routines.QuadaTra = f.fpcLayout.GetQuadaTra
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Writes lines to the port, as the panel sends them.</summary>
    Public Sub Feed(ParamArray lines() As String)
        IO.File.AppendAllText(Port, String.Join(vbLf, lines) & vbLf)
    End Sub

    Public Function Log(f As SiteGraphics.frmFalconDisplay) As String()
        Return f.fpcLayout.txtEvent.Lines.Where(Function(l) l <> "").ToArray()
    End Function

    ''' <summary>The colour of the last line of the event log.</summary>
    Public Function LastColor(f As SiteGraphics.frmFalconDisplay) As Color
        Dim log = f.fpcLayout.txtEvent
        log.Select(log.Text.LastIndexOf(vbLf) + 1, 1)
        Return log.SelectionColor
    End Function

    Public Function Unit(f As SiteGraphics.frmFalconDisplay, name As String) As BellaRo.PrireBex
        Return f.fpcLayout.GetQuadaTra.PrireBexs.Item(name)
    End Function

    Public Sub Close(f As SiteGraphics.frmFalconDisplay)
        f.Close()
        f.Dispose()
    End Sub
End Module
