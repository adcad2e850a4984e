Option Strict Off
Option Explicit On
''' <summary>
''' An ordered list of Section objects backed by a VB Collection, so For Each in Save walks the
''' sections in the order they were added.
''' </summary>
Friend Class Sections
	Implements System.Collections.IEnumerable
	Private mCol As Collection
	
	Public Function Add(ByRef Title As String, ByRef Comment As String, Optional ByRef sKey As String = "") As Section
		
		'create a new object
		Dim objNewMember As Section
		
		objNewMember = New Section
		
		
		objNewMember.Title = Title
		objNewMember.Comment = Comment
		
		
		'set the properties passed into the method
		If Len(sKey) = 0 Then
			' An empty key adds the section without one. A key already present, compared without
			' regard to case, makes Collection.Add raise an error.
			mCol.Add(objNewMember)
		Else
			mCol.Add(objNewMember, sKey)
		End If
		
		'return the object created
		Add = objNewMember
		objNewMember = Nothing
		
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As Section
		Get
			' Accepts either a 1-based position or a string key, as Collection.Item does.
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get
			Count = mCol.Count()
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		' A value whose type name contains String is removed by key; any other value is converted
		' to Integer and removed by 1-based position.
		If vntIndexKey.GetType().ToString.Contains("String") Then
			mCol.Remove(vntIndexKey.ToString)
		Else
			Dim key As Integer = vntIndexKey
			mCol.Remove(key)
		End If
	End Sub
	
	
	Private Sub Class_Initialize_Renamed()
		mCol = New Collection
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	Private Sub Class_Terminate_Renamed()
		mCol = Nothing
	End Sub
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
End Class
