''' <summary>SiteBuilder's main window, opened as Routines.Main joins it, and the files it works on.</summary>
Module Builder
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function InFolder(ParamArray names() As String) As String
        Return IO.Path.Combine({Folder}.Concat(names).ToArray())
    End Function

    ''' <summary>Writes the INI lines given, then builds frmMain, publishes its drawing control and shows it, as Main does.</summary>
    Public Function Open(ParamArray ini() As String) As SiteBuilder.frmMain
        IO.File.WriteAllLines(InFolder("SiteBuilder.ini"), ini)
        Return Start()
    End Function

    ''' <summary>
    ''' Builds frmMain, publishes its drawing control and shows it, with the INI as it stands. It
    ''' repeats the joins that Routines.Main makes (fMainForm, quadaTra, PanPercent, SlidePan,
    ''' ZoomMultiplier): a change there must be mirrored here.
    ''' </summary>
    Public Function Start() As SiteBuilder.frmMain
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

    ''' <summary>The place and size of each named object of the drawing, as the drawing control saves them.</summary>
    Public Function Boxes(q As AxBellaRo.AxQuadaTra) As Dictionary(Of String, String)
        Dim shown As String = q.FileName, dirty As Boolean = q.IsDirty
        q.Save(InFolder("Boxes.pti"))
        q.FileName = shown
        q.IsDirty = dirty
        Dim found As New Dictionary(Of String, String)
        For Each line As String In IO.File.ReadAllLines(InFolder("Boxes.pti")).Where(Function(l) l.StartsWith("unit" & vbTab))
            Dim fields = line.Split(CChar(vbTab)).Where(Function(x) x.Contains("=")).ToDictionary(Function(x) x.Split("="c)(0), Function(x) x.Substring(x.IndexOf("="c) + 1))
            If fields("name") <> "" Then found(fields("name")) = fields("box")
        Next
        Return found
    End Function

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
