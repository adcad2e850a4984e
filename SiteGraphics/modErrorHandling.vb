Imports Microsoft.VisualBasic.Compatibility
Friend Module modErrorHandling

    ' designated object error numbers (base 1000)

    ' application object error
    Public Const MyObjectError1 As Short = 1000
    'unused but defined values
    Public Const MyObjectError2 As Short = 1010
    Public Const MyUnhandledError As Short = 9999
    Public Const MyObjectErrorN As Short = 1234
    '

    Private Function GetErrorTextFromResource(ByRef ErrorNum As Integer) As String
        ' specify description for each unique object error number in resource file
        ' or specify an object be passed which contains an InitFromXML method
        ' with which to initialize an error object?

        On Error GoTo InvalidErrorNum
        ' A number with no string in the resource file makes LoadResString fail; the label is also
        ' reached on success, so Err.Number tells the two apart.
        GetErrorTextFromResource = VB6.LoadResString(ErrorNum)
InvalidErrorNum:
        If Err.Number <> 0 Then GetErrorTextFromResource = "An unknown error has occurred!"

    End Function


    ''' <summary>
    ''' ErrorNumber is only read, never changed, despite ByRef; an unknown number still raises, with
    ''' the fallback text.
    ''' </summary>
    Public Sub RaiseError(ByRef ErrorNumber As Integer, ByRef Source As String)
        ' call every RaiseError by value so we do not inadvertantly
        ' change the value for a different object on output
        ' ensure that the error values we raise are vbObjectError
        ' (these must be positive numbers > 512

        Dim sErrorText As String
        sErrorText = GetErrorTextFromResource(ErrorNumber)
        ' Adds vbObjectError (-2147221504), so ErrorNumber 1000 is raised as -2147220504 with the
        ' resource text as description.
        Err.Raise(-2147221504 + ErrorNumber, Source, sErrorText)

    End Sub
End Module
