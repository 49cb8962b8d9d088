Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtRepayNote = New System.Windows.Forms.TextBox
        Me.chkChequeBook = New System.Windows.Forms.CheckBox
        Me.fcbAccountTypeName = New FieldComboBox
        Me.btnEditAccountTypeName = New System.Windows.Forms.Button
        Me.lblRepayTo = New System.Windows.Forms.Label
        Me.txtRepay = New System.Windows.Forms.TextBox
        Me.txtAccountNo = New System.Windows.Forms.TextBox
        Me.txtAccountNote = New System.Windows.Forms.TextBox
        Me.fcbDocumentName = New FieldComboBox
        Me.fcbCurrencyName = New FieldComboBox
        Me.lblChequeName = New System.Windows.Forms.Label
        Me.lblCurrencyName = New System.Windows.Forms.Label
        Me.lblCompanyNameBranch = New System.Windows.Forms.Label
        Me.lblAccountTypeName = New System.Windows.Forms.Label
        Me.lblBankAccountNote = New System.Windows.Forms.Label
        Me.chkDisconAccount = New System.Windows.Forms.CheckBox
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.lblAccountNo = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.grdAccount = New AccountGrid
        Me.lblRepayName = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fcbCompany = New FieldComboBox
        Me.gbxFor = New System.Windows.Forms.GroupBox
        Me.btnEditCompany = New System.Windows.Forms.Button
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.radUnspecified = New System.Windows.Forms.RadioButton
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton
        Me.dcbAccountName = New DistinctComboBox
        Me.txtAccountCode = New System.Windows.Forms.TextBox
        Me.lblAccountCode = New System.Windows.Forms.Label
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxFor.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRepayNote
        '
        Me.txtRepayNote.Location = New System.Drawing.Point(368, 456)
        Me.txtRepayNote.MaxLength = 1000
        Me.txtRepayNote.Multiline = True
        Me.txtRepayNote.Name = "txtRepayNote"
        Me.txtRepayNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRepayNote.Size = New System.Drawing.Size(312, 72)
        Me.txtRepayNote.TabIndex = 8
        '
        'chkChequeBook
        '
        Me.chkChequeBook.Location = New System.Drawing.Point(368, 592)
        Me.chkChequeBook.Name = "chkChequeBook"
        Me.chkChequeBook.Size = New System.Drawing.Size(96, 17)
        Me.chkChequeBook.TabIndex = 12
        Me.chkChequeBook.Text = "Cheque Book"
        '
        'fcbAccountTypeName
        '
        Me.fcbAccountTypeName.AllowEdit = FieldComboBox.eEditable.Always
        Me.fcbAccountTypeName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbAccountTypeName.DisplayMember = "AccountTypeName"
        Me.fcbAccountTypeName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbAccountTypeName.Location = New System.Drawing.Point(8, 592)
        Me.fcbAccountTypeName.Mandatory = False
        Me.fcbAccountTypeName.MaxDropDownItems = 20
        Me.fcbAccountTypeName.MaxLength = 50
        Me.fcbAccountTypeName.Name = "fcbAccountTypeName"
        Me.fcbAccountTypeName.Size = New System.Drawing.Size(200, 21)
        Me.fcbAccountTypeName.TabIndex = 4
        Me.fcbAccountTypeName.ValueMember = "AccountTypeID"
        Me.fcbAccountTypeName.Word = Nothing
        '
        'btnEditAccountTypeName
        '
        Me.btnEditAccountTypeName.Location = New System.Drawing.Point(208, 592)
        Me.btnEditAccountTypeName.Name = "btnEditAccountTypeName"
        Me.btnEditAccountTypeName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditAccountTypeName.TabIndex = 5
        Me.btnEditAccountTypeName.TabStop = False
        Me.btnEditAccountTypeName.Text = "Edit..."
        '
        'lblRepayTo
        '
        Me.lblRepayTo.Location = New System.Drawing.Point(368, 400)
        Me.lblRepayTo.Name = "lblRepayTo"
        Me.lblRepayTo.Size = New System.Drawing.Size(632, 16)
        Me.lblRepayTo.TabIndex = 209
        Me.lblRepayTo.Text = "Repay To"
        '
        'txtRepay
        '
        Me.txtRepay.Location = New System.Drawing.Point(368, 416)
        Me.txtRepay.MaxLength = 100
        Me.txtRepay.Name = "txtRepay"
        Me.txtRepay.Size = New System.Drawing.Size(632, 20)
        Me.txtRepay.TabIndex = 7
        '
        'txtAccountNo
        '
        Me.txtAccountNo.BackColor = System.Drawing.Color.LightYellow
        Me.txtAccountNo.Location = New System.Drawing.Point(8, 552)
        Me.txtAccountNo.MaxLength = 50
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(352, 20)
        Me.txtAccountNo.TabIndex = 3
        '
        'txtAccountNote
        '
        Me.txtAccountNote.Location = New System.Drawing.Point(688, 496)
        Me.txtAccountNote.MaxLength = 1000
        Me.txtAccountNote.Multiline = True
        Me.txtAccountNote.Name = "txtAccountNote"
        Me.txtAccountNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAccountNote.Size = New System.Drawing.Size(312, 88)
        Me.txtAccountNote.TabIndex = 11
        '
        'fcbDocumentName
        '
        Me.fcbDocumentName.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbDocumentName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDocumentName.DisplayMember = "DocumentName"
        Me.fcbDocumentName.ForeColor = System.Drawing.Color.Blue
        Me.fcbDocumentName.Location = New System.Drawing.Point(688, 456)
        Me.fcbDocumentName.Mandatory = False
        Me.fcbDocumentName.MaxDropDownItems = 20
        Me.fcbDocumentName.MaxLength = 50
        Me.fcbDocumentName.Name = "fcbDocumentName"
        Me.fcbDocumentName.Size = New System.Drawing.Size(312, 21)
        Me.fcbDocumentName.TabIndex = 10
        Me.fcbDocumentName.ValueMember = "DocumentID"
        Me.fcbDocumentName.Word = Nothing
        '
        'fcbCurrencyName
        '
        Me.fcbCurrencyName.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCurrencyName.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCurrencyName.DisplayMember = "CurrencyName"
        Me.fcbCurrencyName.Enabled = False
        Me.fcbCurrencyName.ForeColor = System.Drawing.Color.Gray
        Me.fcbCurrencyName.Location = New System.Drawing.Point(368, 552)
        Me.fcbCurrencyName.Mandatory = True
        Me.fcbCurrencyName.MaxDropDownItems = 20
        Me.fcbCurrencyName.MaxLength = 50
        Me.fcbCurrencyName.Name = "fcbCurrencyName"
        Me.fcbCurrencyName.Size = New System.Drawing.Size(312, 21)
        Me.fcbCurrencyName.TabIndex = 9
        Me.fcbCurrencyName.ValueMember = "CurrencyID"
        Me.fcbCurrencyName.Word = Nothing
        '
        'lblChequeName
        '
        Me.lblChequeName.Location = New System.Drawing.Point(688, 440)
        Me.lblChequeName.Name = "lblChequeName"
        Me.lblChequeName.Size = New System.Drawing.Size(312, 16)
        Me.lblChequeName.TabIndex = 208
        Me.lblChequeName.Text = "Cheque Name"
        '
        'lblCurrencyName
        '
        Me.lblCurrencyName.Location = New System.Drawing.Point(368, 536)
        Me.lblCurrencyName.Name = "lblCurrencyName"
        Me.lblCurrencyName.Size = New System.Drawing.Size(312, 16)
        Me.lblCurrencyName.TabIndex = 206
        Me.lblCurrencyName.Text = "Currency"
        '
        'lblCompanyNameBranch
        '
        Me.lblCompanyNameBranch.Location = New System.Drawing.Point(8, 16)
        Me.lblCompanyNameBranch.Name = "lblCompanyNameBranch"
        Me.lblCompanyNameBranch.Size = New System.Drawing.Size(336, 16)
        Me.lblCompanyNameBranch.TabIndex = 205
        Me.lblCompanyNameBranch.Text = "Company"
        '
        'lblAccountTypeName
        '
        Me.lblAccountTypeName.Location = New System.Drawing.Point(8, 576)
        Me.lblAccountTypeName.Name = "lblAccountTypeName"
        Me.lblAccountTypeName.Size = New System.Drawing.Size(200, 16)
        Me.lblAccountTypeName.TabIndex = 204
        Me.lblAccountTypeName.Text = "Account Type"
        '
        'lblBankAccountNote
        '
        Me.lblBankAccountNote.Location = New System.Drawing.Point(688, 480)
        Me.lblBankAccountNote.Name = "lblBankAccountNote"
        Me.lblBankAccountNote.Size = New System.Drawing.Size(312, 16)
        Me.lblBankAccountNote.TabIndex = 203
        Me.lblBankAccountNote.Text = "Note"
        '
        'chkDisconAccount
        '
        Me.chkDisconAccount.Location = New System.Drawing.Point(264, 592)
        Me.chkDisconAccount.Name = "chkDisconAccount"
        Me.chkDisconAccount.Size = New System.Drawing.Size(96, 17)
        Me.chkDisconAccount.TabIndex = 6
        Me.chkDisconAccount.TabStop = False
        Me.chkDisconAccount.Text = "Discontinued"
        '
        'lblAccountName
        '
        Me.lblAccountName.Location = New System.Drawing.Point(120, 496)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(240, 16)
        Me.lblAccountName.TabIndex = 202
        Me.lblAccountName.Text = "Account Name"
        '
        'lblAccountNo
        '
        Me.lblAccountNo.Location = New System.Drawing.Point(8, 536)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(352, 16)
        Me.lblAccountNo.TabIndex = 201
        Me.lblAccountNo.Text = "Account No"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(608, 592)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = "Nex&t"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 592)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "&Add"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 17
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 592)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 16
        Me.btnDelete.Text = "&Delete"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 15
        Me.btnCorrect.Text = "&Correct"
        '
        'grdAccount
        '
        Me.grdAccount.CaptionText = "Account"
        Me.grdAccount.DataMember = ""
        Me.grdAccount.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAccount.Location = New System.Drawing.Point(8, 8)
        Me.grdAccount.Name = "grdAccount"
        Me.grdAccount.ReadOnly = True
        Me.grdAccount.ShowColumn = AccountGrid.eGridStyle.FullList_Auto
        Me.grdAccount.Size = New System.Drawing.Size(992, 384)
        Me.grdAccount.SortBy = AccountGrid.eSortOrder.AccountID
        Me.grdAccount.TabIndex = 212
        Me.grdAccount.TabStop = False
        '
        'lblRepayName
        '
        Me.lblRepayName.Location = New System.Drawing.Point(368, 440)
        Me.lblRepayName.Name = "lblRepayName"
        Me.lblRepayName.Size = New System.Drawing.Size(312, 16)
        Me.lblRepayName.TabIndex = 213
        Me.lblRepayName.Text = "Repayment Note"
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
        'fcbCompany
        '
        Me.fcbCompany.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCompany.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCompany.DisplayMember = "CompanyNameBranch"
        Me.fcbCompany.ForeColor = System.Drawing.Color.Gray
        Me.fcbCompany.Location = New System.Drawing.Point(8, 32)
        Me.fcbCompany.Mandatory = True
        Me.fcbCompany.MaxDropDownItems = 20
        Me.fcbCompany.MaxLength = 205
        Me.fcbCompany.Name = "fcbCompany"
        Me.fcbCompany.Size = New System.Drawing.Size(296, 21)
        Me.fcbCompany.TabIndex = 0
        Me.fcbCompany.ValueMember = "CompanyID"
        Me.fcbCompany.Word = Nothing
        '
        'gbxFor
        '
        Me.gbxFor.Controls.Add(Me.btnEditCompany)
        Me.gbxFor.Controls.Add(Me.radAll)
        Me.gbxFor.Controls.Add(Me.radUnspecified)
        Me.gbxFor.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxFor.Controls.Add(Me.radBankNameBranch)
        Me.gbxFor.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxFor.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxFor.Controls.Add(Me.lblCompanyNameBranch)
        Me.gbxFor.Controls.Add(Me.fcbCompany)
        Me.gbxFor.Location = New System.Drawing.Point(8, 400)
        Me.gbxFor.Name = "gbxFor"
        Me.gbxFor.Size = New System.Drawing.Size(352, 96)
        Me.gbxFor.TabIndex = 0
        Me.gbxFor.TabStop = False
        Me.gbxFor.Text = "For"
        '
        'btnEditCompany
        '
        Me.btnEditCompany.Location = New System.Drawing.Point(304, 32)
        Me.btnEditCompany.Name = "btnEditCompany"
        Me.btnEditCompany.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCompany.TabIndex = 1
        Me.btnEditCompany.TabStop = False
        Me.btnEditCompany.Text = "Edit..."
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 56)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(88, 17)
        Me.radAll.TabIndex = 2
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(216, 72)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(88, 17)
        Me.radUnspecified.TabIndex = 7
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(112, 72)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radOrganizationNameBranch.TabIndex = 6
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(112, 56)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radBankNameBranch.TabIndex = 3
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(8, 72)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radCustomerNameBranch.TabIndex = 5
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(216, 56)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radSupplierNameBranch.TabIndex = 4
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'dcbAccountName
        '
        Me.dcbAccountName.AllowEdit = True
        Me.dcbAccountName.BackColor = System.Drawing.Color.LightYellow
        Me.dcbAccountName.DisplayMember = "AccountName"
        Me.dcbAccountName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbAccountName.Items.AddRange(New Object() {"", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbAccountName.Location = New System.Drawing.Point(120, 512)
        Me.dcbAccountName.Mandatory = True
        Me.dcbAccountName.MaxLength = 50
        Me.dcbAccountName.Name = "dcbAccountName"
        Me.dcbAccountName.Size = New System.Drawing.Size(240, 21)
        Me.dcbAccountName.TabIndex = 2
        Me.dcbAccountName.ValueMember = "AccountName"
        '
        'txtAccountCode
        '
        Me.txtAccountCode.Location = New System.Drawing.Point(8, 512)
        Me.txtAccountCode.MaxLength = 15
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.Size = New System.Drawing.Size(104, 20)
        Me.txtAccountCode.TabIndex = 1
        '
        'lblAccountCode
        '
        Me.lblAccountCode.Location = New System.Drawing.Point(8, 496)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.Size = New System.Drawing.Size(104, 16)
        Me.lblAccountCode.TabIndex = 215
        Me.lblAccountCode.Text = "Account Code"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(536, 600)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 18
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmAccount
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.txtAccountCode)
        Me.Controls.Add(Me.lblAccountCode)
        Me.Controls.Add(Me.dcbAccountName)
        Me.Controls.Add(Me.gbxFor)
        Me.Controls.Add(Me.lblRepayName)
        Me.Controls.Add(Me.grdAccount)
        Me.Controls.Add(Me.txtRepayNote)
        Me.Controls.Add(Me.chkChequeBook)
        Me.Controls.Add(Me.fcbAccountTypeName)
        Me.Controls.Add(Me.btnEditAccountTypeName)
        Me.Controls.Add(Me.lblRepayTo)
        Me.Controls.Add(Me.txtRepay)
        Me.Controls.Add(Me.txtAccountNo)
        Me.Controls.Add(Me.txtAccountNote)
        Me.Controls.Add(Me.fcbDocumentName)
        Me.Controls.Add(Me.fcbCurrencyName)
        Me.Controls.Add(Me.lblChequeName)
        Me.Controls.Add(Me.lblCurrencyName)
        Me.Controls.Add(Me.lblAccountTypeName)
        Me.Controls.Add(Me.lblBankAccountNote)
        Me.Controls.Add(Me.chkDisconAccount)
        Me.Controls.Add(Me.lblAccountName)
        Me.Controls.Add(Me.lblAccountNo)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCorrect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmAccount"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account Editor"
        CType(Me.grdAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxFor.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

#Region " Windows Form Designer variable definition "

    Friend WithEvents txtRepayNote As System.Windows.Forms.TextBox
    Friend WithEvents chkChequeBook As System.Windows.Forms.CheckBox
    Friend WithEvents fcbAccountTypeName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnEditAccountTypeName As System.Windows.Forms.Button
    Friend WithEvents lblRepayTo As System.Windows.Forms.Label
    Friend WithEvents txtRepay As System.Windows.Forms.TextBox
    Friend WithEvents txtAccountNo As System.Windows.Forms.TextBox
    Friend WithEvents fcbDocumentName As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCurrencyName As BusinessSuite2.FieldComboBox
    Friend WithEvents lblChequeName As System.Windows.Forms.Label
    Friend WithEvents lblCurrencyName As System.Windows.Forms.Label
    Friend WithEvents lblAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents lblBankAccountNote As System.Windows.Forms.Label
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents lblAccountNo As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents lblRepayName As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdAccount As AccountGrid
    Friend WithEvents txtAccountNote As System.Windows.Forms.TextBox
    Friend WithEvents chkDisconAccount As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCompany As BusinessSuite2.FieldComboBox
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents lblCompanyNameBranch As System.Windows.Forms.Label
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents dcbAccountName As BusinessSuite2.DistinctComboBox
    Friend WithEvents gbxFor As System.Windows.Forms.GroupBox
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtAccountCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountCode As System.Windows.Forms.Label
    Friend WithEvents btnEditCompany As System.Windows.Forms.Button
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

#End Region

End Class
