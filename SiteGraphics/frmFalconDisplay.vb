Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmFalconDisplay
	''' <summary>
	''' Takes events from the Falcon control (unit status, full unit IDs, text lines and clock time)
	''' and passes them to the layout control fpcLayout, reshaping unit codes and event text on the
	''' way. Load finds the layout file, applies the INI settings, warns about colour depth and
	''' loads the picture, and only then opens the Falcon port, so Port and Baud are already set.
	''' The INI-driven fields m_IgnoreAlpha and m_Password control unit-code trimming and the
	''' password check on close. Closing pauses panning and the timeout while the password is
	''' checked and restarts both if the check fails. Showing the config dialog saves the INI first
	''' and reloads it afterwards.
	''' </summary>
	Public Sub New()
		MyBase.New()
		' If no default instance exists yet, this instance becomes it in two cases: while
		' DefInstance is constructing it (the flag is set), or when this form's type declares the
		' assembly entry point.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try 
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As frmFalconDisplay
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As frmFalconDisplay
		Get
			' A new form is created when none exists or the stored one was disposed; the flag set
			' around New makes the constructor store itself as the default instance.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmFalconDisplay
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmFalconDisplay)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	''' <summary>
	''' The colour depth last saved to the INI; Load warns only when the current depth is above 16
	''' and differs from it.
	''' </summary>
	Private miColorDepth As Short
	
	Private Sub Falcon_UpdateGraphics(ByVal eventSender As Object, ByVal eventArgs As AxFALCONLib._DFalconEvents_UpdateGraphicsEvent) Handles Falcon.UpdateGraphics
		
		' A letter of "@" means no letter. With IgnoreAlpha, suffix letters Q–Z (either case) are
		' also dropped. For example, section "A", unit "12" and letter "r" give the key "A12",
		' while letter "B" gives "A12B".
		If eventArgs.strLetter = "@" Or (m_IgnoreAlpha And UCase(eventArgs.strLetter) >= "Q" And UCase(eventArgs.strLetter) <= "Z") Then eventArgs.strLetter = ""
		If eventArgs.strSection = "@" Then eventArgs.strSection = ""
		fpcLayout.UpdateUnitState((eventArgs.strSection & eventArgs.strUnit) & (eventArgs.strLetter), eventArgs.iFlags)
		
	End Sub
	
	Private Sub Falcon_UpdateGraphicsXT(ByVal eventSender As Object, ByVal eventArgs As AxFALCONLib._DFalconEvents_UpdateGraphicsXTEvent) Handles Falcon.UpdateGraphicsXT
		
		' The XT event already carries the complete unit ID, so no section or letter handling is
		' done.
		fpcLayout.UpdateUnitState(eventArgs.strUnitId, eventArgs.iFlags)
		
	End Sub
	
	Private Sub Falcon_UpdateText(ByVal eventSender As Object, ByVal eventArgs As AxFALCONLib._DFalconEvents_UpdateTextEvent) Handles Falcon.UpdateText
		Dim iColor As Integer
		Dim Code As String
		
		' Trimming first puts any colour prefix at the start, where the column-3 comma check below
		' expects it.
		eventArgs.eventText = Trim(eventArgs.eventText)
		
		' "SITE" becomes four spaces, so the text keeps its 17-character length.
		eventArgs.eventText = Replace(eventArgs.eventText, "AUTO LOG OFF SITE", "AUTO LOG OFF     ")
		
		If InStr(1, eventArgs.eventText, "UNKNOWN CODE", CompareMethod.Text) Then
			' This takes the last bracketed part, brackets included. For example, "UNKNOWN CODE
			' [1234]" gives "[1234]", which is then replaced in the text by the result of
			' PackCode.
			Code = Mid(eventArgs.eventText, InStrRev(eventArgs.eventText, "["), InStrRev(eventArgs.eventText, "]") - InStrRev(eventArgs.eventText, "[") + 1)
			eventArgs.eventText = Replace(eventArgs.eventText, Code, PackCode(Code))
		End If
		
		If m_IgnoreAlpha AndAlso InStr(1, eventArgs.eventText, "UNIT", CompareMethod.Text) <> 0 Then
			' The offset of 5 skips "UNIT" and the one character after it. In "UNIT 12R", Code is
			' "12R"; its last character R is in Q–Z, so every "12R" in the text becomes "12".
			Code = Split(Trim(Mid(eventArgs.eventText, InStrRev(eventArgs.eventText, "UNIT") + 5)))(0)
			Dim sChar As String
			sChar = VB.Right(Code, 1)
			If UCase(sChar) >= "Q" And UCase(sChar) <= "Z" Then
				eventArgs.eventText = Replace(eventArgs.eventText, Code, VB.Left(Code, Len(Code) - 1))
			End If
		End If
		
		' A two-digit numeric prefix followed by a comma picks the colour, and the prefix and
		' comma are removed. For example, "12,DOOR OPEN" is shown in red as "DOOR OPEN", 14 gives
		' blue, and every other value gives black. Colours are passed as OLE integers.
		If Mid(eventArgs.eventText, 3, 1) = "," And IsNumeric(VB.Left(eventArgs.eventText, 2)) Then
			iColor = CInt(VB.Left(eventArgs.eventText, 2))
			eventArgs.eventText = Mid(eventArgs.eventText, 4)
			Select Case iColor
				Case 15
					iColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
				Case 14
					iColor = System.Drawing.ColorTranslator.ToOle(Color.Blue)
				Case 12
					iColor = System.Drawing.ColorTranslator.ToOle(Color.Red)
				Case 11
					iColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
				Case Else
					iColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
			End Select
		Else
			iColor = System.Drawing.ColorTranslator.ToOle(Color.Black)
		End If
		
		' Trimmed again because the text after the prefix may start with spaces.
		eventArgs.eventText = Trim(eventArgs.eventText)
		
		fpcLayout.AddTextEvent(eventArgs.eventText, iColor)
		
	End Sub
	
	Private Sub Falcon_UpdateTime(ByVal eventSender As Object, ByVal eventArgs As AxFALCONLib._DFalconEvents_UpdateTimeEvent) Handles Falcon.UpdateTime
		
		fpcLayout.UpdateTime(eventArgs.strTime)
		
	End Sub
	
	Private Sub frmFalconDisplay_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' In DebugMode, the digit keys 0–9 (codes 48–57) feed sample text events with prefixes
		' 10–19 through the colour-prefix path. KeyPreview lets the form see these keys before the
		' layout control does.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If DebugMode Then
			
			Select Case KeyAscii
				Case 48
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("10,This is a text event preceeded by 10"))
				Case 49
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("11,This is a text event preceeded by 11"))
				Case 50
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("12,This is a text event preceeded by 12"))
				Case 51
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("13,This is a text event preceeded by 13"))
				Case 52
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("14,This is a text event preceeded by 14"))
				Case 53
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("15,This is a text event preceeded by 15"))
				Case 54
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("16,This is a text event preceeded by 16"))
				Case 55
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("17,This is a text event preceeded by 17"))
				Case 56
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("18,This is a text event preceeded by 18"))
				Case 57
					Falcon_UpdateText(Falcon, New AxFALCONLib._DFalconEvents_UpdateTextEvent("19,This is a text event preceeded by 19"))
			End Select
			
		End If
		
		If KeyAscii = 0 Then eventArgs.Handled = True
		' The focus is always in a control inside the layout, so the form hands on what it previews.
		fpcLayout.ctlLayout_KeyPress(eventSender, eventArgs)
	End Sub
	
	Private Sub frmFalconDisplay_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		fpcLayout.ctlLayout_KeyDown(eventSender, eventArgs)
	End Sub
	
	Private Sub frmFalconDisplay_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		fpcLayout.ctlLayout_KeyUp(eventSender, eventArgs)
	End Sub
	
	Private Sub frmFalconDisplay_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Icon = My.Resources.SiteGraphics
		
        Dim iColorDepth As Short
        ' Dir returns the first *.peldelin file in the application folder, and only that one is
        ' used. An empty result stops the program with End.
        Dim FileName As String = Dir(VB6.GetPath() & "\*.peldelin")
		
		If FileName = "" Then
			MsgBox("No layout file found.  Please put the layout file in the " & VB6.GetPath() & " directory.  The file extension must be .peldelin in order to be loaded.", MsgBoxStyle.Critical, _
FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).ProductName)
			End
		End If
		' Dir returns a bare file name, so the folder path is added in front of it.
		fpcLayout.FileName = VB6.GetPath() & "\" & FileName
		
		' This must run before the colour-depth check, because it sets miColorDepth from the INI.
		LoadINIFile()
		
		iColorDepth = ColorDepth
		If iColorDepth > 16 And iColorDepth <> miColorDepth Then
			MsgBox("Your system is currently running in " & iColorDepth & " bit color.  Running " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & " in color depths higher than 16 bit may dramatically slow down panning.", MsgBoxStyle.Information, _
System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
		End If
		
		' Storing the current depth here means SaveINIFile writes it, so the same warning is not
		' shown again next time.
		miColorDepth = iColorDepth
		
		fpcLayout.LoadFalconPicture("")
		
		PanPercent = 0.15
		
		SlidePan = False
		ZoomMultiplier = 1.25
		
		' The port is opened last, after Port and Baud are set from the INI and the picture is
		' loaded.
		Falcon.Open()
		
	End Sub
	
	Private Sub LoadINIFile()
        Dim INIFile As clsIniFile
		
        INIFile = New clsIniFile
		
		INIFile.UseWinINI = False
		
		With INIFile
			.SectionName = "General"
			fpcLayout.Sep1Percent = Val(.GetString("Separator", 0.75))
			fpcLayout.ShowPanel = (.GetInt("ControlPanel", 1) = 1)
			fpcLayout.MaxEvents = .GetInt("MaxEvents", 100)
			' "&" binds more loosely than "+", so FalconPort is treated as zero-based: a value of
			' 1 gives "Com2".
			Falcon.Port = "Com" & .GetInt("FalconPort", 1) + 1
			Falcon.Baud = .GetInt("FalconSpeed", 9600)
			fpcLayout.Grid = False
			fpcLayout.BlinkInterval = .GetInt("BlinkInterval", 500)
			miColorDepth = .GetInt("CurrentColorDepth", 16)
			' An empty Password value falls back to the built-in value. UsePassword=0 leaves
			' m_Password empty, and that is what VerifyPassword receives on close.
			m_Password = .GetString("Password", "6C4C4DD1")
			If Len(m_Password) = 0 Then m_Password = "6C4C4DD1"
			If .GetInt("UsePassword", 1) = 0 Then
				m_Password = ""
			End If
			' Any nonzero integer becomes True.
			m_IgnoreAlpha = .GetInt("IgnoreAlpha", 1)
			
			.SectionName = "Colors"
			' Colours are stored as OLE integers in text: Val parses them and FromOle converts
			' them to Color.
			fpcLayout.RentedColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Rented", 16744576)))
			fpcLayout.VacantColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Vacant", 9680639)))
			fpcLayout.OnSiteColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("OnSite", 32768)))
			fpcLayout.OpenColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Open", 65535)))
			fpcLayout.SuspendedColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Suspended", 16711935)))
			fpcLayout.AlarmColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("AlarmTripped", 255)))
			fpcLayout.PageColor = System.Drawing.ColorTranslator.FromOle(Val(.GetString("Page", 8388672)))
			
			.SectionName = "Scroll & Zoom"
			fpcLayout.Timeout = .GetInt("AutoTimeout", 1)
			fpcLayout.PanningInterval = .GetInt("PanningInterval", 35)
            fpcLayout.PanningFillSize = 1
			fpcLayout.PanningFillEdges = False
			fpcLayout.PanningZoomLevel = .GetInt("PanningZoom", 300)
			fpcLayout.AlarmZoomLevel = .GetInt("AlarmZoom", 300)
			fpcLayout.JumpToAlarm = (.GetInt("JumpToAlarm", 1) <> 0)
			fpcLayout.JumpToDoorOpen = (.GetInt("JumpToDoorOpen", 0) <> 0)
			fpcLayout.JumpToOnSite = (.GetInt("JumpToOnSite", 0) <> 0)
			
			.SectionName = "Labels"
			fpcLayout.lblRentedCaption = .GetString("Rented", "Rented")
			fpcLayout.lblVacantCaption = .GetString("Vacant", "Vacant")
			fpcLayout.lblSuspendedCaption = .GetString("Suspended", "Suspended")
			fpcLayout.lblOnSiteCaption = .GetString("OnSite", "On Site")
			fpcLayout.lblOpenCaption = .GetString("Open", "Open")
			fpcLayout.lblAlarmCaption = .GetString("AlarmTripped", "Alarm")
			' The title is "Site Graphics", then the first three parts of the version number, then
			' FormCaption, and " (Debug)" in debug mode.
			Text = "Site Graphics " & My.Application.Info.Version.ToString(3) & .GetString("FormCaption", " - Northwind Controls")
			If DebugMode Then Text = Text & " (Debug)"
		End With
		
		INIFile = Nothing
		
	End Sub
	
	''' <summary>
	''' Only the separator position (rounded to three decimals) and the colour depth are written
	''' back.
	''' </summary>
	Private Sub SaveINIFile()
        Dim INIFile As clsIniFile
		
		INIFile = New clsIniFile
		
		INIFile.UseWinINI = False
		
		With INIFile
			.SectionName = "General"
			.PutString("Separator", CStr(System.Math.Round(fpcLayout.Sep1Percent, 3)))
			.PutString("CurrentColorDepth", miColorDepth)
		End With
		
		INIFile = Nothing
		
	End Sub
	
	
	Private m_DebugMode As Boolean
	Public Property DebugMode() As Boolean
		Get
			DebugMode = m_DebugMode
		End Get
		Set(ByVal Value As Boolean)
			m_DebugMode = Value
		End Set
	End Property
	
	Private m_PanID As Short
	Private m_ZoomID As Short
	
	Private m_Password As String
	
	Private m_IgnoreAlpha As Boolean
	
	Private Sub frmFalconDisplay_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Panning and the timeout are stopped while the password is asked for. If the check fails,
		' they are restarted and the close is cancelled; otherwise the settings are saved and the
		' layout is terminated.
		Dim bCancel As Short = (eventArgs.Cancel)
		fpcLayout.StopIsiPan()
		fpcLayout.StopTimeout()
		
		If VerifyPassword(m_Password) = False Then
			fpcLayout.StartTimeout()
			fpcLayout.StartIsiPan()
			bCancel = True
		Else
			SaveINIFile()
			fpcLayout.Terminate()
		End If
		eventArgs.Cancel = bCancel
	End Sub
	
	Private Sub frmFalconDisplay_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		' Keeps the layout control filling the whole client area.
		fpcLayout.SetBounds(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
	End Sub
	
	Private Sub fpcLayout_ShowConfig(ByVal Sender As Object, ByVal e As System.EventArgs) Handles fpcLayout.ShowConfig
		
		' Saving first puts the current separator and colour depth into the INI for the dialog.
		' Reloading afterwards applies the INI values present when the dialog closes to the layout
		' and to the Falcon port settings.
		SaveINIFile()
		
        frmConfigForm = New frmFalconConfig
		
		frmConfigForm.ShowDialog()
		frmConfigForm.Dispose()
		
		LoadINIFile()
		
	End Sub
End Class
