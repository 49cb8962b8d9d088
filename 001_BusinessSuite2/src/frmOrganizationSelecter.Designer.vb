Partial Class frmOrganizationSelecter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblOrganizationNameBranch As System.Windows.Forms.Label
    Friend WithEvents fcbOrganizationWithPerson As BusinessSuite2.FieldComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblOrganizationNameBranch = New System.Windows.Forms.Label
        Me.fcbOrganizationWithPerson = New BusinessSuite2.FieldComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'lblOrganizationNameBranch
        '
        Me.lblOrganizationNameBranch.Location = New System.Drawing.Point(8, 8)
        Me.lblOrganizationNameBranch.Name = "lblOrganizationNameBranch"
        Me.lblOrganizationNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblOrganizationNameBranch.TabIndex = 155
        Me.lblOrganizationNameBranch.Text = "Organization"
        '
        'fcbOrganizationWithPerson
        '
        Me.fcbOrganizationWithPerson.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbOrganizationWithPerson.BackColor = System.Drawing.SystemColors.Window
        Me.fcbOrganizationWithPerson.DisplayMember = "CompanyNameBranch"
        Me.fcbOrganizationWithPerson.ForeColor = System.Drawing.Color.Blue
        Me.fcbOrganizationWithPerson.Location = New System.Drawing.Point(8, 24)
        Me.fcbOrganizationWithPerson.Mandatory = False
        Me.fcbOrganizationWithPerson.MaxDropDownItems = 20
        Me.fcbOrganizationWithPerson.MaxLength = 205
        Me.fcbOrganizationWithPerson.Name = "fcbOrganizationWithPerson"
        Me.fcbOrganizationWithPerson.Size = New System.Drawing.Size(312, 21)
        Me.fcbOrganizationWithPerson.TabIndex = 0
        Me.fcbOrganizationWithPerson.ValueMember = "OrganizationID"
        Me.fcbOrganizationWithPerson.Word = Nothing
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(240, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(160, 56)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(72, 24)
        Me.btnImport.TabIndex = 1
        Me.btnImport.Text = "&Import"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(8, 64)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(88, 16)
        Me.lnkTutorial.TabIndex = 3
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmOrganizationSelecter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(328, 86)
        Me.ControlBox = False
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.lblOrganizationNameBranch)
        Me.Controls.Add(Me.fcbOrganizationWithPerson)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmOrganizationSelecter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Organization Selecter"
        Me.ResumeLayout(False)

    End Sub

End Class
