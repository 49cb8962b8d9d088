Partial Class frmMasterImporter
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCompany = New FieldComboBox
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.infGroup = New System.Windows.Forms.Label
        Me.gbxCompanyGroup = New System.Windows.Forms.GroupBox
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.radUnspecified = New System.Windows.Forms.RadioButton
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIndividual = New System.Windows.Forms.CheckBox
        Me.fcbPerson = New FieldComboBox
        Me.infIndividual = New System.Windows.Forms.Label
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox
        Me.chkLeft = New System.Windows.Forms.CheckBox
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.gbxCompanyGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'fcbCompany
        '
        Me.fcbCompany.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCompany.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCompany.DisplayMember = "CompanyNameBranch"
        Me.fcbCompany.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbCompany.Location = New System.Drawing.Point(8, 25)
        Me.fcbCompany.Mandatory = True
        Me.fcbCompany.MaxDropDownItems = 20
        Me.fcbCompany.MaxLength = 205
        Me.fcbCompany.Name = "fcbCompany"
        Me.fcbCompany.Size = New System.Drawing.Size(312, 21)
        Me.fcbCompany.TabIndex = 1
        Me.fcbCompany.ValueMember = "CompanyID"
        Me.fcbCompany.Word = Nothing
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(168, 200)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(72, 24)
        Me.btnImport.TabIndex = 7
        Me.btnImport.Text = "&Import"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(248, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'infGroup
        '
        Me.infGroup.Location = New System.Drawing.Point(8, 8)
        Me.infGroup.Name = "infGroup"
        Me.infGroup.Size = New System.Drawing.Size(208, 16)
        Me.infGroup.TabIndex = 13
        '
        'gbxCompanyGroup
        '
        Me.gbxCompanyGroup.Controls.Add(Me.radAll)
        Me.gbxCompanyGroup.Controls.Add(Me.radUnspecified)
        Me.gbxCompanyGroup.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.radBankNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxCompanyGroup.Location = New System.Drawing.Point(8, 104)
        Me.gbxCompanyGroup.Name = "gbxCompanyGroup"
        Me.gbxCompanyGroup.Size = New System.Drawing.Size(312, 56)
        Me.gbxCompanyGroup.TabIndex = 4
        Me.gbxCompanyGroup.TabStop = False
        Me.gbxCompanyGroup.Text = "Group"
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 16)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(88, 17)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(208, 32)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(96, 17)
        Me.radUnspecified.TabIndex = 5
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(104, 32)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radOrganizationNameBranch.TabIndex = 4
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(104, 16)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radBankNameBranch.TabIndex = 1
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(8, 32)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radCustomerNameBranch.TabIndex = 3
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(208, 16)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radSupplierNameBranch.TabIndex = 2
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'chkIndividual
        '
        Me.chkIndividual.Location = New System.Drawing.Point(8, 168)
        Me.chkIndividual.Name = "chkIndividual"
        Me.chkIndividual.Size = New System.Drawing.Size(120, 17)
        Me.chkIndividual.TabIndex = 5
        Me.chkIndividual.Text = "Individual"
        '
        'fcbPerson
        '
        Me.fcbPerson.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPerson.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPerson.DisplayMember = "FullName"
        Me.fcbPerson.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbPerson.Location = New System.Drawing.Point(8, 73)
        Me.fcbPerson.Mandatory = False
        Me.fcbPerson.MaxDropDownItems = 20
        Me.fcbPerson.MaxLength = 100
        Me.fcbPerson.Name = "fcbPerson"
        Me.fcbPerson.Size = New System.Drawing.Size(312, 21)
        Me.fcbPerson.TabIndex = 3
        Me.fcbPerson.ValueMember = "PersonID"
        Me.fcbPerson.Word = Nothing
        '
        'infIndividual
        '
        Me.infIndividual.Location = New System.Drawing.Point(8, 56)
        Me.infIndividual.Name = "infIndividual"
        Me.infIndividual.Size = New System.Drawing.Size(208, 16)
        Me.infIndividual.TabIndex = 15
        '
        'chkDiscontinued
        '
        Me.chkDiscontinued.Location = New System.Drawing.Point(224, 8)
        Me.chkDiscontinued.Name = "chkDiscontinued"
        Me.chkDiscontinued.Size = New System.Drawing.Size(96, 17)
        Me.chkDiscontinued.TabIndex = 0
        Me.chkDiscontinued.Text = "Discontinued"
        '
        'chkLeft
        '
        Me.chkLeft.Enabled = False
        Me.chkLeft.Location = New System.Drawing.Point(224, 56)
        Me.chkLeft.Name = "chkLeft"
        Me.chkLeft.Size = New System.Drawing.Size(96, 17)
        Me.chkLeft.TabIndex = 2
        Me.chkLeft.Text = "Left"
        '
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(8, 192)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(144, 17)
        Me.chkAllOrganization.TabIndex = 6
        Me.chkAllOrganization.Text = "All Organization"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(168, 168)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(88, 16)
        Me.lnkTutorial.TabIndex = 9
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmMasterImporter
        '
        Me.AcceptButton = Me.btnImport
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(328, 230)
        Me.ControlBox = False
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.chkAllOrganization)
        Me.Controls.Add(Me.chkLeft)
        Me.Controls.Add(Me.chkDiscontinued)
        Me.Controls.Add(Me.infIndividual)
        Me.Controls.Add(Me.gbxCompanyGroup)
        Me.Controls.Add(Me.infGroup)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.fcbCompany)
        Me.Controls.Add(Me.chkIndividual)
        Me.Controls.Add(Me.fcbPerson)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMasterImporter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Master Importer"
        Me.gbxCompanyGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkIndividual As System.Windows.Forms.CheckBox
    Friend WithEvents infGroup As System.Windows.Forms.Label
    Friend WithEvents infIndividual As System.Windows.Forms.Label
    Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Friend WithEvents chkLeft As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCompany As FieldComboBox
    Friend WithEvents fcbPerson As FieldComboBox
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents gbxCompanyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

#End Region

End Class
