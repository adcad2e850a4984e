' The form keeps no state beyond its four public fields. The caller fills the two inputs, and the
' OK and Cancel handlers write the results before setting DialogResult, which closes the modal
' dialog.
Option Strict Off
Option Explicit On
''' <summary>
''' The password dialog behind VerifyPassword and ChangePassword. Set fChangePassword and
''' strValidPassword before ShowDialog, and read fValidPassword (and, in change mode,
''' strNewPassword) after it returns. Verify mode asks for the password; change mode asks for the
''' current password and the new one. OK accepts only when the password typed equals
''' strValidPassword; Cancel accepts nothing.
''' </summary>
Friend Class frmLogin
    Inherits System.Windows.Forms.Form

    Public fChangePassword As Boolean
    Public strValidPassword As String = ""
    Public fValidPassword As Boolean
    Public strNewPassword As String = ""

    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblNewPassword As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblNewPassword = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(12, 15)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(110, 12)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Width = 160
        '
        'lblNewPassword
        '
        Me.lblNewPassword.AutoSize = True
        Me.lblNewPassword.Location = New System.Drawing.Point(12, 45)
        Me.lblNewPassword.Name = "lblNewPassword"
        Me.lblNewPassword.Text = "New password:"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(110, 42)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = "*"c
        Me.txtNewPassword.Width = 160
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(114, 80)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(195, 80)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "Cancel"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(284, 115)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblNewPassword)
        Me.Controls.Add(Me.txtNewPassword)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmLogin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If fChangePassword Then
            Text = "Change Password"
            lblPassword.Text = "Current password:"
        End If
        ' In verify mode the new-password label and box are hidden, leaving only the one password
        ' field.
        lblNewPassword.Visible = fChangePassword
        txtNewPassword.Visible = fChangePassword
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        fValidPassword = (txtPassword.Text = strValidPassword)
        ' The new password is copied only when the current one matched, so a wrong entry leaves
        ' strNewPassword as it was.
        If fValidPassword And fChangePassword Then strNewPassword = txtNewPassword.Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Pressing Esc runs this too, because cmdCancel is the CancelButton. Clearing the flag
        ' means a result from an earlier OK on the same instance is not kept.
        fValidPassword = False
        DialogResult = DialogResult.Cancel
    End Sub

End Class
