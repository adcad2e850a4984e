''' <summary>
''' Starts the application and holds shared helpers. Main allows one running copy, checks the
''' registry for a stored key and, if none is found, requires administrator rights and activation.
''' It then applies the /c and /debug options, builds the main form, takes its drawing control into
''' QuadaTra and runs the message loop. The other routines pack unit numbers and codes, change bits
''' in flags, and read the screen colour depth.
''' </summary>
Module Routines
    ''' <summary>
    ''' Set by Main from the main form's layout control before the message loop starts.
    ''' </summary>
    Public QuadaTra As AxBellaRo.AxQuadaTra
    ''' <summary>
    ''' Shared id-to-name tables; Main leaves them Nothing.
    ''' </summary>
    Public g_SgAreas As SgAreas
    Public g_SgCards As SgCards
    Public g_SgUnits As SgUnits
    Public g_SgUsers As SgUsers

    Public frmMainForm As frmFalconDisplay = Nothing
    Public frmConfigForm As frmFalconConfig = Nothing

    ''' <summary>
    ''' The Win32 imports take handles as Int32; GetDC(0) returns the whole-screen device context
    ''' that ColorDepth reads.
    ''' </summary>
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Int32, ByVal nIndex As Int32) As Int32
    Private Declare Function GetDC Lib "user32" (ByVal hWnd As Int32) As Int32
    Private Declare Function ReleaseDC Lib "user32" (ByVal hWnd As Int32, ByVal hdc As Int32) As Int32
    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Int32)

    ''' <summary>
    ''' GetDeviceCaps indexes for colour planes and bits per pixel.
    ''' </summary>
    Private Const PLANES As Integer = 14, BITSPIXEL As Integer = 12

    <STAThread()>
    Public Sub Main()
        ' GetProcessesByName includes this process, so an upper bound above 0 means another
        ' process has the same name, and this copy ends.
        If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then
            MsgBox("Another instance of " & Reflection.Assembly.GetExecutingAssembly.GetName.Name & " is already running.", vbInformation, Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            End
        End If

        frmSplash.DefInstance.Show()
        frmSplash.DefInstance.Refresh()

        ' The key is opened read-only, and the software counts as licensed only when the key
        ' exists, has values and holds a "Key" value.
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Integrated Solutions\Site Graphics", False)

        Dim bRegPresent As Boolean = False

        If Not key Is Nothing Then
            If key.ValueCount > 0 Then
                If Not key.GetValue("Key") Is Nothing Then
                    bRegPresent = True
                End If
            End If
        End If

        If Not bRegPresent Then
            Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent)
            ' Activation stops here without administrator rights, closing the splash and returning
            ' before any form is created.
            If Not principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                MsgBox("Site Graphics must be run with administrator rights once to perform licensing of the software.", MsgBoxStyle.OkOnly, Reflection.Assembly.GetExecutingAssembly.GetName.Name)
                frmSplash.DefInstance.Close()
                Exit Sub
            End If
            Dim sPhoneNumber As String = GetPhoneNumber()
            If Not frmSplash.DefInstance.SaltLic.GenerateLicense("Site Graphics", "Site Graphics", "Provide PELDELIN Access Controls with the serialization code below to get a valid activation code. " & sPhoneNumber) Then
                MsgBox("Invalid code." & vbCrLf & vbCrLf & Reflection.Assembly.GetExecutingAssembly.GetName.Name & " will be shut down.", MsgBoxStyle.OkOnly, Reflection.Assembly.GetExecutingAssembly.GetName.Name)
                frmSplash.DefInstance.Close()
                Exit Sub
            End If
        End If

        ' Arguments are trimmed and lower-cased and options are found by substring search, so any
        ' argument that contains "/c" opens the configuration dialog.
        Dim strArgs As String = LCase(Trim(Command()))

        If InStr(1, strArgs, "/c", CompareMethod.Text) > 0 Then
            frmConfigForm = New frmFalconConfig
            ' The dialog is modal, so configuration finishes before the main form is constructed.
            frmConfigForm.ShowDialog()
        End If


        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        frmMainForm = New frmFalconDisplay
        ' Taken once the form is constructed and before the message loop starts.
        QuadaTra = frmMainForm.fpcLayout.GetQuadaTra

        If InStr(1, strArgs, "/debug", CompareMethod.Text) > 0 Then
            frmMainForm.fpcLayout.DebugMode = True
            frmMainForm.DebugMode = True
            frmMainForm.Text = frmMainForm.Text & " (Debug)"
        Else
            frmMainForm.fpcLayout.DebugMode = False
        End If

        ' Holds the splash on screen for two seconds before it closes.
        Sleep(2000)

        frmSplash.DefInstance.Close()

        Application.EnableVisualStyles()
        Application.DoEvents()
        Application.Run(frmMainForm)
        ' Run blocks until the main form closes, so the cursor is restored only at shutdown.
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Drops zero digits before the first non-zero digit and keeps letters, but always keeps the
    ''' last digit. flagpos marks the last digit, and everything from x onward is appended
    ''' unchanged. Example: "A0B05" keeps A, drops 0, keeps B, drops 0, reaches x=5 and appends "5",
    ''' giving "AB5"; "A105" stops at "1" and stays "A105". With no digit, flagpos is 0, x stays 1
    ''' and the whole trimmed string is returned.
    ''' </summary>
    Public Function PackUnitNumber(ByVal Unit As String) As String
        Dim x As Short, flagpos As Short
        Dim t_Unt As String = ""

        Unit = Trim(Unit)

        For x = Len(Unit) To 1 Step -1
            If IsNumeric(Mid(Unit, x, 1)) Then
                flagpos = x
                Exit For
            End If
        Next x

        For x = 1 To flagpos - 1
            If IsNumeric(Mid(Unit, x, 1)) Then
                If Val(Mid(Unit, x, 1)) > 0 Then
                    Exit For
                End If
            Else
                t_Unt = t_Unt & Mid(Unit, x, 1)
            End If
        Next x

        t_Unt = t_Unt & Mid(Unit, x)

        Return t_Unt
    End Function
    ''' <summary>
    ''' Keeps the first character, then drops zero digits and keeps other characters until a
    ''' non-zero digit. The last five characters are never scanned and are appended from x. Example:
    ''' "K000012345" (length 10) scans positions 2 to 5, drops four zeros and returns "K12345".
    ''' Codes of six characters or fewer come back unchanged.
    ''' </summary>
    Public Function PackCode(ByVal Code As String) As String
        Dim x As Short, y As Short = 4
        Dim t_Cd As String = ""

        Code = Trim(Code)

        t_Cd = t_Cd & Mid(Code, 1, 1)

        For x = 2 To Len(Code) - (y + 1)
            If IsNumeric(Mid(Code, x, 1)) Then
                If Val(Mid(Code, x, 1)) > 0 Then
                    Exit For
                End If
            Else
                t_Cd = t_Cd & Mid(Code, x, 1)
            End If
        Next x

        t_Cd = t_Cd & Mid(Code, x)

        Return t_Cd
    End Function
    ''' <summary>
    ''' Bit 31 uses the literal &amp;H80000000, the Integer sign bit, because 2^31 is a Double
    ''' outside Integer range; other positions test 2^bitPos, so bit 3 tests 8.
    ''' </summary>
    Public Function GetBit(ByVal lngFlags As Integer, ByVal bitPos As Short) As Boolean
        If bitPos = 31 Then
            GetBit = IIf((lngFlags And &H80000000) <> 0, True, False)
        Else
            GetBit = IIf((lngFlags And 2 ^ bitPos) <> 0, True, False)
        End If
    End Function
    ''' <summary>
    ''' Same split for bit 31: &amp;H7FFFFFFF clears the sign bit, and otherwise the complement of
    ''' 2^bitPos is masked in, so clearing bit 3 of &amp;HFF gives &amp;HF7.
    ''' </summary>
    Public Sub ClearBit(ByRef lngFlags As Integer, ByVal bitPos As Short)
        If bitPos = 31 Then
            lngFlags = (lngFlags And &H7FFFFFFF)
        Else
            lngFlags = (lngFlags And Not (2 ^ bitPos))
        End If
    End Sub
    Public Sub ClearBitInt(ByRef intFlags As Short, ByVal bitPos As Short)
        If bitPos = 15 Then
            intFlags = (intFlags And &H7FFF)
        Else
            intFlags = (intFlags And Not (2 ^ bitPos))
        End If
    End Sub
    ''' <summary>
    ''' ORs in 2^bitPos, so setting bit 1 of 5 gives 7; the sign bit (31, or 15 in SetBitInt) is
    ''' ORed in as a literal, as in GetBit and ClearBit.
    ''' </summary>
    Public Sub SetBit(ByRef lngFlags As Integer, ByVal bitPos As Short)
        If bitPos = 31 Then
            lngFlags = (lngFlags Or &H80000000)
        Else
            lngFlags = (lngFlags Or (2 ^ bitPos))
        End If
    End Sub
    Public Sub SetBitInt(ByRef intFlags As Short, ByVal bitPos As Short)
        If bitPos = 15 Then
            intFlags = (intFlags Or &H8000S)
        Else
            intFlags = (intFlags Or (2 ^ bitPos))
        End If
    End Sub
    ''' <summary>
    ''' Returns False unless an error is raised before the first Return, in which case control jumps
    ''' to L0 and returns True.
    ''' </summary>
    Public Function RunningInIDE() As Boolean
        On Error GoTo L0
        Return False
L0:
        Return True
    End Function
    ''' <summary>
    ''' Multiplies colour planes by bits per pixel of the screen device context, so 1 plane of 32
    ''' bits gives 32; the DC is released before the product is taken.
    ''' </summary>
    Public Function ColorDepth() As Short
        Dim lngDevice As Int32 = GetDC(0)
        Dim intPlanes As Short = GetDeviceCaps(lngDevice, PLANES)
        Dim intBitsPixel As Short = GetDeviceCaps(lngDevice, BITSPIXEL)
        ReleaseDC(0, lngDevice)
        ColorDepth = intPlanes * intBitsPixel
    End Function
    ''' <summary>
    ''' Reads ActivationPhoneNumber from the Labels section of an INI file other than WIN.INI; any
    ''' error jumps to L1, which returns the same default and resumes at L0 to release the reader.
    ''' </summary>
    Private Function GetPhoneNumber() As String
        On Error GoTo L1
        Dim netIniFile As New clsIniFile
        netIniFile.UseWinINI = False
        With netIniFile
            .SectionName = "Labels"
            GetPhoneNumber = .GetString("ActivationPhoneNumber", "(800) 555-0199")
        End With
L0:
        netIniFile = Nothing
        Exit Function
L1:
        GetPhoneNumber = "(800) 555-0199"
        Resume L0
    End Function
End Module
