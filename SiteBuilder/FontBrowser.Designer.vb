Partial Class FontBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picBrowse As System.Windows.Forms.Button
    Friend WithEvents lblFont As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picBrowse = New System.Windows.Forms.Button
        Me.lblFont = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'picBrowse
        '
        Me.picBrowse.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBrowse.Location = New System.Drawing.Point(117, 5)
        Me.picBrowse.Name = "picBrowse"
        Me.picBrowse.Size = New System.Drawing.Size(27, 20)
        Me.picBrowse.TabIndex = 1
        Me.picBrowse.Text = "..."
        Me.picBrowse.UseVisualStyleBackColor = True
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.SystemColors.Window
        Me.lblFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.Location = New System.Drawing.Point(18, 5)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(93, 20)
        Me.lblFont.TabIndex = 0
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FontBrowser
        '
        Me.Controls.Add(Me.picBrowse)
        Me.Controls.Add(Me.lblFont)
        Me.Name = "FontBrowser"
        Me.Size = New System.Drawing.Size(169, 31)
        Me.ResumeLayout(False)

    End Sub

End Class
