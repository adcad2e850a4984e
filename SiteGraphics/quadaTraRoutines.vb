Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Holds the module-wide state shared by the drawing helpers. The zoom multiplier, pan fraction and
''' slide flag are set through the properties and read by Zoom and Pan, which both act on the
''' QuadaTra control. A field value of 0 means unset and gets a default the first time it is used.
''' </summary>
Friend Module quadaTraRoutines

    '
    ' >> Iso Draw Objects - General Modules <<
    '
    ' >>> Private Module Variables <<<
    '
    Public Const miQuadaTraUnitsPerFoot As Short = 10
    '
    Private msZoomMultiplier As Single
    Private msPanPercent As Single
    Private mfSlidePan As Boolean
    '
    ' >>> Public Module Properties <<<
    '
    Public Property ZoomMultiplier() As Single
        Get
            ZoomMultiplier = msZoomMultiplier
        End Get
        Set(ByVal Value As Single)
            ' A value below 1 is stored as its reciprocal, so 0.5 and 2 both give a multiplier of
            ' 2. For positive input, Zoom therefore always enlarges on idIn and shrinks on idOut.
            If Value < 1 Then Value = 1 / Value
            msZoomMultiplier = Value
        End Set
    End Property
    Public Property PanPercent() As Single
        Get
            PanPercent = msPanPercent
        End Get
        Set(ByVal Value As Single)
            ' A value above 1 is read as a percentage: 50 becomes 0.5, while 0.5 stays 0.5.
            ' Exactly 1 is kept, meaning a full view width or height.
            If Value > 1 Then Value = Value / 100
            msPanPercent = Value
        End Set
    End Property
    ''' <summary>
    ''' When True, Pan moves the view in several small steps instead of one jump.
    ''' </summary>
    Public Property SlidePan() As Boolean
        Get
            SlidePan = mfSlidePan
        End Get
        Set(ByVal Value As Boolean)
            mfSlidePan = Value
        End Set
    End Property

    '
    ' >>> Public Module Methods <<<
    '
    Public Sub RotateSelection()
        ' RotateSelection
        '
        ' >>> Rotate Selection Process <<<
        '
        ' Obtain Information Regarding Selection
        Dim SingleRotation As Double
        Dim intCount As Short
        Dim DialogBoxText As String
        Dim DialogBoxValue As Object
        ' With nothing selected the drawing is left unchanged. One object gets an absolute
        ' rotation, and several objects get a relative one.
        Select Case QuadaTra.SelPrireBexs.Count
            Case 0 'No Objects Selected
                Exit Sub
            Case 1 'Single Item Selected
                SingleRotation = QuadaTra.SelPrireBexs.Item(0).Rotation
                ' The current rotation is offered as the default answer, so pressing OK without
                ' editing reapplies the same value.
                DialogBoxValue = InputBox("Enter the absolute rotation." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "This will change the rotation to match the number you provide.", "Rotate Single Object", CStr(SingleRotation))
            Case Else 'Multiple Item Selected
                ' Item 0's rotation is compared with each other item. If any differs, the shared
                ' value is reset to 0, which hides the note below. Example: 30, 30, 30 shows
                ' "rotated 30°", while 30, 30, 45 shows no note.
                SingleRotation = QuadaTra.SelPrireBexs.Item(0).Rotation
                For intCount = 1 To QuadaTra.SelPrireBexs.Count - 1
                    If QuadaTra.SelPrireBexs.Item(intCount).Rotation <> SingleRotation Then
                        SingleRotation = 0
                        Exit For
                    End If
                Next intCount
                DialogBoxText = "Enter the change in rotation." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "This will add to or subtract from the current rotation."
                ' Only a shared rotation above 0 is mentioned, so objects that are all at 0 also
                ' get no note.
                If SingleRotation > 0 Then
                    DialogBoxText = DialogBoxText & Chr(13) & Chr(10) & "All objects are currently rotated " & Math.Round(SingleRotation, 2) & "°."
                End If
                DialogBoxValue = InputBox(DialogBoxText, "Rotate Multiple Objects", "")
        End Select
        ' Ensure That Numeric Value Is Passed And Apply Rotation
        If DialogBoxValue = "" Or Not IsNumeric(DialogBoxValue) Then
        Else
            ' This runs only for a non-empty numeric answer. Cancel returns an empty string, so it
            ' changes nothing.
            SingleRotation = CDbl(DialogBoxValue)
            Select Case QuadaTra.SelPrireBexs.Count
                Case 1 'Single Item Selected
                    QuadaTra.SelPrireBexs.Item(0).Rotation = SingleRotation
                Case Else 'Multiple Item Selected
                    ' The multiple-selection prompt presents this entry as a change to add to the
                    ' current rotation, not a final angle.
                    QuadaTra.SelPrireBexs.Rotate(SingleRotation)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Shifts the view by PanPercent of the control's width, height or both in the given direction.
    ''' A negative x moves left and a negative y moves up.
    ''' </summary>
    Public Sub Pan(ByRef Direction As QuadaTraDirections)
        ' Pan
        '
        ' >>> Variable Instantiation <<<
        '
        ' Declare Local Variables
        Dim intCount As Short
        Dim intPanX As Short
        Dim intPanY As Short
        '
        ' >>> Pan Process <<<
        '
        ' Check Pan Percent
        If msPanPercent = 0 Then msPanPercent = 0.5
        ' Proceed Based Upon Panning Request
        If mfSlidePan Then
            ' Obtain Process Variables
            '  Loop Count
            Dim intLoop As Short
            ' Before this, an unset fraction of 0 has been replaced by 0.5 and stored, in either
            ' mode. The step count is ZoomLevel/200, capped at 12,
            ' scaled by the fraction, and at least 1. Example: ZoomLevel 2000 gives 10, and times
            ' 0.5 gives 5 steps.
            intLoop = QuadaTra.ZoomLevel / 200
            If intLoop > 12 Then intLoop = 12
            intLoop = intLoop * msPanPercent
            If intLoop = 0 Then intLoop = 1
            ' Proceed Based Upon Requested Direction

            Select Case Direction
                Case QuadaTraDirections.idLeft
                    ' Converting pixels to twips and then dividing by twips per pixel returns the
                    ' width in pixels. The shift is that width times the fraction: an
                    ' 800-pixel-wide control at 0.5 pans 400.
                    intPanX = -VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent
                    intPanY = 0
                Case QuadaTraDirections.idRight
                    intPanX = VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent
                    intPanY = 0
                Case QuadaTraDirections.idUp
                    intPanX = 0
                    intPanY = -VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent
                Case QuadaTraDirections.idDown
                    intPanX = 0
                    intPanY = VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent
                ' idCenter leaves both shifts at 0, so the loop below pans by nothing. Zoom codes
                ' passed here fall through in the same way.
                Case QuadaTraDirections.idCenter
                Case QuadaTraDirections.idLeftDown
                    intPanX = -VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent
                    intPanY = VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent
                Case QuadaTraDirections.idRightDown
                    intPanX = VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent
                    intPanY = VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent
                Case QuadaTraDirections.idLeftUp
                    intPanX = -VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent
                    intPanY = -VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent
                Case QuadaTraDirections.idRightUp
                    intPanX = VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent
                    intPanY = -VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent
            End Select
            ' The total shift is split evenly over intLoop calls; for example, 400 pixels over 5
            ' steps pans 80 each time.
            For intCount = 1 To intLoop
                QuadaTra.Pan(intPanX / intLoop, intPanY / intLoop)
                ' DoEvents lets the control repaint between steps, so the move appears as a slide.
                ' It also lets other queued input run during the pan.
                System.Windows.Forms.Application.DoEvents()
            Next intCount
        Else
            ' Without sliding, the whole shift is applied in one Pan call, using the same width
            ' and height calculation.
            Select Case Direction
                Case QuadaTraDirections.idLeft
                    QuadaTra.Pan(-VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent, 0)
                Case QuadaTraDirections.idRight
                    QuadaTra.Pan(VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent, 0)
                Case QuadaTraDirections.idUp
                    QuadaTra.Pan(0, -VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent)
                Case QuadaTraDirections.idDown
                    QuadaTra.Pan(0, VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent)
                Case QuadaTraDirections.idCenter
                Case QuadaTraDirections.idLeftDown
                    QuadaTra.Pan(-VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent, VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent)
                Case QuadaTraDirections.idRightDown
                    QuadaTra.Pan(VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent, VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent)
                Case QuadaTraDirections.idLeftUp
                    QuadaTra.Pan(-VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent, -VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent)
                Case QuadaTraDirections.idRightUp
                    QuadaTra.Pan(VB6.PixelsToTwipsX(QuadaTra.Width) / VB6.TwipsPerPixelX * msPanPercent, -VB6.PixelsToTwipsY(QuadaTra.Height) / VB6.TwipsPerPixelY * msPanPercent)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' id1to1 calls ZoomExtents, while idIn and idOut scale the current ZoomLevel. Pan direction
    ''' codes are ignored here.
    ''' </summary>
    Public Sub Zoom(ByRef Direction As QuadaTraDirections)
        ' Zoom In, Zoom Out, and 1 to 1 Zooming
        ' Determine if Zoom Multiplier has been set
        If msZoomMultiplier = 0 Then msZoomMultiplier = 2
        ' Proceed Based Upon Requested Zoom Type
        Select Case Direction
            Case QuadaTraDirections.id1to1
                QuadaTra.ZoomExtents()
            Case QuadaTraDirections.idIn
                ' An unset multiplier of 0 has first been replaced by 2 and stored. Example:
                ' ZoomLevel 400 with multiplier 2 goes to 800 on idIn or 200 on idOut, through
                ' ZoomCentered.
                QuadaTra.ZoomCentered(QuadaTra.ZoomLevel * msZoomMultiplier)
            Case QuadaTraDirections.idOut
                QuadaTra.ZoomCentered(QuadaTra.ZoomLevel / msZoomMultiplier)
        End Select

    End Sub
    ''' <summary>
    ''' Sets the &amp;H2000000 bit and keeps every other bit of the given value. For example,
    ''' Colors.Red (255) becomes &amp;H20000FF. The ByRef argument is only read, not changed.
    ''' </summary>
    Public Function ForceSolidColor(ByRef RGB_Renamed As Integer) As Integer
        ' ForceSolidColor
        ' Ensure That Border Is Solid
        ForceSolidColor = CInt(&H2000000) Or RGB_Renamed
    End Function
    ''' <summary>
    ''' Whole-number colour values. Pass one through ForceSolidColor wherever a solid border is
    ''' wanted.
    ''' </summary>
    Public Enum Colors
        MistyRose = 14804223
        Red = 255
        Firebrick = 2237106
        Orange = 33023
        Yellow = 65535
        Goldenrod = 2139610
        Parchment = 13165303
        SpringGreen = 8388352
        Green = 65280
        ForestGreen = 2263842
        Cyan = 16776960
        DodgerBlue = 16748574
        Blue = 16711680
        DeepSkyBlue = 16760576
        Magenta = 16711935
        White = 16777215
        LightGray = 12632256
        SlateGray = 9470064
        Gray = 8421504
        DarkGray = 4210752
        Black = 0
    End Enum
    ''' <summary>
    ''' These direction codes are shared by Pan (the eight moves and idCenter) and Zoom (idIn, idOut
    ''' and id1to1). Each routine ignores the codes meant for the other.
    ''' </summary>
    Public Enum QuadaTraDirections
        idLeft = 4
        idRight = 6
        idUp = 8
        idDown = 2
        idCenter = 5
        idLeftDown = 1
        idRightDown = 3
        idLeftUp = 7
        idRightUp = 9
        idIn = 10
        idOut = 11
        id1to1 = 0
    End Enum
End Module
