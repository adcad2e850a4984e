Option Strict Off
Option Explicit On
''' <summary>
''' One name and value pair inside a section, with an optional trailing comment. A failure in any
''' property goes to RaiseError with code 9999 and a text naming that property.
''' </summary>
Friend Class Field

    Private mvarTitle As String
    ''' <summary>
    ''' When loaded, Title is the trimmed text to the left of the first =, and Save writes it before
    ''' " = ".
    ''' </summary>
    Public Property Title() As String
        Get
            'used when retrieving the value of a property, on the right side of an assignment.
            'Syntax: Debug.Print X.Title
            On Error GoTo ErrorHandler


            Title = mvarTitle

            Exit Property
ErrorHandler:
            RaiseError(9999, "Field:Title Property Get")

        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left side of an assignment.
            'Syntax: X.Title = 5
            On Error GoTo ErrorHandler

            mvarTitle = Value
            Exit Property
ErrorHandler:
            RaiseError(9999, "Field:Title Property Let")

        End Set
    End Property


    ''' <summary>
    ''' Value is typed Object. Load always stores the trimmed text after the =, while Save writes
    ''' Value.ToString, so a number or other object set by code is saved as text and comes back as a
    ''' String.
    ''' </summary>
    Private mvarValue As Object
    Public Property Value() As Object
        Get
            'used when retrieving the value of a property, on the right side of an assignment.
            'Syntax: Debug.Print X.Value
            On Error GoTo ErrorHandler

            Value = mvarValue

            Exit Property
ErrorHandler:
            RaiseError(9999, "Field:Value Property Get")

        End Get
        Set(ByVal Value As Object)
            'used when assigning a value to the property, on the left side of an assignment.
            'Syntax: X.Value = 5
            On Error GoTo ErrorHandler

            mvarValue = Value
            Exit Property
ErrorHandler:
            RaiseError(9999, "Field:Value Property Let")

        End Set
    End Property


    ''' <summary>
    ''' Comment is the trimmed text after the first semicolon, without the semicolon itself; Save
    ''' puts five spaces and a semicolon before it only when it is not empty.
    ''' </summary>
    Private mvarComment As String
    Public Property Comment() As String
        Get
            'used when retrieving the value of a property, on the right side of an assignment.
            'Syntax: Debug.Print X.Comment
            On Error GoTo ErrorHandler


            Comment = mvarComment

            Exit Property
ErrorHandler:
            RaiseError(9999, "Field:Comment Property Get")

        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left side of an assignment.
            'Syntax: X.Comment = 5
            On Error GoTo ErrorHandler

            mvarComment = Value
            Exit Property
ErrorHandler:
            RaiseError(9999, "Field:Comment Property Let")

        End Set
    End Property


    Private Sub Class_Initialize_Renamed()
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
