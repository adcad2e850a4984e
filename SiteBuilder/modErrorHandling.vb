Module modErrorHandling

    Public Const MyObjectError1 As Short = 1000 '+ vbObjectError
    Public Const MyObjectError2 As Short = 1010 '+ vbObjectError '= 1010

    Public Const MyObjectErrorN As Short = 1234 '+ vbObjectError

    Public Const MyUnhandledError As Short = 9999 '+ vbObjectError

    ''' <summary>
    ''' Looks up the message with the same number in the string resources. Any failure falls into
    ''' Catch1 with Err set and yields the generic text. A successful load also passes Catch1 but
    ''' keeps its text, because Err.Number is 0.
    ''' </summary>
    Private Function GetErrorTextFromResource(ByRef ErrorNum As Integer) As String
        On Error GoTo Catch1
        GetErrorTextFromResource = Compatibility.VB6.Support.LoadResString(ErrorNum)

Catch1:
        If Err.Number <> 0 Then
            GetErrorTextFromResource = "An unknown error has occurred!"

        End If
    End Function

    Public Sub RaiseError(ByRef ErrorNumber As Integer, ByRef Source As String)

        Dim strErrorText As String

        strErrorText = GetErrorTextFromResource(ErrorNumber)

        ' The resource is found by the plain number, but the raised code adds vbObjectError; e.g.
        ' MyObjectError2 is raised as vbObjectError + 1010.
        Err.Raise(vbObjectError + ErrorNumber, Source, strErrorText)

    End Sub

End Module
