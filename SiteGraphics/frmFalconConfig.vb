''' <summary>
''' Settings dialog whose controls are filled from the INI file on Load and written back only when
''' OK is pressed; the other buttons change controls in memory, except the user colour Save buttons,
''' which write at once.
''' </summary>
Friend Class frmFalconConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared instance handed out by DefInstance; the constructor also stores the first instance
    ''' here while m_InitializingDefInstance is set, or when this form is the entry point's type.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmFalconConfig
    ''' <summary>
    ''' True only during the New call inside DefInstance, so the constructor knows it is building
    ''' the shared instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' True while code, not the user, changes control values; the port and speed handlers check it
    ''' so that loading settings does not raise the restart warnings.
    ''' </summary>
    Private fChangedFromCode As Boolean
    ''' <summary>
    ''' Password held in memory; cmdPassword_Click replaces it and SaveINISettings writes it, so a
    ''' change followed by Cancel is lost.
    ''' </summary>
    Private m_Password As String
    ''' <summary>
    ''' Index of the tab shown before the latest change, used to send the user back when the
    ''' Advanced tab check fails.
    ''' </summary>
    Private m_PreviousTab As Short

    ''' <summary>
    ''' Builds a new form when none exists or the last one was closed and disposed, so callers can
    ''' reopen the dialog after it closes.
    ''' </summary>
    Public Shared Property DefInstance() As frmFalconConfig
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmFalconConfig()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmFalconConfig)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Any user change of port warns that a restart is needed; LoadINISettings raises
    ''' fChangedFromCode first so its assignment stays silent.
    ''' </summary>
    Private Sub cboFalconPort_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFalconPort.SelectedIndexChanged
        If Not fChangedFromCode Then
            MsgBox("You must restart " & System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & " for the port change to take effect.", MsgBoxStyle.OkOnly, "Falcon Port Change")
        End If
    End Sub
    ''' <summary>
    ''' Same rule as the port handler, applied to the speed list.
    ''' </summary>
    Private Sub cboFalconSpeed_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFalconSpeed.SelectedIndexChanged
        If Not fChangedFromCode Then
            MsgBox("You must restart " & System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & " for the speed change to take effect.", MsgBoxStyle.OkOnly, "Falcon Port Speed Change")
        End If
    End Sub
    Private Sub chkUsePassword_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUsePassword.CheckStateChanged
    End Sub
    ''' <summary>
    ''' Resets only the General and Scroll &amp; Zoom controls; colours and the password are
    ''' untouched and nothing is saved until OK. fChangedFromCode is not raised here, so the checks
    ''' on port and speed keep the restart message to values that really change. Some values differ
    ''' from the LoadINISettings fallbacks, e.g. pan interval 25 here against 35 there.
    ''' </summary>
    Private Sub cmdDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaults.Click
        'Restore the defaults....
        If cboFalconPort.Text <> "Com 1" Then cboFalconPort.SelectedIndex = 0
        ' Setting Text on a DropDownList combo selects the matching item, here "9600".
        If cboFalconSpeed.Text <> "9600" Then cboFalconSpeed.Text = (9600)
        chkControlPanel.CheckState = System.Windows.Forms.CheckState.Checked
        chkIgnoreAlpha.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkUsePassword.CheckState = System.Windows.Forms.CheckState.Checked
        txtMaxEvents.Value = 100
        ' Shown in seconds; SaveINISettings stores 0.5 as 500.
        txtBlinkInterval.Text = (0.5)
        txtTimeout.Value = 1
        sldPanInterval.Value = 25
        txtPanZoomLevel.Value = 300
        txtAlarmZoomLevel.Value = 300
        sldPanelSpeed.Value = 350
        chkJumpToAlarm.CheckState = System.Windows.Forms.CheckState.Checked
        chkJumpToDoorOpen.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkJumpToOnSite.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    ''' <summary>
    ''' ChangePassword receives the current password; an empty result leaves m_Password as it was
    ''' and shows no message.
    ''' </summary>
    Private Sub cmdPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPassword.Click
        Dim strTempPassword As String
        strTempPassword = modSharedRoutines.ChangePassword(m_Password)
        If Len(strTempPassword) > 0 Then
            m_Password = strTempPassword
            MsgBox("Password changed.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Change Password")
        End If
    End Sub
    ''' <summary>
    ''' Writes the seven current button colours to section UserColors0 or UserColors1 immediately,
    ''' whatever OK or Cancel does later, each as an OLE colour integer in text form.
    ''' </summary>
    Private Sub cmdSaveUserColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveUserColors.Click
        Dim objINI As clsIniFile
        ' The ButtonArray maps the clicked button to its index: the "User 1" row gives 0 and "User
        ' 2" gives 1.
        Dim Index As Short = cmdSaveUserColors.GetIndex(eventSender)
        objINI = New clsIniFile
        objINI.UseWinINI = False
        With objINI
            .SectionName = "UserColors" & Index
            .PutString("Rented", ColorTranslator.ToOle(cbRented.BackColor).ToString)
            .PutString("Vacant", ColorTranslator.ToOle(cbVacant.BackColor).ToString)
            .PutString("Suspended", ColorTranslator.ToOle(cbSuspended.BackColor).ToString)
            .PutString("OnSite", ColorTranslator.ToOle(cbOnSite.BackColor).ToString)
            .PutString("Open", ColorTranslator.ToOle(cbOpen.BackColor).ToString)
            .PutString("AlarmTripped", ColorTranslator.ToOle(cbAlarm.BackColor).ToString)
            .PutString("Page", ColorTranslator.ToOle(cbPage.BackColor).ToString)
        End With
        objINI = Nothing
    End Sub
    ''' <summary>
    ''' Reverse of cmdSaveUserColors_Click for the same section; keys that are missing fall back to
    ''' the classic palette.
    ''' </summary>
    Private Sub cmdLoadUserColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadUserColors.Click
        Dim objINI As clsIniFile
        Dim Index As Short = cmdLoadUserColors.GetIndex(eventSender)
        objINI = New clsIniFile
        objINI.UseWinINI = False
        fChangedFromCode = True
        With objINI
            .SectionName = "UserColors" & Index
            ' Val reads the leading number of the stored text and returns 0 when there is none,
            ' which FromOle turns into black. The fallback RGB(0, 128, 0) is 0 + 128*256 + 0*65536
            ' = 32768, the same OLE form the save path writes.
            cbRented.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Rented", CStr(RGB(0, 128, 0))))))
            cbVacant.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Vacant", CStr(RGB(128, 128, 128))))))
            cbSuspended.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Suspended", CStr(RGB(255, 0, 255))))))
            cbOnSite.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("OnSite", CStr(RGB(0, 0, 255))))))
            cbOpen.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Open", CStr(RGB(255, 255, 0))))))
            ' Red uses ToOle(Color.Red) as its fallback, which is 255, the OLE value of pure red.
            cbAlarm.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("AlarmTripped", ColorTranslator.ToOle(Color.Red).ToString))))
            cbPage.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Page", CStr(RGB(64, 0, 128))))))
        End With
        fChangedFromCode = False
        objINI = Nothing
    End Sub
    ''' <summary>
    ''' The tab is forced to the first page and m_PreviousTab reset before LoadINISettings fills the
    ''' controls.
    ''' </summary>
    Private Sub frmFalconConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.SiteGraphics
        ' The SelectedIndexChanged raised here sees index 0, not 2, so opening the dialog never
        ' prompts for the password.
        tabOptions.SelectedIndex = 0
        'Preselect this tab so we'll know what the old tab page was.
        m_PreviousTab = 0
        LoadINISettings()
    End Sub
    ''' <summary>
    ''' Saves every section and then closes; if no port is selected SaveINISettings only warns, and
    ''' the form still closes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        '----------------------------------------------------
        'Comments: Write out the information to the INI file.
        '----------------------------------------------------
        SaveINISettings()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cancel is also the form's CancelButton, so Esc takes this path too; control edits and
    ''' password changes are dropped.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        '---------------------------------
        'Comments: Close the properties form without saving.
        '---------------------------------
        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads the ClassicColors section into the colour buttons without saving; the fallbacks are
    ''' the classic palette, e.g. Rented RGB(0, 128, 0) and Page RGB(64, 0, 128).
    ''' </summary>
    Private Sub cmdClassic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClassic.Click
        Dim objINI As clsIniFile
        objINI = New clsIniFile
        objINI.UseWinINI = False
        fChangedFromCode = True
        With objINI
            .SectionName = "ClassicColors"
            cbRented.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Rented", CStr(RGB(0, 128, 0))))))
            cbVacant.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Vacant", CStr(RGB(128, 128, 128))))))
            cbSuspended.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Suspended", CStr(RGB(255, 0, 255))))))
            cbOnSite.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("OnSite", CStr(RGB(0, 0, 255))))))
            cbOpen.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Open", CStr(RGB(255, 255, 0))))))
            cbAlarm.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("AlarmTripped", ColorTranslator.ToOle(Color.Red).ToString))))
            cbPage.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Page", CStr(RGB(64, 0, 128))))))
        End With
        fChangedFromCode = False
        objINI = Nothing
    End Sub
    ''' <summary>
    ''' Same as cmdClassic_Click for ColorfulColors; its unit colour fallbacks match those
    ''' LoadINISettings uses for Colors, but Page falls back to white.
    ''' </summary>
    Private Sub cmdColorful_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColorful.Click
        Dim objINI As clsIniFile
        objINI = New clsIniFile
        objINI.UseWinINI = False
        fChangedFromCode = True
        With objINI
            .SectionName = "ColorfulColors"
            cbRented.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Rented", CStr(RGB(128, 128, 255))))))
            cbVacant.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Vacant", CStr(RGB(255, 182, 147))))))
            cbSuspended.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Suspended", CStr(RGB(255, 0, 255))))))
            cbOnSite.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("OnSite", CStr(RGB(0, 128, 0))))))
            cbOpen.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Open", CStr(RGB(255, 255, 0))))))
            cbAlarm.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("AlarmTripped", ColorTranslator.ToOle(Color.Red).ToString))))
            cbPage.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Page", ColorTranslator.ToOle(Color.White).ToString))))
        End With
        fChangedFromCode = False
        objINI = Nothing
    End Sub
    ''' <summary>
    ''' Fills every control from the General, Colors, Scroll &amp; Zoom and Labels sections, each
    ''' Get call carrying a fallback for an absent key. fChangedFromCode stays True throughout so
    ''' the port and speed assignments do not prompt.
    ''' </summary>
    Private Sub LoadINISettings()
        '-------------------------------------------------------------
        'Comments: Get the information from the INI file on startup
        '-------------------------------------------------------------
        Dim objINI As clsIniFile
        objINI = New clsIniFile
        objINI.UseWinINI = False
        fChangedFromCode = True
        With objINI
            'Load the settings from the "General" section of the INI file
            .SectionName = "General"
            ' The stored integer is a CheckState value: 0 Unchecked, 1 Checked, 2 Indeterminate,
            ' which is what SaveINISettings writes back.
            chkControlPanel.CheckState = CType(.GetInt("ControlPanel", 1), Windows.Forms.CheckState)
            ' A stored MaxEvents must lie within the control's 0 to 32767 range, since
            ' NumericUpDown rejects values outside Minimum and Maximum.
            txtMaxEvents.Value = .GetInt("MaxEvents", 100)
            ' FalconPort is the zero-based list index: 0 is "Com 1", 2 is "Com 3".
            cboFalconPort.SelectedIndex = .GetInt("FalconPort", 0)
            cboFalconSpeed.Text = CStr(.GetInt("FalconSpeed", 9600))
            ' Stored in milliseconds and shown in seconds: 500 / 1000 gives "0.5".
            txtBlinkInterval.Text = CStr(.GetInt("BlinkInterval", 500) / 1000)
            ' A missing or empty Password key both end with the same built-in value.
            m_Password = .GetString("Password", "6C4C4DD1")
            If Len(m_Password) = 0 Then
                m_Password = "6C4C4DD1"
            End If
            chkUsePassword.CheckState = .GetInt("UsePassword", 1)
            chkIgnoreAlpha.CheckState = .GetInt("IgnoreAlpha", 1)
            'Load the colors
            .SectionName = "Colors"
            cbRented.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Rented", CStr(RGB(128, 128, 255))))))
            cbVacant.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Vacant", CStr(RGB(255, 182, 147))))))
            cbSuspended.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Suspended", CStr(RGB(255, 0, 255))))))
            cbOnSite.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("OnSite", CStr(RGB(0, 128, 0))))))
            cbOpen.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Open", CStr(RGB(255, 255, 0))))))
            cbAlarm.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("AlarmTripped", ColorTranslator.ToOle(Color.Red).ToString))))
            cbPage.BackColor = ColorTranslator.FromOle(CInt(Val(.GetString("Page", CStr(RGB(64, 0, 128))))))
            'Load the "Scroll,Pan & Zoom" settings
            .SectionName = "Scroll & Zoom"
            ' TrackBar and NumericUpDown reject values outside their ranges (timeout 0 to 32767,
            ' pan interval 10 to 50, both zooms 100 to 5000, manual pan speed 100 to 1000), so
            ' stored values must stay inside them.
            txtTimeout.Value = .GetInt("AutoTimeout", 1)
            sldPanInterval.Value = .GetInt("PanningInterval", 35)
            txtPanZoomLevel.Value = .GetInt("PanningZoom", 400)
            txtAlarmZoomLevel.Value = .GetInt("AlarmZoom", 800)
            sldPanelSpeed.Value = .GetInt("ManualPanningSpeed", 350)
            chkJumpToAlarm.CheckState = .GetInt("JumpToAlarm", 1)
            chkJumpToDoorOpen.CheckState = .GetInt("JumpToDoorOpen", 0)
            chkJumpToOnSite.CheckState = .GetInt("JumpToOnSite", 0)

            ' Labels is only read by this form, never written; it renames the six unit rows, while
            ' the Page label at index 6 keeps its designer text.
            .SectionName = "Labels"
            lblUnitColors(0).Text = .GetString("Rented", "Rented")
            lblUnitColors(1).Text = .GetString("Vacant", "Vacant")
            lblUnitColors(2).Text = .GetString("Suspended", "Suspended")
            lblUnitColors(3).Text = .GetString("OnSite", "OnSite")
            lblUnitColors(4).Text = .GetString("Open", "Open")
            lblUnitColors(5).Text = .GetString("AlarmTripped", "Alarm")
        End With
        objINI = Nothing
        fChangedFromCode = False
    End Sub
    ''' <summary>
    ''' Writes General, Colors and Scroll &amp; Zoom and leaves Labels alone. Numbers pass through
    ''' CShort, so each must fit -32768 to 32767; the control ranges keep most of them there.
    ''' </summary>
    Private Sub SaveINISettings()
        '----------------------------------------------------------
        'Comments: Save the information to the INI file
        '----------------------------------------------------------
        Dim objINI As clsIniFile
        Dim intValue As Integer
        objINI = New clsIniFile
        objINI.UseWinINI = False
        With objINI
            .SectionName = "General"
            .PutInt("ControlPanel", chkControlPanel.CheckState)
            .PutInt("MaxEvents", CShort(txtMaxEvents.Value))
            ' With no port selected the warning is shown and only the FalconPort key is skipped,
            ' so the file keeps its earlier port while everything else is saved.
            If cboFalconPort.SelectedIndex = -1 Then
                MsgBox("The communications port for the Falcon has not been set", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Site Graphics")
            Else
                intValue = cboFalconPort.SelectedIndex
                .PutInt("FalconPort", CShort(intValue))
            End If
            ' The list holds 1200 to 9600, all within Short, and the number itself is stored
            ' rather than its index.
            .PutInt("FalconSpeed", CShort(cboFalconSpeed.Text))
            ' Non-numeric text skips the key and keeps the old interval; otherwise seconds become
            ' milliseconds, e.g. "0.5" * 1000 = 500, which must fit a Short.
            If IsNumeric(txtBlinkInterval.Text) Then
                .PutInt("BlinkInterval", CShort(CDbl(txtBlinkInterval.Text) * 1000))
            End If
            ' m_Password is written on every save, whether or not it changed.
            .PutString("Password", m_Password)
            .PutInt("UsePassword", chkUsePassword.CheckState)
            .PutInt("IgnoreAlpha", chkIgnoreAlpha.CheckState)

            .SectionName = "Colors"
            ' The button BackColor is the only place the dialog keeps each colour; it goes out as
            ' an OLE integer in text so Val and FromOle on the load path can read it back.
            .PutString("Rented", ColorTranslator.ToOle(cbRented.BackColor).ToString)
            .PutString("Vacant", ColorTranslator.ToOle(cbVacant.BackColor).ToString)
            .PutString("Suspended", ColorTranslator.ToOle(cbSuspended.BackColor).ToString)
            .PutString("OnSite", ColorTranslator.ToOle(cbOnSite.BackColor).ToString)
            .PutString("Open", ColorTranslator.ToOle(cbOpen.BackColor).ToString)
            .PutString("AlarmTripped", ColorTranslator.ToOle(cbAlarm.BackColor).ToString)
            .PutString("Page", ColorTranslator.ToOle(cbPage.BackColor).ToString)

            .SectionName = "Scroll & Zoom"
            .PutInt("AutoTimeout", CShort(txtTimeout.Value))
            .PutInt("PanningInterval", CShort(sldPanInterval.Value))
            .PutInt("PanningZoom", CShort(txtPanZoomLevel.Value))
            .PutInt("AlarmZoom", CShort(txtAlarmZoomLevel.Value))
            .PutInt("ManualPanningSpeed", CShort(sldPanelSpeed.Value))
            .PutInt("JumpToAlarm", chkJumpToAlarm.CheckState)
            .PutInt("JumpToDoorOpen", chkJumpToDoorOpen.CheckState)
            .PutInt("JumpToOnSite", chkJumpToOnSite.CheckState)
        End With
        objINI = Nothing
    End Sub
    ''' <summary>
    ''' Guards the Advanced tab (index 2): entering it from another tab calls VerifyPassword, and a
    ''' False result puts the old tab back.
    ''' </summary>
    Private Sub tabOptions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tabOptions.SelectedIndexChanged
        ' The second test stops a second prompt when index 2 is set while that tab is already
        ' shown.
        If tabOptions.SelectedIndex = 2 And tabOptions.SelectedIndex <> m_PreviousTab Then
            'Security alert is active...
            If Not VerifyPassword(m_Password) Then
                ' This assignment raises SelectedIndexChanged again; the nested call sees a tab
                ' other than 2 and only records m_PreviousTab, then the outer call stores the same
                ' index.
                tabOptions.SelectedIndex = m_PreviousTab
            End If
        End If
        ' Runs after every change, so the next switch to Advanced compares against the page
        ' actually shown.
        m_PreviousTab = CShort(tabOptions.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Opens a ColorDialog seeded with the button's colour; OK stores the choice in BackColor and
    ''' Cancel leaves it. Nothing reaches the INI file until OK or a user colour Save, and the five
    ''' unit handlers below follow the same pattern.
    ''' </summary>
    Private Sub cbRented_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRented.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbRented.BackColor
        ' Restricts the dialog to solid colours, in line with the plain RGB values stored as OLE
        ' integers.
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbRented.BackColor = cdlColor.Color
        End If
    End Sub

    Private Sub cbVacant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbVacant.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbVacant.BackColor
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbVacant.BackColor = cdlColor.Color
        End If
    End Sub

    Private Sub cbSuspended_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSuspended.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbSuspended.BackColor
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbSuspended.BackColor = cdlColor.Color
        End If
    End Sub

    Private Sub cbOnSite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOnSite.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbOnSite.BackColor
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbOnSite.BackColor = cdlColor.Color
        End If
    End Sub

    Private Sub cbOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbOpen.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbOpen.BackColor
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbOpen.BackColor = cdlColor.Color
        End If
    End Sub

    Private Sub cbAlarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAlarm.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbAlarm.BackColor
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbAlarm.BackColor = cdlColor.Color
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the page background, saved under the "Page" key.
    ''' </summary>
    Private Sub cbPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPage.Click
        Dim cdlColor As New System.Windows.Forms.ColorDialog
        cdlColor.Color = cbPage.BackColor
        cdlColor.SolidColorOnly = True

        If cdlColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cbPage.BackColor = cdlColor.Color
        End If
    End Sub
End Class
