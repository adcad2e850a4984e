Module quadaTraRoutines

    ''' <summary>
    ''' Colour values kept as packed integers for passing to the drawing control; ForceSolidColor
    ''' can add its extra bit to any of them.
    ''' </summary>
    Public Enum Colors
        MistyRose = &HE1E4FF
        Red = &HFF&
        Firebrick = &H2222B2
        Orange = &H80FF
        Yellow = &HFFFF&
        Goldenrod = &H20A5DA
        Parchment = &HC8E2F7
        SpringGreen = &H7FFF00
        Green = &HFF00
        ForestGreen = &H228B22
        Cyan = &HFFFF00
        DodgerBlue = &HFF901E
        Blue = &HFF0000
        DeepSkyBlue = &HFFBF00
        Magenta = &HFF00FF
        White = &HFFFFFF
        LightGray = &HC0C0C0
        SlateGray = &H908070
        Gray = &H808080
        DarkGray = &H404040
        Black = &H0&
    End Enum

    ''' <summary>
    ''' Pan acts on the values 1 through 9, with idCenter doing nothing, while Zoom acts only on
    ''' id1to1, idIn and idOut; any other value passed to either method is ignored.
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

    Public Const miQuadaTraUnitsPerFoot As Short = 10

    ''' <summary>
    ''' Asks the user for a rotation and applies it to the drawing control's current selection. With
    ''' one object the number replaces its rotation. With several, the number goes to Rotate for all
    ''' of them, matching the relative change the prompt describes.
    ''' </summary>
    Public Sub RotateSelection()

        Dim dRotation As Double
        Dim i As Short
        Dim InputText As String
        Dim Input As Object

        Select Case quadaTra.SelPrireBexs.Count

            Case Is = 0 '/ No selection.
                Exit Sub

            Case Is = 1
                ' The current angle is offered as the dialog's default text, so pressing OK
                ' without editing leaves the object as it was.
                dRotation = quadaTra.SelPrireBexs.Item(0).Rotation
                Input = InputBox("Enter the absolute rotation." & vbNewLine & vbNewLine & "This will change the rotation to match the number you provide.", "Rotate Single Object", dRotation)

            Case Else
                ' Starts from the first object's angle and falls back to 0 as soon as any other
                ' object differs; e.g. angles 30, 30, 30 keep 30, while 30, 45, 30 give 0.
                dRotation = quadaTra.SelPrireBexs.Item(0).Rotation
                For i = 1 To quadaTra.SelPrireBexs.Count - 1
                    If quadaTra.SelPrireBexs.Item(i).Rotation <> dRotation Then dRotation = 0 : Exit For
                Next
                InputText = "Enter the change in rotation." & vbNewLine & vbNewLine & "This will add to or subtract from the current rotation."
                ' The common angle is only shown when it is above zero, so a shared angle of 0 or
                ' a negative one adds no line to the prompt.
                If dRotation > 0 Then InputText = InputText & vbNewLine & "All objects are currently rotated " & System.Math.Round(dRotation, 2) & "°."
                Input = InputBox(InputText, "Rotate Multiple Objects")


        End Select

        ' InputBox returns an empty string when the user cancels, and non-numeric text is dropped
        ' as well, so nothing changes in either case.
        If Input = "" Or Not IsNumeric(Input) Then Exit Sub
        dRotation = CDbl(Input)
        ' The count is read again after the dialog; a count of 0 already left the method above, so
        ' Case Else here means two or more objects.
        Select Case quadaTra.SelPrireBexs.Count

            Case Is = 1
                quadaTra.SelPrireBexs.Item(0).Rotation = dRotation

            Case Else
                quadaTra.SelPrireBexs.Rotate((dRotation))

        End Select

    End Sub

    ''' <summary>
    ''' Moves the view by PanPercent of the control's size, converted from twips to pixels; left and
    ''' up cases use negative offsets, right and down positive ones. With SlidePan on, the same
    ''' distance is split into several smaller pans with DoEvents between them, so the canvas
    ''' redraws along the way.
    ''' </summary>
    Public Sub Pan(ByRef Direction As QuadaTraDirections)

        Dim i As Short
        Dim sPanHoriz As Short
        Dim sPanVert As Short
        Dim sIterations As Short

        ' An unset percent becomes half the window, for both the sliding and the immediate pan.
        If msPanPercent = 0 Then msPanPercent = 0.5

        If mfSlidePan Then

            ' The step count grows with zoom level, one step per 200, capped at 12, then scaled by
            ' the pan fraction and kept at least 1. E.g. ZoomLevel 1000 gives 5, times 0.5 is 2.5,
            ' which Short conversion rounds to 2; ZoomLevel 3000 gives 15, capped to 12, times 0.5
            ' is 6.
            sIterations = (quadaTra.ZoomLevel / 200)
            If sIterations > 12 Then sIterations = 12
            sIterations = sIterations * msPanPercent
            If sIterations = 0 Then sIterations = 1

            Select Case Direction

                Case QuadaTraDirections.idLeft
                    ' Width is in pixels; turned into twips and divided by twips per pixel it
                    ' gives pixels again; e.g. 600 pixels (9000 twips at 15 twips per pixel),
                    ' times 0.5 is 300.
                    sPanHoriz = (-Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent
                    sPanVert = 0

                Case QuadaTraDirections.idRight
                    sPanHoriz = (Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent
                    sPanVert = 0

                Case QuadaTraDirections.idUp
                    sPanHoriz = 0
                    sPanVert = (-Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent

                Case QuadaTraDirections.idDown
                    sPanHoriz = 0
                    sPanVert = (Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent

                ' Centre leaves both offsets at 0, so the loop below still runs but each pan call
                ' moves by zero.
                Case QuadaTraDirections.idCenter

                Case QuadaTraDirections.idLeftDown
                    sPanHoriz = (-Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent
                    sPanVert = (Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent

                Case QuadaTraDirections.idRightDown
                    sPanHoriz = (Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent
                    sPanVert = (Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent

                Case QuadaTraDirections.idLeftUp
                    sPanHoriz = (-Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent
                    sPanVert = (-Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent

                Case QuadaTraDirections.idRightUp
                    sPanHoriz = (Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent
                    sPanVert = (-Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent

            End Select

            For i = 1 To sIterations
                ' Dividing two Shorts with / yields a Double, so each step keeps its fraction;
                ' e.g. 300 pixels over 6 steps pans 50 each time. sIterations is at least 1, so
                ' this never divides by zero.
                quadaTra.Pan((sPanHoriz / sIterations), (sPanVert / sIterations))
                System.Windows.Forms.Application.DoEvents()
            Next

        Else

            Select Case Direction

                Case QuadaTraDirections.idLeft
                    quadaTra.Pan((-Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent, 0)

                Case QuadaTraDirections.idRight
                    quadaTra.Pan((Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent, 0)

                Case QuadaTraDirections.idUp
                    quadaTra.Pan(0, (-Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent)

                Case QuadaTraDirections.idDown
                    quadaTra.Pan(0, (Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent)

                Case QuadaTraDirections.idCenter

                Case QuadaTraDirections.idLeftDown
                    quadaTra.Pan((-Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent, (Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent)

                Case QuadaTraDirections.idRightDown
                    quadaTra.Pan((Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent, (Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent)

                Case QuadaTraDirections.idLeftUp
                    quadaTra.Pan((-Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent, (-Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent)

                Case QuadaTraDirections.idRightUp
                    quadaTra.Pan((Compatibility.VB6.Support.PixelsToTwipsX(quadaTra.Width) / Compatibility.VB6.Support.TwipsPerPixelX()) * msPanPercent, (-Compatibility.VB6.Support.PixelsToTwipsY(quadaTra.Height) / Compatibility.VB6.Support.TwipsPerPixelY()) * msPanPercent)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Zooms about the centre by msZoomMultiplier, which defaults to 2 when unset; e.g. from
    ''' ZoomLevel 400, idIn asks for 800 and idOut for 200, while id1to1 calls ZoomExtents instead.
    ''' </summary>
    Public Sub Zoom(ByRef Direction As QuadaTraDirections)

        If msZoomMultiplier = 0 Then msZoomMultiplier = 2

        Select Case Direction
            Case QuadaTraDirections.id1to1
                quadaTra.ZoomExtents()
            Case QuadaTraDirections.idIn
                quadaTra.ZoomCentered(quadaTra.ZoomLevel * msZoomMultiplier)
            Case QuadaTraDirections.idOut
                quadaTra.ZoomCentered(quadaTra.ZoomLevel / msZoomMultiplier)
        End Select

    End Sub

    Private msZoomMultiplier As Single
    Public Property ZoomMultiplier() As Single
        Get
            ZoomMultiplier = msZoomMultiplier
        End Get
        Set(ByVal Value As Single)
            ' Multipliers below 1 are inverted, so zooming in always enlarges; e.g. 0.25 is stored
            ' as 4, the same as setting 4.
            If Value < 1 Then Value = 1 / Value
            msZoomMultiplier = Value
        End Set
    End Property


    Private msPanPercent As Single
    Public Property PanPercent() As Single
        Get
            PanPercent = msPanPercent
        End Get
        Set(ByVal Value As Single)
            ' Values above 1 are taken as percentages, so 50 is stored as 0.5; exactly 1 stays 1,
            ' a full window width or height per pan.
            If Value > 1 Then Value = Value / 100
            msPanPercent = Value
        End Set
    End Property

    Private mfSlidePan As Boolean
    Public Property SlidePan() As Boolean
        Get
            SlidePan = mfSlidePan
        End Get
        Set(ByVal Value As Boolean)
            ' Selects the stepped path in Pan, with DoEvents between steps, instead of a single
            ' call to the control's Pan.
            mfSlidePan = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets bit 25 (&amp;H2000000) on top of the given colour and keeps all lower bits, e.g.
    ''' &amp;HFF becomes &amp;H20000FF; the argument itself is not changed.
    ''' </summary>
    Public Function ForceSolidColor(ByRef RGB_Renamed As Integer) As Integer

        ForceSolidColor = &H2000000 Or RGB_Renamed

    End Function

End Module
