Option Strict Off
Option Explicit On
''' <summary>
''' Reads and writes the keys of one section of the program's settings, the program's own INI file
''' GetPath\EXEName.ini (every caller sets UseWinINI False). Every call reads the file afresh
''' through INIFile, and every Put writes it back at once, so several of these objects can share
''' one file. A missing file or key gives the default.
''' </summary>
Friend Class clsIniFile

    Public UseWinINI As Boolean = False

    Public SectionName As String = ""

    Private ReadOnly Property FileName() As String
        Get
            Return Compatibility.VB6.Support.GetPath() & "\" & Compatibility.VB6.Support.GetEXEName() & ".ini"
        End Get
    End Property

    Private Function Open() As INIFile
        Open = New INIFile
        If FileExists(FileName) Then Open.Load(FileName)
    End Function

    Private Function FindSection(ByVal ini As INIFile) As Section
        For Each oSection As Section In ini.Sections
            If String.Equals(oSection.Title, SectionName, StringComparison.OrdinalIgnoreCase) Then Return oSection
        Next
        Return Nothing
    End Function

    Private Function FindField(ByVal oSection As Section, ByVal Key As String) As Field
        If oSection Is Nothing Then Return Nothing
        For Each oField As Field In oSection.Fields
            If String.Equals(oField.Title, Key, StringComparison.OrdinalIgnoreCase) Then Return oField
        Next
        Return Nothing
    End Function

    Public Function GetString(ByVal Key As String, ByVal DefaultValue As Object) As String
        Dim oField As Field = FindField(FindSection(Open()), Key)
        If oField Is Nothing Then Return CStr(DefaultValue)
        Return CStr(oField.Value)
    End Function

    Public Function GetInt(ByVal Key As String, ByVal DefaultValue As Object) As Integer
        Dim oField As Field = FindField(FindSection(Open()), Key)
        If oField Is Nothing Then Return CInt(DefaultValue)
        Return CInt(Val(oField.Value))
    End Function

    Public Sub PutString(ByVal Key As String, ByVal Value As Object)
        Dim ini As INIFile = Open()
        Dim oSection As Section = FindSection(ini)
        If oSection Is Nothing Then oSection = ini.Sections.Add(SectionName, "", SectionName)
        Dim oField As Field = FindField(oSection, Key)
        If oField Is Nothing Then
            oSection.Fields.Add(Key, CStr(Value), "", Key)
        Else
            oField.Value = CStr(Value)
        End If
        ini.Save(FileName)
    End Sub

    Public Sub PutInt(ByVal Key As String, ByVal Value As Object)
        PutString(Key, CStr(CInt(Value)))
    End Sub

End Class
