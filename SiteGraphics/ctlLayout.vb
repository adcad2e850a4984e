Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class ctlLayout
	Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' InitializeComponent must run first, because UserControl_Initialize writes to the legend
        ' swatches, QuadaTra and Sep1, and those controls only exist once InitializeComponent has
        ' created them.
        UserControl_Initialize()
    End Sub
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '? Event Declarations
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	
    Public Event OnSiteColorChange()
    ''' <summary>
    ''' Each parameterless *Change event is raised by its matching property setter, after the new
    ''' value has been stored or pushed into the child control. Dragging the splitter changes
    ''' m_Sep1Percent directly, so Sep1PercentChange is not raised then.
    ''' </summary>
    Public Event VacantColorChange()
    Public Event Sep1PercentChange()
    Public Event lblRentedCaptionChange()
    Public Event RentedColorChange()
    Public Event OpenColorChange()
    Public Event JumpToDoorOpenChange()
    Public Event SuspendedColorChange()
    Public Event lblAlarmCaptionChange()
    Public Event TimeoutChange()
    Public Event BlinkIntervalChange()
    Public Event PanningZoomLevelChange()
    Public Event GridChange()
    Public Event PanningFillEdgesChange()
    Public Event FileNameChange()
    Public Event PanningIntervalChange()
    Public Event WindowZoomChange()
    Public Event PageColorChange()
    Public Event lblOpenCaptionChange()
    Public Event lblOnSiteCaptionChange()
    Public Event GridSizeChange()
    Public Event JumpToOnSiteChange()
    Public Event JumpToAlarmChange()
    Public Event MaxEventsChange()
    Public Event lblVacantCaptionChange()
    Public Event PanningFillSizeChange()
    Public Event GridColorChange()
    Public Event lblSuspendedCaptionChange()
    Public Event ShowPanelChange()
    Public Event AlarmColorChange()
    Public Event AlarmZoomLevelChange()
	
	''' <summary>
	''' Member values mirror the Win32 SB_ scroll codes declared below, so vertical and horizontal
	''' names share a value: Up and Left are both 0, PageDown and PageRight are both 3.
	''' ScrollTextBox passes the chosen value straight through as the EM_SCROLL wParam.
	''' </summary>
	Public Enum TextScrollDirections
		txLineUp = 0
		txLineDown = 1
		txLineLeft = 0
		txLineRight = 1
		txPageUp = 2
		txPageDown = 3
		txPageLeft = 2
		txPageRight = 3
		txRight = 7
		txLeft = 6
		txTop = 6
		txBottom = 7
	End Enum
	
	Private Structure Point
		Dim X As Integer
		Dim Y As Integer
	End Structure
	
    ' Windows API Routines for Text Box
    Private Declare Function SendMessageVal Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As UInt32) As Integer
    ''' <summary>
    ''' Both declarations bind the ANSI SendMessageA entry point of user32, and callers pass the
    ''' window handle narrowed to a 32-bit Integer.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As UInt32) As Integer
    Private Declare Function GetScrollPos Lib "user32" (ByVal hWnd As Integer, ByVal nBar As Integer) As Integer
    Private Declare Function SetScrollPos Lib "user32" (ByVal hWnd As Integer, ByVal nBar As Integer, ByVal nPos As Integer, ByVal bRedraw As Integer) As Integer

    ''' <summary>
    ''' These are the decimal forms of the standard Win32 message and scroll-bar codes. ScrollText
    ''' sends WM_VSCROLL (277) with the SB_ values as its wParam, and ScrollTextBox sends EM_SCROLL.
    ''' </summary>
    Private Const WM_SETREDRAW As Short = 11
    Private Const EM_GETTHUMB As Short = 190 'Gets the line count of the scrollbar thumb size.
    Private Const EM_LINESCROLL As Short = 182
    Private Const EM_SCROLL As Short = 181
    Private Const WM_VSCROLL As Short = 277 'Scrolls vertically in a text box.
    Private Const WM_HSCROLL As Short = 276
    Private Const SB_LINEUP As Short = 0
    Private Const SB_LINEDOWN As Short = 1
    Private Const SB_LINELEFT As Short = 0
    Private Const SB_LINERIGHT As Short = 1
    Private Const SB_PAGEUP As Short = 2
    Private Const SB_PAGEDOWN As Short = 3
    Private Const SB_PAGELEFT As Short = 2
    Private Const SB_PAGERIGHT As Short = 3
    Private Const SB_RIGHT As Short = 7
    Private Const SB_LEFT As Short = 6
    Private Const SB_TOP As Short = 6
    Private Const SB_BOTTOM As Short = 7
    Private Const SB_ENDSCROLL As Short = 8
    Private Const SB_THUMBPOSITION As Short = 4
    Private Const SB_THUMBTRACK As Short = 5
    Private Const SB_HORZ As Short = 0
    Private Const SB_VERT As Short = 1
    Private Const SB_CTL As Short = 2

    ''' <summary>
    ''' Bit positions, counted from 0 at the least significant bit, of the flags packed into the
    ''' State value that UpdateUnitState receives; bit 6 has no name here. For example, State 49
    ''' (binary 110001) has Rented, AlarmTripped and AlarmArmed set.
    ''' </summary>
    Private Enum UnitStateBitLocation
        ValidData = 7
        AlarmArmed = 5
        AlarmTripped = 4
        DoorOpen = 3
        OnSite = 2
        Suspended = 1
        Rented = 0
    End Enum

	''' <summary>
	''' Counts timer ticks since the last reset. tmrTimeout_Tick compares it with the timeout
	''' converted into ticks, and ResetTimeout, LoadFalconPicture and the tick handler itself set it
	''' back to 0.
	''' </summary>
	Dim intTimeoutCounter As Short
	Dim LabelVisible As Boolean
	''' <summary>
	''' When True, the bottom panel is collapsed. cmdTogglePanel_Click flips it, and
	''' ctlLayout_Resize forces it to True whenever the splitter fraction is above 0.95.
	''' </summary>
	Dim HideControls As Boolean
	''' <summary>
	''' Cleared by the QuadaTra pan and zoom-change handlers; it is public so the host can read or
	''' set it.
	''' </summary>
	Public Redrawing As Boolean
    Private fResizeSplitter As Boolean

    ''' <summary>
    ''' Colour and option defaults. UserControl_InitProperties copies them into the live fields,
    ''' mostly through the public property setters so that the legend swatches and Change events
    ''' follow.
    ''' </summary>
    Private m_def_ForeColor As System.Drawing.Color = System.Drawing.Color.Black
    Private m_def_BackgroundColor As System.Drawing.Color = System.Drawing.Color.White
    Private m_def_GridColor As System.Drawing.Color = System.Drawing.Color.Red
    Private m_def_VacantColor As System.Drawing.Color = System.Drawing.Color.DarkGray
    Private m_def_RentedColor As System.Drawing.Color = System.Drawing.Color.Lime
    Private m_def_OnSiteColor As System.Drawing.Color = System.Drawing.Color.Blue
    Private m_def_OpenColor As System.Drawing.Color = System.Drawing.Color.Yellow
    Private m_def_AlarmColor As System.Drawing.Color = System.Drawing.Color.Red
    Private m_def_SuspendedColor As System.Drawing.Color = System.Drawing.Color.Magenta
    Private m_def_FoundColor As System.Drawing.Color = System.Drawing.Color.White
    Private Const m_def_Sep1Percent As Double = 0.75
    Private Const m_def_ShowPanel As Boolean = True
    Private Const m_def_SlidePan As Boolean = True
    Private Const m_def_SlideZoom As Boolean = True
    Private Const m_def_PanningFillSize As Short = 1
    Private Const m_def_PanningFillEdges As Boolean = False
    Private Const m_def_PanningInterval As Short = 35
    Private Const m_def_PanningZoomLevel As Short = 300
    Private Const m_def_AlarmZoomLevel As Short = 300
    Private Const m_def_JumpToAlarm As Boolean = True
    Private Const m_def_JumpToDoorOpen As Boolean = False
    Private Const m_def_JumpToOnSite As Boolean = False
    Private Const m_def_SmoothDraw As Boolean = True
    Private Const m_def_Border As Boolean = False
    Private Const m_def_TextOnlyMode As Boolean = False
    Private Const m_def_ManualMode As Boolean = False
    Private Const m_def_WindowZoom As Boolean = False
    Private Const m_def_TimeOut As Short = 1
    Private Const m_def_MaxEvents As Short = 100
    Private Const m_def_Grid As Boolean = False
    Private Const m_def_GridSize As Short = 10
    Private Const m_def_DebugMode As Boolean = False
    Private Const m_def_MatchAmbient As Boolean = True
    Private Const m_def_FontName As String = "MS Sans Serif"
    Private Const m_def_FontSize As Short = 10
    Private m_ForeColor As System.Drawing.Color
    Private m_BackgroundColor As System.Drawing.Color
    Private m_VacantColor As System.Drawing.Color
    Private m_RentedColor As System.Drawing.Color
    Private m_OnSiteColor As System.Drawing.Color
    Private m_OpenColor As System.Drawing.Color
    Private m_AlarmColor As System.Drawing.Color
    Private m_SuspendedColor As System.Drawing.Color
    Private m_FoundColor As System.Drawing.Color
    ''' <summary>
    ''' Splitter position as a fraction of the client height. For example, 0.75 puts Sep1 at 417 px
    ''' in a control 556 px high; values above 0.95 make ctlLayout_Resize collapse the panel.
    ''' </summary>
    Private m_Sep1Percent As Double
    Private m_ShowPanel As Boolean
    Private m_TextOnlyMode As Boolean
    Private m_ManualMode As Boolean
    Private m_FileName As String
    Private m_MatchAmbient As Boolean
    Private m_SlideZoom As Boolean
    Private m_ZoomSteps As Integer
    Private m_WindowZoom As Boolean
    Private m_Zooming As Boolean
    ''' <summary>
    ''' Zoom level applied to QuadaTra in StartPathPan, just before auto-panning starts.
    ''' </summary>
    Private m_PanningZoomLevel As Double
    ''' <summary>
    ''' Zoom level used by every automatic jump: tripped alarms, door openings, on-site arrivals and
    ''' FindUnit all call ZoomAndCenterOnObject with this value.
    ''' </summary>
    Private m_AlarmZoomLevel As Double
    Private m_JumpToAlarm As Boolean
    Private m_JumpToDoorOpen As Boolean
    Private m_JumpToOnSite As Boolean
    Private m_SlidePan As Boolean
    ''' <summary>
    ''' Idle time in seconds before auto-panning resumes. It is copied into tmrTimeout.Tag, which is
    ''' the value the tick handler actually reads, and a Tag of 0 switches the timer off.
    ''' </summary>
    Private m_TimeOut As Short
    Private m_MaxEvents As Short
    Private m_DebugMode As Boolean
    ''' <summary>
    ''' The lines of the event log and the OLE colour of each, the welcome line included.
    ''' </summary>
    Private m_EventLines As List(Of String)
    Private m_EventColors As New List(Of Integer)
	
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '? Stuff From ctlquadatra.ctl
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '? Event Declarations
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	
    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Events kept from the QuadaTra wrapper; their argument classes are nested at the end of this
    ''' class.
    ''' </summary>
    Public Event DblClick(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event KeyDown(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.KeyDownEventArgs)
    Public Event KeyPress(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.KeyPressEventArgs)
    Public Event KeyUp(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.KeyUpEventArgs)
    Public Event MouseDown(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.MouseDownEventArgs)
    Public Event MouseMove(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.MouseMoveEventArgs)
    Public Event MouseUp(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.MouseUpEventArgs)
    Public Event Scroll(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event Show_Renamed(ByVal Sender As Object, ByVal e As System.EventArgs) 'one time user property init
    Public Event Resize(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event Paint(ByVal Sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    Public Event InitProperties(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event Hide_Renamed(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event UnitClick(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.UnitClickEventArgs)
    Public Event OtherClick(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.OtherClickEventArgs)
    Public Event UnitHoverEnter(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.UnitHoverEnterEventArgs)
    Public Event UnitHoverExit(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.UnitHoverExitEventArgs)
    Public Event OtherHoverEnter(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.OtherHoverEnterEventArgs)
    Public Event OtherHoverExit(ByVal Sender As Object, ByVal e As SiteGraphics.ctlLayout.OtherHoverExitEventArgs)

    ''' <summary>
    ''' Raised when the Config button is clicked so the host can show its own settings; it is sent
    ''' with Nothing as its EventArgs.
    ''' </summary>
    Public Event ShowConfig(ByVal Sender As Object, ByVal e As System.EventArgs)
	
    ''' <summary>
    ''' Drag helper bound to Sep1 in UserControl_Initialize. The mouse handlers feed it Y positions,
    ''' and its SplitComplete event stores the new fraction and redoes the layout.
    ''' </summary>
    Private WithEvents clsSplitter As CSplitter
	
    ''' <summary>
    ''' Converts a .NET Color into the 0x00BBGGRR byte order written to QuadaTra's FillColor and
    ''' BlinkColor here, by swapping the red and blue bytes and dropping alpha. For Color.Red,
    ''' ToArgb gives &amp;HFFFF0000, masking gives &amp;HFF0000, red moves down to &amp;HFF, and the
    ''' result is 255. Color.Blue comes out as &amp;HFF0000, while Color.Lime (&amp;H00FF00) is
    ''' unchanged.
    ''' </summary>
    Private Function RGBtoBGR(ByVal bgrColor As Color) As UInteger
        Dim RGBColor As UInteger
        Dim iRed As UInteger
        Dim iGreen As UInteger
        Dim iBlue As UInteger

        ' The mask drops the alpha byte so the shifts below only see the 24 colour bits.
        RGBColor = bgrColor.ToArgb And &HFFFFFF

        iRed = CDbl((RGBColor And &HFF0000) / 65536)
        iGreen = (RGBColor And &HFF00)
        iBlue = (RGBColor And &HFF) * 65536
        RGBtoBGR = (iRed) Or (iGreen) Or (iBlue)
    End Function

    ''' <summary>
    ''' Writes each drawing object's name to the console and checks that looking up the same name by
    ''' key finds an object. This reports names that index lookup returns but key lookup does not.
    ''' </summary>
    Public Sub ListUnits()
        Dim lngLoop As Integer
        Dim objUnit As BellaRo.PrireBex
        Dim lngCount As Integer
        Dim strUnitNumber As String

        lngCount = QuadaTra.PrireBexs.Count

        strUnitNumber = ""

        For lngLoop = 0 To lngCount - 1
            strUnitNumber = QuadaTra.PrireBexs.Item(lngLoop).Name
            objUnit = QuadaTra.PrireBexs._Item(strUnitNumber) 'should come back the same
            If objUnit Is Nothing Then
                System.Console.WriteLine("Error:  Can't locate unit " & strUnitNumber)
            Else
                System.Console.WriteLine("Unit: " & strUnitNumber)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies one unit's packed status to the map. A tripped alarm is handled separately from the
    ''' fill: it stops auto-panning, restarts the idle countdown, blinks the unit in the alarm
    ''' colour and may zoom to it; otherwise any blink on the unit is cleared. The fill then follows
    ''' a fixed priority: door open, then on site, then suspended, then rented, with vacant when
    ''' none is set. State 49 blinks in the alarm colour over the rented fill, and State 9 fills
    ''' with the open colour.
    ''' </summary>
    Public Sub UpdateUnitState(ByVal Unit As String, ByVal State As Short)
        ' Every lookup below uses the name returned by PackUnitNumber, and an empty result ends
        ' the call before any lookup is made.
        Unit = PackUnitNumber(Unit)
        'this function is called by the FalconHost Class
        '    .bit #7  valid data (unit is present)
        '    .bit #5  alarm armed (for alarms that need to be
        '                           able to be reset)
        '    .bit #4  alarm tripped
        '    .bit #3  door open
        '    .bit #2  on site
        '    .bit #1  suspended
        '    .bit #0  rented
        'valid data & alarm tripped should be mutually exclusive
        'most alarms do not need to be armed (ie door opening or suspended alarms)

        If Len(Unit) = 0 Then Exit Sub

        ' Unknown units are ignored instead of raising an error, so the host can send states for
        ' units the loaded drawing lacks; in debug mode the miss is logged.
        If QuadaTra.PrireBexs._Item(Unit) Is Nothing Then
            If m_DebugMode Then AddTextEvent("Update Unit State - " & Unit & " doesn't exist", 0)
            Exit Sub
        End If

        'handle animation
        If m_DebugMode Then AddTextEvent("Update Unit State - " & Unit & ": " & CStr(State), 0)

        If GetBit(State, UnitStateBitLocation.AlarmTripped) Then
            StopPathPan()
            ResetTimeout()
            ' BlinkColor is set on every alarm update, replacing any complement colour that
            ' FindUnit may have left on this unit.
            QuadaTra.PrireBexs._Item(Unit).BlinkColor = RGBtoBGR(m_AlarmColor)
            QuadaTra.PrireBexs._Item(Unit).Blink = True
            If m_JumpToAlarm Then
                QuadaTra.PrireBexs.ZoomAndCenterOnObject(Unit, m_AlarmZoomLevel)
            End If
        Else
            ' Clearing Blink on every non-alarm update also stops a blink started on this unit by
            ' FindUnit or the BlinkUnit methods.
            QuadaTra.PrireBexs._Item(Unit).Blink = False
        End If

        'handle door openings after alarms
        'handle on site & offsite logic
        'handle rented vs vacant

        If GetBit(State, UnitStateBitLocation.DoorOpen) Then
            ' Only the first matching bit in this chain sets the fill, so a unit that is both on
            ' site and door-open shows the open colour. The alarm bits never change the fill.
            QuadaTra.PrireBexs._Item(Unit).FillColor = RGBtoBGR(m_OpenColor)
            If m_JumpToDoorOpen Then
                ' Door openings and on-site arrivals reuse the alarm zoom level. Unlike alarms,
                ' these branches neither stop auto-panning nor restart the idle countdown.
                QuadaTra.PrireBexs.ZoomAndCenterOnObject(Unit, m_AlarmZoomLevel)
            End If
        ElseIf GetBit(State, UnitStateBitLocation.OnSite) Then
            QuadaTra.PrireBexs._Item(Unit).FillColor = RGBtoBGR(m_OnSiteColor)
            If m_JumpToOnSite Then
                QuadaTra.PrireBexs.ZoomAndCenterOnObject(Unit, m_AlarmZoomLevel)
            End If
        ElseIf GetBit(State, UnitStateBitLocation.Suspended) Then
            QuadaTra.PrireBexs._Item(Unit).FillColor = RGBtoBGR(m_SuspendedColor)
        ElseIf GetBit(State, UnitStateBitLocation.Rented) Then
            QuadaTra.PrireBexs._Item(Unit).FillColor = RGBtoBGR(m_RentedColor)
        Else
            ' Vacant is the fallback, so a State of 0, or one with only the armed or valid-data
            ' bits set, is painted in the vacant colour.
            QuadaTra.PrireBexs._Item(Unit).FillColor = RGBtoBGR(m_VacantColor)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when reading the object's Name raised no error. Under On Error Resume
    ''' Next, a missing unit makes the Name access raise, and the function keeps its default of
    ''' False.
    ''' </summary>
    Public Function CheckForUnit(ByRef Unit As String) As Boolean
        On Error Resume Next
        Dim strUnitNumber As String

        strUnitNumber = QuadaTra.PrireBexs._Item(Unit).Name
        If Err.Number = 0 Then CheckForUnit = True
    End Function

    Public Sub UpdateTime(ByRef strTime As String)
        If m_DebugMode Then AddTextEvent("Update Time: " & strTime, 0)
    End Sub

    ''' <summary>
    ''' Adds one line at the end of the event log in the given OLE colour (0 black, 255 red,
    ''' 16711680 blue) and scrolls to it; once there are more than MaxEvents lines the oldest go.
    ''' The log is written whole, as rich text with one colour a line.
    ''' </summary>
    Public Sub AddTextEvent(ByVal strText As String, ByVal lColor As Integer)
        If m_EventLines Is Nothing Then
            m_EventLines = New List(Of String)(txtEvent.Lines)
            m_EventColors.AddRange(New Integer(m_EventLines.Count - 1) {})
        End If
        m_EventLines.Add(strText)
        m_EventColors.Add(lColor)
        If m_MaxEvents > 0 And m_EventLines.Count > m_MaxEvents Then
            m_EventLines.RemoveRange(0, m_EventLines.Count - m_MaxEvents)
            m_EventColors.RemoveRange(0, m_EventColors.Count - m_MaxEvents)
        End If
        Dim rtf As New System.Text.StringBuilder("{\rtf1\ansi{\colortbl ;")
        For Each lOle As Integer In m_EventColors
            Dim oColor As Color = System.Drawing.ColorTranslator.FromOle(lOle)
            rtf.Append("\red" & oColor.R & "\green" & oColor.G & "\blue" & oColor.B & ";")
        Next
        rtf.Append("}")
        For i As Integer = 0 To m_EventLines.Count - 1
            If i > 0 Then rtf.Append("\par ")
            rtf.Append("\cf" & (i + 1) & " " & m_EventLines(i).Replace("\", "\\").Replace("{", "\{").Replace("}", "\}"))
        Next
        txtEvent.Rtf = rtf.Append("}").ToString()
        txtEvent.Select(txtEvent.TextLength, 0)
        txtEvent.ScrollToCaret()
    End Sub

    Public Sub UnselectAllObjects()
        QuadaTra.SelPrireBexs.UnSelect()
    End Sub

    ''' <summary>
    ''' Paints one unit directly, outside the state priority rules, so the next UpdateUnitState for
    ''' that unit overwrites it. The unit must exist, because no Nothing check is made.
    ''' </summary>
    Public Sub ChangeUnitColor(ByRef UnitNumber As String, ByVal Color As System.Drawing.Color)
        QuadaTra.PrireBexs._Item(UnitNumber).FillColor = RGBtoBGR(Color)
    End Sub

    Public Sub ChangeUnitBorder(ByRef UnitNumber As String, ByVal Color As Colors)
        ' Unlike ChangeUnitColor, the Colors value is passed through without a byte swap, so it
        ' must already be in the byte order QuadaTra uses.
        QuadaTra.PrireBexs._Item(UnitNumber).LineColor = Convert.ToUInt32(Color)
    End Sub

    ''' <summary>
    ''' Switches between the map layout and a full-size event log. Entering text mode stops panning
    ''' and turns the idle timer off with a Tag of 0. Leaving it re-arms the timer with m_TimeOut
    ''' unless manual mode is on. The layout is redone either way.
    ''' </summary>
    Public Sub ToggleTextMode(ByRef fOn As Boolean)

        ' Repeating the current mode returns at once, so the debug log entry and the relayout only
        ' happen on a real change.
        If m_TextOnlyMode = fOn Then Exit Sub
        If m_DebugMode Then AddTextEvent("ToggleTextMode " & CStr(fOn), 0)
        m_TextOnlyMode = fOn

        If m_TextOnlyMode Then
            StopPathPan()
            tmrTimeout.Tag = 0
            tmrTimeout.Enabled = False
        ElseIf Not m_ManualMode Then
            tmrTimeout.Enabled = True
            tmrTimeout.Tag = m_TimeOut
        End If
        ctlLayout_Resize(Me, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Manual mode stops panning and turns the idle timer off, and StartPathPan refuses to run
    ''' while it is on. Turning it off re-arms the timer with m_TimeOut, so auto-panning can resume
    ''' after the idle period. cmdTogglePan_Click turns manual mode off before it starts a pan.
    ''' </summary>
    Public Sub ToggleManualMode(ByRef fOn As Boolean)
        If m_ManualMode = fOn Then Exit Sub
        If m_DebugMode Then AddTextEvent("ToggleManualMode " & CStr(fOn), 0)
        m_ManualMode = fOn
        If m_ManualMode Then
            StopPathPan()
            tmrTimeout.Tag = 0
            tmrTimeout.Enabled = False
        Else
            tmrTimeout.Enabled = True
            tmrTimeout.Tag = m_TimeOut
        End If
    End Sub

    ''' <summary>
    ''' Lets the host drive the event log with the same direction values it uses for the map. Each
    ''' direction becomes a WM_VSCROLL message whose wParam is a line or page scroll code, except
    ''' id1to1, which moves the caret to the start of the text.
    ''' </summary>
    Public Sub ScrollText(ByRef Direction As QuadaTraDirections)
        Select Case Direction
            Case QuadaTraDirections.idLeft
                SendMessage(CInt(txtEvent.Handle), WM_VSCROLL, SB_LINELEFT, 0)
            Case QuadaTraDirections.idRight
                SendMessage(CInt(txtEvent.Handle), WM_VSCROLL, SB_LINERIGHT, 0)
            Case QuadaTraDirections.idUp
                SendMessage(CInt(txtEvent.Handle), WM_VSCROLL, SB_PAGEUP, 0)
            Case QuadaTraDirections.idDown
                SendMessage(CInt(txtEvent.Handle), WM_VSCROLL, SB_PAGEDOWN, 0)
            Case QuadaTraDirections.id1to1
                txtEvent.SelectionStart = 0
            Case QuadaTraDirections.idIn
                SendMessage(CInt(txtEvent.Handle), WM_VSCROLL, SB_LINEUP, 0)
            Case QuadaTraDirections.idOut
                SendMessage(CInt(txtEvent.Handle), WM_VSCROLL, SB_LINEDOWN, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Sends EM_SCROLL with the chosen TextScrollDirections value as wParam, and returns the
    ''' SendMessage result boxed as Object.
    ''' </summary>
    Private Function ScrollTextBox(ByRef txtTextBox As System.Windows.Forms.TextBox, ByRef Direction As TextScrollDirections) As Object
        ScrollTextBox = SendMessage(txtTextBox.Handle.ToInt32, EM_SCROLL, Direction, 0)
    End Function

    ''' <summary>
    ''' Starts auto-panning unless manual mode is on. It first clears the blink left by the last
    ''' FindUnit and sets the button caption to Stop, even when panning is already running. The zoom
    ''' level is applied only when panning actually starts.
    ''' </summary>
    Public Sub StartPathPan()
        If m_ManualMode Then Exit Sub
        'clear the last found unit
        FindUnit(True)

        'modify menu
        cmdTogglePan.Text = "&Stop"

        ' Skipping Start while already panning means repeated timeouts do not restart the pan or
        ' reapply its zoom.
        If Not QuadaTra.Panning.IsPanning Then
            If m_DebugMode Then AddTextEvent("Start Pan", 0)
            QuadaTra.ZoomLevel = m_PanningZoomLevel
            QuadaTra.Panning.Start()
        End If

    End Sub

    ''' <summary>
    ''' Stops auto-panning and always resets the toggle button caption, even when nothing was
    ''' panning. Any error from the control is shown in a message box, and the sub then returns
    ''' normally.
    ''' </summary>
    Public Sub StopPathPan()
        On Error GoTo Error_
        cmdTogglePan.Text = "&Start"

        If Not (QuadaTra.Panning.IsPanning) Then Exit Sub

        If m_DebugMode Then AddTextEvent("Stop Pan", 0)
        QuadaTra.Panning.Stop()
StopPathPan_Exit:
        Exit Sub
Error_:
        MsgBox("Unexpected Error: (" & Err.Number & ")" & vbNewLine & Err.Description, MsgBoxStyle.Critical, "Stop Path Panning")
        Resume StopPathPan_Exit
    End Sub

    ''' <summary>
    ''' Clears the blink from the previously found unit. Then, unless asked only to clear, it
    ''' prompts for a unit number, zooms to that unit and blinks it in the inverse of its fill
    ''' colour. The prompt path sets the timer Tag to 0, so auto-panning stays off until
    ''' cmdTogglePan, a mode toggle or the Timeout setter gives the Tag a value again.
    ''' </summary>
    Public Sub FindUnit(Optional ByRef fClearLastFindOnly As Boolean = False)
        ' Static, so the last found unit survives between calls. The next call, including the
        ' FindUnit(True) made by StartPathPan, can then switch its blink off.
        Static LastUnit As String
        Dim intRed As Integer
        Dim LCB As Integer 'used to convert color to long color

        'check global - clear blinking
        If Len(LastUnit) > 0 Then
            ' A previously found unit that is no longer in the drawing is forgotten instead of
            ' being touched.
            If (QuadaTra.PrireBexs._Item(LastUnit) Is Nothing) Then
                LastUnit = ""
            Else
                QuadaTra.PrireBexs._Item(LastUnit).Blink = False
            End If
        End If

        If fClearLastFindOnly Then Exit Sub
        StopPathPan()
        tmrTimeout.Tag = 0
        tmrTimeout.Enabled = False
        'locate one and zoom to it
        LastUnit = InputBox("Enter Unit Number", "Find Unit", "")
        ' InputBox returns an empty string on Cancel or blank input, which leaves LastUnit empty
        ' and skips the search.
        If Len(LastUnit) > 0 Then
            If QuadaTra.PrireBexs._Item(LastUnit) Is Nothing Then
                MsgBox(LastUnit & " doesn't exist in this drawing.", MsgBoxStyle.Information, "Find Unit")
                LastUnit = ""
                Exit Sub
            End If
            QuadaTra.PrireBexs.ZoomAndCenterOnObject(LastUnit, m_AlarmZoomLevel)
            ' The blink colour is the 24-bit complement of the fill, so it always differs from it.
            ' A fill of &H00FF00 becomes &HFF00FF after masking, inverting and masking again; the
            ' second mask removes the high byte that Not sets.
            LCB = Convert.ToInt32(QuadaTra.PrireBexs._Item(LastUnit).FillColor)
            intRed = &HFFFFFF
            LCB = LCB And intRed
            LCB = Not LCB
            LCB = LCB And intRed
            QuadaTra.PrireBexs._Item(LastUnit).BlinkColor = Convert.ToUInt32(LCB)
            QuadaTra.PrireBexs._Item(LastUnit).Blink = True
        End If
    End Sub

    ''' <summary>
    ''' Makes this the only blinking unit by clearing all blinks first. The blink colour is whatever
    ''' the object already has, since none is set here.
    ''' </summary>
    Public Sub BlinkUnit(ByRef Unit As String)
        If m_DebugMode Then AddTextEvent("Blink one unit " & Unit, 0)
        BlinkUnitClear()
        QuadaTra.PrireBexs._Item(Unit).Blink = True
    End Sub

    ''' <summary>
    ''' Adds a blink without touching other units; the unit must exist in the drawing.
    ''' </summary>
    Public Sub BlinkUnitAdd(ByRef Unit As String)
        If m_DebugMode Then AddTextEvent("Blink Add " & Unit, 0)
        QuadaTra.PrireBexs._Item(Unit).Blink = True
    End Sub

    Public Sub BlinkUnitRemove(ByRef Unit As String)
        If m_DebugMode Then AddTextEvent("Blink Remove " & Unit, 0)
        QuadaTra.PrireBexs._Item(Unit).Blink = False
    End Sub

    Public Sub BlinkUnitClear()
        If m_DebugMode Then AddTextEvent("Blink Clear", 0)
        QuadaTra.PrireBexs.RemoveAllBlinkingUnits()
    End Sub

    ''' <summary>
    ''' BlinkUnitClear and BlinkOff make the same control call and differ only in their debug log
    ''' text.
    ''' </summary>
    Public Sub BlinkOff()
        If m_DebugMode Then AddTextEvent("Blink Off", 0)
        QuadaTra.PrireBexs.RemoveAllBlinkingUnits()
    End Sub

    ''' <summary>
    ''' Only writes to the debug log; no blink is switched on.
    ''' </summary>
    Public Sub BlinkOn()
        If m_DebugMode Then AddTextEvent("Blink On (disabled)", 0)
    End Sub

    ''' <summary>
    ''' In debug mode, logs the splitter bar's position while it moves; the layout itself is only
    ''' redone on SplitComplete.
    ''' </summary>
    Private Sub clsSplitter_DoSplit(ByRef bSplit As Boolean) Handles clsSplitter.DoSplit
        If m_DebugMode Then AddTextEvent("DoSplit " & CStr(Sep1.Top), 0)
    End Sub

    Private Sub clsSplitter_SplitComplete() Handles clsSplitter.SplitComplete
        If m_DebugMode Then AddTextEvent("SplitComplete " & CStr(Sep1.Top), 0)
        ' The new fraction is the bar's top divided by the client height; for example, a Top of
        ' 278 in a 556 px control gives 0.5. It is stored directly, so Sep1PercentChange is not
        ' raised. A position past 95% of the height collapses the panel in the resize that
        ' follows.
        m_Sep1Percent = Sep1.Top / Me.ClientRectangle.Height
        ctlLayout_Resize(Me, New System.EventArgs())
    End Sub
	
    ''' <summary>
    ''' Uses Nothing as the EventArgs, so handlers must not read it.
    ''' </summary>
    Private Sub cmdConfig_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdConfig.Click

        RaiseEvent ShowConfig(Me, Nothing)

    End Sub
	
    Private Sub cmdFind_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdFind.Click
        FindUnit()
    End Sub
	
    ''' <summary>
    ''' Demo for debug mode only; ctlLayout_Resize shows the Go button only when DebugMode is on. It
    ''' feeds synthetic states to four ranges of unit numbers. Each number takes the first category
    ''' whose divisor divides it, in the order alarm, suspended, door open, on site, and otherwise
    ''' plain rented. So 146 (2 x 73) alarms, 153 (3 x 51) is suspended rather than on site, and 105
    ''' is door-open rather than on site.
    ''' </summary>
    Private Sub cmdGo_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdGo.Click

        Dim xUnitInfo As Short
        Dim intUnit As Short
		intUnit = 100
		Do While intUnit <= 264
			xUnitInfo = 0
			' Bits 0, 4 and 5 give State 49. UpdateUnitState turns this into an alarm blink that
			' stops panning and may jump the view to the unit.
			If (intUnit Mod 73) = 0 Then
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 4) 'alarm tripped
				Call SetBitInt(xUnitInfo, 5) 'alarm armed
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 51) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 1) 'suspended
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 7) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 3) 'door open
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 3) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 2) 'on site
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			Else
                Call SetBitInt(xUnitInfo, 0) 'rented
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			End If
            ' DoEvents lets the map repaint and other messages run between units, so the changes
            ' appear one by one; it also lets the user click while the loop is running.
            System.Windows.Forms.Application.DoEvents()

			intUnit = intUnit + 1
		Loop 
		intUnit = 1000
		Do While intUnit <= 1364
			xUnitInfo = 0
			If (intUnit Mod 101) = 0 Then
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 4) 'alarm tripped
				Call SetBitInt(xUnitInfo, 5) 'alarm armed
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 51) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 1) 'suspended
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 7) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 3) 'door open
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 3) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 2) 'on site
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			Else
                Call SetBitInt(xUnitInfo, 0) 'rented
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			End If
            System.Windows.Forms.Application.DoEvents()

			intUnit = intUnit + 1
		Loop 
		intUnit = 2000
		Do While intUnit <= 2182
			xUnitInfo = 0
			If (intUnit Mod 71) = 0 Then
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 4) 'alarm tripped
				Call SetBitInt(xUnitInfo, 5) 'alarm armed
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 51) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 1) 'suspended
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 7) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 3) 'door open
                UpdateUnitState(CStr(intUnit), xUnitInfo)
            ElseIf (intUnit Mod 3) = 0 Then
                Call SetBitInt(xUnitInfo, 0) 'rented
                Call SetBitInt(xUnitInfo, 2) 'on site
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			Else
                Call SetBitInt(xUnitInfo, 0) 'rented
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			End If
            System.Windows.Forms.Application.DoEvents()

			intUnit = intUnit + 1
		Loop 
		' In this range the suspended case uses divisor 5, and a number that matches no divisor is
		' sent State 0, which paints it vacant. For example, 3030 (30 x 101) alarms and 3010 is
		' suspended.
		intUnit = 3000
		Do While intUnit <= 3160
			xUnitInfo = 0
			If (intUnit Mod 101) = 0 Then
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 4) 'alarm tripped
				Call SetBitInt(xUnitInfo, 5) 'alarm armed
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			ElseIf (intUnit Mod 5) = 0 Then 
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 1) 'suspended
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			ElseIf (intUnit Mod 7) = 0 Then 
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 3) 'door open
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			ElseIf (intUnit Mod 3) = 0 Then 
				Call SetBitInt(xUnitInfo, 0) 'rented
				Call SetBitInt(xUnitInfo, 2) 'on site
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			Else
                UpdateUnitState(CStr(intUnit), xUnitInfo)
			End If
            System.Windows.Forms.Application.DoEvents()

			intUnit = intUnit + 1
		Loop 

    End Sub
	
    ''' <summary>
    ''' Hides the text labels on all drawing objects.
    ''' </summary>
    Private Sub cmdHideLabels_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdHideLabels.Click
        QuadaTra.PrireBexs.TextVisible(False)
    End Sub
	
    ''' <summary>
    ''' cmdLabel and cmdShowLabels make the same call and both switch the unit labels on.
    ''' </summary>
    Private Sub cmdLabel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdLabel.Click
        QuadaTra.PrireBexs.TextVisible(True)
    End Sub
	
    ''' <summary>
    ''' Restarts the idle countdown: the tick counter returns to 0, and toggling Enabled restarts
    ''' the timer interval. It turns the timer on even when the Tag is 0, but the first tick then
    ''' turns it off again, so manual mode and FindUnit still keep auto-panning off.
    ''' </summary>
    Public Sub ResetTimeout()
        intTimeoutCounter = 0
        tmrTimeout.Enabled = False
        tmrTimeout.Enabled = True
    End Sub

    Public Sub StopIsiPan()
        If QuadaTra.Panning.IsPanning Then StopPathPan()
    End Sub

    ''' <summary>
    ''' A guard wrapper; StartPathPan still does nothing in manual mode.
    ''' </summary>
    Public Sub StartIsiPan()
        If Not QuadaTra.Panning.IsPanning Then StartPathPan()
    End Sub

    ''' <summary>
    ''' Pauses the countdown without clearing intTimeoutCounter, so StartTimeout resumes from the
    ''' ticks already counted.
    ''' </summary>
    Public Sub StopTimeout()
        If tmrTimeout.Enabled Then tmrTimeout.Enabled = False
    End Sub

    ''' <summary>
    ''' With a Tag of 0, the next tick turns the timer off again.
    ''' </summary>
    Public Sub StartTimeout()
        If Not tmrTimeout.Enabled Then tmrTimeout.Enabled = True
    End Sub
	
    ''' <summary>
    ''' Every manual pan and zoom button first stops auto-panning and restarts the idle countdown,
    ''' so auto-panning resumes only after a full timeout with no further input.
    ''' </summary>
    Private Sub cmdPanLeft_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPanLeft.Click
        StopPathPan()
        ResetTimeout()
        Pan(QuadaTraDirections.idLeft)
    End Sub
	
    Private Sub cmdPanRight_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPanRight.Click
        StopPathPan()
        ResetTimeout()
        Pan(QuadaTraDirections.idRight)
    End Sub
	
    Private Sub cmdPanUp_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPanUp.Click
        StopPathPan()
        ResetTimeout()
        Pan(QuadaTraDirections.idUp)
    End Sub
	
    Private Sub cmdPanDown_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPanDown.Click
        StopPathPan()
        ResetTimeout()
        Pan(QuadaTraDirections.idDown)
    End Sub
	
    ''' <summary>
    ''' Restarts the countdown and starts panning; InitializeComponent creates this button hidden
    ''' and disabled.
    ''' </summary>
    Private Sub cmdPathPan_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPathPan.Click
        ResetTimeout()
        StartPathPan()
    End Sub
	
    ''' <summary>
    ''' Fits the whole drawing in the view, then sets QuadaTra's DrawShape tool to TOOL_PRINTWINDOW.
    ''' fraControls_Resize keeps this button hidden and disabled at every layout of the controls
    ''' frame.
    ''' </summary>
    Private Sub cmdPrintWindow_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintWindow.Click
        StopPathPan()
        ResetTimeout()
        QuadaTra.ZoomExtents()
        QuadaTra.DrawShape = BellaRo.TOOL_STATE.TOOL_PRINTWINDOW
    End Sub
	
    Private Sub cmdShowLabels_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdShowLabels.Click
        QuadaTra.PrireBexs.TextVisible(True)
    End Sub
	
    ''' <summary>
    ''' To start, it leaves manual mode, re-arms the timer with m_TimeOut and starts panning. To
    ''' stop, it stops panning and sets the Tag to 0, so the timer turns off and panning does not
    ''' resume by itself.
    ''' </summary>
    Private Sub cmdTogglePan_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdTogglePan.Click
        If Not QuadaTra.Panning.IsPanning Then
            If ManualMode Then ToggleManualMode(False)
            tmrTimeout.Enabled = True
            tmrTimeout.Tag = m_TimeOut
            StartPathPan()
        ElseIf QuadaTra.Panning.IsPanning Then
            StopPathPan()
            tmrTimeout.Tag = 0
            tmrTimeout.Enabled = False
        End If
    End Sub
	
    ''' <summary>
    ''' Collapses or restores the bottom panel. When restoring, a splitter fraction above 0.95 is
    ''' reset to the 0.75 default, because ctlLayout_Resize would otherwise force HideControls back
    ''' to True and the panel would stay hidden.
    ''' </summary>
    Private Sub cmdTogglePanel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdTogglePanel.Click
        'if the sep1 is off the lower part of the display then ensure it's visible
        'set caption

        If HideControls Then
            HideControls = False
            If m_Sep1Percent > 0.95 Then m_Sep1Percent = m_def_Sep1Percent
            cmdTogglePanel.Text = "&Hide"
        Else
            HideControls = True
            cmdTogglePanel.Text = "S&how"
        End If

        QuadaTra.Focus()
        ctlLayout_Resize(Me, New System.EventArgs())
    End Sub
	
    Private Sub cmdZoom1to1_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdZoom1to1.Click
        StopPathPan()
        ResetTimeout()
        Zoom(QuadaTraDirections.id1to1)
    End Sub
	
    Private Sub cmdZoomIn_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdZoomIn.Click
        StopPathPan()
        ResetTimeout()
        Zoom(QuadaTraDirections.idIn)
    End Sub
	
    Private Sub cmdZoomOut_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdZoomOut.Click
        StopPathPan()
        ResetTimeout()
        Zoom(QuadaTraDirections.idOut)
    End Sub
	
    ''' <summary>
    ''' A click on the map counts as user activity: panning stops and the idle countdown restarts.
    ''' </summary>
    Private Sub QuadaTra_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles QuadaTra.ClickEvent
        StopPathPan()
        ResetTimeout()
    End Sub
	
	''' <summary>
	''' Both the pan and the zoom notifications clear the public Redrawing flag.
	''' </summary>
	Private Sub QuadaTra_OnPan(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles QuadaTra.OnPan
		Redrawing = False
	End Sub
	
    Private Sub QuadaTra_ZoomChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles QuadaTra.ZoomChanged
		Redrawing = False
    End Sub
	
    Private Sub Sep1_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sep1.MouseDown
        ' Converts the .NET enum values into small integer codes. MouseButtons.Left (&H100000)
        ' gives 1 and Right (&H200000) gives 2. Keys.Shift, Control and Alt (&H10000, &H20000,
        ' &H40000) give 1, 2 and 4, summed for combinations.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ' Only the vertical position is passed to the horizontal splitter, and Y here is relative
        ' to Sep1, not to the control.
        Call clsSplitter.MouseDown(Y)

    End Sub

    Private Sub Sep1_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sep1.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        Call clsSplitter.MouseMove(Y)

    End Sub

    Private Sub Sep1_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Sep1.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        Call clsSplitter.MouseUp(Y)

    End Sub

    ''' <summary>
    ''' Tag holds the timeout in seconds and Interval is in milliseconds, so the counter must reach
    ''' Tag / (Interval / 1000) ticks. A Tag of 1 at 100 ms needs 10 ticks, and a Tag of 60 at 1000
    ''' ms needs 60. A Tag of 0 turns the timer off at the first tick. After a timeout the counter
    ''' restarts, so DoTimeout repeats every period while the timer runs.
    ''' </summary>
    Private Sub tmrTimeout_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrTimeout.Tick
        If CDbl(tmrTimeout.Tag) = 0 Then
            tmrTimeout.Enabled = False
        Else
            intTimeoutCounter = intTimeoutCounter + 1
            If intTimeoutCounter >= CDbl(tmrTimeout.Tag) / (tmrTimeout.Interval / 1000) Then
                DoTimeout()
                intTimeoutCounter = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reached only from the tick handler. StartPathPan still does nothing in manual mode, and when
    ''' already panning it only clears the last Find blink and sets the caption.
    ''' </summary>
    Private Sub DoTimeout()
        If m_DebugMode Then AddTextEvent("Timeout", 0)
        StartPathPan()
    End Sub
	
    ''' <summary>
    ''' Follows changes to the host's ambient properties only when MatchAmbientProperties is True. A
    ''' font change is copied to the base control, the event log, the legend labels and the panel
    ''' toggle button.
    ''' </summary>
    Private Sub UserControl_AmbientChanged(ByRef PropertyName As String)
        If Not m_MatchAmbient Then Exit Sub

        Dim Ambient As New System.Windows.Forms.AmbientProperties

        Select Case PropertyName
            Case "ForeColor"
                MyBase.ForeColor = Ambient.ForeColor
                m_ForeColor = Ambient.ForeColor
            Case "BackColor"
                MyBase.BackColor = Ambient.BackColor
            Case "Font"
                Dim afont As System.Drawing.Font
                afont = Ambient.Font
                MyBase.Font = afont
                txtEvent.Font = afont
                lblAlarm.Font = afont
                lblLockedOut.Font = afont
                lblOnSite.Font = afont
                lblOpen.Font = afont
                lblRented.Font = afont
                lblVacant.Font = afont
                cmdTogglePanel.Font = afont
        End Select
    End Sub
	
    ''' <summary>
    ''' Called from the constructor. It copies the colour fields into the legend swatches, sets
    ''' QuadaTra's ExecutablePath, and creates the splitter bound to Sep1 and this control with
    ''' horizontal orientation.
    ''' </summary>
    Private Sub UserControl_Initialize()
        intTimeoutCounter = 0

        shpAlarm.BackColor = m_AlarmColor
        shpOnSite.BackColor = m_OnSiteColor
        shpOpen.BackColor = m_OpenColor
        shpRented.BackColor = m_RentedColor
        shpVacant.BackColor = m_VacantColor
        shpLockedOut.BackColor = m_SuspendedColor

        ' GetFullPath(".") resolves against the process's current working directory at
        ' construction time, not against the assembly's folder.
        QuadaTra.ExecutablePath = System.IO.Path.GetFullPath(".")

        ' make splitter
        clsSplitter = New CSplitter
        clsSplitter.Initialise(Sep1, Me)
        clsSplitter.Orientation = CSplitter.ESPLTOrientationConstants.cSPLTOrientationHorizontal

    End Sub
	
    ''' <summary>
    ''' While auto-panning, any key only stops the pan; otherwise a key counts as activity and
    ''' restarts the idle countdown.
    ''' </summary>
    Public Sub ctlLayout_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If QuadaTra.Panning.IsPanning Then
            StopPathPan()
            KeyCode = 0
        Else
            ResetTimeout()
        End If
    End Sub
	
    Public Sub ctlLayout_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If QuadaTra.Panning.IsPanning Then
            StopPathPan()
            KeyCode = 0
        Else
            ResetTimeout()
            ' Arrow keys pan when the key is released, so holding a key down gives one pan step,
            ' not a repeating pan.
            Select Case KeyCode
                Case System.Windows.Forms.Keys.Left
                    Pan(QuadaTraDirections.idLeft)
                    KeyCode = 0
                Case System.Windows.Forms.Keys.Right
                    Pan(QuadaTraDirections.idRight)
                    KeyCode = 0
                Case System.Windows.Forms.Keys.Up
                    Pan(QuadaTraDirections.idUp)
                    KeyCode = 0
                Case System.Windows.Forms.Keys.Down
                    Pan(QuadaTraDirections.idDown)
                    KeyCode = 0
            End Select
        End If
    End Sub
	
    ''' <summary>
    ''' The + and - keys zoom in and out when not panning. Only those two keys are marked Handled;
    ''' every other key passes on.
    ''' </summary>
    Public Sub ctlLayout_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If QuadaTra.Panning.IsPanning Then
            StopPathPan()
        Else
            ResetTimeout()
            Select Case KeyAscii
                Case Asc("+")
                    Zoom(QuadaTraDirections.idIn)
                    KeyAscii = 0
                Case Asc("-")
                    Zoom(QuadaTraDirections.idOut)
                    KeyAscii = 0
            End Select
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
    ''' <summary>
    ''' A mouse press on the control's own surface stops panning and restarts the countdown.
    ''' </summary>
    Private Sub ctlLayout_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        StopPathPan()
        ResetTimeout()
    End Sub
	
    Private Sub ctlLayout_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        ResetTimeout()

        ' Any movement restarts the countdown and is also forwarded to the splitter, with Y
        ' relative to this control rather than to Sep1.
        Call clsSplitter.MouseMove(Y)

    End Sub
	
    Private Sub ctlLayout_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        Call clsSplitter.MouseUp(Y)
    End Sub
	
    ''' <summary>
    ''' Lays out every child for one of four cases. Panel shown: ShowPanel on, HideControls off, not
    ''' text-only. No panel: ShowPanel off. Text-only: the log fills the control. Panel collapsed:
    ''' ShowPanel on but HideControls on. Other methods call it directly after changing any of these
    ''' states.
    ''' </summary>
    Private Sub ctlLayout_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim IsiScroll As Short = 0

        ' A width or height of 3 px or less skips layout entirely and leaves the children where
        ' they were.
        If Me.ClientRectangle.Width <= 3 Or Me.ClientRectangle.Height <= 3 Then Exit Sub

        ' Once forced True here, HideControls stays True until cmdTogglePanel_Click clears it.
        If m_Sep1Percent > 0.95 Then HideControls = True
        ' Sep1 sits at the stored fraction of the height, for example 556 x 0.75 = 417, and the
        ' map fills everything above it.
        If m_ShowPanel And Not HideControls And Not m_TextOnlyMode Then

            'display the sep1
            Sep1.SetBounds(0, Me.ClientRectangle.Height * m_Sep1Percent, Me.ClientRectangle.Width, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)
            Sep1.Visible = True
            Sep1.Enabled = True

            'move the toggle button
            cmdTogglePanel.SetBounds(Me.ClientRectangle.Width - cmdTogglePanel.Width, Sep1.Top + Sep1.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            'move other buttons
            cmdConfig.SetBounds(cmdTogglePanel.Left - cmdConfig.Width, cmdTogglePanel.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            ' Buttons are chained right to left from cmdTogglePanel at the right edge. With widths
            ' of 50, 50, 50 and 42 in a 720 px control, Config starts at 620, TogglePan at 570,
            ' Find at 528 and Go at 486.
            cmdTogglePan.SetBounds(cmdConfig.Left - cmdTogglePan.Width, cmdConfig.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            cmdFind.SetBounds(cmdTogglePan.Left - cmdFind.Width, cmdTogglePan.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            If m_DebugMode Then
                cmdGo.SetBounds(cmdFind.Left - cmdGo.Width, cmdFind.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
                cmdGo.Visible = True
                cmdGo.Enabled = True
            Else
                cmdGo.Visible = False
                cmdGo.Enabled = False
            End If
            ' BringToFront keeps the buttons above the legend panel, which shares their row just
            ' under Sep1.
            cmdGo.BringToFront()
            cmdFind.BringToFront()
            cmdFind.Visible = True
            cmdTogglePan.BringToFront()
            cmdTogglePan.Visible = True
            cmdConfig.BringToFront()
            cmdConfig.Visible = True
            cmdTogglePanel.BringToFront()
            cmdTogglePanel.Visible = True

            'QuadaTra
            QuadaTra.SetBounds(-IsiScroll, -IsiScroll, Me.ClientRectangle.Width + 2 * IsiScroll, Me.ClientRectangle.Height * m_Sep1Percent + 2 * IsiScroll)
            ' IsiScroll is 0, so the map spans the full width and everything above the splitter.
            QuadaTra.SendToBack()
            QuadaTra.Visible = True
            'move the legend and the event log up
            fraLegend.SetBounds(Sep1.Left, Sep1.Top + 5, Me.ClientRectangle.Width, 0, BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)
            fraLegend.Visible = True
            fraLegend_Resize()
            ' The log starts 9 px under the legend; its left edge and width are set in one of the
            ' two branches below.
            txtEvent.SetBounds(txtEvent.Left, fraLegend.Top + fraLegend.Height + 9, txtEvent.Width, Me.ClientRectangle.Height - (fraLegend.Top + fraLegend.Height))
            txtEvent.Visible = True
            txtEvent.Enabled = True

            ' With a 100 px controls frame, a control narrower than 400 px hides the frame and
            ' gives the log the full width.
            If Me.ClientRectangle.Width < fraControls.Width + 300 Then
                fraControls.Visible = False
                fraControls.Enabled = False
                fraControls.SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
                txtEvent.SetBounds(0, txtEvent.Top, Me.ClientRectangle.Width, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)
            Else
                'move the container
                fraControls.SetBounds(0, fraLegend.Top + fraLegend.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
                'move the text box
                txtEvent.SetBounds(fraControls.Left + fraControls.Width, txtEvent.Top, Me.ClientRectangle.Width - fraControls.Width, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)
                'layout controls frame
                fraControls_Resize()
                fraControls.Visible = True
                fraControls.Enabled = True
            End If

        ElseIf Not m_ShowPanel And Not m_TextOnlyMode Then

            'hide everything in the controls frame

            fraControls.Visible = False
            ' With no panel, the map runs down close to the bottom edge, Sep1 is moved while
            ' hidden to the map's lower edge, and the legend is docked to the bottom of the
            ' control.
            fraControls.Enabled = False
            txtEvent.Visible = False
            txtEvent.Enabled = False
            Sep1.Visible = False
            Sep1.Enabled = False
            'extend the drawing area to the bottom of the screen and put the legend at end along with the toggle button
            QuadaTra.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height - fraLegend.Height + 5)
            'fix bug with not seeing bottom of drawing
            Sep1.SetBounds(0, QuadaTra.Top + QuadaTra.Height, Me.ClientRectangle.Width, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)
            'QuadaTra
            fraLegend.Visible = True
            fraLegend.Enabled = True
            QuadaTra.Visible = True
            'move the legend
            fraLegend.SetBounds(Sep1.Left, Me.ClientRectangle.Height - fraLegend.Height, Me.ClientRectangle.Width, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)

            'move the event log
            fraControls.SetBounds(0, fraLegend.Top + fraLegend.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            txtEvent.SetBounds(fraControls.Left + fraControls.Width, fraControls.Top, Me.ClientRectangle.Width - fraControls.Width, fraControls.Height)
            'move the toggle button
            cmdTogglePanel.SetBounds(Me.ClientRectangle.Width - cmdTogglePanel.Width, Me.ClientRectangle.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            'move other buttons
            cmdConfig.SetBounds(Me.ClientRectangle.Width - cmdConfig.Width, QuadaTra.Top + QuadaTra.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            cmdTogglePan.SetBounds(cmdConfig.Left - cmdTogglePan.Width, cmdConfig.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            cmdFind.SetBounds(cmdTogglePan.Left - cmdFind.Width, cmdTogglePan.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            If m_DebugMode Then
                cmdGo.SetBounds(cmdFind.Left - cmdGo.Width, cmdFind.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
                cmdGo.Visible = True
                cmdGo.Enabled = True
            Else
                cmdGo.Visible = False
                cmdGo.Enabled = False
            End If
            cmdGo.BringToFront()
            cmdFind.BringToFront()
            cmdFind.Visible = True
            cmdTogglePan.BringToFront()
            cmdTogglePan.Visible = True
            cmdConfig.BringToFront()
            cmdConfig.Visible = True
            cmdTogglePanel.BringToFront()
            cmdTogglePanel.Visible = True

            fraLegend_Resize()
        ElseIf m_TextOnlyMode Then

            'hide everything in the controls frame

            fraControls.Visible = False
            ' Text-only mode hides the map, legend, frame and all buttons, and the log covers the
            ' whole client area.
            fraControls.Enabled = False
            fraLegend.Visible = False
            fraLegend.Enabled = False

            txtEvent.Visible = True
            txtEvent.Enabled = True

            QuadaTra.Visible = False

            cmdTogglePanel.Visible = False
            cmdConfig.Visible = False
            cmdTogglePan.Visible = False
            cmdFind.Visible = False
            cmdGo.Visible = False

            txtEvent.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
            txtEvent.BringToFront()
        Else
            'display the legend and the eventlog, extend the QuadaTra to above the legend
            fraControls.Visible = False
            ' With the panel collapsed, the map reaches down to just above the legend, which sits
            ' 5 px under Sep1, and the log and controls frame are hidden.
            fraControls.Enabled = False

            fraLegend.Visible = True
            fraLegend.Enabled = True

            txtEvent.Visible = False
            txtEvent.Enabled = False

            'resize the QuadaTra
            QuadaTra.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height - fraLegend.Height - 5)
            QuadaTra.Visible = True
            'put the sep1 below the drawing
            Sep1.SetBounds(0, QuadaTra.Top + QuadaTra.Height, Me.ClientRectangle.Width, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y Or System.Windows.Forms.BoundsSpecified.Width)
            'move the legend
            fraLegend.SetBounds(Sep1.Left, Sep1.Top + 5, Me.ClientRectangle.Width, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)

            'move the toggle buttons
            cmdTogglePanel.SetBounds(Me.ClientRectangle.Width - cmdTogglePanel.Width, Sep1.Top + Sep1.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            cmdConfig.SetBounds(cmdTogglePanel.Left - cmdConfig.Width, cmdTogglePanel.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            cmdTogglePan.SetBounds(cmdConfig.Left - cmdTogglePan.Width, cmdConfig.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            cmdFind.SetBounds(cmdTogglePan.Left - cmdFind.Width, cmdTogglePan.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            If m_DebugMode Then
                cmdGo.SetBounds(cmdFind.Left - cmdGo.Width, cmdFind.Top, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
                cmdGo.Visible = True
                cmdGo.Enabled = True
            Else
                cmdGo.Visible = False
                cmdGo.Enabled = False
            End If
            ' The caption is reset here as well, so a collapse forced by a splitter fraction above
            ' 0.95 still offers Show.
            cmdTogglePanel.Text = "&Show"
            cmdGo.BringToFront()
            cmdFind.BringToFront()
            cmdFind.Visible = True
            cmdTogglePan.BringToFront()
            cmdTogglePan.Visible = True
            cmdConfig.BringToFront()
            cmdConfig.Visible = True
            cmdTogglePanel.BringToFront()
            cmdTogglePanel.Visible = True

            ' layout the controls frame
            fraControls.SetBounds(0, fraLegend.Top + fraLegend.Height, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            'move the text box
            txtEvent.SetBounds(fraControls.Left + fraControls.Width, fraControls.Top, Me.ClientRectangle.Width - fraControls.Width, fraControls.Height)

        End If

        ' The log's font size follows its width: under 600 px gives 6 pt, under 800 gives 8, under
        ' 1200 gives 10, under 1400 gives 11, and wider gives 12, so a 601 px log uses 8 pt. This
        ' overrides any size set through the Font property whenever the log is visible during a
        ' resize.
        If txtEvent.Visible Then
            Select Case txtEvent.Width
                Case Is < 600
                    txtEvent.Font = VB6.FontChangeSize(txtEvent.Font, 6)
                Case Is < 800
                    txtEvent.Font = VB6.FontChangeSize(txtEvent.Font, 8)
                Case Is < 1200
                    txtEvent.Font = VB6.FontChangeSize(txtEvent.Font, 10)
                Case Is < 1400
                    txtEvent.Font = VB6.FontChangeSize(txtEvent.Font, 11)
                Case Is >= 1400
                    txtEvent.Font = VB6.FontChangeSize(txtEvent.Font, 12)
            End Select
        End If
    End Sub
	
	Private Sub fraLegend_Resize()
	End Sub
	
	''' <summary>
	''' Runs on each panel-shown layout that is wide enough for the controls frame, and keeps
	''' cmdPrintWindow hidden and disabled each time.
	''' </summary>
	Private Sub fraControls_Resize()

        cmdPrintWindow.Visible = False
        cmdPrintWindow.Enabled = False

	End Sub
	
    ''' <summary>
    ''' Exposes the inner QuadaTra control so the host can call it directly. Changes made that way go
    ''' around this class's own state, such as the idle timer and the stored colours.
    ''' </summary>
    Public Function GetQuadaTra() As AxBellaRo.AxQuadaTra
        GetQuadaTra = QuadaTra
    End Function
	
    ''' <summary>
    ''' Turns on the AddTextEvent logging calls throughout the class and, at the next layout, shows
    ''' the Go demo button.
    ''' </summary>
    Public Property DebugMode() As Boolean
        Get
			DebugMode = m_DebugMode
		End Get
        Set(ByVal Value As Boolean)
			m_DebugMode = Value
		End Set
    End Property


    ''' <summary>
    ''' Read-only; change it through ToggleTextMode so that the timer and layout follow.
    ''' </summary>
    Public ReadOnly Property TextOnlyMode() As Boolean
        Get
            Return Me.m_TextOnlyMode
        End Get
    End Property

    ''' <summary>
    ''' Read-only; change it through ToggleManualMode so that panning and the idle timer follow.
    ''' </summary>
    Public ReadOnly Property ManualMode() As Boolean
        Get
            Return Me.m_ManualMode
        End Get
    End Property

    ''' <summary>
    ''' Read by UserControl_AmbientChanged and UserControl_InitProperties to choose between the
    ''' host's ambient values and the built-in defaults.
    ''' </summary>
    Public Property MatchAmbientProperties() As Boolean
        Get
            MatchAmbientProperties = m_MatchAmbient
        End Get
        Set(ByVal Value As Boolean)
            m_MatchAmbient = Value
        End Set
    End Property
	
	''' <summary>
	''' The setter pushes the font to the log, the legend labels and four of the buttons. cmdFind
	''' and the buttons inside fraControls keep their own fonts.
	''' </summary>
	Public Overrides Property Font() As System.Drawing.Font
		Get
			Font = MyBase.Font
		End Get
		Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
            txtEvent.Font = Value
            lblAlarm.Font = Value
            lblLockedOut.Font = Value
            lblOnSite.Font = Value
            lblOpen.Font = Value
            lblRented.Font = Value
            lblVacant.Font = Value
            cmdTogglePanel.Font = Value
            cmdConfig.Font = Value
            cmdTogglePan.Font = Value
            cmdGo.Font = Value
		End Set
	End Property
	
    ''' <summary>
    ''' Only stores the path; nothing is loaded until LoadFalconPicture runs, which also uses this
    ''' value when called without a name.
    ''' </summary>
    Public Property FileName() As String
        Get
            FileName = m_FileName
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
            RaiseEvent FileNameChange()
        End Set
    End Property

    ''' <summary>
    ''' Each state colour setter also repaints its legend swatch at once, but units already drawn
    ''' keep their colour until their next UpdateUnitState.
    ''' </summary>
    Public Property VacantColor() As System.Drawing.Color
        Get
            VacantColor = m_VacantColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_VacantColor = Value
            shpVacant.BackColor = m_VacantColor
            RaiseEvent VacantColorChange()
        End Set
    End Property

    Public Property RentedColor() As System.Drawing.Color
        Get
            RentedColor = m_RentedColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_RentedColor = Value
            shpRented.BackColor = m_RentedColor
            RaiseEvent RentedColorChange()
        End Set
    End Property

    Public Property OnSiteColor() As System.Drawing.Color
        Get
            OnSiteColor = m_OnSiteColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_OnSiteColor = Value
            shpOnSite.BackColor = m_OnSiteColor
            RaiseEvent OnSiteColorChange()
        End Set
    End Property

    Public Property OpenColor() As System.Drawing.Color
        Get
            OpenColor = m_OpenColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_OpenColor = Value
            shpOpen.BackColor = m_OpenColor
            RaiseEvent OpenColorChange()
        End Set
    End Property

    Public Property AlarmColor() As System.Drawing.Color
        Get
            AlarmColor = m_AlarmColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_AlarmColor = Value
            shpAlarm.BackColor = m_AlarmColor
            RaiseEvent AlarmColorChange()
        End Set
    End Property

    Public Property SuspendedColor() As System.Drawing.Color
        Get
            SuspendedColor = m_SuspendedColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_SuspendedColor = Value
            shpLockedOut.BackColor = m_SuspendedColor
            RaiseEvent SuspendedColorChange()
        End Set
    End Property

    ''' <summary>
    ''' There is no local field: the value lives in QuadaTra, as with GridColor, BlinkInterval, Grid,
    ''' GridSize and the panning settings below.
    ''' </summary>
    Public Property PageColor() As System.Drawing.Color
        Get
            PageColor = QuadaTra.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            QuadaTra.BackColor = Value
            RaiseEvent PageColorChange()
        End Set
    End Property

    Public Property GridColor() As System.Drawing.Color
        Get
            GridColor = QuadaTra.GridColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            QuadaTra.GridColor = Value
            RaiseEvent GridColorChange()
        End Set
    End Property

    ''' <summary>
    ''' Setting the fraction does not redo the layout; it takes effect at the next ctlLayout_Resize.
    ''' </summary>
    Public Property Sep1Percent() As Single
        Get
            Sep1Percent = m_Sep1Percent
        End Get
        Set(ByVal Value As Single)
            m_Sep1Percent = Value
            RaiseEvent Sep1PercentChange()
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the flag, it shows or hides the panel toggle button and redoes the layout at
    ''' once, so the change is visible immediately.
    ''' </summary>
    Public Property ShowPanel() As Boolean
        Get
            ShowPanel = m_ShowPanel
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPanel = Value
            If Value = False Then
                cmdTogglePanel.Visible = False
                cmdTogglePanel.Enabled = False
            Else
                cmdTogglePanel.Visible = True
                cmdTogglePanel.Enabled = True
            End If

            RaiseEvent ShowPanelChange()
            ctlLayout_Resize(Me, New System.EventArgs())
        End Set
    End Property

    Public Property BlinkInterval() As Short
        Get
            BlinkInterval = QuadaTra.BlinkInterval
        End Get
        Set(ByVal Value As Short)
            QuadaTra.BlinkInterval = Value
            RaiseEvent BlinkIntervalChange()
        End Set
    End Property

    Public Property WindowZoom() As Boolean
        Get
            WindowZoom = m_WindowZoom
        End Get
        Set(ByVal Value As Boolean)
            m_WindowZoom = Value
            RaiseEvent WindowZoomChange()
        End Set
    End Property

    Public Property PanningInterval() As Integer
        Get
            PanningInterval = QuadaTra.Panning.Interval
        End Get
        Set(ByVal Value As Integer)
            QuadaTra.Panning.Interval = Value
            RaiseEvent PanningIntervalChange()
        End Set
    End Property

    Public Property PanningFillEdges() As Boolean
        Get
            PanningFillEdges = QuadaTra.Panning.WhiteFillEdge
        End Get
        Set(ByVal Value As Boolean)
            QuadaTra.Panning.WhiteFillEdge = Value
            RaiseEvent PanningFillEdgesChange()
        End Set
    End Property

    Public Property PanningFillSize() As Short
        Get
            PanningFillSize = QuadaTra.Panning.InflateSize
        End Get
        Set(ByVal Value As Short)
            QuadaTra.Panning.InflateSize = Value
            RaiseEvent PanningFillSizeChange()
        End Set
    End Property

    ''' <summary>
    ''' Takes effect the next time StartPathPan starts a pan, not during a pan already running.
    ''' </summary>
    Public Property PanningZoomLevel() As Double
        Get
            PanningZoomLevel = m_PanningZoomLevel
        End Get
        Set(ByVal Value As Double)
            m_PanningZoomLevel = Value
            RaiseEvent PanningZoomLevelChange()
        End Set
    End Property

    ''' <summary>
    ''' Used by all automatic jumps and by FindUnit.
    ''' </summary>
    Public Property AlarmZoomLevel() As Double
        Get
            AlarmZoomLevel = m_AlarmZoomLevel
        End Get
        Set(ByVal Value As Double)
            m_AlarmZoomLevel = Value
            RaiseEvent AlarmZoomLevelChange()
        End Set
    End Property

    Public Property JumpToAlarm() As Boolean
        Get
            JumpToAlarm = m_JumpToAlarm
        End Get
        Set(ByVal Value As Boolean)
            m_JumpToAlarm = Value
            RaiseEvent JumpToAlarmChange()
        End Set
    End Property

    Public Property JumpToDoorOpen() As Boolean
        Get
            JumpToDoorOpen = m_JumpToDoorOpen
        End Get
        Set(ByVal Value As Boolean)
            m_JumpToDoorOpen = Value
            RaiseEvent JumpToDoorOpenChange()
        End Set
    End Property

    Public Property JumpToOnSite() As Boolean
        Get
            JumpToOnSite = m_JumpToOnSite
        End Get
        Set(ByVal Value As Boolean)
            m_JumpToOnSite = Value
            RaiseEvent JumpToOnSiteChange()
        End Set
    End Property

    ''' <summary>
    ''' Writing the Tag immediately means a running countdown uses the new period at its next tick,
    ''' and a value of 0 turns the timer off then. It does not enable a stopped timer.
    ''' </summary>
    Public Property Timeout() As Short
        Get
            Timeout = m_TimeOut
        End Get
        Set(ByVal Value As Short)
            m_TimeOut = Value
            'change the timer immediately.  This will affect the line in the Sub Class function
            tmrTimeout.Tag = Value
            RaiseEvent TimeoutChange()
        End Set
    End Property

    Public Property MaxEvents() As Short
        Get
            MaxEvents = m_MaxEvents
        End Get
        Set(ByVal Value As Short)
            m_MaxEvents = Value
            RaiseEvent MaxEventsChange()
        End Set
    End Property

    Public Property Grid() As Boolean
        Get
            Grid = QuadaTra.Grid
        End Get
        Set(ByVal Value As Boolean)
            QuadaTra.Grid = Value
            RaiseEvent GridChange()
        End Set
    End Property

    Public Property GridSize() As Short
        Get
            GridSize = QuadaTra.GridSize
        End Get
        Set(ByVal Value As Short)
            QuadaTra.GridSize = Value
            RaiseEvent GridSizeChange()
        End Set
    End Property

    Public Property lblOpenCaption() As String
        Get
            lblOpenCaption = lblOpen.Text
        End Get
        Set(ByVal Value As String)
            lblOpen.Text = Value
            RaiseEvent lblOpenCaptionChange()
        End Set
    End Property

    Public Property lblAlarmCaption() As String
        Get
            lblAlarmCaption = lblAlarm.Text
        End Get
        Set(ByVal Value As String)
            lblAlarm.Text = Value
            RaiseEvent lblAlarmCaptionChange()
        End Set
    End Property

    ''' <summary>
    ''' The suspended caption is shown by the label named lblLockedOut, whose swatch shpLockedOut
    ''' carries the suspended colour.
    ''' </summary>
    Public Property lblSuspendedCaption() As String
        Get
            lblSuspendedCaption = lblLockedOut.Text
        End Get
        Set(ByVal Value As String)
            lblLockedOut.Text = Value
            RaiseEvent lblSuspendedCaptionChange()
        End Set
    End Property

    Public Property lblVacantCaption() As String
        Get
            lblVacantCaption = lblVacant.Text
        End Get
        Set(ByVal Value As String)
            lblVacant.Text = Value
            RaiseEvent lblVacantCaptionChange()
        End Set
    End Property

    Public Property lblRentedCaption() As String
        Get
            lblRentedCaption = lblRented.Text
        End Get
        Set(ByVal Value As String)
            lblRented.Text = Value
            RaiseEvent lblRentedCaptionChange()
        End Set
    End Property

    Public Property lblOnSiteCaption() As String
        Get
            lblOnSiteCaption = lblOnSite.Text
        End Get
        Set(ByVal Value As String)
            lblOnSite.Text = Value
            RaiseEvent lblOnSiteCaptionChange()
        End Set
    End Property

    ''' <summary>
    ''' Window handle narrowed to a 32-bit Integer.
    ''' </summary>
    Public ReadOnly Property hWnd() As Integer
        Get
            hWnd = MyBase.Handle.ToInt32
        End Get
    End Property

    ''' <summary>
    ''' Client height in pixels.
    ''' </summary>
    Public ReadOnly Property ScaleHeight() As Integer
        Get
            Return Me.ClientRectangle.Height
        End Get
    End Property

    Public ReadOnly Property ScaleWidth() As Integer
        Get
            Return Me.ClientRectangle.Width
        End Get
    End Property

    ''' <summary>
    ''' Loads a layout drawing into QuadaTra. With no name, the stored FileName is reused, and if
    ''' that is empty too, the call returns False without a message. A name given here replaces
    ''' FileName even if the load then fails. It returns True only when QuadaTra.Load returns 1, and
    ''' a missing file shows an error box and returns False.
    ''' </summary>
    Public Function LoadFalconPicture(Optional ByRef sFName As String = "") As Boolean
        If IsNothing(sFName) Or sFName = "" Then
            If m_FileName = "" Then
                Return False
            End If
        Else
            m_FileName = sFName
        End If

        ' check to see if Layout File exists

        If Not FileExists(m_FileName) Then
            MsgBox("The Layout file " & m_FileName & " cannot be" & " found.  Please correct the error and try again.", MsgBoxStyle.Critical, "Load Falcon Layout Error")
            LoadFalconPicture = False
        Else
            LabelVisible = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The wait cursor covers only the load call and is restored before the idle countdown
            ' restarts.
            LoadFalconPicture = (QuadaTra.Load(m_FileName) = 1)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            intTimeoutCounter = 0
            ' Restarting the countdown after a load means auto-panning begins one full timeout
            ' later, provided the Tag is non-zero.
            ResetTimeout()
        End If
    End Function

    ''' <summary>
    ''' Saves to the given name and keeps it as FileName, or saves to the stored FileName; with
    ''' neither, it does nothing.
    ''' </summary>
    Public Sub SaveFalconPicture(Optional ByRef sFName As String = "")
        If IsNothing(sFName) Or sFName = "" Then
            If m_FileName = "" Then Exit Sub
        Else
            m_FileName = sFName
        End If
        QuadaTra.Save(m_FileName)
    End Sub
	
	''' <summary>
	''' Applies first-use defaults. Colours, fonts and options mostly go through the property
	''' setters, so the legend swatches update and the Change events fire. Text-only and manual
	''' modes are written to the fields directly, skipping the timer and layout work of the Toggle
	''' methods.
	''' </summary>
	Private Sub UserControl_InitProperties()
		
		Dim Ambient As New System.Windows.Forms.AmbientProperties
		
		If m_MatchAmbient Then 
			' Errors from the ambient values are ignored, and whatever properties were already set
			' are kept.
			On Error Resume Next
            m_ForeColor = Ambient.ForeColor
            Me.ForeColor = Ambient.ForeColor
            Me.BackColor = Ambient.BackColor
			
			Font = Ambient.Font
			On Error GoTo 0
		Else
            ' Without ambient matching, the font is a copy of the default control font, renamed to
            ' m_def_FontName at m_def_FontSize points.
            m_ForeColor = m_def_ForeColor
            Dim afont As System.Drawing.Font
            afont = CType(Control.DefaultFont.Clone, System.Drawing.Font)
            afont = VB6.FontChangeName(afont, m_def_FontName)
            afont = VB6.FontChangeSize(afont, m_def_FontSize)
            Font = afont
		End If
		
        VacantColor = m_def_VacantColor
        RentedColor = m_def_RentedColor
        OnSiteColor = m_def_OnSiteColor
        OpenColor = m_def_OpenColor
        AlarmColor = m_def_AlarmColor
        SuspendedColor = m_def_SuspendedColor
        m_FoundColor = m_def_FoundColor
        Sep1Percent = m_def_Sep1Percent
        ' The ShowPanel setter redoes the layout immediately, so that layout already uses the
        ' default splitter fraction set just before it.
        ShowPanel = m_def_ShowPanel

        WindowZoom = m_def_WindowZoom
        AlarmZoomLevel = m_def_AlarmZoomLevel
        PanningZoomLevel = m_def_PanningZoomLevel
        m_SlidePan = m_def_SlidePan
        Timeout = m_def_TimeOut
        MaxEvents = m_def_MaxEvents

        DebugMode = m_def_DebugMode
        JumpToAlarm = m_def_JumpToAlarm
        JumpToDoorOpen = m_def_JumpToDoorOpen
        JumpToOnSite = m_def_JumpToOnSite
        m_TextOnlyMode = m_def_TextOnlyMode
        m_ManualMode = m_def_ManualMode

    End Sub
	
    ''' <summary>
    ''' Redoes the layout first, then repaints the legend swatches from the colour fields.
    ''' </summary>
    Private Sub UserControl_Show()
        ctlLayout_Resize(Me, New System.EventArgs())

        shpAlarm.BackColor = m_AlarmColor
        shpOnSite.BackColor = m_OnSiteColor
        shpOpen.BackColor = m_OpenColor
        shpRented.BackColor = m_RentedColor
        shpVacant.BackColor = m_VacantColor
        shpLockedOut.BackColor = m_SuspendedColor

    End Sub

    ''' <summary>
    ''' Public route to the terminate hook, which Dispose also calls.
    ''' </summary>
    Public Sub Terminate()
        UserControl_Terminate()
    End Sub
	
    Private Sub UserControl_Terminate()
	End Sub

    ''' <summary>
    ''' Argument classes for the events declared above; their public fields are set from the
    ''' constructor's arguments.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("KeyDownEventArgs_NET.KeyDownEventArgs")> Public NotInheritable Class KeyDownEventArgs
        Inherits System.EventArgs
        Public KeyCode As Short
        Public Shift As Short
        Public Sub New(ByRef KeyCode As Short, ByRef Shift As Short)
            MyBase.New()
            Me.KeyCode = KeyCode
            Me.Shift = Shift
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("KeyPressEventArgs_NET.KeyPressEventArgs")> Public NotInheritable Class KeyPressEventArgs
        Inherits System.EventArgs
        Public KeyAscii As Short
        Public Sub New(ByRef KeyAscii As Short)
            MyBase.New()
            Me.KeyAscii = KeyAscii
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("KeyUpEventArgs_NET.KeyUpEventArgs")> Public NotInheritable Class KeyUpEventArgs
        Inherits System.EventArgs
        Public KeyCode As Short
        Public Shift As Short
        Public Sub New(ByRef KeyCode As Short, ByRef Shift As Short)
            MyBase.New()
            Me.KeyCode = KeyCode
            Me.Shift = Shift
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("MouseDownEventArgs_NET.MouseDownEventArgs")> Public NotInheritable Class MouseDownEventArgs
        Inherits System.EventArgs
        Public Button As Short
        Public Shift As Short
        Public X As Single
        Public Y As Single
        Public Sub New(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
            MyBase.New()
            Me.Button = Button
            Me.Shift = Shift
            Me.X = X
            Me.Y = Y
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("MouseMoveEventArgs_NET.MouseMoveEventArgs")> Public NotInheritable Class MouseMoveEventArgs
        Inherits System.EventArgs
        Public Button As Short
        Public Shift As Short
        Public X As Single
        Public Y As Single
        Public Sub New(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
            MyBase.New()
            Me.Button = Button
            Me.Shift = Shift
            Me.X = X
            Me.Y = Y
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("MouseUpEventArgs_NET.MouseUpEventArgs")> Public NotInheritable Class MouseUpEventArgs
        Inherits System.EventArgs
        Public Button As Short
        Public Shift As Short
        Public X As Single
        Public Y As Single
        Public Sub New(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
            MyBase.New()
            Me.Button = Button
            Me.Shift = Shift
            Me.X = X
            Me.Y = Y
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("UnitClickEventArgs_NET.UnitClickEventArgs")> Public NotInheritable Class UnitClickEventArgs
        Inherits System.EventArgs
        Public Unit As String
        Public Sub New(ByRef Unit As String)
            MyBase.New()
            Me.Unit = Unit
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("OtherClickEventArgs_NET.OtherClickEventArgs")> Public NotInheritable Class OtherClickEventArgs
        Inherits System.EventArgs
        Public ID As Integer
        Public Sub New(ByRef ID As Integer)
            MyBase.New()
            Me.ID = ID
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("UnitHoverEnterEventArgs_NET.UnitHoverEnterEventArgs")> Public NotInheritable Class UnitHoverEnterEventArgs
        Inherits System.EventArgs
        Public Unit As String
        Public Sub New(ByRef Unit As String)
            MyBase.New()
            Me.Unit = Unit
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("UnitHoverExitEventArgs_NET.UnitHoverExitEventArgs")> Public NotInheritable Class UnitHoverExitEventArgs
        Inherits System.EventArgs
        Public Unit As String
        Public Sub New(ByRef Unit As String)
            MyBase.New()
            Me.Unit = Unit
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("OtherHoverEnterEventArgs_NET.OtherHoverEnterEventArgs")> Public NotInheritable Class OtherHoverEnterEventArgs
        Inherits System.EventArgs
        Public ID As Integer
        Public Sub New(ByRef ID As Integer)
            MyBase.New()
            Me.ID = ID
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("OtherHoverExitEventArgs_NET.OtherHoverExitEventArgs")> Public NotInheritable Class OtherHoverExitEventArgs
        Inherits System.EventArgs
        Public ID As Integer
        Public Sub New(ByRef ID As Integer)
            MyBase.New()
            Me.ID = ID
        End Sub
    End Class

End Class
