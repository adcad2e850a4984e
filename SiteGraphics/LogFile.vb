Friend Class LogFile

    ''' <summary>
    ''' Path used by every method; Load, Append and Save replace it when given a name, and Delete
    ''' blanks it, after which calls without a name go straight to their error exit.
    ''' </summary>
    Private mvarFileName As String
    Private mcolLines As Collection

    'Kill the log file if it exists
    Public Function Delete() As Boolean
        ' A blank path exits at once without touching the disk; any error from Kill jumps to hell
        ' and leaves the stored path unchanged.
        On Error GoTo hell
        If mvarFileName = "" Then
            Exit Function
        End If
        Kill(mvarFileName)
        mvarFileName = ""
        Delete = True
hell:
    End Function

    'clear the current collection of lines
    Private Function Clear() As Boolean
        On Error GoTo hell
        Dim intIndex As Object
        For intIndex = mcolLines.Count To 1 Step -1
            mcolLines.Remove(intIndex)
        Next
hell:
    End Function

    Private Function Load(Optional ByRef strFileName As Object = Nothing) As Boolean
        On Error GoTo hell
        Dim strLine As String
        Dim intChannel As Short
        '
        If IsNothing(strFileName) = False Then
            mvarFileName = strFileName
        Else
            If mvarFileName = "" Then GoTo hell
        End If
        '
        intChannel = FreeFile()
        ' A missing file raises an error here that jumps to hell, which closes the channel and
        ' returns False.
        FileOpen(intChannel, mvarFileName, OpenMode.Input)
        If mcolLines.Count > 0 Then
            Clear()
        End If
        Do While Not EOF(intChannel)
            strLine = LineInput(intChannel)
            mcolLines.Add(strLine)
        Loop
        Load = True
        FileClose(intChannel)
        Exit Function
hell:
        FileClose(intChannel)
        Load = False
    End Function

    Public Function Append(ByRef Text As String, Optional ByRef strFileName As Object = Nothing) As Boolean
        On Error GoTo hell
        Dim intChannel As Short
        '
        If IsNothing(strFileName) = False Then
            mvarFileName = strFileName
        Else
            If mvarFileName = "" Then GoTo hell
        End If
        '

        intChannel = FreeFile()

        ' FileName returns the stored path just set above; Append mode creates the file when it is
        ' absent, and PrintLine adds a line break after Text.
        FileOpen(intChannel, FileName, OpenMode.Append)
        PrintLine(intChannel, Text)
        Append = True

        FileClose(intChannel)
        Exit Function
hell:
        Append = False
        FileClose(intChannel)
        Exit Function
    End Function

    Private Function Save(Optional ByRef FileName As Object = Nothing) As Boolean
        On Error GoTo hell
        Dim intChannel As Short
        '
        If IsNothing(FileName) = False Then
            mvarFileName = FileName
        Else
            If mvarFileName = "" Then GoTo hell
        End If
        '
        If FileExists(mvarFileName) = True Then
            Kill(mvarFileName)
        End If
        intChannel = FreeFile()
        FileOpen(intChannel, mvarFileName, OpenMode.Output) 'Open file for writing
        Save = True
        FileClose(intChannel)
        Exit Function
hell:
        Save = False
        FileClose(intChannel)
    End Function

    Public Property FileName() As String
        Get
            'used when retrieving value of a property, on the right side of an assignment.
            On Error GoTo hell
            FileName = mvarFileName
            Exit Property
hell:
        End Get
        Set(ByVal Value As String)
            On Error GoTo hell
            mvarFileName = Value
            Exit Property
hell:
        End Set
    End Property


    Private Sub Class_Initialize_Renamed()
        mcolLines = New Collection
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
    End Sub

    ''' <summary>
    ''' FileLen raises an error for a missing path; Resume Next lets that error be read from
    ''' Err.Number, so any error, not only a missing file, gives False.
    ''' </summary>
    Private Function FileExists(ByRef sSpec As String) As Boolean
        On Error Resume Next
        FileLen(sSpec)
        Return (Err.Number = 0)
    End Function
End Class
