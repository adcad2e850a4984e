Imports System.Runtime.InteropServices

Friend Module modSharedRoutines


    ''' <summary>
    ''' GetDeviceCaps indexes for logical pixels per inch across and down the screen.
    ''' </summary>
    Private Const LOGPIXELSX As Short = 88
    Private Const LOGPIXELSY As Short = 90
    ''' <summary>
    ''' HIMETRIC units are hundredths of a millimetre, 2540 to the inch.
    ''' </summary>
    Private Const HIMETRIC_PER_INCH As Short = 2540

    ''' <summary>
    ''' Filled by GetTextMetricsA; the single-character members are declared as one-character fixed
    ''' strings for marshalling.
    ''' </summary>
    Private Structure TEXTMETRIC
        Dim tmHeight As Integer
        Dim tmAscent As Integer
        Dim tmDescent As Integer
        Dim tmInternalLeading As Integer
        Dim tmExternalLeading As Integer
        Dim tmAveCharWidth As Integer
        Dim tmMaxCharWidth As Integer
        Dim tmWeight As Integer
        Dim tmOverhang As Integer
        Dim tmDigitizedAspectX As Integer
        Dim tmDigitizedAspectY As Integer
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmItalic As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmUnderlined As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmStruckOut As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmFirstChar As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmLastChar As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmDefaultChar As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmBreakChar As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmPitchAndFamily As String
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmCharSet As String
    End Structure
    Private Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Integer) As Integer
    Private Declare Function GetTextMetrics Lib "gdi32" Alias "GetTextMetricsA" (ByVal hdc As Integer, ByRef lpMetrics As TEXTMETRIC) As Integer
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer


    Public Function VerifyPassword(ByRef strPassword As String) As Boolean
        Dim frmLogin1 As frmLogin
        ' An empty stored password means no check is needed, so True comes back without showing
        ' the dialog.
        If Len(strPassword) = 0 Then
            VerifyPassword = True
        Else
            frmLogin1 = New frmLogin
            frmLogin1.fChangePassword = False
            frmLogin1.strValidPassword = strPassword
            frmLogin1.ShowDialog()
            ' Read after ShowDialog returns, since the modal form sets it; the form is closed only
            ' once the result is taken.
            VerifyPassword = frmLogin1.fValidPassword
            frmLogin1.Close()
            frmLogin1 = Nothing
        End If
    End Function

    Public Function ChangePassword(ByRef strPassword As String) As String
        Dim frmLogin1 As frmLogin
        '
        frmLogin1 = New frmLogin
        frmLogin1.fChangePassword = True
        frmLogin1.strValidPassword = strPassword
        frmLogin1.ShowDialog()
        ' Returns the form's new password only when it reports the check passed; on any failure
        ' the caller gets an empty string.
        If frmLogin1.fValidPassword = True Then
            ChangePassword = frmLogin1.strNewPassword
        Else
            ChangePassword = ""
        End If
        frmLogin1.Close()
        frmLogin1 = Nothing
    End Function

    ''' <summary>
    ''' Folds every character of the seed into one Integer and returns the last bytMaxLength decimal
    ''' digits of it; an empty seed returns an empty string.
    ''' </summary>
    Public Function Hash(ByVal strSeed As String, ByRef bytMaxLength As Byte) As String
        Dim strCode As String = ""
        Dim n, intChar As Short
        Dim intSeed As Integer = 1057951503
        Dim strChar As String

        If Len(strSeed) = 0 Then Return strCode

        ' Short seeds are padded until they reach 16 characters; "+" binds tighter than "&", so
        ' the two end codes are summed first: "ab" becomes "ab195ab" (97 + 98), then
        ' "ab195ab195ab195ab", 17 characters.
        Do While Len(strSeed) < 16
            strSeed = strSeed & Asc(Left(strSeed, 1)) + Asc(Right(strSeed, 1)) & strSeed
        Loop

        For n = 1 To Len(strSeed)
            strChar = Mid(strSeed, n, 1)
            intChar = Asc(strChar)

            intSeed = intSeed Xor intChar

            'Perform a part of Random(1) on ch:
            If (intSeed And &H40000000) Then        'ch & &H7FFFFFFF <> ch
                intSeed = (intSeed And &H3FFFFFFF) * 2 Or 1
            Else
                intSeed = intSeed * 2
            End If

        Next

        strCode = intSeed
        ' Right keeps the trailing digits, so a limit of 4 returns the last four digits, and a
        ' limit longer than the number returns all of it.
        strCode = Right(strCode, bytMaxLength)

        Hash = strCode

    End Function


    ' changed logic of 'IsLargeFonts' due to standard font change on Win2000 
    ' to use of tmHeight in text metrics instead of change in scaling factors
    ' 'LargeFonts'  = 'tmHeight' <> 16
    Public Function IsLargeFonts() As Boolean

        Dim tm As modSharedRoutines.TEXTMETRIC
        Dim m_dc As Integer
        tm = New TEXTMETRIC
        ' The desktop window DC is taken and released around the single metrics call, so no DC is
        ' left held.
        m_dc = GetWindowDC(GetDesktopWindow)
        GetTextMetrics(m_dc, tm)
        ReleaseDC(GetDesktopWindow, m_dc)
        ' Any font height other than 16 counts as large, e.g. 20 gives True.
        IsLargeFonts = (tm.tmHeight - 16) <> 0

    End Function

    ' get System Font (icon font) point size - for default font point size
    Public Function GetSystemFontSize() As Short

        Dim tm As modSharedRoutines.TEXTMETRIC
        Dim m_dc As Integer
        tm = New TEXTMETRIC
        m_dc = GetWindowDC(GetDesktopWindow)
        GetTextMetrics(m_dc, tm)
        ReleaseDC(GetDesktopWindow, m_dc)
        ' Returns the raw tmHeight, the same value IsLargeFonts compares with 16.
        GetSystemFontSize = tm.tmHeight
    End Function

    Public Sub AtlHiMetricToPixel(ByVal cxHiMetric As Single, ByVal cyHiMetric As Single, ByRef cxPixel As Integer, ByRef cyPixel As Integer)

        ' Locals
        Dim ppli As Integer
        Dim dc As Integer
        ' Exit if error occurs
        On Error GoTo AtlHiMetricToPixelExit
        ' Get the screen DC
        dc = GetWindowDC(0)
        ' Horizontal and vertical resolutions are read separately, since they can differ.
        ppli = GetDeviceCaps(dc, LOGPIXELSX)
        cxPixel = MAP_LOGHIM_TO_PIX(cxHiMetric, ppli)
        ppli = GetDeviceCaps(dc, LOGPIXELSY)
        cyPixel = MAP_LOGHIM_TO_PIX(cyHiMetric, ppli)
