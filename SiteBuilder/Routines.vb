Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Starts the application and holds shared helpers used by the main form. Main shows the splash,
''' builds frmMain, publishes its drawing control through quadaTra, opens a file passed on the
''' command line and then runs the message loop, so quadaTra is set before any form code reads it.
''' The open dialog works with CCRPFileDialogFileBrowse, which loads matching files into the preview
''' control on frmFileDialogExtras, and msDefExt decides which files get a preview. ShellAndWait
''' launches a command line through Kernel32 and blocks until that process ends.
''' </summary>
Module Routines
    
    ''' <summary>
    ''' Shared reference to the main form's drawing control, assigned in Main right after frmMain is
    ''' built; it is Nothing until then.
    ''' </summary>
    Public quadaTra As AxBellaRo.AxQuadaTra
    
    Public fMainForm As frmMain
    ''' <summary>
    ''' Compared with the last three characters of a file name after lowercasing, so only a
    ''' three-letter lowercase extension without the dot produces a preview.
    ''' </summary>
    Public msDefExt As String
    
    Public msDefTplExt As String
    
    Public msFileFilter As String
    
    ''' <summary>
    ''' Tells CreateProcess to honour wShowWindow in STARTUPINFO.
    ''' </summary>
    Private Const STARTF_USESHOWWINDOW As Integer = &H1
    
    Private Const NORMAL_PRIORITY_CLASS As Integer = &H20
    
    ''' <summary>
    ''' Widened to a 32-bit -1, which WaitForSingleObject treats as a wait with no timeout.
    ''' </summary>
    Private Const INFINITE As Short = -1

    ''' <summary>
    ''' Filled in by CreateProcessA; ShellAndWait reads hProcess to wait on the child.
    ''' </summary>
    Private Structure PROCESS_INFORMATION
        Dim hProcess As Integer
        Dim hThread As Integer
        Dim dwProcessID As Integer
        Dim dwThreadID As Integer
    End Structure

    Private Structure STARTUPINFO
        Dim cb As Integer
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Integer
        Dim dwY As Integer
        Dim dwXSize As Integer
        Dim dwYSize As Integer
        Dim dwXCountChars As Integer
        Dim dwYCountChars As Integer
        Dim dwFillAttribute As Integer
        Dim dwFlags As Integer
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As Integer
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure
    
    Private Declare Function WaitForSingleObject Lib "Kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    
    Private Declare Function CreateProcessA Lib "Kernel32" (ByVal lpApplicationName As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    
    Private Declare Function CloseHandle Lib "Kernel32" (ByVal hObject As Integer) As Integer

    Private Declare Sub Sleep Lib "Kernel32" (ByVal dwMilliseconds As Integer)
    
    <STAThread()> _
    Public Sub Main()
        Dim srString As String
        Dim sArray() As String

        frmSplash.DefInstance.Show()
        ' Refresh and DoEvents paint the splash at once, because the message loop has not started yet.
        frmSplash.DefInstance.Refresh()
        Application.DoEvents()

        fMainForm = New frmMain

        quadaTra = fMainForm.quadaTra0
        PanPercent = 0.9
        SlidePan = True
        ZoomMultiplier = 2.0
        ' Blocks this thread for two seconds so the splash stays visible.
        Sleep(2000)
        frmSplash.DefInstance.Close()
        

        ' With a quote present, the first quoted argument is used: for "C:\my plan" "x" the split
        ' on quote-space-quote leaves "C:\my plan with its leading quote, which PurgeCharacter
        ' then strips.
        If InStr(1, Command(), Chr(34)) > 0 Then 'If registered, find out whether it was just asked to open a file
            sArray = Split(Command(), Chr(34) & " " & Chr(34))
            srString = PurgeCharacter(sArray(0), Chr(34))
        Else
            ' Without quotes the whole command line is treated as one path, spaces included.
            srString = Command()
        End If
        ' Showing the form runs frmMain_Load first (settings, password, templates), so a file
        ' named on the command line then opens in the ready window and keeps its title and MRU.
        fMainForm.Show()
        If Len(srString) > 0 Then 'If it was, see if the file exists
            ' Errors from checking or loading the file are ignored, so a bad argument still lets
            ' the main form open.
            On Error Resume Next
            If FileExists(srString) Then
                fMainForm.LoadFile(srString)
            End If
        End If
        On Error GoTo 0
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()
        System.Windows.Forms.Application.Run(fMainForm)

    End Sub
    
    Public Function CreateDefaultINI(Optional ByRef FileName As Object = Nothing) As Boolean
        Dim INI As INIFile
        Dim Sect As Section
        Dim FieldIndex As Integer
        Dim strFieldName As String
        INI = New INIFile

        ' The default is the executable's folder and name with .ini, so app.exe gets app.ini
        ' beside it.
        If IsNothing(FileName) Then FileName = VB6.GetPath & "\" & VB6.GetEXEName & ".ini"
        INI.Filename = FileName

        If FileExists(FileName) Then
        End If

        Sect = INI.Sections.Add("", "", "")

        'fields:
        For FieldIndex = 1 To 6
            strFieldName = Choose(FieldIndex, "", "", "", "", "", "")
            ' Adds six fields named Value1 to Value6, each given its own index as the second
            ' argument.
            Sect.Fields.Add("Value" & FieldIndex, FieldIndex, "", "")
        Next FieldIndex

        ' The function's result is whatever INI.Save returns.
        CreateDefaultINI = INI.Save(Nothing)

        Sect = Nothing
        INI = Nothing

    End Function
    
    Public Function PromptForOpenWithPreview(ByRef frmOwner As System.Windows.Forms.Form, ByRef cfdDialogControl As System.Windows.Forms.OpenFileDialog, Optional ByRef strDefPath As String = "", Optional ByRef strDefExt As String = "*", Optional ByRef strFilter As String = "All Files (*.*)|*.*") As String
        Dim strFN As String
        Dim lLeftOffset As Integer
        Dim lTopOffset As Integer
        Dim lFormWidth As Integer
        Dim lFormHeight As Integer

        strFN = ""

        lLeftOffset = 420
        lTopOffset = 30

        With frmFileDialogExtras.DefInstance.fraPreview
            lFormWidth = .Width
            lFormHeight = .Height
        End With

        With cfdDialogControl
            .InitialDirectory = strDefPath
            .DefaultExt = strDefExt
            .Filter = strFilter
            'Sets the file type most likely to be selected
            .FilterIndex = 0
        End With

        If cfdDialogControl.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            strFN = cfdDialogControl.FileName
            ' Cancel leaves the empty string; otherwise any text from the first null character on
            ' is dropped.
            If InStr(1, strFN, vbNullChar) > 0 Then strFN = Left(strFN, InStr(1, strFN, vbNullChar) - 1)
        End If
        ' The extras form is closed whether or not a file was chosen.
        frmFileDialogExtras.DefInstance.Close()

        PromptForOpenWithPreview = strFN

    End Function
    
    Public Function PromptForSave(ByRef frmOwner As System.Windows.Forms.Form, ByRef cfdDialogControl As System.Windows.Forms.SaveFileDialog, Optional ByRef strDefPath As String = "", Optional ByRef strDefExt As String = "*", Optional ByRef strFilter As String = "All Files (*.*)|*.*") As String
        Dim strFN As String

        strFN = ""

        With cfdDialogControl
            .InitialDirectory = strDefPath
            .DefaultExt = strDefExt
            .Filter = strFilter
            'Sets the file type most likely to be selected
            .FilterIndex = 0
        End With
        ' Returns the empty string on Cancel, so callers test for that rather than a flag.
        If cfdDialogControl.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            strFN = cfdDialogControl.FileName
            If InStr(1, strFN, vbNullChar) > 0 Then strFN = Left(strFN, InStr(1, strFN, vbNullChar) - 1)
        End If

        PromptForSave = strFN

    End Function
    
    Public Sub CCRPFileDialogFileBrowse(ByVal strFileName As String)
        ' Any error while clearing or loading is skipped, so a file the preview control cannot
        ' read simply leaves the preview blank.
        On Error Resume Next
        'Display in the preview window
        frmFileDialogExtras.DefInstance.quadaTraPreview.Clear()

        ' Clearing first means files with any other extension show an empty preview.
        Select Case LCase(Right(strFileName, 3))
            Case msDefExt
                frmFileDialogExtras.DefInstance.quadaTraPreview.Load(strFileName)
            Case Else
                'Do nothing
        End Select
    End Sub
    
    Public Sub ShellAndWait(ByRef Pathname As String, Optional ByRef WindowStyle As AppWinStyle = AppWinStyle.Hide)
        Dim proc As PROCESS_INFORMATION
        Dim start As STARTUPINFO
        Dim Ret As Integer

        ' Initialize the STARTUPINFO structure:
        start.cb = Len(start)

        ' Start the shelled application:
        If Not IsNothing(WindowStyle) Then
            start.dwFlags = STARTF_USESHOWWINDOW
            start.wShowWindow = WindowStyle
        End If
        ' With no application name, CreateProcessA takes the program from the first token of
        ' Pathname; handles are inherited and the child runs at normal priority. A program that
        ' cannot be started leaves nothing to wait for.
        Ret = CreateProcessA(0, Pathname, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, start, proc)
        If Ret = 0 Then Exit Sub

        ' Wait for the shelled application to finish:
        Ret = WaitForSingleObject(proc.hProcess, INFINITE)
        ' Closes the process and thread handles once the child has ended; the caller stays blocked
        ' until then, so calling this from the UI thread freezes the window.
        Ret = CloseHandle(proc.hProcess)
        Ret = CloseHandle(proc.hThread)
    End Sub
End Module
