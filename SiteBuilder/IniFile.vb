Option Strict Off
Option Explicit On
''' <summary>
''' Holds one INI file in memory as Sections of Fields: Load reads the named file line by line into
''' that tree, Save writes the tree back out, and Delete removes both the file and the data.
''' Failures go to RaiseError with code 9999 and a text naming the member.
''' </summary>
Friend Class INIFile
	Private mvarSections As Sections
	Public Property Sections() As Sections
		Get
			'used when retrieving the value of a property, on the right side of an assignment.
			'Syntax: Debug.Print X.Sections
			On Error GoTo ErrorHandler
			
			' Created on first read, so after Clear sets the field to Nothing the next read
			' returns a new empty collection rather than Nothing.
			If mvarSections Is Nothing Then
				mvarSections = New Sections
			End If
			Sections = mvarSections
			
			Exit Property
ErrorHandler: 
			RaiseError(9999, "INIFile:Sections Property Get")
			
		End Get
		Set(ByVal Value As Sections)
			'used when assigning an Object to the property, on the left side of a Set statement.
			'Syntax: Set X.Sections = Form1
			On Error GoTo ErrorHandler
			
			mvarSections = Value
			Exit Property
ErrorHandler: 
			RaiseError(9999, "INIFile:Sections Property Set")
			
		End Set
	End Property
	
	Private mvarFileName As String
	Public Property FileName() As String
		Get
			'used when retrieving the value of a property, on the right side of an assignment.
			'Syntax: Debug.Print X.FileName
			On Error GoTo ErrorHandler
			
			
			FileName = mvarFileName
			
			Exit Property
ErrorHandler: 
			RaiseError(9999, "INIFile:FileName Property Get")
			
		End Get
		Set(ByVal Value As String)
			'used when assigning a value to the property, on the left side of an assignment.
			'Syntax: X.FileName = 5
			On Error GoTo ErrorHandler
			
			mvarFileName = Value
			Exit Property
ErrorHandler: 
			RaiseError(9999, "INIFile:FileName Property Let")
			
		End Set
	End Property
	
	Public Function Delete() As Boolean
		On Error GoTo ErrorHandler
		
		' delete the INI file
		If mvarFileName = "" Then GoTo ErrorHandler
		' With no stored file name the method jumps to the handler before anything is deleted;
		' otherwise it drops the file, then the sections, then the name.
		Kill(mvarFileName)
		Me.Clear()
		mvarFileName = ""
		Exit Function
ErrorHandler: 
		RaiseError(9999, "INIFile:Delete Method")
		
	End Function
	
	Public Function Clear() As Boolean
		On Error GoTo ErrorHandler
		
		' clear the sections collection (removes ALL data from the class
		mvarSections = Nothing
		
		Exit Function
ErrorHandler: 
		RaiseError(9999, "INIFile:Clear Method")
		
	End Function
	
	Public Function Load(Optional ByRef strFileName As String = vbNullString) As Boolean
		On Error GoTo ErrorHandler
		
		' load the specified INI file into the class
		Dim File As Integer
		Dim Text, Section, Field, Value, Comment As String
		
		Section = ""
		Comment = ""
		Field = ""
		Value = ""
		Text = ""
		Dim oObject As Object
		Dim oSection As Section = Nothing
		
		' An omitted argument stays Nothing, so the stored FileName is used; any string passed,
		' even an empty one, replaces the stored name.
		If Not IsNothing(strFileName) Then
			mvarFileName = strFileName
		ElseIf mvarFileName = "" Then 
			GoTo ErrorHandler
		End If
		
		
		File = FreeFile
		FileOpen(File, mvarFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
		
		' Old data is cleared only after the file has opened, so a missing or locked file leaves
		' the loaded sections as they were.
		If Me.Sections.Count > 0 Then
			Me.Clear()
		End If
		
		' Each line is tested as a section before it is tested as a field, so [a=b] becomes a
		' section. Fields before the first section, comment lines and blank lines are skipped.
		' Sections and fields are keyed by name, so a repeated section, or a repeated field in one
		' section, makes Add fail and the load ends in the handler.
		Do Until EOF(File)
			Text = LineInput(File)
			If IsSection(Text) Then
				ParseSection(Text, Section, Comment)
				oSection = Me.Sections.Add(Section, Comment, Section)
			ElseIf IsField(Text) AndAlso Not oSection Is Nothing Then 
				' Port = 80 ;web yields Field Port, Value 80 and Comment web, and the value is
				' stored as a String.
				ParseField(Text, Field, Value, Comment)
				oObject = Value
				oSection.Fields.Add(Field, oObject, Comment, Field)
			End If
		Loop 
		
		
		Load = True
		FileClose(File)
		Exit Function
		
ErrorHandler: 
		FileClose(File)
		Load = False
		RaiseError(9999, "INIFile:Load Method")
		
	End Function
	
	Public Function Save(Optional ByRef FileName As String = vbNullString) As Boolean
		On Error GoTo ErrorHandler
		
		' save the class to the specified INI file
		Dim oSection As Section
		Dim oField As Field
		Dim File As Integer
		Dim SectionLine, FieldLine, CommentLine As String
		Dim Field, Value As String
		
		SectionLine = ""
		Field = ""
		Value = ""
		If Not IsNothing(FileName) Then
			mvarFileName = FileName
		ElseIf mvarFileName = "" Then 
			GoTo ErrorHandler
		End If
		
		' The old file is removed first, so the output holds only the sections in memory, in the
		' order they were added.
		If FileExists(mvarFileName) Then
			Kill(mvarFileName)
		End If
		
		File = FreeFile
		FileOpen(File, mvarFileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
		
		For	Each oSection In Me.Sections
			' A Nothing comment counts as empty through the concatenation with an empty string,
			' and no semicolon is written for it.
			SectionLine = "[" & oSection.Title & "]"
			If (oSection.Comment & "") = "" Then
				CommentLine = ""
			Else
				CommentLine = "     ;" & oSection.Comment
			End If
			
			PrintLine(File, SectionLine & CommentLine)
			
			For	Each oField In oSection.Fields
				Field = oField.Title
				Value = oField.Value.ToString
				If (oField.Comment & "") = "" Then
					CommentLine = ""
				Else
					CommentLine = "     ;" & oField.Comment
				End If
				
				' A value holding a semicolon is written as it stands, and Load reads it back
				' split at that semicolon.
				PrintLine(File, Field & " = " & Value & CommentLine)
			Next oField
			PrintLine(File)
		Next oSection
		
		Save = True
		FileClose(File)
		Exit Function
		
ErrorHandler: 
		Save = False
		FileClose(File)
		RaiseError(9999, "INIFile:Save Method")
		
	End Function
	
	Private Sub ParseSection(ByRef Text As String, ByRef Section As String, ByRef Comment As String)
		
		' parse section data from the current line
		Dim T As String
		Dim I As Integer
		
		Section = ""
		Comment = ""
		
		T = Trim(Text)
		If Len(T) = 0 Then
			Exit Sub
		End If
		
		' Everything after the first semicolon becomes the comment, taken before tabs are
		' replaced; only the part before it is checked for brackets.
		If InStr(1, T, ";", CompareMethod.Text) > 0 Then
			Comment = Trim(Mid(T, InStr(1, T, ";", CompareMethod.Text) + 1))
			T = Trim(Left(T, InStr(1, T, ";", CompareMethod.Text) - 1))
		End If
		
		If InStr(1, T, vbTab, CompareMethod.Text) > 0 Then
			Dim strTemp As String = ""
			'convert tab characters to spaces
			For I = 1 To Len(T)
				If Mid(T, I, 1) = vbTab Then
					strTemp = strTemp & " "
				Else
					strTemp = strTemp & Mid(T, I, 1)
				End If
			Next I
			T = Trim(strTemp)
		End If
		
		' Only the outer brackets are stripped, so [ Main ] gives the name " Main " with its inner
		' spaces, and [] gives an empty name.
		If Left(T, 1) = "[" And Mid(T, Len(T)) = "]" Then
			'strip the brackets off the section name
			Section = Mid(T, 2, Len(T) - 2)
		End If
		
	End Sub
	
	Private Sub ParseField(ByRef Text As String, ByRef Field As String, ByRef Value As String, ByRef Comment As String)
		
		'parse field data from the current line
		Dim T As String
		Dim I As Integer
		
		Field = ""
		Value = ""
		Comment = ""
		
		T = Trim(Text)
		If Len(T) = 0 Then
			Exit Sub
		End If
		
		If InStr(1, T, ";", CompareMethod.Text) > 0 Then
			Comment = Trim(Mid(T, InStr(1, T, ";", CompareMethod.Text) + 1))
			T = Trim(Left(T, InStr(1, T, ";", CompareMethod.Text) - 1))
		End If
		
		If InStr(1, T, vbTab, CompareMethod.Text) > 0 Then
			'convert tab characters to spaces
			Dim strTemp As String = ""
			For I = 1 To Len(T)
				If Mid(T, I, 1) = vbTab Then
					strTemp = strTemp & " "
				Else
					strTemp = strTemp & Mid(T, I, 1)
				End If
			Next I
			T = Trim(strTemp)
		End If
		
		' Requiring = at position 2 or later rejects lines that start with =; the split is at the
		' first =, so a = b = c gives Field a and Value b = c.
		I = InStr(1, T, "=", CompareMethod.Text)
		If I > 1 Then
			Field = Trim(Left(T, I - 1))
			Value = Trim(Mid(T, I + 1))
		End If
		
	End Sub
	
	''' <summary>
	''' Uses the same comment stripping, tab handling and bracket test as ParseSection, so Load
	''' parses only lines that yield a section.
	''' </summary>
	Private Function IsSection(ByRef Text As String) As Boolean
		
		'return a boolean value stating whether the data on the current line is a section
		Dim T As String
		Dim I As Integer
		
		IsSection = False
		
		T = Trim(Text)
		If Len(T) = 0 Then
			Exit Function
		End If
		
		If InStr(1, T, ";", CompareMethod.Text) > 0 Then
			T = Trim(Left(T, InStr(1, T, ";", CompareMethod.Text) - 1))
		End If
		
		If InStr(1, T, vbTab, CompareMethod.Text) > 0 Then
			Dim strTemp As String = ""
			'convert tab characters to spaces
			For I = 1 To Len(T)
				If Mid(T, I, 1) = vbTab Then
					strTemp = strTemp & " "
				Else
					strTemp = strTemp & Mid(T, I, 1)
				End If
			Next I
			T = Trim(strTemp)
		End If
		
		If Left(T, 1) = "[" And Mid(T, Len(T)) = "]" Then
			IsSection = True
		End If
		
	End Function
	
	''' <summary>
	''' Uses the same test as ParseField: true only when text comes before the first = once any
	''' comment is removed, so ;x=1 is not a field.
	''' </summary>
	Private Function IsField(ByRef Text As String) As Boolean
		
		'return a boolean value stating whether the data on the current line is a field
		Dim T As String
		Dim I As Integer
		
		IsField = False
		
		T = Trim(Text)
		If Len(T) = 0 Then
			Exit Function
		End If
		
		If InStr(1, T, ";", CompareMethod.Text) > 0 Then
			T = Trim(Left(T, InStr(1, T, ";", CompareMethod.Text) - 1))
		End If
		
		If InStr(1, T, vbTab, CompareMethod.Text) > 0 Then
			Dim strTemp As String = ""
			'convert tab characters to spaces
			For I = 1 To Len(T)
				If Mid(T, I, 1) = vbTab Then
					strTemp = strTemp & " "
				Else
					strTemp = strTemp & Mid(T, I, 1)
				End If
			Next I
			T = Trim(strTemp)
		End If
		
		I = InStr(1, T, "=", CompareMethod.Text)
		If I > 1 Then
			IsField = True
		End If
		
	End Function
	
	Private Function FileExists(ByRef sSpec As String) As Boolean
		
		' determine whether the specified file exists
		On Error Resume Next
		
		' FileLen raises an error for a missing file; with Resume Next in force, the error number
		' alone decides the result.
		FileLen((sSpec))
		FileExists = (Err.Number = 0)
		
	End Function
	
	Private Sub Class_Initialize_Renamed()
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		mvarSections = Nothing
	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
