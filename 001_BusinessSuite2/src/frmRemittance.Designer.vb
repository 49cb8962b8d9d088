<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemittance
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fcbFromAccountNo = New BusinessSuite2.FieldComboBox()
        Me.fcbToAccountNo = New BusinessSuite2.FieldComboBox()
        Me.lblFromAccount = New System.Windows.Forms.Label()
        Me.lblToAccount = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnCorrect = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.txtRemitNote = New System.Windows.Forms.TextBox()
        Me.lblFromTransactDescription = New System.Windows.Forms.Label()
        Me.lblRemitNote = New System.Windows.Forms.Label()
        Me.txtFromTransactNo = New System.Windows.Forms.TextBox()
        Me.lblFromRemitDate = New System.Windows.Forms.Label()
        Me.dteFromRemitDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFromTransactNo = New System.Windows.Forms.Label()
        Me.numFromDebit = New RalleTro.NumberBox()
        Me.barInfo = New System.Windows.Forms.StatusBar()
        Me.pnlFromAccBal = New System.Windows.Forms.StatusBarPanel()
        Me.pnlToAccBal = New System.Windows.Forms.StatusBarPanel()
        Me.fcbFromSymbol = New BusinessSuite2.FieldComboBox()
        Me.fcbToSymbol = New BusinessSuite2.FieldComboBox()
        Me.numCreditTo = New RalleTro.NumberBox()
        Me.lblRemitCredit = New System.Windows.Forms.Label()
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox()
        Me.numExchangeRate = New RalleTro.NumberBox()
        Me.lblExchangeRate = New System.Windows.Forms.Label()
        Me.fcbRemitOrganization = New BusinessSuite2.FieldComboBox()
        Me.lblRemitOrganization = New System.Windows.Forms.Label()
        Me.dcbFromTransactionDescription = New BusinessSuite2.DistinctComboBox()
        Me.dcbToTransactionDescription = New BusinessSuite2.DistinctComboBox()
        Me.txtToTransactNo = New System.Windows.Forms.TextBox()
        Me.lblToRemitDate = New System.Windows.Forms.Label()
        Me.dteToRemitDate = New System.Windows.Forms.DateTimePicker()
        Me.lblToTransactNo = New System.Windows.Forms.Label()
        Me.lblToTransactionDescription = New System.Windows.Forms.Label()
        Me.gbxTransactRemitFrom = New System.Windows.Forms.GroupBox()
        Me.lblFromCredit = New System.Windows.Forms.Label()
        Me.lblFromDebit = New System.Windows.Forms.Label()
        Me.numFromCredit = New RalleTro.NumberBox()
        Me.fcbFromAccountTypeWithAccount = New BusinessSuite2.FieldComboBox()
        Me.lblFromAccountTypeName = New System.Windows.Forms.Label()
        Me.btnEditAccount = New System.Windows.Forms.Button()
        Me.gbxRemitTo = New System.Windows.Forms.GroupBox()
        Me.fcbToAccountTypeWithAccount = New BusinessSuite2.FieldComboBox()
        Me.lblToAccountTypeName = New System.Windows.Forms.Label()
        Me.gbxForFrom = New System.Windows.Forms.GroupBox()
        Me.btnEditCompany = New System.Windows.Forms.Button()
        Me.radAll = New System.Windows.Forms.RadioButton()
        Me.chkIndividual = New System.Windows.Forms.CheckBox()
        Me.radUnspecified = New System.Windows.Forms.RadioButton()
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton()
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton()
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton()
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton()
        Me.infPersonAccount = New System.Windows.Forms.Label()
        Me.fcbCompany = New BusinessSuite2.FieldComboBox()
        Me.chkLeft = New System.Windows.Forms.CheckBox()
        Me.fcbPersonAccount = New BusinessSuite2.FieldComboBox()
        Me.infGroup = New System.Windows.Forms.Label()
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox()
        Me.radAccountNameNo = New System.Windows.Forms.RadioButton()
        Me.grdRemittance = New BusinessSuite2.RemittanceGrid()
        Me.btnCheque = New System.Windows.Forms.Button()
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel()
        CType(Me.pnlFromAccBal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlToAccBal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTransactRemitFrom.SuspendLayout()
        Me.gbxRemitTo.SuspendLayout()
        Me.gbxForFrom.SuspendLayout()
        CType(Me.grdRemittance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "E&xit"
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
        'fcbFromAccountNo
        '
        Me.fcbFromAccountNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFromAccountNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbFromAccountNo.DisplayMember = "AccountCodeNo"
        Me.fcbFromAccountNo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbFromAccountNo.Location = New System.Drawing.Point(160, 32)
        Me.fcbFromAccountNo.Mandatory = True
        Me.fcbFromAccountNo.MaxDropDownItems = 20
        Me.fcbFromAccountNo.MaxLength = 120
        Me.fcbFromAccountNo.Name = "fcbFromAccountNo"
        Me.fcbFromAccountNo.Size = New System.Drawing.Size(264, 21)
        Me.fcbFromAccountNo.TabIndex = 1
        Me.fcbFromAccountNo.ValueMember = "AccountID"
        Me.fcbFromAccountNo.Word = Nothing
        '
        'fcbToAccountNo
        '
        Me.fcbToAccountNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbToAccountNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbToAccountNo.DisplayMember = "AccountCodeNo"
        Me.fcbToAccountNo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbToAccountNo.Location = New System.Drawing.Point(160, 72)
        Me.fcbToAccountNo.Mandatory = True
        Me.fcbToAccountNo.MaxDropDownItems = 20
        Me.fcbToAccountNo.MaxLength = 120
        Me.fcbToAccountNo.Name = "fcbToAccountNo"
        Me.fcbToAccountNo.Size = New System.Drawing.Size(264, 21)
        Me.fcbToAccountNo.TabIndex = 4
        Me.fcbToAccountNo.ValueMember = "AccountID"
        Me.fcbToAccountNo.Word = Nothing
        '
        'lblFromAccount
        '
        Me.lblFromAccount.Location = New System.Drawing.Point(160, 16)
        Me.lblFromAccount.Name = "lblFromAccount"
        Me.lblFromAccount.Size = New System.Drawing.Size(264, 16)
        Me.lblFromAccount.TabIndex = 52
        Me.lblFromAccount.Text = "Account"
        '
        'lblToAccount
        '
        Me.lblToAccount.Location = New System.Drawing.Point(160, 56)
        Me.lblToAccount.Name = "lblToAccount"
        Me.lblToAccount.Size = New System.Drawing.Size(264, 16)
        Me.lblToAccount.TabIndex = 53
        Me.lblToAccount.Text = "To Account"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(608, 568)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Nex&t"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 568)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 568)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 8
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 568)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "&Delete"
        '
        'txtRemitNote
        '
        Me.txtRemitNote.Location = New System.Drawing.Point(696, 504)
        Me.txtRemitNote.MaxLength = 1000
        Me.txtRemitNote.Multiline = True
        Me.txtRemitNote.Name = "txtRemitNote"
        Me.txtRemitNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemitNote.Size = New System.Drawing.Size(304, 56)
        Me.txtRemitNote.TabIndex = 3
        '
        'lblFromTransactDescription
        '
        Me.lblFromTransactDescription.Location = New System.Drawing.Point(232, 56)
        Me.lblFromTransactDescription.Name = "lblFromTransactDescription"
        Me.lblFromTransactDescription.Size = New System.Drawing.Size(432, 16)
        Me.lblFromTransactDescription.TabIndex = 229
        Me.lblFromTransactDescription.Text = "Description"
        '
        'lblRemitNote
        '
        Me.lblRemitNote.Location = New System.Drawing.Point(696, 488)
        Me.lblRemitNote.Name = "lblRemitNote"
        Me.lblRemitNote.Size = New System.Drawing.Size(240, 16)
        Me.lblRemitNote.TabIndex = 228
        Me.lblRemitNote.Text = "Note"
        '
        'txtFromTransactNo
        '
        Me.txtFromTransactNo.Location = New System.Drawing.Point(112, 72)
        Me.txtFromTransactNo.MaxLength = 30
        Me.txtFromTransactNo.Name = "txtFromTransactNo"
        Me.txtFromTransactNo.Size = New System.Drawing.Size(112, 20)
        Me.txtFromTransactNo.TabIndex = 6
        '
        'lblFromRemitDate
        '
        Me.lblFromRemitDate.Location = New System.Drawing.Point(8, 56)
        Me.lblFromRemitDate.Name = "lblFromRemitDate"
        Me.lblFromRemitDate.Size = New System.Drawing.Size(96, 16)
        Me.lblFromRemitDate.TabIndex = 232
        Me.lblFromRemitDate.Text = "Transaction Date"
        '
        'dteFromRemitDate
        '
        Me.dteFromRemitDate.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dteFromRemitDate.Location = New System.Drawing.Point(8, 72)
        Me.dteFromRemitDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteFromRemitDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteFromRemitDate.Name = "dteFromRemitDate"
        Me.dteFromRemitDate.Size = New System.Drawing.Size(96, 20)
        Me.dteFromRemitDate.TabIndex = 5
        '
        'lblFromTransactNo
        '
        Me.lblFromTransactNo.Location = New System.Drawing.Point(112, 56)
        Me.lblFromTransactNo.Name = "lblFromTransactNo"
        Me.lblFromTransactNo.Size = New System.Drawing.Size(112, 16)
        Me.lblFromTransactNo.TabIndex = 234
        Me.lblFromTransactNo.Text = "Transaction No"
        '
        'numFromDebit
        '
        Me.numFromDebit.AllowZero = True
        Me.numFromDebit.BackColor = System.Drawing.Color.LightYellow
        Me.numFromDebit.Digit = Nothing
        Me.numFromDebit.Location = New System.Drawing.Point(504, 32)
        Me.numFromDebit.Mandatory = True
        Me.numFromDebit.MaxLength = 21
        Me.numFromDebit.Name = "numFromDebit"
        Me.numFromDebit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numFromDebit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numFromDebit.Size = New System.Drawing.Size(80, 20)
        Me.numFromDebit.TabIndex = 3
        Me.numFromDebit.Text = "0"
        Me.numFromDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlFromAccBal, Me.pnlToAccBal})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 237
        Me.barInfo.Text = "Info"
        '
        'pnlFromAccBal
        '
        Me.pnlFromAccBal.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlFromAccBal.Name = "pnlFromAccBal"
        Me.pnlFromAccBal.Width = 495
        '
        'pnlToAccBal
        '
        Me.pnlToAccBal.Name = "pnlToAccBal"
        Me.pnlToAccBal.Width = 496
        '
        'fcbFromSymbol
        '
        Me.fcbFromSymbol.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFromSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFromSymbol.DisplayMember = "Symbol"
        Me.fcbFromSymbol.Enabled = False
        Me.fcbFromSymbol.ForeColor = System.Drawing.Color.Gray
        Me.fcbFromSymbol.Location = New System.Drawing.Point(432, 32)
        Me.fcbFromSymbol.Mandatory = False
        Me.fcbFromSymbol.MaxDropDownItems = 20
        Me.fcbFromSymbol.MaxLength = 10
        Me.fcbFromSymbol.Name = "fcbFromSymbol"
        Me.fcbFromSymbol.Size = New System.Drawing.Size(64, 21)
        Me.fcbFromSymbol.TabIndex = 2
        Me.fcbFromSymbol.ValueMember = "CurrencyID"
        Me.fcbFromSymbol.Word = Nothing
        '
        'fcbToSymbol
        '
        Me.fcbToSymbol.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbToSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbToSymbol.DisplayMember = "Symbol"
        Me.fcbToSymbol.Enabled = False
        Me.fcbToSymbol.ForeColor = System.Drawing.Color.Gray
        Me.fcbToSymbol.Location = New System.Drawing.Point(432, 72)
        Me.fcbToSymbol.Mandatory = False
        Me.fcbToSymbol.MaxDropDownItems = 20
        Me.fcbToSymbol.MaxLength = 10
        Me.fcbToSymbol.Name = "fcbToSymbol"
        Me.fcbToSymbol.Size = New System.Drawing.Size(64, 21)
        Me.fcbToSymbol.TabIndex = 5
        Me.fcbToSymbol.ValueMember = "CurrencyID"
        Me.fcbToSymbol.Word = Nothing
        '
        'numCreditTo
        '
        Me.numCreditTo.AllowZero = True
        Me.numCreditTo.BackColor = System.Drawing.Color.LightYellow
        Me.numCreditTo.Digit = Nothing
        Me.numCreditTo.Location = New System.Drawing.Point(504, 72)
        Me.numCreditTo.Mandatory = True
        Me.numCreditTo.MaxLength = 21
        Me.numCreditTo.Name = "numCreditTo"
        Me.numCreditTo.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numCreditTo.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numCreditTo.Size = New System.Drawing.Size(80, 20)
        Me.numCreditTo.TabIndex = 6
        Me.numCreditTo.Text = "0"
        Me.numCreditTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRemitCredit
        '
        Me.lblRemitCredit.Location = New System.Drawing.Point(456, 56)
        Me.lblRemitCredit.Name = "lblRemitCredit"
        Me.lblRemitCredit.Size = New System.Drawing.Size(120, 16)
        Me.lblRemitCredit.TabIndex = 240
        Me.lblRemitCredit.Text = "Credit Amount"
        '
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(336, 32)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(136, 17)
        Me.chkAllOrganization.TabIndex = 1
        Me.chkAllOrganization.Text = "All Organization"
        '
        'numExchangeRate
        '
        Me.numExchangeRate.AllowZero = True
        Me.numExchangeRate.BackColor = System.Drawing.SystemColors.Window
        Me.numExchangeRate.Digit = Nothing
        Me.numExchangeRate.Location = New System.Drawing.Point(488, 32)
        Me.numExchangeRate.Mandatory = False
        Me.numExchangeRate.MaxLength = 21
        Me.numExchangeRate.Name = "numExchangeRate"
        Me.numExchangeRate.NumberMax = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.numExchangeRate.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numExchangeRate.Size = New System.Drawing.Size(96, 20)
        Me.numExchangeRate.TabIndex = 2
        Me.numExchangeRate.Text = "0"
        Me.numExchangeRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExchangeRate
        '
        Me.lblExchangeRate.Location = New System.Drawing.Point(488, 16)
        Me.lblExchangeRate.Name = "lblExchangeRate"
        Me.lblExchangeRate.Size = New System.Drawing.Size(96, 16)
        Me.lblExchangeRate.TabIndex = 245
        Me.lblExchangeRate.Text = "Exchange Rate"
        '
        'fcbRemitOrganization
        '
        Me.fcbRemitOrganization.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbRemitOrganization.BackColor = System.Drawing.Color.LightYellow
        Me.fcbRemitOrganization.DisplayMember = "CompanyNameBranch"
        Me.fcbRemitOrganization.ForeColor = System.Drawing.Color.Gray
        Me.fcbRemitOrganization.Location = New System.Drawing.Point(8, 32)
        Me.fcbRemitOrganization.Mandatory = True
        Me.fcbRemitOrganization.MaxDropDownItems = 20
        Me.fcbRemitOrganization.MaxLength = 205
        Me.fcbRemitOrganization.Name = "fcbRemitOrganization"
        Me.fcbRemitOrganization.Size = New System.Drawing.Size(312, 21)
        Me.fcbRemitOrganization.TabIndex = 0
        Me.fcbRemitOrganization.ValueMember = "OrganizationID"
        Me.fcbRemitOrganization.Word = Nothing
        '
        'lblRemitOrganization
        '
        Me.lblRemitOrganization.Location = New System.Drawing.Point(8, 16)
        Me.lblRemitOrganization.Name = "lblRemitOrganization"
        Me.lblRemitOrganization.Size = New System.Drawing.Size(312, 16)
        Me.lblRemitOrganization.TabIndex = 247
        Me.lblRemitOrganization.Text = "Remit To Organization"
        '
        'dcbFromTransactionDescription
        '
        Me.dcbFromTransactionDescription.AllowEdit = True
        Me.dcbFromTransactionDescription.BackColor = System.Drawing.Color.LightYellow
        Me.dcbFromTransactionDescription.DisplayMember = "TransactionDescription"
        Me.dcbFromTransactionDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbFromTransactionDescription.Location = New System.Drawing.Point(232, 72)
        Me.dcbFromTransactionDescription.Mandatory = True
        Me.dcbFromTransactionDescription.MaxDropDownItems = 15
        Me.dcbFromTransactionDescription.MaxLength = 100
        Me.dcbFromTransactionDescription.Name = "dcbFromTransactionDescription"
        Me.dcbFromTransactionDescription.Size = New System.Drawing.Size(440, 21)
        Me.dcbFromTransactionDescription.TabIndex = 7
        Me.dcbFromTransactionDescription.ValueMember = "TransactionDescription"
        '
        'dcbToTransactionDescription
        '
        Me.dcbToTransactionDescription.AllowEdit = True
        Me.dcbToTransactionDescription.BackColor = System.Drawing.Color.LightYellow
        Me.dcbToTransactionDescription.DisplayMember = "TransactionDescription"
        Me.dcbToTransactionDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbToTransactionDescription.Location = New System.Drawing.Point(232, 112)
        Me.dcbToTransactionDescription.Mandatory = True
        Me.dcbToTransactionDescription.MaxDropDownItems = 15
        Me.dcbToTransactionDescription.MaxLength = 100
        Me.dcbToTransactionDescription.Name = "dcbToTransactionDescription"
        Me.dcbToTransactionDescription.Size = New System.Drawing.Size(352, 21)
        Me.dcbToTransactionDescription.TabIndex = 9
        Me.dcbToTransactionDescription.ValueMember = "TransactionDescription"
        '
        'txtToTransactNo
        '
        Me.txtToTransactNo.Location = New System.Drawing.Point(112, 112)
        Me.txtToTransactNo.MaxLength = 30
        Me.txtToTransactNo.Name = "txtToTransactNo"
        Me.txtToTransactNo.Size = New System.Drawing.Size(112, 20)
        Me.txtToTransactNo.TabIndex = 8
        '
        'lblToRemitDate
        '
        Me.lblToRemitDate.Location = New System.Drawing.Point(8, 96)
        Me.lblToRemitDate.Name = "lblToRemitDate"
        Me.lblToRemitDate.Size = New System.Drawing.Size(96, 16)
        Me.lblToRemitDate.TabIndex = 252
        Me.lblToRemitDate.Text = "Receive Date"
        '
        'dteToRemitDate
        '
        Me.dteToRemitDate.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dteToRemitDate.Location = New System.Drawing.Point(8, 112)
        Me.dteToRemitDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteToRemitDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteToRemitDate.Name = "dteToRemitDate"
        Me.dteToRemitDate.Size = New System.Drawing.Size(96, 20)
        Me.dteToRemitDate.TabIndex = 7
        '
        'lblToTransactNo
        '
        Me.lblToTransactNo.Location = New System.Drawing.Point(112, 96)
        Me.lblToTransactNo.Name = "lblToTransactNo"
        Me.lblToTransactNo.Size = New System.Drawing.Size(112, 16)
        Me.lblToTransactNo.TabIndex = 253
        Me.lblToTransactNo.Text = "Transaction No"
        '
        'lblToTransactionDescription
        '
        Me.lblToTransactionDescription.Location = New System.Drawing.Point(232, 96)
        Me.lblToTransactionDescription.Name = "lblToTransactionDescription"
        Me.lblToTransactionDescription.Size = New System.Drawing.Size(352, 16)
        Me.lblToTransactionDescription.TabIndex = 251
        Me.lblToTransactionDescription.Text = "Description"
        '
        'gbxTransactRemitFrom
        '
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromCredit)
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromDebit)
        Me.gbxTransactRemitFrom.Controls.Add(Me.numFromCredit)
        Me.gbxTransactRemitFrom.Controls.Add(Me.fcbFromAccountTypeWithAccount)
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromAccountTypeName)
        Me.gbxTransactRemitFrom.Controls.Add(Me.dcbFromTransactionDescription)
        Me.gbxTransactRemitFrom.Controls.Add(Me.fcbFromSymbol)
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromTransactDescription)
        Me.gbxTransactRemitFrom.Controls.Add(Me.numFromDebit)
        Me.gbxTransactRemitFrom.Controls.Add(Me.txtFromTransactNo)
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromRemitDate)
        Me.gbxTransactRemitFrom.Controls.Add(Me.dteFromRemitDate)
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromTransactNo)
        Me.gbxTransactRemitFrom.Controls.Add(Me.fcbFromAccountNo)
        Me.gbxTransactRemitFrom.Controls.Add(Me.lblFromAccount)
        Me.gbxTransactRemitFrom.Location = New System.Drawing.Point(8, 352)
        Me.gbxTransactRemitFrom.Name = "gbxTransactRemitFrom"
        Me.gbxTransactRemitFrom.Size = New System.Drawing.Size(680, 104)
        Me.gbxTransactRemitFrom.TabIndex = 0
        Me.gbxTransactRemitFrom.TabStop = False
        Me.gbxTransactRemitFrom.Text = "Transaction / Remit from"
        '
        'lblFromCredit
        '
        Me.lblFromCredit.Location = New System.Drawing.Point(592, 16)
        Me.lblFromCredit.Name = "lblFromCredit"
        Me.lblFromCredit.Size = New System.Drawing.Size(72, 16)
        Me.lblFromCredit.TabIndex = 241
        Me.lblFromCredit.Text = "Credit"
        '
        'lblFromDebit
        '
        Me.lblFromDebit.Location = New System.Drawing.Point(504, 16)
        Me.lblFromDebit.Name = "lblFromDebit"
        Me.lblFromDebit.Size = New System.Drawing.Size(72, 16)
        Me.lblFromDebit.TabIndex = 240
        Me.lblFromDebit.Text = "Debit"
        '
        'numFromCredit
        '
        Me.numFromCredit.AllowZero = True
        Me.numFromCredit.BackColor = System.Drawing.Color.LightYellow
        Me.numFromCredit.Digit = Nothing
        Me.numFromCredit.Location = New System.Drawing.Point(592, 32)
        Me.numFromCredit.Mandatory = True
        Me.numFromCredit.MaxLength = 21
        Me.numFromCredit.Name = "numFromCredit"
        Me.numFromCredit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numFromCredit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numFromCredit.Size = New System.Drawing.Size(80, 20)
        Me.numFromCredit.TabIndex = 4
        Me.numFromCredit.Text = "0"
        Me.numFromCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fcbFromAccountTypeWithAccount
        '
        Me.fcbFromAccountTypeWithAccount.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFromAccountTypeWithAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFromAccountTypeWithAccount.DisplayMember = "AccountTypeName"
        Me.fcbFromAccountTypeWithAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbFromAccountTypeWithAccount.Location = New System.Drawing.Point(8, 32)
        Me.fcbFromAccountTypeWithAccount.Mandatory = False
        Me.fcbFromAccountTypeWithAccount.MaxDropDownItems = 20
        Me.fcbFromAccountTypeWithAccount.MaxLength = 50
        Me.fcbFromAccountTypeWithAccount.Name = "fcbFromAccountTypeWithAccount"
        Me.fcbFromAccountTypeWithAccount.Size = New System.Drawing.Size(144, 21)
        Me.fcbFromAccountTypeWithAccount.TabIndex = 0
        Me.fcbFromAccountTypeWithAccount.ValueMember = "AccountTypeID"
        Me.fcbFromAccountTypeWithAccount.Word = Nothing
        '
        'lblFromAccountTypeName
        '
        Me.lblFromAccountTypeName.Location = New System.Drawing.Point(8, 16)
        Me.lblFromAccountTypeName.Name = "lblFromAccountTypeName"
        Me.lblFromAccountTypeName.Size = New System.Drawing.Size(144, 16)
        Me.lblFromAccountTypeName.TabIndex = 238
        Me.lblFromAccountTypeName.Text = "Account Type"
        '
        'btnEditAccount
        '
        Me.btnEditAccount.Location = New System.Drawing.Point(608, 504)
        Me.btnEditAccount.Name = "btnEditAccount"
        Me.btnEditAccount.Size = New System.Drawing.Size(72, 23)
        Me.btnEditAccount.TabIndex = 4
        Me.btnEditAccount.TabStop = False
        Me.btnEditAccount.Text = "Edit Acc."
        '
        'gbxRemitTo
        '
        Me.gbxRemitTo.Controls.Add(Me.fcbToAccountTypeWithAccount)
        Me.gbxRemitTo.Controls.Add(Me.lblToAccountTypeName)
        Me.gbxRemitTo.Controls.Add(Me.fcbToAccountNo)
        Me.gbxRemitTo.Controls.Add(Me.fcbToSymbol)
        Me.gbxRemitTo.Controls.Add(Me.lblToAccount)
        Me.gbxRemitTo.Controls.Add(Me.dcbToTransactionDescription)
        Me.gbxRemitTo.Controls.Add(Me.txtToTransactNo)
        Me.gbxRemitTo.Controls.Add(Me.numCreditTo)
        Me.gbxRemitTo.Controls.Add(Me.lblToRemitDate)
        Me.gbxRemitTo.Controls.Add(Me.dteToRemitDate)
        Me.gbxRemitTo.Controls.Add(Me.lblToTransactNo)
        Me.gbxRemitTo.Controls.Add(Me.lblToTransactionDescription)
        Me.gbxRemitTo.Controls.Add(Me.lblRemitCredit)
        Me.gbxRemitTo.Controls.Add(Me.lblRemitOrganization)
        Me.gbxRemitTo.Controls.Add(Me.chkAllOrganization)
        Me.gbxRemitTo.Controls.Add(Me.numExchangeRate)
        Me.gbxRemitTo.Controls.Add(Me.lblExchangeRate)
        Me.gbxRemitTo.Controls.Add(Me.fcbRemitOrganization)
        Me.gbxRemitTo.Location = New System.Drawing.Point(8, 456)
        Me.gbxRemitTo.Name = "gbxRemitTo"
        Me.gbxRemitTo.Size = New System.Drawing.Size(592, 144)
        Me.gbxRemitTo.TabIndex = 1
        Me.gbxRemitTo.TabStop = False
        Me.gbxRemitTo.Text = "Remit to"
        '
        'fcbToAccountTypeWithAccount
        '
        Me.fcbToAccountTypeWithAccount.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbToAccountTypeWithAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbToAccountTypeWithAccount.DisplayMember = "AccountTypeName"
        Me.fcbToAccountTypeWithAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbToAccountTypeWithAccount.Location = New System.Drawing.Point(8, 72)
        Me.fcbToAccountTypeWithAccount.Mandatory = False
        Me.fcbToAccountTypeWithAccount.MaxDropDownItems = 20
        Me.fcbToAccountTypeWithAccount.MaxLength = 50
        Me.fcbToAccountTypeWithAccount.Name = "fcbToAccountTypeWithAccount"
        Me.fcbToAccountTypeWithAccount.Size = New System.Drawing.Size(144, 21)
        Me.fcbToAccountTypeWithAccount.TabIndex = 3
        Me.fcbToAccountTypeWithAccount.ValueMember = "AccountTypeID"
        Me.fcbToAccountTypeWithAccount.Word = Nothing
        '
        'lblToAccountTypeName
        '
        Me.lblToAccountTypeName.Location = New System.Drawing.Point(8, 56)
        Me.lblToAccountTypeName.Name = "lblToAccountTypeName"
        Me.lblToAccountTypeName.Size = New System.Drawing.Size(144, 16)
        Me.lblToAccountTypeName.TabIndex = 255
        Me.lblToAccountTypeName.Text = "Account Type"
        '
        'gbxForFrom
        '
        Me.gbxForFrom.Controls.Add(Me.btnEditCompany)
        Me.gbxForFrom.Controls.Add(Me.radAll)
        Me.gbxForFrom.Controls.Add(Me.chkIndividual)
        Me.gbxForFrom.Controls.Add(Me.radUnspecified)
        Me.gbxForFrom.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxForFrom.Controls.Add(Me.radBankNameBranch)
        Me.gbxForFrom.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxForFrom.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxForFrom.Controls.Add(Me.infPersonAccount)
        Me.gbxForFrom.Controls.Add(Me.fcbCompany)
        Me.gbxForFrom.Controls.Add(Me.chkLeft)
        Me.gbxForFrom.Controls.Add(Me.fcbPersonAccount)
        Me.gbxForFrom.Controls.Add(Me.infGroup)
        Me.gbxForFrom.Controls.Add(Me.chkDiscontinued)
        Me.gbxForFrom.Location = New System.Drawing.Point(696, 352)
        Me.gbxForFrom.Name = "gbxForFrom"
        Me.gbxForFrom.Size = New System.Drawing.Size(304, 136)
        Me.gbxForFrom.TabIndex = 2
        Me.gbxForFrom.TabStop = False
        Me.gbxForFrom.Text = "Pay for / Receive from"
        '
        'btnEditCompany
        '
        Me.btnEditCompany.Location = New System.Drawing.Point(256, 32)
        Me.btnEditCompany.Name = "btnEditCompany"
        Me.btnEditCompany.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCompany.TabIndex = 207
        Me.btnEditCompany.TabStop = False
        Me.btnEditCompany.Text = "Edit..."
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 96)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(88, 17)
        Me.radAll.TabIndex = 5
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'chkIndividual
        '
        Me.chkIndividual.Location = New System.Drawing.Point(152, 56)
        Me.chkIndividual.Name = "chkIndividual"
        Me.chkIndividual.Size = New System.Drawing.Size(80, 17)
        Me.chkIndividual.TabIndex = 2
        Me.chkIndividual.Text = "Individual"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(200, 112)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(88, 17)
        Me.radUnspecified.TabIndex = 10
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(104, 112)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radOrganizationNameBranch.TabIndex = 9
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(104, 96)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radBankNameBranch.TabIndex = 6
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(8, 112)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radCustomerNameBranch.TabIndex = 8
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(200, 96)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radSupplierNameBranch.TabIndex = 7
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'infPersonAccount
        '
        Me.infPersonAccount.Location = New System.Drawing.Point(8, 56)
        Me.infPersonAccount.Name = "infPersonAccount"
        Me.infPersonAccount.Size = New System.Drawing.Size(136, 16)
        Me.infPersonAccount.TabIndex = 141
        Me.infPersonAccount.Text = "Full Name"
        '
        'fcbCompany
        '
        Me.fcbCompany.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCompany.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCompany.DisplayMember = "CompanyNameBranch"
        Me.fcbCompany.ForeColor = System.Drawing.Color.Blue
        Me.fcbCompany.ItemHeight = 13
        Me.fcbCompany.Location = New System.Drawing.Point(8, 32)
        Me.fcbCompany.Mandatory = False
        Me.fcbCompany.MaxDropDownItems = 20
        Me.fcbCompany.MaxLength = 205
        Me.fcbCompany.Name = "fcbCompany"
        Me.fcbCompany.Size = New System.Drawing.Size(248, 21)
        Me.fcbCompany.TabIndex = 1
        Me.fcbCompany.ValueMember = "CompanyID"
        Me.fcbCompany.Word = Nothing
        '
        'chkLeft
        '
        Me.chkLeft.Location = New System.Drawing.Point(232, 56)
        Me.chkLeft.Name = "chkLeft"
        Me.chkLeft.Size = New System.Drawing.Size(64, 17)
        Me.chkLeft.TabIndex = 3
        Me.chkLeft.Text = "Left"
        '
        'fcbPersonAccount
        '
        Me.fcbPersonAccount.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbPersonAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPersonAccount.DisplayMember = "FullName"
        Me.fcbPersonAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbPersonAccount.Location = New System.Drawing.Point(8, 74)
        Me.fcbPersonAccount.Mandatory = False
        Me.fcbPersonAccount.MaxDropDownItems = 20
        Me.fcbPersonAccount.MaxLength = 120
        Me.fcbPersonAccount.Name = "fcbPersonAccount"
        Me.fcbPersonAccount.Size = New System.Drawing.Size(288, 21)
        Me.fcbPersonAccount.TabIndex = 4
        Me.fcbPersonAccount.ValueMember = "PersonID"
        Me.fcbPersonAccount.Word = Nothing
        '
        'infGroup
        '
        Me.infGroup.Location = New System.Drawing.Point(8, 16)
        Me.infGroup.Name = "infGroup"
        Me.infGroup.Size = New System.Drawing.Size(144, 16)
        Me.infGroup.TabIndex = 122
        Me.infGroup.Text = "Company"
        '
        'chkDiscontinued
        '
        Me.chkDiscontinued.Location = New System.Drawing.Point(152, 16)
        Me.chkDiscontinued.Name = "chkDiscontinued"
        Me.chkDiscontinued.Size = New System.Drawing.Size(96, 17)
        Me.chkDiscontinued.TabIndex = 0
        Me.chkDiscontinued.Text = "Discontinued"
        '
        'radAccountNameNo
        '
        Me.radAccountNameNo.Location = New System.Drawing.Point(608, 488)
        Me.radAccountNameNo.Name = "radAccountNameNo"
        Me.radAccountNameNo.Size = New System.Drawing.Size(80, 17)
        Me.radAccountNameNo.TabIndex = 249
        Me.radAccountNameNo.Text = "Account"
        Me.radAccountNameNo.Visible = False
        '
        'grdRemittance
        '
        Me.grdRemittance.CaptionText = "Transaction / Remittance"
        Me.grdRemittance.DataMember = ""
        Me.grdRemittance.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRemittance.Location = New System.Drawing.Point(8, 8)
        Me.grdRemittance.Name = "grdRemittance"
        Me.grdRemittance.ReadOnly = True
        Me.grdRemittance.ShowColumn = BusinessSuite2.RemittanceGrid.eGridStyle.Remittance_Auto
        Me.grdRemittance.Size = New System.Drawing.Size(992, 344)
        Me.grdRemittance.SortBy = BusinessSuite2.RemittanceGrid.eSortOrder.TransactDateID
        Me.grdRemittance.TabIndex = 251
        '
        'btnCheque
        '
        Me.btnCheque.Location = New System.Drawing.Point(608, 536)
        Me.btnCheque.Name = "btnCheque"
        Me.btnCheque.Size = New System.Drawing.Size(72, 24)
        Me.btnCheque.TabIndex = 5
        Me.btnCheque.Text = "Cheque"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(608, 464)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(80, 16)
        Me.lnkTutorial.TabIndex = 11
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmRemittance
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnCheque)
        Me.Controls.Add(Me.grdRemittance)
        Me.Controls.Add(Me.radAccountNameNo)
        Me.Controls.Add(Me.gbxForFrom)
        Me.Controls.Add(Me.gbxTransactRemitFrom)
        Me.Controls.Add(Me.txtRemitNote)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.lblRemitNote)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbxRemitTo)
        Me.Controls.Add(Me.btnEditAccount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmRemittance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transaction / Remittance"
        CType(Me.pnlFromAccBal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlToAccBal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTransactRemitFrom.ResumeLayout(False)
        Me.gbxTransactRemitFrom.PerformLayout()
        Me.gbxRemitTo.ResumeLayout(False)
        Me.gbxRemitTo.PerformLayout()
        Me.gbxForFrom.ResumeLayout(False)
        CType(Me.grdRemittance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents fcbFromAccountNo As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbToAccountNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblFromAccount As System.Windows.Forms.Label
    Friend WithEvents lblToAccount As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents fcbFromSymbol As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbToSymbol As BusinessSuite2.FieldComboBox
    Friend WithEvents txtRemitNote As System.Windows.Forms.TextBox
    Friend WithEvents lblRemitNote As System.Windows.Forms.Label
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents numExchangeRate As RalleTro.NumberBox
    Friend WithEvents lblExchangeRate As System.Windows.Forms.Label
    Friend WithEvents numCreditTo As RalleTro.NumberBox
    Friend WithEvents fcbRemitOrganization As BusinessSuite2.FieldComboBox
    Friend WithEvents lblRemitOrganization As System.Windows.Forms.Label
    Friend WithEvents pnlFromAccBal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlToAccBal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblFromRemitDate As System.Windows.Forms.Label
    Friend WithEvents dteFromRemitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtToTransactNo As System.Windows.Forms.TextBox
    Friend WithEvents lblToRemitDate As System.Windows.Forms.Label
    Friend WithEvents dteToRemitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtFromTransactNo As System.Windows.Forms.TextBox
    Friend WithEvents lblFromTransactNo As System.Windows.Forms.Label
    Friend WithEvents lblToTransactNo As System.Windows.Forms.Label
    Friend WithEvents gbxRemitTo As System.Windows.Forms.GroupBox
    Friend WithEvents lblFromTransactDescription As System.Windows.Forms.Label
    Friend WithEvents dcbFromTransactionDescription As BusinessSuite2.DistinctComboBox
    Friend WithEvents dcbToTransactionDescription As BusinessSuite2.DistinctComboBox
    Friend WithEvents lblToTransactionDescription As System.Windows.Forms.Label
    Friend WithEvents fcbFromAccountTypeWithAccount As BusinessSuite2.FieldComboBox
    Friend WithEvents lblFromAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents fcbToAccountTypeWithAccount As BusinessSuite2.FieldComboBox
    Friend WithEvents lblToAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents gbxForFrom As System.Windows.Forms.GroupBox
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkIndividual As System.Windows.Forms.CheckBox
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents infPersonAccount As System.Windows.Forms.Label
    Friend WithEvents fcbCompany As BusinessSuite2.FieldComboBox
    Friend WithEvents chkLeft As System.Windows.Forms.CheckBox
    Friend WithEvents fcbPersonAccount As BusinessSuite2.FieldComboBox
    Friend WithEvents infGroup As System.Windows.Forms.Label
    Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Friend WithEvents numFromDebit As RalleTro.NumberBox
    Friend WithEvents numFromCredit As RalleTro.NumberBox
    Friend WithEvents lblFromDebit As System.Windows.Forms.Label
    Friend WithEvents lblFromCredit As System.Windows.Forms.Label
    Friend WithEvents radAccountNameNo As System.Windows.Forms.RadioButton
    Friend WithEvents gbxTransactRemitFrom As System.Windows.Forms.GroupBox
    Friend WithEvents grdRemittance As BusinessSuite2.RemittanceGrid
    Friend WithEvents lblRemitCredit As System.Windows.Forms.Label
    Friend WithEvents btnCheque As System.Windows.Forms.Button
    Friend WithEvents btnEditCompany As System.Windows.Forms.Button
    Friend WithEvents btnEditAccount As System.Windows.Forms.Button
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
End Class
