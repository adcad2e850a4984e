Option Strict Off
Option Explicit On
''' <summary>
''' An ordered list of Field objects for one section, backed by a VB Collection, so Save writes the
''' fields in the order they were added.
''' </summary>
Friend Class Fields
    Implements System.Collections.IEnumerable
    Private mCol As Collection


    Public Function Add(ByRef Title As String, ByRef Value As Object, Optional ByRef Comment As String = "", Optional ByRef sKey As String = "") As Field

        'create a new object
        Dim objNewMember As Field

        objNewMember = New Field


        objNewMember.Title = Title
        objNewMember.Value = Value
        objNewMember.Comment = Comment


        'set the properties passed into the method
        If Len(sKey) = 0 Then
            ' Load keys each field by its title so that Item(name) can find it. A field added
            ' without a key can be reached only by position or enumeration, and a repeated key
            ' raises an error.
            mCol.Add(objNewMember)
        Else
            mCol.Add(objNewMember, sKey)
        End If

        'return the object created
        Add = objNewMember
        objNewMember = Nothing

    End Function


    ''' <summary>
    ''' Collection.Item raises an error when the key or position is not present.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As Field
        Get
            Item = mCol.Item(vntIndexKey)
        End Get
    End Property


    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function


    Public Sub Remove(ByRef vntIndexKey As Object)

        ' The index or key goes to Collection.Remove unchanged: a number removes by 1-based
        ' position, and a string removes by key.
        mCol.Remove(vntIndexKey)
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
