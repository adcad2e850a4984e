''' <summary>The panel link and licence controls, through their wrappers as the programs hold them.</summary>
Public Class ControlsTests
    <Fact>
    Public Sub FalconRaisesTheEventsOfTheLinesWrittenToItsPort()
        UI.Run(Sub()
                   Dim port As String = IO.Path.GetTempFileName()
                   Dim seen As New List(Of String)
                   Using form As New Form
                       Dim falcon As New AxFALCONLib.AxFalcon
                       form.Controls.Add(falcon)
                       form.Show()
                       AddHandler falcon.UpdateText, Sub(s, e) seen.Add("text " & e.eventText)
                       AddHandler falcon.UpdateGraphics, Sub(s, e) seen.Add(String.Join(" ", "graphics", e.strSection, e.strUnit, e.strLetter, e.iFlags))
                       AddHandler falcon.UpdateGraphicsXT, Sub(s, e) seen.Add(String.Join(" ", "xt", e.iFlags, e.strUnitId))
                       AddHandler falcon.UpdateTime, Sub(s, e) seen.Add("time " & e.strTime)
                       falcon.Port = port
                       falcon.Baud = 9600
                       falcon.Open()
                       IO.File.AppendAllText(port, "TEXT 12,DOOR OPEN" & vbLf & "GRAPHICS A 0012 @ 17" & vbLf & "XT 9 B7" & vbLf & "TIME 10:15:00" & vbLf)
                       Assert.True(UI.WaitFor(Function() seen.Count = 4), String.Join("|", seen))
                       Assert.Equal({"text 12,DOOR OPEN", "graphics A 0012 @ 17", "xt 9 B7", "time 10:15:00"}, seen)
                   End Using
                   IO.File.Delete(port)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaltLicRefusesToGenerateALicence()
        UI.Run(Sub()
                   Using saltLic As New AxSALTLICLib.AxSaltLic
                       Assert.False(saltLic.GenerateLicense("Site Graphics", "Site Graphics", "Provide the code"))
                   End Using
               End Sub)
    End Sub
End Class
