<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistration
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.infLicense = New System.Windows.Forms.Label()
        Me.lblRegisteredName = New System.Windows.Forms.Label()
        Me.txtRegisteredName = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblLicenseKey = New System.Windows.Forms.Label()
        Me.txtLicenseKey = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(214, 151)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnRegister
        '
        Me.btnRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegister.Location = New System.Drawing.Point(133, 151)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(75, 23)
        Me.btnRegister.TabIndex = 3
        Me.btnRegister.Text = "Register"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'infLicense
        '
        Me.infLicense.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.infLicense.Location = New System.Drawing.Point(12, 9)
        Me.infLicense.Name = "infLicense"
        Me.infLicense.Size = New System.Drawing.Size(273, 48)
        Me.infLicense.TabIndex = 5
        Me.infLicense.Text = "License:"
        '
        'lblRegisteredName
        '
        Me.lblRegisteredName.Location = New System.Drawing.Point(12, 63)
        Me.lblRegisteredName.Name = "lblRegisteredName"
        Me.lblRegisteredName.Size = New System.Drawing.Size(90, 20)
        Me.lblRegisteredName.TabIndex = 6
        Me.lblRegisteredName.Text = "Registered Name"
        '
        'txtRegisteredName
        '
        Me.txtRegisteredName.Location = New System.Drawing.Point(108, 60)
        Me.txtRegisteredName.Name = "txtRegisteredName"
        Me.txtRegisteredName.Size = New System.Drawing.Size(177, 20)
        Me.txtRegisteredName.TabIndex = 0
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(12, 89)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(90, 20)
        Me.lblEmail.TabIndex = 7
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(108, 86)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(177, 20)
        Me.txtEmail.TabIndex = 1
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.Location = New System.Drawing.Point(12, 115)
        Me.lblLicenseKey.Name = "lblLicenseKey"
        Me.lblLicenseKey.Size = New System.Drawing.Size(90, 20)
        Me.lblLicenseKey.TabIndex = 8
        Me.lblLicenseKey.Text = "License Key"
        '
        'txtLicenseKey
        '
        Me.txtLicenseKey.BackColor = System.Drawing.Color.LightYellow
        Me.txtLicenseKey.Location = New System.Drawing.Point(108, 112)
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.Size = New System.Drawing.Size(177, 20)
        Me.txtLicenseKey.TabIndex = 2
        '
        'frmRegistration
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(297, 182)
        Me.Controls.Add(Me.txtLicenseKey)
        Me.Controls.Add(Me.lblLicenseKey)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtRegisteredName)
        Me.Controls.Add(Me.lblRegisteredName)
        Me.Controls.Add(Me.infLicense)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnRegister)
        Me.MaximizeBox = False
        Me.Name = "frmRegistration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents infLicense As System.Windows.Forms.Label
    Friend WithEvents lblRegisteredName As System.Windows.Forms.Label
    Friend WithEvents txtRegisteredName As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents txtLicenseKey As System.Windows.Forms.TextBox
End Class
