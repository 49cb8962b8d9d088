<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupEmail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lnkSendEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents radTo As System.Windows.Forms.RadioButton
    Friend WithEvents radCC As System.Windows.Forms.RadioButton
    Friend WithEvents radBCC As System.Windows.Forms.RadioButton
    Friend WithEvents chkInchargePerson As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompany As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnExit = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.lnkSendEmail = New System.Windows.Forms.LinkLabel
        Me.radTo = New System.Windows.Forms.RadioButton
        Me.radCC = New System.Windows.Forms.RadioButton
        Me.radBCC = New System.Windows.Forms.RadioButton
        Me.chkInchargePerson = New System.Windows.Forms.CheckBox
        Me.chkCompany = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(440, 160)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "E&xit"
        '
        'ToolTip1
        '
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        '
        'cmnChangeLabel
        '
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        '
        'cmnHelp
        '
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        Me.cmnHelp.Visible = False
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(8, 32)
        Me.txtEmailAddress.Multiline = True
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(504, 120)
        Me.txtEmailAddress.TabIndex = 5
        '
        'lnkSendEmail
        '
        Me.lnkSendEmail.Location = New System.Drawing.Point(328, 168)
        Me.lnkSendEmail.Name = "lnkSendEmail"
        Me.lnkSendEmail.Size = New System.Drawing.Size(96, 16)
        Me.lnkSendEmail.TabIndex = 6
        Me.lnkSendEmail.TabStop = True
        Me.lnkSendEmail.Text = "Send Email"
        '
        'radTo
        '
        Me.radTo.Checked = True
        Me.radTo.Location = New System.Drawing.Point(16, 8)
        Me.radTo.Name = "radTo"
        Me.radTo.Size = New System.Drawing.Size(56, 17)
        Me.radTo.TabIndex = 0
        Me.radTo.TabStop = True
        Me.radTo.Text = "To"
        '
        'radCC
        '
        Me.radCC.Location = New System.Drawing.Point(72, 8)
        Me.radCC.Name = "radCC"
        Me.radCC.Size = New System.Drawing.Size(56, 17)
        Me.radCC.TabIndex = 1
        Me.radCC.Text = "CC"
        '
        'radBCC
        '
        Me.radBCC.Location = New System.Drawing.Point(128, 8)
        Me.radBCC.Name = "radBCC"
        Me.radBCC.Size = New System.Drawing.Size(56, 17)
        Me.radBCC.TabIndex = 2
        Me.radBCC.Text = "BCC"
        '
        'chkInchargePerson
        '
        Me.chkInchargePerson.Location = New System.Drawing.Point(384, 8)
        Me.chkInchargePerson.Name = "chkInchargePerson"
        Me.chkInchargePerson.Size = New System.Drawing.Size(128, 17)
        Me.chkInchargePerson.TabIndex = 4
        Me.chkInchargePerson.Text = "In Charge / Person"
        '
        'chkCompany
        '
        Me.chkCompany.Checked = True
        Me.chkCompany.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompany.Location = New System.Drawing.Point(264, 8)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(112, 17)
        Me.chkCompany.TabIndex = 3
        Me.chkCompany.Text = "Company"
        '
        'frmGroupEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 190)
        Me.Controls.Add(Me.chkCompany)
        Me.Controls.Add(Me.chkInchargePerson)
        Me.Controls.Add(Me.radBCC)
        Me.Controls.Add(Me.radCC)
        Me.Controls.Add(Me.radTo)
        Me.Controls.Add(Me.lnkSendEmail)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmGroupEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Group Email"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
