Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Shows the Windows folder-browse, open-file and save-file dialogs through the ANSI shell32 and
''' comdlg32 calls, and splits or checks file paths. The public Prompt functions fill an
''' MSA_OPENFILENAME with title, start folder, default name and extension. MSA_GetOpenFileName or
''' MSA_GetSaveFileName then copies it into the OPENFILENAME layout the API expects via MSAOF_to_OF,
''' shows the dialog, and on success copies the chosen path back via OF_to_MSAOF. The dialog
''' functions return an empty string when the user cancels, because the returned path is only filled
''' in after a successful call.
''' </summary>
Module FileUtilities

    ''' <summary>
    ''' Mirrors the shell32 BROWSEINFO layout field for field, so the field order must not change;
    ''' it is passed by reference to SHBrowseForFolder.
    ''' </summary>
    Private Structure BROWSEINFO
        Dim hOwner As Integer 'owner window handle
        Dim pidlRoot As Integer 'LPCITEMIDLIST - root item identifier
        Dim pszDisplayName As String 'receives selected folder name
        Dim lpszTitle As String 'string displayed to the user
        Dim ulFlags As Integer 'flags specifying type of folders to display
        Dim lpfn As Integer 'callback function pointer
        Dim lParam As Integer
        Dim iImage As Integer
    End Structure

    ''' <summary>
    ''' Caller-side form of the dialog settings and results; it never reaches the API itself but is
    ''' translated to and from OPENFILENAME.
    ''' </summary>
    Private Structure MSA_OPENFILENAME
        Dim strFilter As String
        Dim lngFilterIndex As Integer
        Dim strInitialDir As String
        Dim strInitialFile As String
        Dim strDialogTitle As String
        Dim strDefaultExtension As String
        Dim lngFlags As Integer
        Dim strFullPathReturned As String
        Dim strFileNameReturned As String
        Dim intFileOffset As Short
        Dim intFileExtension As Short
    End Structure

    ''' <summary>
    ''' Mirrors the comdlg32 OPENFILENAME layout, so the field order must match the API; pointer
    ''' members the code does not use are set to zero before each call.
    ''' </summary>
    Private Structure OPENFILENAME
        Dim lStructSize As Integer
        Dim hwndOwner As Integer
        Dim hInstance As Integer
        Dim lpstrFilter As String
        Dim lpstrCustomFilter As Integer
        Dim nMaxCustrFilter As Integer
        Dim nFilterIndex As Integer
        Dim lpstrFile As String
        Dim nMaxFile As Integer
        Dim lpstrFileTitle As String
        Dim nMaxFileTitle As Integer
        Dim lpstrInitialDir As String
        Dim lpstrTitle As String
        Dim Flags As Integer
        Dim nFileOffset As Short
        Dim nFileExtension As Short
        Dim lpstrDefExt As String
        Dim lCustrData As Integer
        Dim lpfnHook As Integer
        Dim lpTemplateName As Integer
    End Structure

    Private Const BIF_RETURNONLYFSDIRS As Short = 1
    Private Const OFN_ALLOWMULTISELECT As Short = &H200s
    Private Const OFN_CREATEPROMPT As Short = &H2000s
    Private Const OFN_EXPLORER As Integer = &H80000 ' new style dialogs
    Private Const OFN_EXTENSIONDIFFERENT As Short = &H400s
    Private Const OFN_FILEMUSTEXIST As Short = &H1000s
    Private Const OFN_HIDEREADONLY As Short = &H4s
    Private Const OFN_NOCHANGEDIR As Short = &H8s
    Private Const OFN_NODEREFERENCELINKS As Integer = &H100000
    Private Const OFN_NOLONGNAMES As Integer = &H40000
    Private Const OFN_NONETWORKBUTTON As Integer = &H20000
    Private Const OFN_NOREADONLYRETURN As Short = &H8000s
    Private Const OFN_NOTESTFILECREATE As Integer = &H10000
    Private Const OFN_NOVALIDATE As Short = &H100s
    Private Const OFN_OVERWRITEPROMPT As Short = &H2s
    Private Const OFN_PATHMUSTEXIST As Short = &H800s
    Private Const OFN_READONLY As Short = &H1s
    Private Const OFN_SHOWHELP As Short = &H10s
    Private Const ALLFILES As String = "All Files"

    ''' <summary>
    ''' Looks up a top-level window by its caption and returns 0 when none matches; BrowseFolder
    ''' uses the result as the dialog owner.
    ''' </summary>
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpclassname As String, ByVal lpCaption As String) As Integer
    Private Declare Function SHGetPathFromIDList Lib "shell32.dll" Alias "SHGetPathFromIDListA" (ByVal pIdl As Integer, ByVal pszPath As String) As Integer
    Private Declare Function SHBrowseForFolder Lib "shell32.dll" Alias "SHBrowseForFolderA" (ByRef lpBrowseInfo As BROWSEINFO) As Integer
    Private Declare Function GetOpenFileName Lib "comdlg32.dll" Alias "GetOpenFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Boolean
    Private Declare Function GetSaveFileName Lib "comdlg32.dll" Alias "GetSaveFileNameA" (ByRef pOpenfilename As OPENFILENAME) As Boolean

    Public Function BrowseFolder(ByRef strPrompt As String, ByRef strFormName As String) As String
        Dim udtBI As BROWSEINFO
        Dim PathIDList As Integer
        Dim szFolder As String
        Dim i As Integer
        Dim sReturn As String
        udtBI = New BROWSEINFO
        ' With no form name the owner handle stays 0, so the dialog opens without an owner window.
        If Not IsNothing(strFormName) Then
            i = FindWindow(vbNullString, strFormName)
        End If
        udtBI.hOwner = i
        udtBI.lpszTitle = strPrompt
        ' Limits the selection to file-system folders, so items with no disk path cannot be
        ' picked.
        udtBI.ulFlags = BIF_RETURNONLYFSDIRS
        ' Blocks until the user closes the dialog and returns an item identifier list, which is 0
        ' when the dialog is cancelled.
        PathIDList = SHBrowseForFolder(udtBI)
        ' The API writes the path into this preallocated 512-character buffer, because it cannot
        ' grow a .NET string.
        szFolder = Space(512)
        ' A cancelled dialog gives identifier 0, for which the path lookup fails, so the function
        ' returns an empty string.
        If SHGetPathFromIDList(PathIDList, szFolder) = 0 Then
            sReturn = ""
        Else
            ' Cuts the buffer at the first null: for a written path C:\Data followed by a null the
            ' text before it is C:\Data; a buffer without a null is kept whole.
            sReturn = Split(szFolder, vbNullChar)(0)
        End If
        ' The item identifier list is the shell's memory; freeing 0 after a cancel does nothing.
        System.Runtime.InteropServices.Marshal.FreeCoTaskMem(New IntPtr(PathIDList))
        Return sReturn
    End Function

    ''' <summary>
    ''' Returns the full path of an existing file the user picked, or an empty string on cancel; any
    ''' argument left out keeps the dialog default.
    ''' </summary>
    Public Function PromptForOpenFileName(Optional ByRef StartPath As Object = Nothing, Optional ByRef Ext As Object = Nothing, Optional ByRef Title As Object = Nothing) As String
        Dim msaof As MSA_OPENFILENAME

        msaof = New MSA_OPENFILENAME
        If IsNothing(Title) Then
            msaof.strDialogTitle = "Open File"
        Else
            msaof.strDialogTitle = CStr(Title)
        End If

        If Not IsNothing(StartPath) Then
            msaof.strInitialDir = CStr(StartPath)
        End If
        If Not IsNothing(Ext) Then
            msaof.strDefaultExtension = CStr(Ext)
        End If

        ' Makes the dialog refuse names of files that do not exist, so a returned path named an
        ' existing file when it was chosen.
        msaof.lngFlags = OFN_FILEMUSTEXIST
        MSA_GetOpenFileName(msaof)
        ' strFullPathReturned is set only when the dialog succeeds; after a cancel it is still
        ' Nothing, and Trim turns it into an empty string.
        Return Trim(msaof.strFullPathReturned)
    End Function

    ''' <summary>
    ''' Same flow as PromptForOpenFileName, but it also seeds the file name box with
    ''' DefaultFileName.
    ''' </summary>
    Public Function PromptForSaveFileName(Optional ByRef StartPath As Object = Nothing, Optional ByRef DefaultFileName As Object = Nothing, Optional ByRef Ext As Object = Nothing, Optional ByRef Title As Object = Nothing) As String
        Dim msaof As MSA_OPENFILENAME
        msaof = New MSA_OPENFILENAME
        If IsNothing(Title) Then
            msaof.strDialogTitle = "Save File"
        Else
            msaof.strDialogTitle = CStr(Title)
        End If
        If Not IsNothing(StartPath) Then
            msaof.strInitialDir = CStr(StartPath)
        End If
        If Not IsNothing(DefaultFileName) Then
            msaof.strInitialFile = CStr(DefaultFileName)
        End If
        If Not IsNothing(Ext) Then
            msaof.strDefaultExtension = CStr(Ext)
        End If
        ' Asks the user before an existing file is overwritten; MSA_GetSaveFileName adds the
        ' hide-read-only flag on top of this.
        msaof.lngFlags = OFN_OVERWRITEPROMPT
        MSA_GetSaveFileName(msaof)
        Return Trim(msaof.strFullPathReturned)
    End Function

    Private Function MSA_CreateFilterString(ByVal ParamArray varFilt() As Object) As String
        'to make filter strings easier to create, I wrote this function. Pass in strings
        'to create the filter string with. e.g.
        'in the form of "Access Databases (*.mdb)","*.mdb","Text Files (*.txt)","*.txt"...
        'this way each odd element is text to display in the files of type dropdown, and
        'each even element is the filter string to use (multiple filters can be specified
        'by separating with a semicolon. e.g. (*.doc;*.cap;*.rtf).
        'this function will add a "*.*" filter for the last element if passed an odd number
        'of elements
        Dim intFilt As Short
        Dim I As Short
        MSA_CreateFilterString = ""
        ' UBound is -1 when no arguments are passed, which takes the empty-string branch; the one
        ' shown call passes only All Files and gets All Files, null, *.*, null, null.
        intFilt = UBound(varFilt)
        If intFilt <> -1 Then
            For I = 0 To intFilt
                MSA_CreateFilterString = MSA_CreateFilterString & varFilt(I) & Chr(0)
            Next I
            If intFilt Mod 2 = 0 Then
                'odd number of elements passed in, so give the last one the *.* filter
                MSA_CreateFilterString = MSA_CreateFilterString & "*.*" & Chr(0)
            End If
            'the last element needs 2 null terminators
            MSA_CreateFilterString = MSA_CreateFilterString & Chr(0)
        Else
            MSA_CreateFilterString = ""
        End If
    End Function

    Private Function MSA_ConvertFilterString(ByRef strFilterIn As String) As String
        'this function will convert a filter string with user friendly pipe symbols to
        'the null delimited filter that is required by the common dialog file functions
        Dim intOutstrPtr As Short
        Dim intFoundPtr As Short
        Dim intInPtr As Short
        Dim intParamCount As Short

        MSA_ConvertFilterString = ""
        intParamCount = 0
        intFoundPtr = 1
        intInPtr = 1
        Do
            intFoundPtr = InStr(intInPtr, strFilterIn, "|")
            If intFoundPtr > intInPtr Then
                MSA_ConvertFilterString = MSA_ConvertFilterString & Mid(strFilterIn, intInPtr, intFoundPtr - intInPtr) & Chr(0)
                intParamCount = intParamCount + 1
                intInPtr = intFoundPtr + 1
            ElseIf intFoundPtr = intInPtr Then
                intInPtr = intFoundPtr + 1
            End If
        Loop While intFoundPtr <> 0
        intOutstrPtr = Len(strFilterIn)
        If intOutstrPtr >= intInPtr Then
            MSA_ConvertFilterString = MSA_ConvertFilterString & Mid(strFilterIn, intInPtr, intOutstrPtr - intInPtr + 1) & Chr(0)
            intParamCount = intParamCount + 1
        End If
        If intParamCount Mod 2 = 1 Then
            MSA_ConvertFilterString = MSA_ConvertFilterString & "*.*" & Chr(0)
        End If
        If MSA_ConvertFilterString <> "" Then
            MSA_ConvertFilterString = MSA_ConvertFilterString & Chr(0)
        End If
    End Function

    ''' <summary>
    ''' Returns the API result as a Short, nonzero when a file was chosen and 0 on cancel or
    ''' failure.
    ''' </summary>
    Private Function MSA_GetSaveFileName(ByRef msaof As MSA_OPENFILENAME) As Short
        Dim [of] As OPENFILENAME

        Dim intRetVal As Short
        [of] = New OPENFILENAME
        Call MSAOF_to_OF(msaof, [of])
        ' Hides the read-only check box on the save dialog only; the open dialog keeps it.
        [of].Flags = [of].Flags Or OFN_HIDEREADONLY
        intRetVal = GetSaveFileName([of])
        ' Results are copied back only on success, so after a cancel the caller's msaof is
        ' unchanged.
        If intRetVal <> 0 Then Call OF_to_MSAOF([of], msaof)
        MSA_GetSaveFileName = intRetVal
    End Function

    Private Function MSA_SimpleGetSaveFileName() As String
        Dim intRetVal As Short
        Dim msaof As MSA_OPENFILENAME
        msaof = New MSA_OPENFILENAME
        MSA_SimpleGetSaveFileName = ""
        intRetVal = MSA_GetSaveFileName(msaof)
        If intRetVal <> 0 Then MSA_SimpleGetSaveFileName = msaof.strFullPathReturned
    End Function

    ''' <summary>
    ''' Open counterpart of MSA_GetSaveFileName, with the same return value and the same copy-back
    ''' only on success.
    ''' </summary>
    Private Function MSA_GetOpenFileName(ByRef msaof As MSA_OPENFILENAME) As Short
        Dim [of] As OPENFILENAME
        Dim intRetVal As Short
        [of] = New OPENFILENAME
        Call MSAOF_to_OF(msaof, [of])
        intRetVal = GetOpenFileName([of])
        If intRetVal <> 0 Then Call OF_to_MSAOF([of], msaof)
        MSA_GetOpenFileName = intRetVal
    End Function

    Private Function MSA_SimpleGetOpenFileName() As String
        Dim intRetVal As Short
        Dim msaof As MSA_OPENFILENAME
        msaof = New MSA_OPENFILENAME
        MSA_SimpleGetOpenFileName = ""
        intRetVal = MSA_GetOpenFileName(msaof)
        If intRetVal <> 0 Then MSA_SimpleGetOpenFileName = msaof.strFullPathReturned
    End Function

    Private Sub OF_to_MSAOF(ByRef [of] As OPENFILENAME, ByRef msaof As MSA_OPENFILENAME)

        ' The API writes a null-terminated path into the null-padded buffer; keeping the text
        ' before the first null drops the padding, and a path that comes back without one is kept
        ' whole.
        msaof.strFullPathReturned = Split([of].lpstrFile, vbNullChar)(0)
        msaof.strFileNameReturned = [of].lpstrFileTitle
        ' Both are offsets into the full path, marking where the file name and its extension
        ' begin.
        msaof.intFileOffset = [of].nFileOffset
        msaof.intFileExtension = [of].nFileExtension

    End Sub

    Private Sub MSAOF_to_OF(ByRef msaof As MSA_OPENFILENAME, ByRef [of] As OPENFILENAME)
        Dim strFilt As New VB6.FixedLengthString(512)
        ' The dialog opens without an owner window.
        [of].hwndOwner = 0
        [of].hInstance = 0
        [of].lpstrCustomFilter = 0
        [of].nMaxCustrFilter = 0
        [of].lpfnHook = 0
        [of].lpTemplateName = 0
        [of].lCustrData = 0
        ' An empty filter is replaced by a single All Files entry that matches *.*, so the file
        ' type list is never empty.
        If msaof.strFilter = "" Then
            [of].lpstrFilter = MSA_CreateFilterString(ALLFILES)
        Else
            [of].lpstrFilter = msaof.strFilter
        End If

        [of].nFilterIndex = msaof.lngFilterIndex
        ' The file buffer starts with the default name and is padded with nulls to 512 characters;
        ' the API reads the initial name from it and writes the chosen path back into it.
        [of].lpstrFile = msaof.strInitialFile & StrDup(512 - Len(msaof.strInitialFile), Chr(0))
        ' One character of the 512 is held back for the terminating null.
        [of].nMaxFile = 512 - 1
        [of].lpstrFileTitle = StrDup(512, Chr(0))
        [of].nMaxFileTitle = 512 - 1
        [of].lpstrTitle = msaof.strDialogTitle
        [of].lpstrInitialDir = msaof.strInitialDir
        [of].lpstrDefExt = msaof.strDefaultExtension
        [of].Flags = msaof.lngFlags
        ' The API reads this size to recognise which structure layout it was given, so it is
        ' filled in before the call.
        [of].lStructSize = Len([of])

    End Sub

    ''' <summary>
    ''' Returns the folder part before the last backslash (or slash, the separator of paths from
    ''' Mono's file dialogs), without it: for C:\a\b.txt the loop stops at 5 and Left keeps C:\a.
    ''' </summary>
    Public Function StripFileName(ByVal strFileName As String) As String

        On Error Resume Next
        Dim i As Short

        For i = Len(strFileName) To 1 Step -1
            If Mid(strFileName, i, 1) = "\" Or Mid(strFileName, i, 1) = "/" Then Exit For
        Next i

        StripFileName = Left(strFileName, i - 1)

    End Function

    ''' <summary>
    ''' Returns the text after the last backslash or slash: for C:\a\b.txt the loop stops at 5 and
    ''' Mid from 6 gives b.txt. With neither the loop ends at 0 and the whole string comes back.
    ''' </summary>
    Public Function GetFileName(ByVal strFileName As String) As String

        On Error Resume Next
        Dim i As Short

        For i = Len(strFileName) To 1 Step -1
            If Mid(strFileName, i, 1) = "\" Or Mid(strFileName, i, 1) = "/" Then Exit For
        Next i

        GetFileName = Mid(strFileName, i + 1)

    End Function

    ''' <summary>
    ''' FileLen raises an error when the path cannot be found, and On Error Resume Next turns that
    ''' into a nonzero Err.Number, so the result is True only when the size could be read.
    ''' </summary>
    Public Function FileExists(ByVal sSpec As String) As Boolean

        On Error Resume Next
        Dim lLen As Integer

        lLen = FileLen(sSpec)

        FileExists = (Err.Number = 0)

    End Function
End Module
