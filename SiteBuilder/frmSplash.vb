Imports Microsoft.VisualBasic.Compatibility

Friend Class frmSplash
	Inherits System.Windows.Forms.Form

	Private Shared m_vb6FormDefInstance As frmSplash
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		' A new form becomes the default instance only when none is set and either DefInstance is
		' building it or this type declares the entry point; any error in that check is ignored.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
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

	Public Shared Property DefInstance() As frmSplash
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmSplash()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmSplash)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim oAssemblyName As System.Reflection.AssemblyName
		Dim mCurrentAssembly As System.Reflection.Assembly
		Dim lX As Integer
		Dim lY As Integer

		Me.Icon = My.Resources.SiteBuilder

		If FileUtilities.FileExists(VB6.GetPath & "\SiteBuilder1.bmp") = True Then
			Me.BackgroundImage = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(VB6.GetPath & "\SiteBuilder1.bmp")))
			AtlHiMetricToPixel(Me.BackgroundImage.Width, Me.BackgroundImage.Height, lX, lY)
			Me.Width = Me.BackgroundImage.Width
			Me.Height = Me.BackgroundImage.Height
		End If

		mCurrentAssembly = Reflection.Assembly.GetExecutingAssembly
		oAssemblyName = mCurrentAssembly.GetName

		lblVersion.Text = String.Format(My.Resources.VersionInfo, oAssemblyName.Version.ToString(2))
		lblCopyright.Text = My.Resources.CopyrightInfo
	End Sub
End Class
