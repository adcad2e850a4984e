Option Strict Off
Option Explicit On
''' <summary>
''' Registers a file type with a program in the classes root of the registry: the extension
''' points at ProgId, which carries the description, the icon and the Open, Print and New
''' commands. The flag after a command makes that command the default one; with none set, Open is.
''' </summary>
Friend Class clsRegistry

    Public Sub CreateEXEAssociation(ByVal ExePath As String, ByVal ProgId As String, ByVal Description As String, ByVal Extension As String, _
                                    ByVal OpenText As String, ByVal OpenDefault As Boolean, ByVal PrintText As String, ByVal PrintDefault As Boolean, _
                                    ByVal NewText As String, ByVal NewDefault As Boolean, ByVal IconPath As String, ByVal IconIndex As Integer)
        Dim root As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        Using key As Microsoft.Win32.RegistryKey = root.CreateSubKey("." & Extension)
            key.SetValue("", ProgId)
        End Using
        Using key As Microsoft.Win32.RegistryKey = root.CreateSubKey(ProgId)
            key.SetValue("", Description)
            Using icon As Microsoft.Win32.RegistryKey = key.CreateSubKey("DefaultIcon")
                If IconPath = "" Then IconPath = ExePath
                icon.SetValue("", IconPath & "," & IconIndex)
            End Using
            Using shell As Microsoft.Win32.RegistryKey = key.CreateSubKey("shell")
                Dim strDefault As String = "open"
                If PrintDefault Then
                    strDefault = "print"
                ElseIf NewDefault Then
                    strDefault = "new"
                End If
                shell.SetValue("", strDefault)
                AddVerb(shell, "open", OpenText, """" & ExePath & """ ""%1""")
                AddVerb(shell, "print", PrintText, """" & ExePath & """ /p ""%1""")
                AddVerb(shell, "new", NewText, """" & ExePath & """ /n")
            End Using
        End Using
    End Sub

    Private Sub AddVerb(ByVal shell As Microsoft.Win32.RegistryKey, ByVal Verb As String, ByVal MenuText As String, ByVal Command As String)
        Using key As Microsoft.Win32.RegistryKey = shell.CreateSubKey(Verb)
            key.SetValue("", MenuText)
            Using cmd As Microsoft.Win32.RegistryKey = key.CreateSubKey("command")
                cmd.SetValue("", Command)
            End Using
        End Using
    End Sub

End Class