' Reached both after success and after an error, so the screen DC is released either way; on an
' early error the outputs keep whatever the caller passed.
AtlHiMetricToPixelExit:
        ' Clean up
        Call ReleaseDC(0, dc)

    End Sub

    '     Add one /2 to round up the value
    Private Function MAP_LOGHIM_TO_PIX(ByRef x As Single, ByRef ppli As Integer) As Integer

        ' With ppli 96 and 1000 HIMETRIC: (96000 + 1270) / 2540 = 38.3, converted to 38, where the
        ' exact size is 37.8 pixels.
        MAP_LOGHIM_TO_PIX = CType((ppli * x + (HIMETRIC_PER_INCH / 2)) / HIMETRIC_PER_INCH, Integer)

    End Function

    Public Function RunningInIDE() As Boolean
        Dim DebugMode As Boolean = False

        On Error GoTo [Catch]
        ' The result depends only on whether evaluating this line raises an error: any error goes
        ' to [Catch] and gives True, otherwise False. Integer division by zero raises one; a
        ' release build leaves the call out, so there the result is False.
        Debug.Print(1 \ CInt(DebugMode)) 'intentional error
        Return DebugMode 'will only be reached if not error; should be false
[Catch]:
        Return True 'must be in debug mode
    End Function
End Module
