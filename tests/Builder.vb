''' <summary>SiteBuilder's main window, opened as Routines.Main joins it, and the files it works on.</summary>
Module Builder
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function InFolder(ParamArray names() As String) As String
        Return IO.Path.Combine({Folder}.Concat(names).ToArray())
    End Function

    ''' <summary>Writes the INI lines given, then builds frmMain, publishes its drawing control and shows it, as Main does.</summary>
    Public Function Open(ParamArray ini() As String) As SiteBuilder.frmMain
        IO.File.WriteAllLines(InFolder("SiteBuilder.ini"), ini)
        SiteBuilder.Routines.fMainForm = New SiteBuilder.frmMain
        SiteBuilder.Routines.quadaTra = SiteBuilder.Routines.fMainForm.quadaTra0
        SiteBuilder.quadaTraRoutines.PanPercent = 0.9
        SiteBuilder.quadaTraRoutines.SlidePan = True
        SiteBuilder.quadaTraRoutines.ZoomMultiplier = 2.0
        SiteBuilder.Routines.fMainForm.Show()
        Application.DoEvents()
        Return SiteBuilder.Routines.fMainForm
    End Function

    ''' <summary>Closes the window without a save prompt.</summary>
    Public Sub Close(f As SiteBuilder.frmMain)
        f.quadaTra0.IsDirty = False
        f.Close()
        f.Dispose()
    End Sub

    ''' <summary>Saves a layout of units named by the names given, side by side, through the drawing control.</summary>
    Public Function Layout(file As String, ParamArray units() As String) As String
        Using q As New AxBellaRo.AxQuadaTra
            q.NewDrawing(2000, 1000)
            For i As Integer = 0 To units.Length - 1
                q.PrireBexs.AddUnit(units(i), CShort(100 + 300 * i), 100, 200, 100, 0)
            Next
            q.Save(file)
        End Using
        Return file
    End Function
End Module
