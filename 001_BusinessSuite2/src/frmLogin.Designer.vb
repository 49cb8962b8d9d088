<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkLocalAdminLogin As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents chkExclusiveLogin As System.Windows.Forms.CheckBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblServerName As System.Windows.Forms.Label
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents chkRememberMe As System.Windows.Forms.CheckBox
    Friend WithEvents txtComputer As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtComputer = New System.Windows.Forms.TextBox()
        Me.lblServerName = New System.Windows.Forms.Label()
        Me.chkLocalAdminLogin = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkExclusiveLogin = New System.Windows.Forms.CheckBox()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel()
        Me.chkRememberMe = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.LightYellow
        Me.txtUserName.Location = New System.Drawing.Point(112, 40)
        Me.txtUserName.MaxLength = 30
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(176, 20)
        Me.txtUserName.TabIndex = 1
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(8, 40)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(96, 16)
        Me.lblUserName.TabIndex = 1
        Me.lblUserName.Text = "User Name"
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(8, 72)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(96, 16)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.BackColor = System.Drawing.Color.LightYellow
        Me.txtPassword.Location = New System.Drawing.Point(112, 72)
        Me.txtPassword.MaxLength = 30
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(176, 20)
        Me.txtPassword.TabIndex = 2
        '
        'btnLogin
        '
        Me.btnLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogin.Location = New System.Drawing.Point(136, 183)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(72, 24)
        Me.btnLogin.TabIndex = 7
        Me.btnLogin.Text = "Login"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(216, 183)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'txtComputer
        '
        Me.txtComputer.BackColor = System.Drawing.Color.LightYellow
        Me.txtComputer.Location = New System.Drawing.Point(112, 8)
        Me.txtComputer.MaxLength = 15
        Me.txtComputer.Name = "txtComputer"
        Me.txtComputer.Size = New System.Drawing.Size(176, 20)
        Me.txtComputer.TabIndex = 0
        '
        'lblServerName
        '
        Me.lblServerName.Location = New System.Drawing.Point(8, 8)
        Me.lblServerName.Name = "lblServerName"
        Me.lblServerName.Size = New System.Drawing.Size(96, 16)
        Me.lblServerName.TabIndex = 6
        Me.lblServerName.Text = "Server Name"
        '
        'chkLocalAdminLogin
        '
        Me.chkLocalAdminLogin.Location = New System.Drawing.Point(8, 130)
        Me.chkLocalAdminLogin.Name = "chkLocalAdminLogin"
        Me.chkLocalAdminLogin.Size = New System.Drawing.Size(280, 17)
        Me.chkLocalAdminLogin.TabIndex = 4
        Me.chkLocalAdminLogin.Text = "Local Administrator Login"
        '
        'chkExclusiveLogin
        '
        Me.chkExclusiveLogin.AutoSize = True
        Me.chkExclusiveLogin.Location = New System.Drawing.Point(8, 153)
        Me.chkExclusiveLogin.Name = "chkExclusiveLogin"
        Me.chkExclusiveLogin.Size = New System.Drawing.Size(235, 17)
        Me.chkExclusiveLogin.TabIndex = 5
        Me.chkExclusiveLogin.Text = "Exclusive Login (for Database Management)"
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnHelp})
        '
        'cmnHelp
        '
        Me.cmnHelp.Index = 0
        Me.cmnHelp.Text = "Help"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkTutorial.AutoSize = True
        Me.lnkTutorial.Location = New System.Drawing.Point(4, 189)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(126, 13)
        Me.lnkTutorial.TabIndex = 6
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial - Remote Access"
        '
        'chkRememberMe
        '
        Me.chkRememberMe.AutoSize = True
        Me.chkRememberMe.Location = New System.Drawing.Point(8, 107)
        Me.chkRememberMe.Name = "chkRememberMe"
        Me.chkRememberMe.Size = New System.Drawing.Size(94, 17)
        Me.chkRememberMe.TabIndex = 3
        Me.chkRememberMe.Text = "Remember me"
        Me.chkRememberMe.UseVisualStyleBackColor = True
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(296, 219)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkRememberMe)
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.chkExclusiveLogin)
        Me.Controls.Add(Me.chkLocalAdminLogin)
        Me.Controls.Add(Me.txtComputer)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lblServerName)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUserName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
