Option Strict Off
Option Explicit On
''' <summary>
''' Lists the files and subfolders of one folder into two collections by walking the Visual Basic
''' Dir enumeration, and tests a folder for subfolders without storing anything. FillFiles and
''' FillFolders each rebuild their own collection on every call and save a given folder in RootDir,
''' so a later call with no folder reuses it; HasSubDir reads RootDir but never changes it. The
''' count and name properties only read what the last fill left behind, so the matching fill must
''' run first. Each loop takes its first name from Dir with a pattern and every later name from Dir
''' with no arguments.
''' </summary>
Friend Class clsDir
	
	
	'/* Information which we are looking for is
	'stored in this variable */
	Public RootDir As String
	''' <summary>
	''' Rebuilt by FillFolders on each call; items are bare folder names, indexed from 1.
	''' </summary>
	Public DirList As Collection 'Collection of directory names
	''' <summary>
	''' Rebuilt by FillFiles on each call; items are bare file names, indexed from 1.
	''' </summary>
	Public FileList As Collection 'Collection of file names
	
	'/**************************************
	'' FUNCTION: FillFiles
	'' PURPOSE: Function collects the files with the extention
	''          of sFilter and adds to the collection FileList
	'/* NOTE: Dir(...) is called twice each time we are filling the
	'collection. First time when we initialize the Dir string and second time
	'when we request the next filename in our dirs. We must do this twice because
	'if we call Dir() for directory and file listing in the same loop the function
	'entry in list gets corupted (frnkly I don't know why this is happening). Maybe
	'this is just a wild speculation but if you check it out   :-)      you will
	'see that it is the only way to go) */
	
	Public Sub FillFiles(Optional ByRef vDirectory As String = vbNullString, Optional ByRef sFilter As String = "*.*")
		Dim szDir As String
		
		'//set error handling to bypass error messages
		On Error GoTo Err_OnError
		' Initialize the collection to blank each
		' time the function is called
		FileList = New Collection
		
		'//check input data for any parameters needed
		If IsNothing(vDirectory) Or vDirectory & "" = "" Then
			' FileList has already been replaced, so returning here leaves it empty rather than
			' holding the previous result.
			If RootDir = "" Then Exit Sub 'no dir specified or saved - get out
		Else
			'Else we have a directory to work with
			RootDir = vDirectory
		End If
		
		'//Initialize the filename
		'//first pass gives us the directory
		szDir = RootDir
		Dim filename As String
		' With the Normal attribute Dir leaves directories out of the listing; the filter is
		' joined after a backslash, so the defaults give a pattern such as C:\Site\*.*.
		filename = Dir(szDir & "\" & sFilter, Microsoft.VisualBasic.FileAttribute.Normal)
		' Dir returns an empty string once the listing is used up, which ends the loop.
		Do While filename <> ""
			'//make sure we do not see an error
			'// if we get access denied for example
			'//g to next item
			On Error Resume Next
			'//check for a directory
			If (GetAttr(szDir & "\" & filename) And Microsoft.VisualBasic.FileAttribute.Directory) <> Microsoft.VisualBasic.FileAttribute.Directory Then
				'// if no error add it
				If Err.Number = 5 Then
					Err.Clear()
				End If
				If filename <> "." And filename <> ".." Then
					FileList.Add(filename)
				End If
			End If
			'//second pass gives us the next filename in the directory
			filename = Dir
		Loop 
		
Exit_FillFiles: 
		Exit Sub
		
' An error raised before the loop sets Resume Next lands here and ends the sub, leaving the
' collection empty.
Err_OnError: 
		Resume Exit_FillFiles
		
	End Sub
	
	'/**************************************
	'' FUNCTION: FillFolders
	'' PURPOSE: Function collects all subfolders names in the vDirectory
	''          and stores these names in the DirList collection.
	''
	'/* NOTE: Same as with the function "FillFiles", we call Dir(...)
	'twice here too! */
	
	Public Sub FillFolders(Optional ByRef vDirectory As String = vbNullString, Optional ByRef sFilter As String = "*.*")
		
		Dim szDir As String
		
		'//set error handling to bypass error messages
		On Error GoTo Err_OnError
		
		'// Initialize the collection to blank each
		'// time the function is called
		DirList = New Collection
		
		'//check input data for any parameters needed
		If IsNothing(vDirectory) Or vDirectory & "" = "" Then
			If RootDir = "" Then Exit Sub 'no dir specified or saved - get out
		Else
			'Else we have a directory to work with
			RootDir = vDirectory
		End If
		
		'// Initialize the filename
		'// first pass gives us the directory
		szDir = RootDir
		Dim filename As String
		' The Directory attribute makes Dir return subfolders as well as plain files, so each name
		' still needs the GetAttr test below.
		filename = Dir(szDir & "\" & sFilter, Microsoft.VisualBasic.FileAttribute.Directory)
		
		' Dir with no arguments carries on the search started above; a call to Dir with a path
		' inside this loop would restart it.
		Do While filename <> ""
			'// make sure we do not see an error
			'// if we get access denied for example
			'// go to next item
			On Error Resume Next
			'// check for a directory
			If filename <> "." And filename <> ".." Then
				' The bitwise And keeps only the directory bit: a folder named images has that bit
				' set and is added, while a file such as index.htm fails the test and is passed
				' over.
				If (GetAttr(szDir & "\" & filename) And Microsoft.VisualBasic.FileAttribute.Directory) = Microsoft.VisualBasic.FileAttribute.Directory Then
					'// if no error add it
					If Err.Number = 5 Then
						Err.Clear()
					End If
					
					' Only the bare name is stored; the parent path stays in RootDir.
					DirList.Add(filename)
				End If
			End If
			'// second pass gives us the next filename in the directory
			filename = Dir
		Loop 
		
Exit_FillFolders: 
		Exit Sub
Err_OnError: 
		Resume Exit_FillFolders
	End Sub
	
	'/**************************************
	'' PROPERTY: HasSubDir
	'' PURPOSE: Returns TRUE if there is a subdirectory
	''          under vDirectory.
	Public ReadOnly Property HasSubDir(Optional ByVal vDirectory As String = vbNullString) As Boolean
		Get
			Dim szDir, filename As String
			'// set error handling to bypass error messages
			On Error GoTo Err_OnError
			
			'// check for input params like directory name
			If IsNothing(vDirectory) Or vDirectory & "" = "" Then
				' With no folder given and none saved, the property returns the Boolean default of
				' False.
				If RootDir = "" Then Exit Property
				szDir = RootDir
			Else
				' A folder passed here is used for this call only and is not saved to RootDir.
				szDir = vDirectory
			End If
			filename = Dir(szDir & "\*.*", Microsoft.VisualBasic.FileAttribute.Directory)
			
			' Once Resume Next is set on the first pass, later errors no longer reach Err_OnError
			' and the loop keeps going.
			Do While filename <> ""
				'// make sure we do not see an error
				'// if we get access denied for example
				'// go to next item
				On Error Resume Next
				'// on non-parent dir check for a directory
				If filename <> "." And filename <> ".." Then
					If (GetAttr(szDir & "\" & filename) And Microsoft.VisualBasic.FileAttribute.Directory) = Microsoft.VisualBasic.FileAttribute.Directory Then
						'// if no error add it, if error - ignore that has happened
						If Err.Number = 5 Then
							Err.Clear()
						End If
						' The first real subfolder settles the answer, so the scan stops here; a
						' folder holding only . and .. ends the loop with False.
						HasSubDir = True
						Exit Do
					End If
				End If
				' // second pass gives us the next filename in the directory
				filename = Dir
			Loop 
			
Exit_HasSubDir: 
			Exit Property
Err_OnError: 
			HasSubDir = False 'Failed
			Resume Exit_HasSubDir
			
		End Get
	End Property
	
	'/**************************************
	'' FUNCTION: GetDirCount
	'' PURPOSE: Returns the number of collected folders in our DirList
	Public ReadOnly Property GetDirCount() As Integer
		Get
			' DirList is only created by FillFolders, so that call must come before this count is
			' read.
			GetDirCount = DirList.Count
		End Get
	End Property
	
	'/**************************************
	'' FUNCTION: GetFileCount
	'' PURPOSE: Returns the number of collected files in our FileList
	Public ReadOnly Property GetFileCount() As Integer
		Get
			GetFileCount = FileList.Count
		End Get
	End Property
	
	'/**************************************
	'' FUNCTION: DirName
	'' PURPOSE: Returns the name of directory index#lngItem
	''          from DirList collection, if this exists
	Public ReadOnly Property DirName(ByVal lngItem As Integer) As String
		Get
			' Collection items count from 1, so DirName(1) is the first name and valid indexes run
			' up to GetDirCount.
			DirName = DirList.Item(lngItem).ToString
		End Get
	End Property
	
	'/**************************************
	'' FUNCTION: NameOfFile
	'' PURPOSE: Returns the name of file index#lngItem from FileList
	''          if this exists
	Public ReadOnly Property NameOfFile(ByVal lngItem As Integer) As String
		Get
			' Indexes run from 1 to GetFileCount, and FillFiles must have run so that FileList
			' exists.
			NameOfFile = FileList.Item(lngItem).ToString
		End Get
	End Property
End Class
