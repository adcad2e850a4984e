Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FontBrowser
	Inherits System.Windows.Forms.UserControl

	
	'Various constants needed for using the Font Browse Dialog Box
	Private Structure RECT
		''' <summary>
		''' Keep the fields in left, top, right, bottom order, because the user32 calls fill this
		''' structure by position as four 32-bit integers.
		''' </summary>
		Dim Left As Integer
		Dim Top As Integer
		Dim Right As Integer
		Dim Bottom As Integer
	End Structure
    Private Declare Function DrawFocusRect Lib "user32" (ByVal hdc As Integer, ByRef lpRect As RECT) As Integer
	''' <summary>
	''' Window handles are declared as Integer here, which is why callers pass Handle.ToInt32 rather
	''' than the IntPtr itself.
	''' </summary>
	Private Declare Function GetClientRect Lib "user32" (ByVal Hwnd As Integer, ByRef lpRect As RECT) As Integer
	Private Declare Function GetFocus Lib "user32" () As Integer


	Private Const CF_Apply As Short = &H200s
    Private Const CF_EnableHook As Short = &H8s
    Private Const CF_EnableTemplate As Short = &H10s
    Private Const CF_EnableTemplateHandle As Short = &H20s
    Private Const CF_FontNotSupported As Short = &H238s
    Private Const CF_ScreenFonts As Short = &H1s
    Private Const CF_PrinterFonts As Short = &H2s
    ''' <summary>
    ''' Combining the two flag bits gives 1 Or 2 = 3, so a dialog using CF_BOTH would ask for both
    ''' screen and printer fonts.
    ''' </summary>
    Private Const CF_BOTH As Short = (CF_ScreenFonts Or CF_PrinterFonts)
    Private Const CF_EFFECTS As Short = &H100s
    Private Const LF_FACESIZE As Short = 32
    Private Const Bold_FontType As Short = &H100s
    Private Const Italic_FontType As Short = &H200s
    Private Const Regular_FontType As Short = &H400s
    Private Const CF_InitToLogFontStruct As Short = &H40s

	Private Declare Function DrawEdge Lib "user32" (ByVal hdc As Integer, ByRef qrc As RECT, ByVal edge As Integer, ByVal grfFlags As Integer) As Integer
	Private Const BDR_RAISED As Short = 5s
    Private Const BDR_SUNKEN As Short = 10s
    Private Const BDR_RAISEDOUTER As Short = 1s
    Private Const BDR_SUNKENOUTER As Short = 2s
    Private Const BDR_RAISEDINNER As Short = 4s
    Private Const BDR_SUNKENINNER As Short = 8s


    Private Const BF_LEFT As Integer = 1
    Private Const BF_TOP As Integer = 2
    Private Const BF_RIGHT As Integer = 4
    Private Const BF_BOTTOM As Integer = 8
    ''' <summary>
    ''' Or-ing the four side flags gives 1 Or 2 Or 4 Or 8 = 15, which selects all four edges of the
    ''' rectangle at once.
    ''' </summary>
    Private Const BF_RECT As Integer = (BF_LEFT Or BF_TOP Or BF_RIGHT Or BF_BOTTOM)

	Private Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer
	Private Const SM_CXVSCROLL As Short = 2s

    Private Declare Function CommDlgExtendedError Lib "COMDLG32" () As Integer
    Private Declare Sub CopyMemoryStr Lib "kernel32" Alias "RtlMoveMemory" (ByRef lpvDest As Byte(), ByVal lpvSource As String, ByVal cbCopy As Integer)

    'Custom events used to detect changes in this control
    Public Shadows Event EnabledChange()
    Public Shadows Event FontChange()
  Public Shadows Event BackColorChange()
  Public Shadows Event ForeColorChange()
  ''' <summary>
  ''' Change is raised only after the user confirms a font in the dialog, and it passes the font
  ''' that was chosen.
  ''' </summary>
  Public Shadows Event Change(ByVal Sender As Object, ByVal e As ChangeEventArgs)
  <System.Runtime.InteropServices.ProgId("ChangeEventArgs_NET.ChangeEventArgs")> _
  Public NotInheritable Class ChangeEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Holds the font the user picked, so a handler can read it without going back to the control.
    ''' </summary>
    Public Font_Renamed As System.Drawing.Font
    Sub New(ByRef Font_Renamed As System.Drawing.Font)
      Me.Font_Renamed = Font_Renamed
    End Sub
    End Class

	''' <summary>
	''' InitializeComponent must run first so that picBrowse and lblFont exist before any start-up
	''' code touches them; UserControl_Initialize currently has an empty body.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		UserControl_Initialize()
	End Sub
	
	'Display the Font Browse dialog box when this button is clicked.
	Private Sub picBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picBrowse.Click
		Dim curFont As System.Drawing.Font = lblFont.Font
		' The fore colour is turned into an OLE integer so it can be passed by reference into
		' SelectFont.
		Dim oleColor As Integer = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
		' When the dialog is cancelled, SelectFont returns False and nothing changes, so no Change
		' event is raised.
		If SelectFont(curFont, -1, -1, oleColor) Then
			lblFont.Font = curFont
            MyBase.ForeColor = System.Drawing.ColorTranslator.FromOle(oleColor)
			' The label's text is reset to the new font's name so that the displayed name always
			' matches the font it is drawn in.
			lblFont.Text = lblFont.Font.Name
			RaiseEvent Change(Me, New ChangeEventArgs(curFont))
		End If
	End Sub

	
	Private Sub UserControl_Initialize()
	End Sub

	'When Alt and the down arrow key are pressed bring up the Font Dialog Box
	Private Sub FontBrowser_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier bits down. Alt (&H40000) gives 4, Shift
        ' gives 1 and Control gives 2, so Alt+Shift+Down gives 5 and does not open the dialog.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        ' Calls the button's click handler directly, so the keyboard and the mouse take exactly
        ' the same path.
        If KeyCode = System.Windows.Forms.Keys.Down And Shift = 4 Then picBrowse_Click(picBrowse, New System.EventArgs())
	End Sub

	'Highlight the font name if the browse button has the focus
    Private Sub FontBrowser_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim r As RECT
		' Compares the handle of the window that has the keyboard focus with the browse button's
		' handle, so the highlight appears only while the button itself is focused.
		If GetFocus() = picBrowse.Handle.ToInt32 Then
            GetClientRect(Me.Handle.ToInt32, r)
                        r.Left = r.Left + 1
            r.Right = r.Right - (picBrowse.Width / Compatibility.VB6.TwipsPerPixelX + 1)

            r.Top = r.Top + 1
            r.Bottom = r.Bottom - 1


            lblFont.ForeColor = System.Drawing.SystemColors.HighlightText
            lblFont.BackColor = System.Drawing.SystemColors.Highlight
        Else
            ' When the button does not have the focus, the label goes back to the control's fore
            ' colour on the normal window background.
            lblFont.ForeColor = MyBase.ForeColor
            lblFont.BackColor = System.Drawing.SystemColors.Window()
        End If


    End Sub

	Private Sub FontBrowser_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' The button is pinned to the right edge at full height. For example, with a width of 169
        ' and a button width of 27, the button starts at x = 142, and the label runs from x = 2
        ' with width 138, leaving a 2-pixel gap before the button.
        picBrowse.SetBounds(Me.ClientRectangle.Width - picBrowse.Width, 0, picBrowse.Width, Me.ClientRectangle.Height)
        lblFont.SetBounds(2, 2, Me.ClientRectangle.Width - (picBrowse.Width + 4), Me.ClientRectangle.Height - 4)
    End Sub

    ''' <summary>
    ''' Both the getter and the setter pass straight through to the base control, and the setter
    ''' raises BackColorChange on every assignment, even when the value is unchanged.
    ''' </summary>
    Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor

        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
            RaiseEvent BackColorChange()


        End Set
    End Property

  ''' <summary>
  ''' ForeColorChange is raised on every assignment, after the base value has already been updated.
  ''' </summary>
  Overrides Property ForeColor() As System.Drawing.Color
    Get
        Return MyBase.ForeColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      MyBase.ForeColor = Value
      RaiseEvent ForeColorChange()

    End Set

  End Property

  ''' <summary>
  ''' Because this property is declared Shadows, EnabledChange is raised only when the property is
  ''' set through a FontBrowser reference.
  ''' </summary>
  Public Shadows Property Enabled() As Boolean
    Get
      Enabled = MyBase.Enabled
    End Get
    Set(ByVal Value As Boolean)
      MyBase.Enabled = Value
      RaiseEvent EnabledChange()
    End Set
  End Property

  ''' <summary>
  ''' The control's font is really the label's font. FontChange is raised before the label's text is
  ''' updated, so handlers still see the old name.
  ''' </summary>
  Public Overrides Property Font() As Font
      Get
            Return lblFont.Font
      End Get

        Set(ByVal Value As Font)
            lblFont.Font = Value
            RaiseEvent FontChange()
            lblFont.Text = lblFont.Font.Name
        End Set
    End Property

    'Refresh the display when the Refresh method is used
    Public Overrides Sub Refresh()
        ' Only the label is redrawn; the button and the control's own surface are not refreshed.
        lblFont.Refresh()
    End Sub


    Private Sub UserControl_InitProperties()
        ' A new AmbientProperties object supplies the starting font, and the label then shows that
        ' font's name.
        Dim PropertySet As New System.Windows.Forms.AmbientProperties()
        lblFont.Font = PropertySet.Font
        lblFont.Text = lblFont.Font.Name
    End Sub

    ''' <summary>
    ''' The dialog opens showing the current font. On OK, curFont is replaced by reference so the
    ''' caller sees the new font, and the function returns True. On any other result, curFont is
    ''' left untouched and the function returns False.
    ''' </summary>
    Private Function SelectFont(ByRef curFont As System.Drawing.Font, Optional ByRef PrinterDC As Integer = -1, Optional ByRef Owner As Integer = -1, Optional ByRef Color As Integer = 0) As Boolean
        Using cd As New System.Windows.Forms.FontDialog()
            cd.Font = curFont
            cd.Color = System.Drawing.ColorTranslator.FromOle(Color)
            If cd.ShowDialog() = DialogResult.OK Then
                curFont = cd.Font
                Return True
            Else
                Return False
            End If
        End Using
    End Function


End Class
