Option Strict Off
Option Explicit On
''' <summary>
''' One INI section: the Title and Comment read from or written to the file, plus the Fields that
''' belong to it. A failure in any property goes to RaiseError with code 9999 and that member's
''' name.
''' </summary>
Friend Class Section
	
	Private mvarTitle As String
	Public Property Title() As String
		Get
			'used when retrieving the value of a property, on the right side of an assignment.
			'Syntax: Debug.Print X.Title
			On Error GoTo ErrorHandler
			
			
			Title = mvarTitle
			
			Exit Property
ErrorHandler: 
			RaiseError(9999, "Section:Title Property Get")
			
		End Get
		Set(ByVal Value As String)
			'used when assigning a value to the property, on the left side of an assignment.
			'Syntax: X.Title = 5
			On Error GoTo ErrorHandler
			
			' Title is stored as given; Load passes the name without brackets, and Save adds them
			' back.
			mvarTitle = Value
			Exit Property
ErrorHandler: 
			RaiseError(9999, "Section:Title Property Let")
			
		End Set
	End Property
	
	
	Private mvarFields As Fields
	Public ReadOnly Property Fields() As Fields
		Get
			'used when retrieving the value of a property, on the right side of an assignment.
			'Syntax: Debug.Print X.Fields
			On Error GoTo ErrorHandler
			
			' The collection is made on first read and the property has no setter, so callers add
			' and remove fields through this one collection and cannot replace it.
			If mvarFields Is Nothing Then
				mvarFields = New Fields
			End If
			Fields = mvarFields
			
			Exit Property
ErrorHandler: 
			RaiseError(9999, "Section:Fields Property Get")
			
		End Get
		
	End Property
	
	'--------------------------------------------------
	'Method:        Comment Property Get
	'Description:   Retrieves the Comment property.
	'Arguments:     none
	'Returns:       String
	'--------------------------------------------------
	
	Private mvarComment As String
	Public Property Comment() As String
		Get
			'used when retrieving the value of a property, on the right side of an assignment.
			'Syntax: Debug.Print X.Comment
			On Error GoTo ErrorHandler
			
			
			Comment = mvarComment
			
			Exit Property
ErrorHandler: 
			RaiseError(9999, "Section:Comment Property Get")
			
		End Get
		Set(ByVal Value As String)
			'used when assigning a value to the property, on the left side of an assignment.
			'Syntax: X.Comment = 5
			On Error GoTo ErrorHandler
			
			' Comment holds the text without its leading semicolon; Save treats a Nothing or empty
			' comment as absent.
			mvarComment = Value
			Exit Property
ErrorHandler: 
			RaiseError(9999, "Section:Comment Property Let")
			
		End Set
	End Property
	
	
	Private Sub Class_Initialize_Renamed()
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		' Finalizing drops the reference to the fields collection.
		mvarFields = Nothing
	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
