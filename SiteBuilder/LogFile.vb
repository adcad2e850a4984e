''' <summary>
''' Holds a file path for a text log and appends lines to that file. The file methods catch their
''' own errors through On Error, so a failure shows up as a False result or an unchanged path rather
''' than an exception.
''' </summary>
Class LogFile

    Public Function Delete() As Boolean
        On Error GoTo Catch1
        If mvarFileName = "" Then Exit Function
        ' The stored name is cleared only after Kill succeeds; if the file cannot be removed the
        ' path is kept, and later Append calls still target it.
        Kill(mvarFileName)
        mvarFileName = ""
        Delete = True
Catch1:
    End Function

    Private Function Clear() As Boolean
        Dim i As Object
        On Error GoTo Catch1
        For i = mcolLines.Count To 1 Step -1
            mcolLines.Remove(i)
        Next i

Catch1:
    End Function

    Private Function Load(Optional ByRef strFileName As Object = Nothing) As Boolean
        Dim ff As Short
        Dim stemp As String

        On Error GoTo Catch1
        ' A name passed in replaces the stored one for this and later calls; with neither, the
        ' method returns False.
        If Not IsNothing(strFileName) Then
            mvarFileName = strFileName
        Else
            If mvarFileName = "" Then GoTo Catch1
        End If
        ff = FreeFile()
        FileOpen(ff, mvarFileName, OpenMode.Input)
        If mcolLines.Count > 0 Then
            Clear()
        End If
        Do Until EOF(ff)
            stemp = LineInput(ff)
            mcolLines.Add(stemp)
        Loop
        Load = 1
        FileClose((ff))
        Exit Function


Catch1:
        FileClose((ff))
    End Function

    Public Function Append(ByRef Text As String, Optional ByRef strFileName As Object = Nothing) As Boolean
        Dim ff As Short

        On Error GoTo Catch1
        If Not IsNothing(strFileName) Then
            mvarFileName = strFileName
        Else
            If mvarFileName = "" Then GoTo Catch1
        End If
        ff = FreeFile
        ' Append mode creates the file if it is missing and adds to its end otherwise; PrintLine
        ' writes the text followed by a line break.
        FileOpen(ff, FileName, OpenMode.Append)
        PrintLine((ff), Text)
        ' Assigning 1 to a Boolean result gives True.
        Append = 1
        FileClose((ff))
        Exit Function

Catch1:
        Append = 0
        FileClose((ff))
    End Function

    Private Function Save(Optional ByRef FileName As Object = Nothing) As Boolean
        Dim ff As Short

        On Error GoTo Catch1
        If Not IsNothing(FileName) Then
            mvarFileName = FileName
        Else
            If mvarFileName = "" Then GoTo Catch1
        End If
        ' Deleting first and then opening for Output with nothing written leaves an empty file at
        ' the path.
        If FileExists(mvarFileName) Then
            Kill(mvarFileName)
        End If
        ff = FreeFile()
        FileOpen(ff, mvarFileName, OpenMode.Output)
        Save = 1
        FileClose((ff))
        Exit Function

Catch1:
        Save = 0
        FileClose((ff))
    End Function

    Public Property FileName() As String
        Get
            On Error GoTo Catch1
            FileName = mvarFileName

Catch1:
        End Get
        Set(ByVal Value As String)

            On Error GoTo Catch1
            mvarFileName = Value

Catch1:
        End Set
    End Property

    ''' <summary>
    ''' An empty or never-set name means no file has been chosen; in Visual Basic, comparing Nothing
    ''' with "" gives True, so the checks above treat both alike.
    ''' </summary>
    Private mvarFileName As String
    Private mcolLines As Collection

    Private Sub Class_Initialize_Renamed()
        mcolLines = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        Dim colLines As Object = Nothing

    End Sub

    ''--- PRIVATE SUPPORT FUNCTIONS ------------------

    Private Function FileExists(ByRef sSpec As String) As Boolean
        'Handle error situation where specified file
        'spec contains an invalid drive.
        On Error Resume Next
        ' FileLen raises an error for a missing file or an invalid drive; with Resume Next that
        ' error is only recorded in Err, which the next line reads.
        FileLen((sSpec))
        FileExists = (Err.Number = 0)

    End Function
End Class
