Module modSharedRoutines

    ''' <summary>
    ''' Buffer filled by GetTextMetricsA; only tmHeight is read in this module.
    ''' </summary>
    Private Structure TEXTMETRIC
        Dim tmHeight As Integer 'LONG
        Dim tmAscent As Integer 'LONG
        Dim tmDescent As Integer 'LONG
        Dim tmInternalLeading As Integer 'LONG
        Dim tmExternalLeading As Integer 'LONG
        Dim tmAveCharWidth As Integer ' LONG
        Dim tmMaxCharWidth As Integer 'LONG
        Dim tmWeight As Integer 'LONG
        Dim tmOverhang As Integer
        Dim tmDigitizedAspectX As Integer
        Dim tmDigitizedAspectY As Integer
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmItalic As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmUnderlined As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmStruckOut As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmFirstChar As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmLastChar As String 'BYTE
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmDefaultChar As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmBreakChar As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmPitchAndFamily As String
        'UPGRADE_WARNING: Fixed-length string size must fit in the buffer.
        <VBFixedString(1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=1)> Public tmCharSet As String
    End Structure

    ''' <summary>
    ''' GetDeviceCaps indexes for a device context's logical pixels per inch; HIMETRIC units are
    ''' hundredths of a millimetre, so 2540 of them make one inch.
    ''' </summary>
    Private Const LOGPIXELSY As Short = 90 ''/ Logical pixels/inch in Y
    Private Const LOGPIXELSX As Short = 88 '/ Logical pixels/inch in X
    Private Const HIMETRIC_PER_INCH As Short = 2540

    Private Declare Function GetWindowDC Lib "user32" (ByVal hwnd As Integer) As Integer

    Private Declare Function GetTextMetrics Lib "gdi32" Alias "GetTextMetricsA" (ByVal hdc As Integer, ByRef lpMetrics As TEXTMETRIC) As Integer

    Private Declare Function GetDesktopWindow Lib "user32" () As Integer

    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer

    Private Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Integer, ByVal nIndex As Integer) As Integer

    ''' <summary>
    ''' An empty stored password passes at once without showing a dialog. Otherwise the login form
    ''' runs modally in check mode, and its fValidPassword, read after ShowDialog returns, is the
    ''' result.
    ''' </summary>
    Public Function VerifyPassword(ByRef strPassword As String) As Boolean

        Dim frmLogin As frmLogin
        If Len(strPassword) = 0 Then
            VerifyPassword = True
        Else
            frmLogin = New frmLogin()
            frmLogin.fChangePassword = False
            frmLogin.strValidPassword = strPassword
            '/ Display the Login form

            frmLogin.ShowDialog()

            '/ Return results
            VerifyPassword = frmLogin.fValidPassword
            frmLogin.Close()
            frmLogin = Nothing
        End If
    End Function

    ''' <summary>
    ''' Unlike VerifyPassword, this always shows the form, in change mode, even for an empty current
    ''' password. It returns the form's strNewPassword only when fValidPassword is True, and an
    ''' empty string otherwise.
    ''' </summary>
    Public Function ChangePassword(ByRef strPassword As String) As String
        Dim frmLogin As New frmLogin()
        frmLogin.fChangePassword = True
        frmLogin.strValidPassword = strPassword

        frmLogin.ShowDialog()

        If frmLogin.fValidPassword = True Then
            ChangePassword = frmLogin.strNewPassword
        Else
            ChangePassword = ""
        End If
        frmLogin.Close()
        frmLogin = Nothing

    End Function

    ''/This code attempts to convert any seed value
    ''/into a simple, but distinct, numeric value
    ''/that will be different for each string value.
    ''/In our environment, it will be the economic
    ''/unit (deptid, divisionID, etc).

    ''/The concept was adapted from an an obscure
    ''/article in Microsoft Tech Ed magazine about
    ''/translating letter grades into numeric grade
    ''/point average value equivalents. It was written
    ''/in Access Basic, and referenced the College
    ''/of Graduate Studies at UNC-Chapel Hill. Several
    ''/changes have been made to the original code.

    ''/The original concept required the student's
    ''/Social Security number as a seed value. However,
    ''/in loosening the code's link to the Access Basic
    ''/code, it was determined that the maximum usefullness
    ''/required the seed value to be the something supplied
    ''/by the end user -- in other words, a String -- and that
    ''/the number of characters, or maximum size, returned by
    ''/the function be arbitrary. In our environment, the
    ''/maximum size of the requested number will be 4.

    Public Function Hash(ByVal strSeed As String, ByRef bytMaxLength As Byte) As String
        Dim i As Short
        Dim ilen As Short
        Dim intValue As Integer
        Dim strCurr As String
        Dim sTemp As String

        '/ If the number or string is less than 16 characters,
        '/ concatenate the ASCII values at the beginning and
        '/ end of the string, and stick them on the end of
        '/ the original string

        Hash = ""

        ' Turns a non-empty string into a decimal digit string of at most bytMaxLength characters;
        ' an empty seed returns an empty string at once.
        If Len(strSeed) = 0 Then
            Exit Function
        End If

        ' Short seeds are padded by appending the sum of the first and last character codes, then
        ' the seed again, until there are at least 16 characters. E.g. "AB": 65 + 66 = 131 gives
        ' "AB131AB", and a second pass gives "AB131AB131AB131AB", 17 characters. + binds tighter
        ' than &, so the sum is formed before joining. The length more than doubles each pass, so
        ' the loop ends.
        Do While Len(strSeed) < 16
            strSeed = strSeed & Asc(Left(strSeed, 1)) + Asc(Right(strSeed, 1)) & strSeed
        Loop

        '/ Initialize integer accumulator.
        '/ Limiting it to 31 bits, the last bit is used as the overflow bit
        '/ set. Initialized to a block 31 set bits.

        intValue = &H3F0F0F0F

        ' Each character code is XORed into the low bits and the accumulator is then doubled. The
        ' value stays non-negative and below 2^31: when bit 30 is clear, doubling cannot reach bit
        ' 31, and when it is set it is cleared before doubling and bit 0 is set instead.
        For i = 1 To Len(strSeed)
            sTemp = Mid(strSeed, i, 1)
            ilen = Asc(sTemp)

            ''/XOR the current character with the last 32
            ''/bits represented by the intValue. By
            ''/alternately using XOR and AND moves
            ''/a sliding block of bits over every
            ''/position of intValue as you XOR each
            ''/successive character.

            intValue = intValue Xor ilen

            ''/This AND function checks the value of
            ''/the last bit. In other words, if the
            ''/bit mask &H40000000 (last bit set)
            ''/ANDed with intValue returns true,
            ''/then the next XOR operation with a
            ''/positive ilen value would result in an
            ''/integer overflow. In order to avoid this,
            ''/convert the last bit to zero (0) by
            ''/ANDing intValue with &H3FFFFFFF,
            ''/then shift the bits to the left by one
            ''/(effective multiplication by two (2)),
            ''/and then OR the result with &H1 which
            ''/will turn on bit 0 and leave the
            ''/integer positive.

            If intValue And &H40000000 Then
                '/ Overflow check / adjust bit 32

                intValue = intValue And &H3FFFFFFF
                ' E.g. &H40000005 is masked to &H5, doubled to &HA and then ORed to &HB.
                intValue = intValue * &H2
                intValue = intValue Or &H1

            Else
                ''/No overflow, just multiply by 2 which will
                ''/cause the next XOR function to move to
                ''/the next bit position.

                intValue = intValue * &H2

            End If
        Next i

        ''/Return MaxLength rightmost characters.
        ''/If the value returned is shorter than
        ''/bytMaxLength, or is equal to it, it will
        ''/be returned in its entirety.

        '/ THe intValue is an integer, and must be converted to string

        Hash = CStr(intValue)

        ' CStr gives at most 10 digits, and Right keeps the last bytMaxLength of them, zeros
        ' included; e.g. 123450012 with 4 gives "0012". A length at or above the digit count
        ' returns the whole string.
        Hash = Right(Hash, bytMaxLength)

    End Function

    ''' <summary>
    ''' Reads the height of the font selected in the desktop window's device context and returns
    ''' True for any height other than 16, smaller ones included.
    ''' </summary>
    Public Function IsLargeFonts() As Boolean
        ' Tests the computer's screen FontHeight with a 96 DPI cornerstone
        ' / and returns True if FontHeight, in pixels, is greater that 16
        ' / (i.e. >= 17 - the font height in pixels for Tahoma at 96 DPI).
        ' / This is the only font whose standard height is not divisible
        ' / by 96 (16 pixels @ 72 DPI).

        Dim lngHDC As Integer
        Dim tm As TEXTMETRIC
        ' / TextMatrix Structure
        lngHDC = GetWindowDC(GetDesktopWindow())
        GetTextMetrics(lngHDC, tm)
        ' The DC from GetWindowDC is released with the same window handle, which is why
        ' GetDesktopWindow is called again here.
        ReleaseDC(GetDesktopWindow(), lngHDC)
        IsLargeFonts = CBool(tm.tmHeight <> 16)
    End Function

    Public Function GetSystemFontSize() As Short
        ' / Returns the current system font size, in points.

        Dim lngHDC As Integer
        Dim tm As TEXTMETRIC
        ' / TextMatrix Structure
        lngHDC = GetWindowDC(GetDesktopWindow())
        GetTextMetrics(lngHDC, tm)
        ReleaseDC(GetDesktopWindow(), lngHDC)
        ' tmHeight is returned unchanged, in the logical units of the desktop window's device
        ' context.
        GetSystemFontSize = tm.tmHeight
    End Function

    Public Sub AtlHiMetricToPixel(ByVal cxHiMetric As Single, ByVal cyHiMetric As Single, ByRef cxPixel As Integer, ByRef cyPixel As Integer)

        Dim hdc As Integer
        Dim xLogPix As Integer
        Dim yLogPix As Integer

        On Error GoTo Catch1

        ' A null window handle gives a device context for the whole screen; each axis is then
        ' converted with its own pixels per inch.
        hdc = GetWindowDC(0)

        cxPixel = MAP_LOGHIM_TO_PIX(cxHiMetric, GetDeviceCaps(hdc, LOGPIXELSX))

        cyPixel = MAP_LOGHIM_TO_PIX(cyHiMetric, GetDeviceCaps(hdc, LOGPIXELSY))

' Reached on success and on error alike, so the screen DC is released either way.
Catch1:
        ReleaseDC(0, hdc)

    End Sub

    Private Function MAP_LOGHIM_TO_PIX(ByRef x As Single, ByRef ppli As Integer) As Integer

        ' Scales HIMETRIC to pixels at ppli pixels per inch, adding half an inch's worth of
        ' HIMETRIC before dividing; e.g. 1000 at 96 gives (96000 + 1270) / 2540 ≈ 38.3, stored as
        ' 38.
        MAP_LOGHIM_TO_PIX = ((ppli * x + HIMETRIC_PER_INCH / 2) / HIMETRIC_PER_INCH)

    End Function

    ''' <summary>
    ''' Returns True only if control reaches Catch1 through an error; when Exit Function is reached
    ''' first, the result is the default False.
    ''' </summary>
    Public Function RunningInIDE() As Boolean

        Dim fFoundIt As Boolean

        fFoundIt = False

        On Error GoTo Catch1
        Exit Function

Catch1:
        RunningInIDE = True

    End Function

End Module
