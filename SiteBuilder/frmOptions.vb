Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.FileIO
''' <summary>
''' Options dialog whose controls hold the working copy of the settings: Load fills them from the
''' INI sections General, Colors and Panning, and Apply writes them back. Nothing reaches the INI
''' until OK is pressed. Cancel closes without writing, so edits made in the dialog are dropped.
''' </summary>
Friend Class frmOptions
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shared default instance handed out by DefInstance; it is recreated once the previous one has
	''' been disposed.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmOptions
	''' <summary>
	''' Set only while DefInstance is constructing a form, so the constructor knows to register that
	''' new instance as the default.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	
	''' <summary>
	''' Settings store used by both Load and Apply. OK and Cancel set it to Nothing, which is why
	''' Load checks for Nothing and recreates it.
	''' </summary>
	Private SettingsINI As New clsIniFile
	
	'*************************************************
	'Project:           Site Builder
	'File:      frmOptions
	'Date:      09/08/2003
	'<summary>
	'The Options form.
	'</summary>
	'<remarks></remarks>
	'*************************************************
	
	Private m_Password As String

    Public Sub New()
        MyBase.New()
        ' An instance becomes the default only if none exists yet. That happens either because
        ' DefInstance is creating it, or because this form type declares the assembly's entry
        ' point.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any exception here, such as there being no entry point, is swallowed and just
                ' leaves the default unset.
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

    Public Shared Property DefInstance() As frmOptions
        Get
            ' Lazy creation: a missing or disposed default is replaced by a new form. The flag is
            ' raised around the New call so the constructor stores the instance itself.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmOptions()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmOptions)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub cmdAssociateLayout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAssociateLayout.Click
        Dim rego As clsRegistry
        ' The VB6 control array maps the clicked button to its index: 0 is the layout button and 1
        ' is the template button.
        Dim Index As Short = cmdAssociateLayout.GetIndex(eventSender)
        rego = New clsRegistry
        ' Refuses while RunningInIDE returns True, before any registry call is made.
        If RunningInIDE() Then
            MsgBox("Don't try to associate the extension unless you are running an EXE.", MsgBoxStyle.Critical, "Associate Extension Error")
            Exit Sub
        End If
        With rego
            Select Case Index
                ' The executable path is built from the running program's folder and EXE name.
                ' Validating strips a leading dot from the extension, so the message adds one
                ' back: "pti" is shown as ".pti".
                Case 0
                    'associate the extension
                    .CreateEXEAssociation(VB6.GetPath() & "\" & VB6.GetEXEName(), "SiteBuilder.Layout", "Site Builder Layout", txtLayoutExtension.Text, "&Open", False, "&Print", False, "&New", False, "", 0)
                    MsgBox("." & txtLayoutExtension.Text & " now associated with " & Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".", MsgBoxStyle.Information, "Associate Extension")
                Case 1
                    .CreateEXEAssociation(VB6.GetPath() & "\" & VB6.GetEXEName(), "SiteBuilder.Template", "Site Builder Template", txtTemplateExtension.Text, "&Open", False, "&Print", False, "&New", False, "", 0)
                    MsgBox("." & txtTemplateExtension.Text & " now associated with " & Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".", MsgBoxStyle.Information, "Associate Extension")
            End Select
        End With
    End Sub

    Private Sub cmdPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPassword.Click
        ' ChangePassword receives the current password. An empty result means the user cancelled,
        ' and the old value is kept.
        Dim newpass As String = modSharedRoutines.ChangePassword(m_Password)
        If Len(newpass) > 0 Then
            ' The new password is held only in m_Password. It is written to the INI by Apply when
            ' OK is pressed.
            m_Password = newpass
            MsgBox("Password changed.", MsgBoxStyle.Information, "Change Password")
        Else
            'password change canceled
        End If
    End Sub
    Private Sub frmOptions_Load (ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        tabOptions.SelectedIndex = 0
        Me.Icon = My.Resources.SiteBuilder
        If IsNothing(SettingsINI) Then
            SettingsINI = New clsIniFile
        End If
        ' Set before any Get call, since every read below goes through this object.
        SettingsINI.UseWinINI = False
        'load settings
        With SettingsINI
            .SectionName = "General"
            ' With Option Strict Off, the stored integer converts straight to CheckState: 0 is
            ' unchecked, 1 is checked and 2 is indeterminate.
            chkPromptForUnit.CheckState = .GetInt("PromptForUnit", 0)
            ' NumericUpDown throws if Value falls outside its range. Stored values must therefore
            ' fit the designer limits: 1 to 1000 for snap, grid and font scale, and 100 to 5000
            ' for the zoom levels.
            txtSnapSize.Value = .GetInt("SnapSize", 100)
            txtGridSize.Value = .GetInt("GridSize", 100)
            chkShowGrid.CheckState = .GetInt("ShowGrid", 1)
            chkSnapToGrid.CheckState = .GetInt("SnapToGrid", 1)
            txtLayoutExtension.Text = .GetString("LayoutExtension", "pti")
            txtTemplateExtension.Text = .GetString("TemplateExtension", "pti")
            txtFontAutoScaleMax.Value = .GetInt("FontAutoScaleMax", 50)
            txtMapZoomLevel.Value = .GetInt("MapZoom", 400)
            m_Password = .GetString("Password", "6C4C4DD1")
            ' A password saved as an empty string falls back to the same default as a missing key.
            If Len(m_Password) = 0 Then
                m_Password = "6C4C4DD1"
            End If
            chkUsePassword.CheckState = .GetInt("UsePassword", 1)
            'Colors tab
            .SectionName = "Colors"
            ' Colors are stored as OLE color integers written as decimal text. Val parses that
            ' text, and FromOle turns the number into the button's BackColor, which is the value
            ' Apply saves.
            Me.cbFill.BackColor = ColorTranslator.FromOle(Val(.GetString("Fill", CStr(12632256))))
            Me.cbLine.BackColor = ColorTranslator.FromOle(Val(.GetString("Line", CStr(0))))
            Me.cbText.BackColor = ColorTranslator.FromOle(Val(.GetString("Text", CStr(255))))
            Me.cbGrid.BackColor = ColorTranslator.FromOle(Val(.GetString("Grid", CStr(16711680))))
            Me.cbPage.BackColor = ColorTranslator.FromOle(Val(.GetString("PageBackground", CStr(16777215))))
            Me.cbMapUnit.BackColor = ColorTranslator.FromOle(Val(.GetString("MapUnit", CStr(16711680))))
            'Pannning
            .SectionName = "Panning"
            ' The INI stores a panning interval, but the control shows a speed, so speed = 60 -
            ' interval. The default interval 35 shows as 25. The control's 10 to 50 range means
            ' the stored interval must also lie between 10 and 50.
            nudPanSpeed.Value = 60 - .GetInt("PanningInterval", 35)
            txtPanZoomLevel.Value = .GetInt("PanningZoom", 300)
        End With
    End Sub
	
    ''' <summary>
    ''' The Apply button is hidden and disabled in the designer, so this runs only when cmdOK_Click
    ''' calls it. Every value is written from the controls, not just the ones that changed.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
        'write the INI
        With SettingsINI
            'General
            .SectionName = "General"
            .PutString("LayoutExtension", txtLayoutExtension.Text)
            .PutString("TemplateExtension", txtTemplateExtension.Text)
            .PutInt("PromptForUnit", chkPromptForUnit.CheckState)
            .PutInt("SnapSize", txtSnapSize.Value)
            .PutInt("GridSize", txtGridSize.Value)
            .PutInt("ShowGrid", chkShowGrid.CheckState)
            .PutInt("SnapToGrid", chkSnapToGrid.CheckState)
            .PutInt("FontAutoScaleMax", txtFontAutoScaleMax.Value)
            .PutInt("MapZoom", txtMapZoomLevel.Value)
            ' The password is written as it is held in memory, with no change made here.
            .PutString("Password", m_Password)
            .PutInt("UsePassword", chkUsePassword.CheckState)
            'colors
            .SectionName = "Colors"
            .PutString("Fill", ColorTranslator.ToOle(Me.cbFill.BackColor).ToString())
            .PutString("Line", ColorTranslator.ToOle(Me.cbLine.BackColor).ToString())
            .PutString("Text", ColorTranslator.ToOle(Me.cbText.BackColor).ToString())
            .PutString("Grid", ColorTranslator.ToOle(Me.cbGrid.BackColor).ToString())
            .PutString("PageBackground", ColorTranslator.ToOle(Me.cbPage.BackColor).ToString())
            .PutString("MapUnit", ColorTranslator.ToOle(Me.cbMapUnit.BackColor).ToString())
            'panning
            .SectionName = "Panning"
            ' Inverse of the Load conversion: a speed of 40 is saved as an interval of 20.
            .PutInt("PanningInterval", 60 - nudPanSpeed.Value)
            .PutInt("PanningZoom", txtPanZoomLevel.Value)
        End With
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Nothing has been written, so closing here drops every edit. The Escape key reaches this
        ' button as well, because it is the form's CancelButton.
        SettingsINI = Nothing
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The order matters: settings are written before the store is released and the form
        ' closes.
        Call cmdApply_Click(Me.cmdApply, New System.EventArgs())
        SettingsINI = Nothing
        Me.Close()
    End Sub

    Private Sub txtLayoutExtension_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLayoutExtension.TextChanged
        ' The associate button is enabled only for a non-empty extension that is not a lone dot.
        ' For example, "." disables it while ".pti" enables it, and Validating later strips the
        ' dot.
        If Len(txtLayoutExtension.Text) > 0 And txtLayoutExtension.Text <> "." Then
            cmdAssociateLayout.Item(0).Enabled = True
        Else
            cmdAssociateLayout.Item(0).Enabled = False
        End If
    End Sub

    Private Sub txtLayoutExtension_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLayoutExtension.Validating
        ' Cancel is read and written back unchanged, so this handler never stops focus from
        ' leaving the box.
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Only one leading dot is removed: ".pti" becomes "pti", while "..pti" becomes ".pti".
        If VB.Left(txtLayoutExtension.Text, 1) = "." Then
            txtLayoutExtension.Text = VB.Mid(txtLayoutExtension.Text, 2)
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtTemplateExtension_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTemplateExtension.TextChanged
        ' Same rule as the layout box, applied to button index 1.
        If Len(txtTemplateExtension.Text) > 0 And txtTemplateExtension.Text <> "." Then
            cmdAssociateLayout.Item(1).Enabled = True
        Else
            cmdAssociateLayout.Item(1).Enabled = False
        End If
    End Sub

    Private Sub txtTemplateExtension_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtTemplateExtension.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Same single-dot trim as the layout extension, so both values reach the INI and the
        ' registry without a leading dot.
        If VB.Left(txtTemplateExtension.Text, 1) = "." Then
            txtTemplateExtension.Text = VB.Mid(txtTemplateExtension.Text, 2)
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub cbMapUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMapUnit.Click
        ' Each color button seeds the dialog with its current BackColor. Only OK replaces it, and
        ' the button's color is the value Apply stores.
        Dim dlg As New ColorDialog
        dlg.Color = cbMapUnit.BackColor
        dlg.SolidColorOnly = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cbMapUnit.BackColor = dlg.Color
        End If
    End Sub

    Private Sub cbFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFill.Click
        Dim dlg As New ColorDialog
        dlg.Color = cbFill.BackColor
        dlg.SolidColorOnly = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cbFill.BackColor = dlg.Color
        End If
    End Sub

    Private Sub cbLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLine.Click
        Dim dlg As New ColorDialog
        dlg.Color = cbLine.BackColor
        dlg.SolidColorOnly = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cbLine.BackColor = dlg.Color
        End If
    End Sub

    Private Sub cbText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbText.Click
        Dim dlg As New ColorDialog
        dlg.Color = cbText.BackColor
        dlg.SolidColorOnly = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cbText.BackColor = dlg.Color
        End If
    End Sub

    Private Sub cbGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGrid.Click
        Dim dlg As New ColorDialog
        dlg.Color = cbGrid.BackColor
        dlg.SolidColorOnly = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cbGrid.BackColor = dlg.Color
        End If
    End Sub

    ''' <summary>
    ''' This button's color is saved under the PageBackground key in the Colors section.
    ''' </summary>
    Private Sub cbPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPage.Click
        Dim dlg As New ColorDialog
        dlg.Color = cbPage.BackColor
        dlg.SolidColorOnly = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cbPage.BackColor = dlg.Color
        End If
    End Sub
End Class
