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

    Friend WithEvents lblPassword As New Label With {.Text = "Password:", .Location = New Point(12, 15), .AutoSize = True}
    Friend WithEvents txtPassword As New TextBox With {.PasswordChar = "*"c, .Location = New Point(110, 12), .Width = 160}
    Friend WithEvents lblNewPassword As New Label With {.Text = "New password:", .Location = New Point(12, 45), .AutoSize = True}
    Friend WithEvents txtNewPassword As New TextBox With {.PasswordChar = "*"c, .Location = New Point(110, 42), .Width = 160}
    Friend WithEvents cmdOK As New Button With {.Text = "OK", .Location = New Point(114, 80)}
    Friend WithEvents cmdCancel As New Button With {.Text = "Cancel", .Location = New Point(195, 80)}

    Public Sub New()
        MyBase.New()
        Text = "Login"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(284, 115)
        Controls.AddRange(New Control() {lblPassword, txtPassword, lblNewPassword, txtNewPassword, cmdOK, cmdCancel})
        AcceptButton = cmdOK
        CancelButton = cmdCancel
    End Sub

    Private Sub frmLogin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If fChangePassword Then
            Text = "Change Password"
            lblPassword.Text = "Current password:"
        End If
        lblNewPassword.Visible = fChangePassword
        txtNewPassword.Visible = fChangePassword
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        fValidPassword = (txtPassword.Text = strValidPassword)
        If fValidPassword And fChangePassword Then strNewPassword = txtNewPassword.Text
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        fValidPassword = False
        DialogResult = DialogResult.Cancel
    End Sub

End Class
