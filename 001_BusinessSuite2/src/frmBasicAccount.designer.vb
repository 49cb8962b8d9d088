<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBasicAccount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.infExist = New System.Windows.Forms.Label
        Me.dcbAccountName = New DistinctComboBox
        Me.fcbCurrencyName = New FieldComboBox
        Me.lblCurrencyName = New System.Windows.Forms.Label
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.lblAccountNo = New System.Windows.Forms.Label
        Me.txtAccountCode = New System.Windows.Forms.TextBox
        Me.lblAccountCode = New System.Windows.Forms.Label
        Me.chkChequeBook = New System.Windows.Forms.CheckBox
        Me.fcbAccountTypeName = New FieldComboBox
        Me.lblAccountTypeName = New System.Windows.Forms.Label
        Me.infGroup = New System.Windows.Forms.Label
        Me.fcbCompany = New FieldComboBox
        Me.gbxCompanyGroup = New System.Windows.Forms.GroupBox
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.radUnspecified = New System.Windows.Forms.RadioButton
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton
        Me.dcbAccountNo = New DistinctComboBox
        Me.gbxCompanyGroup.SuspendLayout()
        Me.SuspendLayout()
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
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 256)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "&Delete"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 256)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 9
        Me.btnCorrect.Text = "&Correct"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 256)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 7
        Me.btnNext.Text = "Nex&t"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 256)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "&Add"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(328, 256)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "E&xit"
        '
        'infExist
        '
        Me.infExist.Location = New System.Drawing.Point(16, 224)
        Me.infExist.Name = "infExist"
        Me.infExist.Size = New System.Drawing.Size(272, 24)
        Me.infExist.TabIndex = 241
        '
        'dcbAccountName
        '
        Me.dcbAccountName.AllowEdit = True
        Me.dcbAccountName.BackColor = System.Drawing.Color.LightYellow
        Me.dcbAccountName.DisplayMember = "AccountName"
        Me.dcbAccountName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbAccountName.Items.AddRange(New Object() {"", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbAccountName.Location = New System.Drawing.Point(128, 152)
        Me.dcbAccountName.Mandatory = True
        Me.dcbAccountName.MaxLength = 50
        Me.dcbAccountName.Name = "dcbAccountName"
        Me.dcbAccountName.Size = New System.Drawing.Size(264, 21)
        Me.dcbAccountName.TabIndex = 4
        Me.dcbAccountName.ValueMember = "AccountName"
        '
        'fcbCurrencyName
        '
        Me.fcbCurrencyName.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCurrencyName.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCurrencyName.DisplayMember = "CurrencyName"
        Me.fcbCurrencyName.ForeColor = System.Drawing.Color.Gray
        Me.fcbCurrencyName.Location = New System.Drawing.Point(208, 112)
        Me.fcbCurrencyName.Mandatory = True
        Me.fcbCurrencyName.MaxDropDownItems = 20
        Me.fcbCurrencyName.MaxLength = 50
        Me.fcbCurrencyName.Name = "fcbCurrencyName"
        Me.fcbCurrencyName.Size = New System.Drawing.Size(184, 21)
        Me.fcbCurrencyName.TabIndex = 2
        Me.fcbCurrencyName.ValueMember = "CurrencyID"
        Me.fcbCurrencyName.Word = Nothing
        '
        'lblCurrencyName
        '
        Me.lblCurrencyName.Location = New System.Drawing.Point(208, 96)
        Me.lblCurrencyName.Name = "lblCurrencyName"
        Me.lblCurrencyName.Size = New System.Drawing.Size(184, 16)
        Me.lblCurrencyName.TabIndex = 247
        Me.lblCurrencyName.Text = "Currency"
        '
        'lblAccountName
        '
        Me.lblAccountName.Location = New System.Drawing.Point(128, 136)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(264, 16)
        Me.lblAccountName.TabIndex = 246
        Me.lblAccountName.Text = "Account Name"
        '
        'lblAccountNo
        '
        Me.lblAccountNo.Location = New System.Drawing.Point(16, 176)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(264, 16)
        Me.lblAccountNo.TabIndex = 245
        Me.lblAccountNo.Text = "Account No"
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(16, 152)
        Me.txtAccountCode.MaxLength = 15
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(104, 20)
        Me.txtAccountCode.TabIndex = 3
        '
        'lblAccountCode
        '
        Me.lblAccountCode.Location = New System.Drawing.Point(16, 136)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.Size = New System.Drawing.Size(104, 16)
        Me.lblAccountCode.TabIndex = 249
        Me.lblAccountCode.Text = "Account Code"
        '
        'chkChequeBook
        '
        Me.chkChequeBook.Location = New System.Drawing.Point(296, 192)
        Me.chkChequeBook.Name = "chkChequeBook"
        Me.chkChequeBook.Size = New System.Drawing.Size(96, 17)
        Me.chkChequeBook.TabIndex = 6
        Me.chkChequeBook.Text = "Cheque Book"
        '
        'fcbAccountTypeName
        '
        Me.fcbAccountTypeName.AllowEdit = FieldComboBox.eEditable.Always
        Me.fcbAccountTypeName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbAccountTypeName.DisplayMember = "AccountTypeName"
        Me.fcbAccountTypeName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbAccountTypeName.Location = New System.Drawing.Point(16, 112)
        Me.fcbAccountTypeName.Mandatory = False
        Me.fcbAccountTypeName.MaxDropDownItems = 20
        Me.fcbAccountTypeName.MaxLength = 50
        Me.fcbAccountTypeName.Name = "fcbAccountTypeName"
        Me.fcbAccountTypeName.Size = New System.Drawing.Size(184, 21)
        Me.fcbAccountTypeName.TabIndex = 1
        Me.fcbAccountTypeName.ValueMember = "AccountTypeID"
        Me.fcbAccountTypeName.Word = Nothing
        '
        'lblAccountTypeName
        '
        Me.lblAccountTypeName.Location = New System.Drawing.Point(16, 96)
        Me.lblAccountTypeName.Name = "lblAccountTypeName"
        Me.lblAccountTypeName.Size = New System.Drawing.Size(184, 16)
        Me.lblAccountTypeName.TabIndex = 252
        Me.lblAccountTypeName.Text = "Account Type"
        '
        'infGroup
        '
        Me.infGroup.Location = New System.Drawing.Point(8, 16)
        Me.infGroup.Name = "infGroup"
        Me.infGroup.Size = New System.Drawing.Size(272, 16)
        Me.infGroup.TabIndex = 254
        '
        'fcbCompany
        '
        Me.fcbCompany.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCompany.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCompany.DisplayMember = "CompanyNameBranch"
        Me.fcbCompany.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbCompany.Location = New System.Drawing.Point(8, 32)
        Me.fcbCompany.Mandatory = True
        Me.fcbCompany.MaxDropDownItems = 20
        Me.fcbCompany.MaxLength = 205
        Me.fcbCompany.Name = "fcbCompany"
        Me.fcbCompany.Size = New System.Drawing.Size(376, 21)
        Me.fcbCompany.TabIndex = 0
        Me.fcbCompany.ValueMember = "CompanyID"
        Me.fcbCompany.Word = Nothing
        '
        'gbxCompanyGroup
        '
        Me.gbxCompanyGroup.Controls.Add(Me.radAll)
        Me.gbxCompanyGroup.Controls.Add(Me.radUnspecified)
        Me.gbxCompanyGroup.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.radBankNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxCompanyGroup.Controls.Add(Me.fcbCompany)
        Me.gbxCompanyGroup.Controls.Add(Me.infGroup)
        Me.gbxCompanyGroup.Location = New System.Drawing.Point(8, 0)
        Me.gbxCompanyGroup.Name = "gbxCompanyGroup"
        Me.gbxCompanyGroup.Size = New System.Drawing.Size(392, 96)
        Me.gbxCompanyGroup.TabIndex = 0
        Me.gbxCompanyGroup.TabStop = False
        Me.gbxCompanyGroup.Text = "Group"
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 56)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(96, 17)
        Me.radAll.TabIndex = 1
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(248, 72)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(96, 17)
        Me.radUnspecified.TabIndex = 6
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(128, 72)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radOrganizationNameBranch.TabIndex = 5
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(128, 56)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radBankNameBranch.TabIndex = 2
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(8, 72)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radCustomerNameBranch.TabIndex = 4
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(248, 56)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(96, 17)
        Me.radSupplierNameBranch.TabIndex = 3
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'dcbAccountNo
        '
        Me.dcbAccountNo.AllowEdit = True
        Me.dcbAccountNo.BackColor = System.Drawing.Color.LightYellow
        Me.dcbAccountNo.DisplayMember = "AccountNo"
        Me.dcbAccountNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbAccountNo.Items.AddRange(New Object() {"", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbAccountNo.Location = New System.Drawing.Point(16, 192)
        Me.dcbAccountNo.Mandatory = True
        Me.dcbAccountNo.MaxLength = 50
        Me.dcbAccountNo.Name = "dcbAccountNo"
        Me.dcbAccountNo.Size = New System.Drawing.Size(264, 21)
        Me.dcbAccountNo.TabIndex = 5
        Me.dcbAccountNo.ValueMember = "AccountNo"
        '
        'frmBasicAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 286)
        Me.ControlBox = False
        Me.Controls.Add(Me.dcbAccountNo)
        Me.Controls.Add(Me.gbxCompanyGroup)
        Me.Controls.Add(Me.fcbAccountTypeName)
        Me.Controls.Add(Me.lblAccountTypeName)
        Me.Controls.Add(Me.chkChequeBook)
        Me.Controls.Add(Me.txtAccountCode)
        Me.Controls.Add(Me.lblAccountCode)
        Me.Controls.Add(Me.dcbAccountName)
        Me.Controls.Add(Me.fcbCurrencyName)
        Me.Controls.Add(Me.lblCurrencyName)
        Me.Controls.Add(Me.lblAccountName)
        Me.Controls.Add(Me.lblAccountNo)
        Me.Controls.Add(Me.infExist)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmBasicAccount"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Basic Account Editor"
        Me.gbxCompanyGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents infExist As System.Windows.Forms.Label
    Friend WithEvents dcbAccountName As DistinctComboBox
    Friend WithEvents fcbCurrencyName As FieldComboBox
    Friend WithEvents lblCurrencyName As System.Windows.Forms.Label
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents lblAccountNo As System.Windows.Forms.Label
    Friend WithEvents txtAccountCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountCode As System.Windows.Forms.Label
    Friend WithEvents chkChequeBook As System.Windows.Forms.CheckBox
    Friend WithEvents fcbAccountTypeName As FieldComboBox
    Friend WithEvents lblAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents infGroup As System.Windows.Forms.Label
    Friend WithEvents fcbCompany As FieldComboBox
    Friend WithEvents gbxCompanyGroup As System.Windows.Forms.GroupBox
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents dcbAccountNo As DistinctComboBox
End Class
