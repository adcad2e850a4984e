Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Collections.ObjectModel
Partial Friend Class frmMain
#Region " WinForms Designer "
	Inherits System.Windows.Forms.Form
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Windows Forms timers raise Tick on the UI thread, so their handlers can touch the tree view
	''' and other controls directly, without marshalling calls.
	''' </summary>
	Public WithEvents tmrAutoExpand As System.Windows.Forms.Timer
	Public WithEvents tmrAutoScroll As System.Windows.Forms.Timer
	Public WithEvents fbFont As FontBrowser
	Public WithEvents cbText As System.Windows.Forms.Button
	''' <summary>
	''' Public and without WithEvents, so other code may read or replace the menu strip, but no
	''' handler can be bound to it through Handles.
	''' </summary>
	Public MainMenu1 As System.Windows.Forms.MenuStrip

	''' <summary>
	''' Records the first suitable instance as the shared default instance before building the
	''' controls, so that code using m_vb6FormDefInstance during InitializeComponent already finds
	''' this form.
	''' </summary>
	Public Sub New()
		MyBase.New()
		' Once a default instance is set, later instances skip this block and leave it unchanged,
		' so only the first qualifying construction is ever recorded.
		If m_vb6FormDefInstance Is Nothing Then
			' When the shared flag is set, the instance is taken without any further check, as
			' happens when the default instance is being created on purpose.
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' EntryPoint is Nothing for an assembly with no entry point, such as a library;
				' reading DeclaringType then throws, and the empty Catch swallows it so
				' construction goes on without setting a default instance.
				Try
					' Takes this form as default only if its own type declares the executing
					' assembly's entry point, meaning the form class is itself the startup object.
					If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		InitializeComponent()
	End Sub

	''' <summary>
	''' With Disposing False, as on the finalizer path, the components container is left alone
	''' because other managed objects may already be finalized; the base class is always called last
	''' so the form's own handle and controls are released.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
#End Region 
#Region "Upgrade Support "
	''' <summary>
	''' Shared, so one default instance is kept for the whole application no matter how many frmMain
	''' objects are created.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmMain
	''' <summary>
	''' Defaults to False; the constructor reads it to accept an instance without the entry-point
	''' check.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
#End Region

	''' <summary>
	''' The Visual Basic Collection indexes from 1, not 0, and allows lookups by string key, so
	''' loops over it run from 1 to Count.
	''' </summary>
	Public colUnitPallet As New Collection
	''' <summary>
	''' Private and created with the form, so it starts empty for every new frmMain and is never
	''' Nothing.
	''' </summary>
	Private colFileMRU As New Collection
	''' <summary>
	''' Both flags default to False until set, so snapping to the grid and snapping to units are
	''' both off for a new form.
	''' </summary>
	Private mfSnapToGrid As Boolean, mfSnapToUnit As Boolean
	Private mfPromptUnitNumber As Boolean
    ''' <summary>
    ''' Kept apart from mdMapZoomLevel so that a panning zoom and the map's own zoom can differ;
    ''' both start at 0 until assigned.
    ''' </summary>
    Private mdPanningZoomLevel As Double
    Private mdMapZoomLevel As Double
    ''' <summary>
    ''' A colour held as a 32-bit Integer rather than a Color value.
    ''' </summary>
    Private mlMapUnitColor As Integer
    ''' <summary>
    ''' The grid, zoom and view saved when a test pan starts and put back when it stops.
    ''' </summary>
    Private mlOldGrid As Boolean
    Private mdOldZoomLevel As Double
    Private mlOldViewLeft As Integer
    Private mlOldViewTop As Integer

    ' Viewer password -- set here so as to hide it from the binary file.
    ' The Siteviewer will call this same password thing.
    Dim m_Password As String

    ''' <summary>
    ''' A Declare with String parameters marshals them as ANSI by default, which matches the ANSI
    ''' entry point named in the alias; the call needs the owning window handle, the help file path,
    ''' a command code and its data argument.
    ''' </summary>
    Private Declare Function OSWinHelp Lib "user32" Alias "WinHelpA" (ByVal Hwnd As Integer, ByVal HelpFile As String, ByVal wCommand As Short, ByRef dwData As Long) As Short

#Region "TreeView Type Declarations"
    ''' <summary>
    ''' True only while a template node drag is under way; it starts False so that mouse events
    ''' before any drag do nothing drag-related.
    ''' </summary>
    Private m_dragging As Boolean = False
    ''' <summary>
    ''' A native window handle stored as a 32-bit Integer rather than an IntPtr.
    ''' </summary>
    Private m_hwndTV As Integer
    ''' <summary>
    ''' A native image-list handle held as an Integer; 0 means no drag image exists.
    ''' </summary>
    Private m_himlDrag As Integer ' imagelist for drag image
    Private m_hitemDrag As Integer ' treeview item being dragged
    ''' <summary>
    ''' The managed TreeNode for the same drag, kept next to the native item handle so either form
    ''' can be used without looking one up from the other.
    ''' </summary>
    Private m_nodDrag As TreeNode
    ''' <summary>
    ''' The point where the mouse button went down; a drag start is judged against it and against
    ''' m_szDrag.
    ''' </summary>
    Private m_ptBtnDown As Point
    ''' <summary>
    ''' The button that began the drag, so a later mouse event can tell whether that same button is
    ''' still the one held.
    ''' </summary>
    Private m_iButton As MouseButtons
    ''' <summary>
    ''' The offset from the drag image's corner to the cursor, so the image keeps its place relative
    ''' to the pointer as it moves.
    ''' </summary>
    Private m_ptHotSpot As Point
    Private m_szDrag As Size
    ''' <summary>
    ''' The distance in pixels within which autoscrolling applies, used for both x and y, so one
    ''' value covers both axes.
    ''' </summary>
    Private m_cxyAutoScroll As Integer


#End Region
End Class
