''' <summary>
''' Event objects implement this to render themselves as one line of status text.
''' </summary>
Public Interface SgEvent
    Function Text() As String
End Interface
