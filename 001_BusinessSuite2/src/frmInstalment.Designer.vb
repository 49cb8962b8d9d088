<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstalment
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnExit = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.numSystemDebit = New RalleTro.NumberBox
        Me.txtTransactNote = New System.Windows.Forms.TextBox
        Me.txtFromTransactNo = New System.Windows.Forms.TextBox
        Me.lblSystemDebit = New System.Windows.Forms.Label
        Me.lblFromTransactDate = New System.Windows.Forms.Label
        Me.dteFromTransactDate = New System.Windows.Forms.DateTimePicker
        Me.lblFromTransactionNo = New System.Windows.Forms.Label
        Me.lblFromTransactDescription = New System.Windows.Forms.Label
        Me.lblTransactNote = New System.Windows.Forms.Label
        Me.lblDebitFromAccount = New System.Windows.Forms.Label
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlGrandTotal = New System.Windows.Forms.StatusBarPanel
        Me.pnlTotalInstalment = New System.Windows.Forms.StatusBarPanel
        Me.pnlTotalBalance = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.nudDepositPercent = New RalleTro.NumberUpDown
        Me.lblDepositPercent = New System.Windows.Forms.Label
        Me.btnReceiptVoucher = New System.Windows.Forms.Button
        Me.lblCreditToAccount = New System.Windows.Forms.Label
        Me.lblFromCurrency = New System.Windows.Forms.Label
        Me.lblToCurrency = New System.Windows.Forms.Label
        Me.lblToExchangeRate = New System.Windows.Forms.Label
        Me.numToExchangeRate = New RalleTro.NumberBox
        Me.numSystemCredit = New RalleTro.NumberBox
        Me.lblSystemCredit = New System.Windows.Forms.Label
        Me.lblFromExchangeRate = New System.Windows.Forms.Label
        Me.numFromExchangeRate = New RalleTro.NumberBox
        Me.lblCurrency = New System.Windows.Forms.Label
        Me.numPayCollect = New RalleTro.NumberBox
        Me.lblPayCollect = New System.Windows.Forms.Label
        Me.infMultiCurrencyWarning = New System.Windows.Forms.Label
        Me.numTransactCredit = New RalleTro.NumberBox
        Me.lblActualCredit = New System.Windows.Forms.Label
        Me.numTransactDebit = New RalleTro.NumberBox
        Me.lblActualDebit = New System.Windows.Forms.Label
        Me.lblOrganization = New System.Windows.Forms.Label
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox
        Me.btnCheque = New System.Windows.Forms.Button
        Me.txtToTransactNo = New System.Windows.Forms.TextBox
        Me.lblToTransactDate = New System.Windows.Forms.Label
        Me.dteToTransactDate = New System.Windows.Forms.DateTimePicker
        Me.lblToTransactNo = New System.Windows.Forms.Label
        Me.lblToTransactDescription = New System.Windows.Forms.Label
        Me.gbxPay = New System.Windows.Forms.GroupBox
        Me.fcbFromAccountTypeWithAccount = New FieldComboBox
        Me.lblFromAccountTypeName = New System.Windows.Forms.Label
        Me.fcbFromSymbol = New FieldComboBox
        Me.dcbFromTransactionDescription = New DistinctComboBox
        Me.fcbFromAccountNo = New FieldComboBox
        Me.gbxCollect = New System.Windows.Forms.GroupBox
        Me.fcbToAccountTypeWithAccount = New FieldComboBox
        Me.lblToAccountTypeName = New System.Windows.Forms.Label
        Me.fcbToAccountNo = New FieldComboBox
        Me.dcbToTransactionDescription = New DistinctComboBox
        Me.fcbToSymbol = New FieldComboBox
        Me.btnEditAccount = New System.Windows.Forms.Button
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.fcbOrganization = New FieldComboBox
        Me.fcbSymbol = New FieldComboBox
        Me.grdInstalment = New InstalmentGrid
        CType(Me.pnlGrandTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTotalInstalment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTotalBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDepositPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPay.SuspendLayout()
        Me.gbxCollect.SuspendLayout()
        CType(Me.grdInstalment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 15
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
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(368, 568)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "Nex&t"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 568)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 568)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 13
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 568)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.Text = "&Delete"
        '
        'numSystemDebit
        '
        Me.numSystemDebit.AllowZero = True
        Me.numSystemDebit.BackColor = System.Drawing.SystemColors.Control
        Me.numSystemDebit.Digit = Nothing
        Me.numSystemDebit.Location = New System.Drawing.Point(648, 32)
        Me.numSystemDebit.Mandatory = True
        Me.numSystemDebit.MaxLength = 21
        Me.numSystemDebit.Name = "numSystemDebit"
        Me.numSystemDebit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numSystemDebit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numSystemDebit.ReadOnly = True
        Me.numSystemDebit.Size = New System.Drawing.Size(104, 20)
        Me.numSystemDebit.TabIndex = 8
        Me.numSystemDebit.Text = "0"
        Me.numSystemDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTransactNote
        '
        Me.txtTransactNote.Location = New System.Drawing.Point(776, 328)
        Me.txtTransactNote.MaxLength = 1000
        Me.txtTransactNote.Multiline = True
        Me.txtTransactNote.Name = "txtTransactNote"
        Me.txtTransactNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTransactNote.Size = New System.Drawing.Size(224, 168)
        Me.txtTransactNote.TabIndex = 7
        '
        'txtFromTransactNo
        '
        Me.txtFromTransactNo.Location = New System.Drawing.Point(8, 72)
        Me.txtFromTransactNo.MaxLength = 30
        Me.txtFromTransactNo.Name = "txtFromTransactNo"
        Me.txtFromTransactNo.Size = New System.Drawing.Size(104, 20)
        Me.txtFromTransactNo.TabIndex = 4
        '
        'lblSystemDebit
        '
        Me.lblSystemDebit.Location = New System.Drawing.Point(648, 16)
        Me.lblSystemDebit.Name = "lblSystemDebit"
        Me.lblSystemDebit.Size = New System.Drawing.Size(104, 16)
        Me.lblSystemDebit.TabIndex = 237
        Me.lblSystemDebit.Text = "Debit"
        '
        'lblFromTransactDate
        '
        Me.lblFromTransactDate.Location = New System.Drawing.Point(8, 16)
        Me.lblFromTransactDate.Name = "lblFromTransactDate"
        Me.lblFromTransactDate.Size = New System.Drawing.Size(104, 16)
        Me.lblFromTransactDate.TabIndex = 231
        Me.lblFromTransactDate.Text = "Transaction Date"
        '
        'dteFromTransactDate
        '
        Me.dteFromTransactDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteFromTransactDate.Location = New System.Drawing.Point(8, 32)
        Me.dteFromTransactDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteFromTransactDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteFromTransactDate.Name = "dteFromTransactDate"
        Me.dteFromTransactDate.Size = New System.Drawing.Size(104, 20)
        Me.dteFromTransactDate.TabIndex = 0
        '
        'lblFromTransactionNo
        '
        Me.lblFromTransactionNo.Location = New System.Drawing.Point(8, 56)
        Me.lblFromTransactionNo.Name = "lblFromTransactionNo"
        Me.lblFromTransactionNo.Size = New System.Drawing.Size(104, 16)
        Me.lblFromTransactionNo.TabIndex = 234
        Me.lblFromTransactionNo.Text = "Transact No"
        '
        'lblFromTransactDescription
        '
        Me.lblFromTransactDescription.Location = New System.Drawing.Point(120, 56)
        Me.lblFromTransactDescription.Name = "lblFromTransactDescription"
        Me.lblFromTransactDescription.Size = New System.Drawing.Size(408, 16)
        Me.lblFromTransactDescription.TabIndex = 232
        Me.lblFromTransactDescription.Text = "Description"
        '
        'lblTransactNote
        '
        Me.lblTransactNote.Location = New System.Drawing.Point(776, 312)
        Me.lblTransactNote.Name = "lblTransactNote"
        Me.lblTransactNote.Size = New System.Drawing.Size(216, 16)
        Me.lblTransactNote.TabIndex = 229
        Me.lblTransactNote.Text = "Note"
        '
        'lblDebitFromAccount
        '
        Me.lblDebitFromAccount.Location = New System.Drawing.Point(280, 16)
        Me.lblDebitFromAccount.Name = "lblDebitFromAccount"
        Me.lblDebitFromAccount.Size = New System.Drawing.Size(296, 16)
        Me.lblDebitFromAccount.TabIndex = 241
        Me.lblDebitFromAccount.Text = "Debit From Account"
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlGrandTotal, Me.pnlTotalInstalment, Me.pnlTotalBalance, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 242
        Me.barInfo.Text = "Info"
        '
        'pnlGrandTotal
        '
        Me.pnlGrandTotal.Name = "pnlGrandTotal"
        Me.pnlGrandTotal.Width = 250
        '
        'pnlTotalInstalment
        '
        Me.pnlTotalInstalment.Name = "pnlTotalInstalment"
        Me.pnlTotalInstalment.Width = 250
        '
        'pnlTotalBalance
        '
        Me.pnlTotalBalance.Name = "pnlTotalBalance"
        Me.pnlTotalBalance.Width = 250
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Width = 241
        '
        'nudDepositPercent
        '
        Me.nudDepositPercent.AllowZero = True
        Me.nudDepositPercent.BackColor = System.Drawing.SystemColors.Window
        Me.nudDepositPercent.DecimalPlaces = 1
        Me.nudDepositPercent.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDepositPercent.Location = New System.Drawing.Point(696, 328)
        Me.nudDepositPercent.Mandatory = False
        Me.nudDepositPercent.Name = "nudDepositPercent"
        Me.nudDepositPercent.Size = New System.Drawing.Size(64, 20)
        Me.nudDepositPercent.TabIndex = 4
        Me.nudDepositPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDepositPercent.ThousandsSeparator = True
        '
        'lblDepositPercent
        '
        Me.lblDepositPercent.Location = New System.Drawing.Point(696, 312)
        Me.lblDepositPercent.Name = "lblDepositPercent"
        Me.lblDepositPercent.Size = New System.Drawing.Size(64, 16)
        Me.lblDepositPercent.TabIndex = 244
        Me.lblDepositPercent.Text = "Deposit %"
        '
        'btnReceiptVoucher
        '
        Me.btnReceiptVoucher.Location = New System.Drawing.Point(608, 568)
        Me.btnReceiptVoucher.Name = "btnReceiptVoucher"
        Me.btnReceiptVoucher.Size = New System.Drawing.Size(72, 24)
        Me.btnReceiptVoucher.TabIndex = 11
        Me.btnReceiptVoucher.Text = "Receipt"
        '
        'lblCreditToAccount
        '
        Me.lblCreditToAccount.Location = New System.Drawing.Point(280, 16)
        Me.lblCreditToAccount.Name = "lblCreditToAccount"
        Me.lblCreditToAccount.Size = New System.Drawing.Size(296, 16)
        Me.lblCreditToAccount.TabIndex = 247
        Me.lblCreditToAccount.Text = "Credit To Account"
        '
        'lblFromCurrency
        '
        Me.lblFromCurrency.Location = New System.Drawing.Point(584, 16)
        Me.lblFromCurrency.Name = "lblFromCurrency"
        Me.lblFromCurrency.Size = New System.Drawing.Size(64, 16)
        Me.lblFromCurrency.TabIndex = 249
        Me.lblFromCurrency.Text = "Currency"
        '
        'lblToCurrency
        '
        Me.lblToCurrency.Location = New System.Drawing.Point(584, 16)
        Me.lblToCurrency.Name = "lblToCurrency"
        Me.lblToCurrency.Size = New System.Drawing.Size(64, 16)
        Me.lblToCurrency.TabIndex = 250
        Me.lblToCurrency.Text = "Currency"
        '
        'lblToExchangeRate
        '
        Me.lblToExchangeRate.Location = New System.Drawing.Point(648, 56)
        Me.lblToExchangeRate.Name = "lblToExchangeRate"
        Me.lblToExchangeRate.Size = New System.Drawing.Size(104, 16)
        Me.lblToExchangeRate.TabIndex = 253
        Me.lblToExchangeRate.Text = "Exchange Rate"
        '
        'numToExchangeRate
        '
        Me.numToExchangeRate.AllowZero = True
        Me.numToExchangeRate.BackColor = System.Drawing.SystemColors.Control
        Me.numToExchangeRate.Digit = Nothing
        Me.numToExchangeRate.Location = New System.Drawing.Point(648, 72)
        Me.numToExchangeRate.Mandatory = False
        Me.numToExchangeRate.MaxLength = 21
        Me.numToExchangeRate.Name = "numToExchangeRate"
        Me.numToExchangeRate.NumberMax = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.numToExchangeRate.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numToExchangeRate.ReadOnly = True
        Me.numToExchangeRate.Size = New System.Drawing.Size(104, 20)
        Me.numToExchangeRate.TabIndex = 13
        Me.numToExchangeRate.Text = "0"
        Me.numToExchangeRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numSystemCredit
        '
        Me.numSystemCredit.AllowZero = True
        Me.numSystemCredit.BackColor = System.Drawing.SystemColors.Control
        Me.numSystemCredit.Digit = Nothing
        Me.numSystemCredit.Location = New System.Drawing.Point(648, 32)
        Me.numSystemCredit.Mandatory = True
        Me.numSystemCredit.MaxLength = 21
        Me.numSystemCredit.Name = "numSystemCredit"
        Me.numSystemCredit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numSystemCredit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numSystemCredit.ReadOnly = True
        Me.numSystemCredit.Size = New System.Drawing.Size(104, 20)
        Me.numSystemCredit.TabIndex = 12
        Me.numSystemCredit.Text = "0"
        Me.numSystemCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSystemCredit
        '
        Me.lblSystemCredit.Location = New System.Drawing.Point(648, 16)
        Me.lblSystemCredit.Name = "lblSystemCredit"
        Me.lblSystemCredit.Size = New System.Drawing.Size(104, 16)
        Me.lblSystemCredit.TabIndex = 256
        Me.lblSystemCredit.Text = "Credit"
        '
        'lblFromExchangeRate
        '
        Me.lblFromExchangeRate.Location = New System.Drawing.Point(648, 56)
        Me.lblFromExchangeRate.Name = "lblFromExchangeRate"
        Me.lblFromExchangeRate.Size = New System.Drawing.Size(104, 16)
        Me.lblFromExchangeRate.TabIndex = 259
        Me.lblFromExchangeRate.Text = "Exchange Rate"
        '
        'numFromExchangeRate
        '
        Me.numFromExchangeRate.AllowZero = True
        Me.numFromExchangeRate.BackColor = System.Drawing.SystemColors.Control
        Me.numFromExchangeRate.Digit = Nothing
        Me.numFromExchangeRate.Location = New System.Drawing.Point(648, 72)
        Me.numFromExchangeRate.Mandatory = False
        Me.numFromExchangeRate.MaxLength = 21
        Me.numFromExchangeRate.Name = "numFromExchangeRate"
        Me.numFromExchangeRate.NumberMax = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.numFromExchangeRate.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numFromExchangeRate.ReadOnly = True
        Me.numFromExchangeRate.Size = New System.Drawing.Size(104, 20)
        Me.numFromExchangeRate.TabIndex = 9
        Me.numFromExchangeRate.Text = "0"
        Me.numFromExchangeRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurrency
        '
        Me.lblCurrency.Location = New System.Drawing.Point(496, 312)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(80, 16)
        Me.lblCurrency.TabIndex = 265
        Me.lblCurrency.Text = "Currency"
        '
        'numPayCollect
        '
        Me.numPayCollect.AllowZero = True
        Me.numPayCollect.BackColor = System.Drawing.Color.LightYellow
        Me.numPayCollect.Digit = Nothing
        Me.numPayCollect.Location = New System.Drawing.Point(584, 328)
        Me.numPayCollect.Mandatory = True
        Me.numPayCollect.MaxLength = 21
        Me.numPayCollect.Name = "numPayCollect"
        Me.numPayCollect.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPayCollect.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPayCollect.Size = New System.Drawing.Size(104, 20)
        Me.numPayCollect.TabIndex = 3
        Me.numPayCollect.Text = "0"
        Me.numPayCollect.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPayCollect
        '
        Me.lblPayCollect.Location = New System.Drawing.Point(584, 312)
        Me.lblPayCollect.Name = "lblPayCollect"
        Me.lblPayCollect.Size = New System.Drawing.Size(104, 16)
        Me.lblPayCollect.TabIndex = 261
        Me.lblPayCollect.Text = "Pay / Collect"
        '
        'infMultiCurrencyWarning
        '
        Me.infMultiCurrencyWarning.ForeColor = System.Drawing.Color.OrangeRed
        Me.infMultiCurrencyWarning.Location = New System.Drawing.Point(784, 512)
        Me.infMultiCurrencyWarning.Name = "infMultiCurrencyWarning"
        Me.infMultiCurrencyWarning.Size = New System.Drawing.Size(216, 40)
        Me.infMultiCurrencyWarning.TabIndex = 266
        '
        'numTransactCredit
        '
        Me.numTransactCredit.AllowZero = True
        Me.numTransactCredit.BackColor = System.Drawing.SystemColors.Control
        Me.numTransactCredit.Digit = Nothing
        Me.numTransactCredit.Location = New System.Drawing.Point(536, 72)
        Me.numTransactCredit.Mandatory = True
        Me.numTransactCredit.MaxLength = 21
        Me.numTransactCredit.Name = "numTransactCredit"
        Me.numTransactCredit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numTransactCredit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numTransactCredit.ReadOnly = True
        Me.numTransactCredit.Size = New System.Drawing.Size(104, 20)
        Me.numTransactCredit.TabIndex = 6
        Me.numTransactCredit.Text = "0"
        Me.numTransactCredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblActualCredit
        '
        Me.lblActualCredit.Location = New System.Drawing.Point(536, 56)
        Me.lblActualCredit.Name = "lblActualCredit"
        Me.lblActualCredit.Size = New System.Drawing.Size(104, 16)
        Me.lblActualCredit.TabIndex = 270
        Me.lblActualCredit.Text = "Actual Credit"
        '
        'numTransactDebit
        '
        Me.numTransactDebit.AllowZero = True
        Me.numTransactDebit.BackColor = System.Drawing.SystemColors.Control
        Me.numTransactDebit.Digit = Nothing
        Me.numTransactDebit.Location = New System.Drawing.Point(536, 72)
        Me.numTransactDebit.Mandatory = True
        Me.numTransactDebit.MaxLength = 21
        Me.numTransactDebit.Name = "numTransactDebit"
        Me.numTransactDebit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numTransactDebit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numTransactDebit.ReadOnly = True
        Me.numTransactDebit.Size = New System.Drawing.Size(104, 20)
        Me.numTransactDebit.TabIndex = 6
        Me.numTransactDebit.Text = "0"
        Me.numTransactDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblActualDebit
        '
        Me.lblActualDebit.Location = New System.Drawing.Point(536, 56)
        Me.lblActualDebit.Name = "lblActualDebit"
        Me.lblActualDebit.Size = New System.Drawing.Size(104, 16)
        Me.lblActualDebit.TabIndex = 269
        Me.lblActualDebit.Text = "Actual Debit"
        '
        'lblOrganization
        '
        Me.lblOrganization.Location = New System.Drawing.Point(16, 312)
        Me.lblOrganization.Name = "lblOrganization"
        Me.lblOrganization.Size = New System.Drawing.Size(344, 16)
        Me.lblOrganization.TabIndex = 274
        Me.lblOrganization.Text = "Organization"
        '
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(368, 328)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(112, 17)
        Me.chkAllOrganization.TabIndex = 1
        Me.chkAllOrganization.Text = "All Organization"
        '
        'btnCheque
        '
        Me.btnCheque.Location = New System.Drawing.Point(528, 568)
        Me.btnCheque.Name = "btnCheque"
        Me.btnCheque.Size = New System.Drawing.Size(72, 24)
        Me.btnCheque.TabIndex = 10
        Me.btnCheque.Text = "Cheque"
        '
        'txtToTransactNo
        '
        Me.txtToTransactNo.Location = New System.Drawing.Point(8, 72)
        Me.txtToTransactNo.MaxLength = 30
        Me.txtToTransactNo.Name = "txtToTransactNo"
        Me.txtToTransactNo.Size = New System.Drawing.Size(104, 20)
        Me.txtToTransactNo.TabIndex = 4
        '
        'lblToTransactDate
        '
        Me.lblToTransactDate.Location = New System.Drawing.Point(8, 16)
        Me.lblToTransactDate.Name = "lblToTransactDate"
        Me.lblToTransactDate.Size = New System.Drawing.Size(104, 16)
        Me.lblToTransactDate.TabIndex = 282
        Me.lblToTransactDate.Text = "Transaction Date"
        '
        'dteToTransactDate
        '
        Me.dteToTransactDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteToTransactDate.Location = New System.Drawing.Point(8, 32)
        Me.dteToTransactDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteToTransactDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteToTransactDate.Name = "dteToTransactDate"
        Me.dteToTransactDate.Size = New System.Drawing.Size(104, 20)
        Me.dteToTransactDate.TabIndex = 0
        '
        'lblToTransactNo
        '
        Me.lblToTransactNo.Location = New System.Drawing.Point(8, 56)
        Me.lblToTransactNo.Name = "lblToTransactNo"
        Me.lblToTransactNo.Size = New System.Drawing.Size(104, 16)
        Me.lblToTransactNo.TabIndex = 284
        Me.lblToTransactNo.Text = "Transact No"
        '
        'lblToTransactDescription
        '
        Me.lblToTransactDescription.Location = New System.Drawing.Point(120, 56)
        Me.lblToTransactDescription.Name = "lblToTransactDescription"
        Me.lblToTransactDescription.Size = New System.Drawing.Size(408, 16)
        Me.lblToTransactDescription.TabIndex = 283
        Me.lblToTransactDescription.Text = "Description"
        '
        'gbxPay
        '
        Me.gbxPay.Controls.Add(Me.fcbFromAccountTypeWithAccount)
        Me.gbxPay.Controls.Add(Me.lblFromAccountTypeName)
        Me.gbxPay.Controls.Add(Me.numSystemDebit)
        Me.gbxPay.Controls.Add(Me.fcbFromSymbol)
        Me.gbxPay.Controls.Add(Me.lblFromCurrency)
        Me.gbxPay.Controls.Add(Me.lblFromExchangeRate)
        Me.gbxPay.Controls.Add(Me.numFromExchangeRate)
        Me.gbxPay.Controls.Add(Me.numTransactDebit)
        Me.gbxPay.Controls.Add(Me.lblActualDebit)
        Me.gbxPay.Controls.Add(Me.dcbFromTransactionDescription)
        Me.gbxPay.Controls.Add(Me.fcbFromAccountNo)
        Me.gbxPay.Controls.Add(Me.lblDebitFromAccount)
        Me.gbxPay.Controls.Add(Me.lblFromTransactDescription)
        Me.gbxPay.Controls.Add(Me.lblFromTransactionNo)
        Me.gbxPay.Controls.Add(Me.dteFromTransactDate)
        Me.gbxPay.Controls.Add(Me.lblFromTransactDate)
        Me.gbxPay.Controls.Add(Me.lblSystemDebit)
        Me.gbxPay.Controls.Add(Me.txtFromTransactNo)
        Me.gbxPay.Location = New System.Drawing.Point(8, 352)
        Me.gbxPay.Name = "gbxPay"
        Me.gbxPay.Size = New System.Drawing.Size(760, 104)
        Me.gbxPay.TabIndex = 5
        Me.gbxPay.TabStop = False
        Me.gbxPay.Text = "Pay / Debit from"
        '
        'fcbFromAccountTypeWithAccount
        '
        Me.fcbFromAccountTypeWithAccount.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFromAccountTypeWithAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFromAccountTypeWithAccount.DisplayMember = "AccountTypeName"
        Me.fcbFromAccountTypeWithAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbFromAccountTypeWithAccount.Location = New System.Drawing.Point(120, 32)
        Me.fcbFromAccountTypeWithAccount.Mandatory = False
        Me.fcbFromAccountTypeWithAccount.MaxDropDownItems = 20
        Me.fcbFromAccountTypeWithAccount.MaxLength = 50
        Me.fcbFromAccountTypeWithAccount.Name = "fcbFromAccountTypeWithAccount"
        Me.fcbFromAccountTypeWithAccount.Size = New System.Drawing.Size(152, 21)
        Me.fcbFromAccountTypeWithAccount.TabIndex = 1
        Me.fcbFromAccountTypeWithAccount.ValueMember = "AccountTypeID"
        Me.fcbFromAccountTypeWithAccount.Word = Nothing
        '
        'lblFromAccountTypeName
        '
        Me.lblFromAccountTypeName.Location = New System.Drawing.Point(120, 16)
        Me.lblFromAccountTypeName.Name = "lblFromAccountTypeName"
        Me.lblFromAccountTypeName.Size = New System.Drawing.Size(152, 16)
        Me.lblFromAccountTypeName.TabIndex = 271
        Me.lblFromAccountTypeName.Text = "Account Type"
        '
        'fcbFromSymbol
        '
        Me.fcbFromSymbol.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFromSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFromSymbol.DisplayMember = "Symbol"
        Me.fcbFromSymbol.Enabled = False
        Me.fcbFromSymbol.ForeColor = System.Drawing.Color.Gray
        Me.fcbFromSymbol.Location = New System.Drawing.Point(584, 32)
        Me.fcbFromSymbol.Mandatory = False
        Me.fcbFromSymbol.MaxDropDownItems = 20
        Me.fcbFromSymbol.MaxLength = 10
        Me.fcbFromSymbol.Name = "fcbFromSymbol"
        Me.fcbFromSymbol.Size = New System.Drawing.Size(64, 21)
        Me.fcbFromSymbol.TabIndex = 3
        Me.fcbFromSymbol.ValueMember = "CurrencyID"
        Me.fcbFromSymbol.Word = Nothing
        '
        'dcbFromTransactionDescription
        '
        Me.dcbFromTransactionDescription.AllowEdit = True
        Me.dcbFromTransactionDescription.BackColor = System.Drawing.Color.LightYellow
        Me.dcbFromTransactionDescription.DisplayMember = "TransactionDescription"
        Me.dcbFromTransactionDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbFromTransactionDescription.Location = New System.Drawing.Point(120, 72)
        Me.dcbFromTransactionDescription.Mandatory = True
        Me.dcbFromTransactionDescription.MaxDropDownItems = 15
        Me.dcbFromTransactionDescription.MaxLength = 100
        Me.dcbFromTransactionDescription.Name = "dcbFromTransactionDescription"
        Me.dcbFromTransactionDescription.Size = New System.Drawing.Size(408, 21)
        Me.dcbFromTransactionDescription.TabIndex = 5
        Me.dcbFromTransactionDescription.ValueMember = "TransactionDescription"
        '
        'fcbFromAccountNo
        '
        Me.fcbFromAccountNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFromAccountNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbFromAccountNo.DisplayMember = "AccountCodeNo"
        Me.fcbFromAccountNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbFromAccountNo.Location = New System.Drawing.Point(280, 32)
        Me.fcbFromAccountNo.Mandatory = True
        Me.fcbFromAccountNo.MaxDropDownItems = 20
        Me.fcbFromAccountNo.MaxLength = 120
        Me.fcbFromAccountNo.Name = "fcbFromAccountNo"
        Me.fcbFromAccountNo.Size = New System.Drawing.Size(296, 21)
        Me.fcbFromAccountNo.TabIndex = 2
        Me.fcbFromAccountNo.ValueMember = "AccountID"
        Me.fcbFromAccountNo.Word = Nothing
        '
        'gbxCollect
        '
        Me.gbxCollect.Controls.Add(Me.fcbToAccountTypeWithAccount)
        Me.gbxCollect.Controls.Add(Me.lblToAccountTypeName)
        Me.gbxCollect.Controls.Add(Me.lblCreditToAccount)
        Me.gbxCollect.Controls.Add(Me.fcbToAccountNo)
        Me.gbxCollect.Controls.Add(Me.dcbToTransactionDescription)
        Me.gbxCollect.Controls.Add(Me.txtToTransactNo)
        Me.gbxCollect.Controls.Add(Me.lblToTransactDate)
        Me.gbxCollect.Controls.Add(Me.dteToTransactDate)
        Me.gbxCollect.Controls.Add(Me.lblToTransactNo)
        Me.gbxCollect.Controls.Add(Me.lblToTransactDescription)
        Me.gbxCollect.Controls.Add(Me.fcbToSymbol)
        Me.gbxCollect.Controls.Add(Me.lblToCurrency)
        Me.gbxCollect.Controls.Add(Me.lblToExchangeRate)
        Me.gbxCollect.Controls.Add(Me.numToExchangeRate)
        Me.gbxCollect.Controls.Add(Me.numSystemCredit)
        Me.gbxCollect.Controls.Add(Me.lblSystemCredit)
        Me.gbxCollect.Controls.Add(Me.numTransactCredit)
        Me.gbxCollect.Controls.Add(Me.lblActualCredit)
        Me.gbxCollect.Location = New System.Drawing.Point(8, 456)
        Me.gbxCollect.Name = "gbxCollect"
        Me.gbxCollect.Size = New System.Drawing.Size(760, 104)
        Me.gbxCollect.TabIndex = 6
        Me.gbxCollect.TabStop = False
        Me.gbxCollect.Text = "Collect / Credit to"
        '
        'fcbToAccountTypeWithAccount
        '
        Me.fcbToAccountTypeWithAccount.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbToAccountTypeWithAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbToAccountTypeWithAccount.DisplayMember = "AccountTypeName"
        Me.fcbToAccountTypeWithAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbToAccountTypeWithAccount.Location = New System.Drawing.Point(120, 32)
        Me.fcbToAccountTypeWithAccount.Mandatory = False
        Me.fcbToAccountTypeWithAccount.MaxDropDownItems = 20
        Me.fcbToAccountTypeWithAccount.MaxLength = 50
        Me.fcbToAccountTypeWithAccount.Name = "fcbToAccountTypeWithAccount"
        Me.fcbToAccountTypeWithAccount.Size = New System.Drawing.Size(152, 21)
        Me.fcbToAccountTypeWithAccount.TabIndex = 1
        Me.fcbToAccountTypeWithAccount.ValueMember = "AccountTypeID"
        Me.fcbToAccountTypeWithAccount.Word = Nothing
        '
        'lblToAccountTypeName
        '
        Me.lblToAccountTypeName.Location = New System.Drawing.Point(120, 16)
        Me.lblToAccountTypeName.Name = "lblToAccountTypeName"
        Me.lblToAccountTypeName.Size = New System.Drawing.Size(152, 16)
        Me.lblToAccountTypeName.TabIndex = 286
        Me.lblToAccountTypeName.Text = "Account Type"
        '
        'fcbToAccountNo
        '
        Me.fcbToAccountNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbToAccountNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbToAccountNo.DisplayMember = "AccountCodeNo"
        Me.fcbToAccountNo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbToAccountNo.Location = New System.Drawing.Point(280, 32)
        Me.fcbToAccountNo.Mandatory = True
        Me.fcbToAccountNo.MaxDropDownItems = 20
        Me.fcbToAccountNo.MaxLength = 120
        Me.fcbToAccountNo.Name = "fcbToAccountNo"
        Me.fcbToAccountNo.Size = New System.Drawing.Size(296, 21)
        Me.fcbToAccountNo.TabIndex = 2
        Me.fcbToAccountNo.ValueMember = "AccountID"
        Me.fcbToAccountNo.Word = Nothing
        '
        'dcbToTransactionDescription
        '
        Me.dcbToTransactionDescription.AllowEdit = True
        Me.dcbToTransactionDescription.BackColor = System.Drawing.Color.LightYellow
        Me.dcbToTransactionDescription.DisplayMember = "TransactionDescription"
        Me.dcbToTransactionDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbToTransactionDescription.Location = New System.Drawing.Point(120, 72)
        Me.dcbToTransactionDescription.Mandatory = True
        Me.dcbToTransactionDescription.MaxDropDownItems = 15
        Me.dcbToTransactionDescription.MaxLength = 100
        Me.dcbToTransactionDescription.Name = "dcbToTransactionDescription"
        Me.dcbToTransactionDescription.Size = New System.Drawing.Size(408, 21)
        Me.dcbToTransactionDescription.TabIndex = 5
        Me.dcbToTransactionDescription.ValueMember = "TransactionDescription"
        '
        'fcbToSymbol
        '
        Me.fcbToSymbol.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbToSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbToSymbol.DisplayMember = "Symbol"
        Me.fcbToSymbol.Enabled = False
        Me.fcbToSymbol.ForeColor = System.Drawing.Color.Gray
        Me.fcbToSymbol.Location = New System.Drawing.Point(584, 32)
        Me.fcbToSymbol.Mandatory = False
        Me.fcbToSymbol.MaxDropDownItems = 20
        Me.fcbToSymbol.MaxLength = 10
        Me.fcbToSymbol.Name = "fcbToSymbol"
        Me.fcbToSymbol.Size = New System.Drawing.Size(64, 21)
        Me.fcbToSymbol.TabIndex = 3
        Me.fcbToSymbol.ValueMember = "CurrencyID"
        Me.fcbToSymbol.Word = Nothing
        '
        'btnEditAccount
        '
        Me.btnEditAccount.Location = New System.Drawing.Point(448, 568)
        Me.btnEditAccount.Name = "btnEditAccount"
        Me.btnEditAccount.Size = New System.Drawing.Size(72, 23)
        Me.btnEditAccount.TabIndex = 9
        Me.btnEditAccount.TabStop = False
        Me.btnEditAccount.Text = "Edit Acc."
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(296, 576)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(56, 16)
        Me.lnkTutorial.TabIndex = 16
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'fcbOrganization
        '
        Me.fcbOrganization.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbOrganization.BackColor = System.Drawing.Color.LightYellow
        Me.fcbOrganization.DisplayMember = "CompanyNameBranch"
        Me.fcbOrganization.ForeColor = System.Drawing.Color.Gray
        Me.fcbOrganization.Location = New System.Drawing.Point(16, 328)
        Me.fcbOrganization.Mandatory = True
        Me.fcbOrganization.MaxDropDownItems = 20
        Me.fcbOrganization.MaxLength = 205
        Me.fcbOrganization.Name = "fcbOrganization"
        Me.fcbOrganization.Size = New System.Drawing.Size(344, 21)
        Me.fcbOrganization.TabIndex = 0
        Me.fcbOrganization.ValueMember = "OrganizationID"
        Me.fcbOrganization.Word = Nothing
        '
        'fcbSymbol
        '
        Me.fcbSymbol.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbSymbol.BackColor = System.Drawing.SystemColors.Window
        Me.fcbSymbol.DisplayMember = "Symbol"
        Me.fcbSymbol.Enabled = False
        Me.fcbSymbol.ForeColor = System.Drawing.Color.Gray
        Me.fcbSymbol.Location = New System.Drawing.Point(496, 328)
        Me.fcbSymbol.Mandatory = False
        Me.fcbSymbol.MaxDropDownItems = 20
        Me.fcbSymbol.MaxLength = 10
        Me.fcbSymbol.Name = "fcbSymbol"
        Me.fcbSymbol.Size = New System.Drawing.Size(80, 21)
        Me.fcbSymbol.TabIndex = 2
        Me.fcbSymbol.ValueMember = "CurrencyID"
        Me.fcbSymbol.Word = Nothing
        '
        'grdInstalment
        '
        Me.grdInstalment.CaptionText = "Instalment"
        Me.grdInstalment.DataMember = ""
        Me.grdInstalment.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInstalment.Location = New System.Drawing.Point(8, 8)
        Me.grdInstalment.Name = "grdInstalment"
        Me.grdInstalment.ReadOnly = True
        Me.grdInstalment.ShowColumn = InstalmentGrid.eGridStyle.PayInstalment_Auto
        Me.grdInstalment.Size = New System.Drawing.Size(992, 296)
        Me.grdInstalment.SortBy = InstalmentGrid.eSortOrder.InstalmentID
        Me.grdInstalment.TabIndex = 227
        '
        'frmInstalment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnEditAccount)
        Me.Controls.Add(Me.gbxCollect)
        Me.Controls.Add(Me.gbxPay)
        Me.Controls.Add(Me.btnCheque)
        Me.Controls.Add(Me.fcbOrganization)
        Me.Controls.Add(Me.lblOrganization)
        Me.Controls.Add(Me.chkAllOrganization)
        Me.Controls.Add(Me.numPayCollect)
        Me.Controls.Add(Me.txtTransactNote)
        Me.Controls.Add(Me.infMultiCurrencyWarning)
        Me.Controls.Add(Me.lblCurrency)
        Me.Controls.Add(Me.fcbSymbol)
        Me.Controls.Add(Me.lblPayCollect)
        Me.Controls.Add(Me.btnReceiptVoucher)
        Me.Controls.Add(Me.lblDepositPercent)
        Me.Controls.Add(Me.nudDepositPercent)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.lblTransactNote)
        Me.Controls.Add(Me.grdInstalment)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmInstalment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payment / Instalment"
        CType(Me.pnlGrandTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTotalInstalment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTotalBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDepositPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPay.ResumeLayout(False)
        Me.gbxPay.PerformLayout()
        Me.gbxCollect.ResumeLayout(False)
        Me.gbxCollect.PerformLayout()
        CType(Me.grdInstalment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents txtTransactNote As System.Windows.Forms.TextBox
    Friend WithEvents lblTransactNote As System.Windows.Forms.Label
    Friend WithEvents grdInstalment As InstalmentGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlGrandTotal As System.Windows.Forms.StatusBarPanel
    Friend WithEvents nudDepositPercent As RalleTro.NumberUpDown
    Friend WithEvents lblDepositPercent As System.Windows.Forms.Label
    Friend WithEvents pnlTotalInstalment As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlTotalBalance As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnReceiptVoucher As System.Windows.Forms.Button
    Friend WithEvents fcbFromAccountNo As FieldComboBox
    Friend WithEvents fcbToAccountNo As FieldComboBox
    Friend WithEvents fcbFromSymbol As FieldComboBox
    Friend WithEvents lblFromCurrency As System.Windows.Forms.Label
    Friend WithEvents fcbToSymbol As FieldComboBox
    Friend WithEvents lblToCurrency As System.Windows.Forms.Label
    Friend WithEvents lblToExchangeRate As System.Windows.Forms.Label
    Friend WithEvents numToExchangeRate As RalleTro.NumberBox
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents fcbSymbol As FieldComboBox
    Friend WithEvents numFromExchangeRate As RalleTro.NumberBox
    Friend WithEvents numPayCollect As RalleTro.NumberBox
    Friend WithEvents lblPayCollect As System.Windows.Forms.Label
    Friend WithEvents lblDebitFromAccount As System.Windows.Forms.Label
    Friend WithEvents lblCreditToAccount As System.Windows.Forms.Label
    Friend WithEvents infMultiCurrencyWarning As System.Windows.Forms.Label
    Friend WithEvents lblActualCredit As System.Windows.Forms.Label
    Friend WithEvents lblActualDebit As System.Windows.Forms.Label
    Friend WithEvents numSystemDebit As RalleTro.NumberBox
    Friend WithEvents numSystemCredit As RalleTro.NumberBox
    Friend WithEvents numTransactDebit As RalleTro.NumberBox
    Friend WithEvents numTransactCredit As RalleTro.NumberBox
    Friend WithEvents lblSystemDebit As System.Windows.Forms.Label
    Friend WithEvents lblSystemCredit As System.Windows.Forms.Label
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents fcbOrganization As FieldComboBox
    Friend WithEvents lblOrganization As System.Windows.Forms.Label
    Friend WithEvents btnCheque As System.Windows.Forms.Button
    Friend WithEvents lblFromExchangeRate As System.Windows.Forms.Label
    Friend WithEvents lblFromTransactDate As System.Windows.Forms.Label
    Friend WithEvents dteFromTransactDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblToTransactDate As System.Windows.Forms.Label
    Friend WithEvents dteToTransactDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbxCollect As System.Windows.Forms.GroupBox
    Friend WithEvents txtFromTransactNo As System.Windows.Forms.TextBox
    Friend WithEvents lblFromTransactionNo As System.Windows.Forms.Label
    Friend WithEvents txtToTransactNo As System.Windows.Forms.TextBox
    Friend WithEvents lblToTransactNo As System.Windows.Forms.Label
    Friend WithEvents lblFromTransactDescription As System.Windows.Forms.Label
    Friend WithEvents dcbFromTransactionDescription As DistinctComboBox
    Friend WithEvents dcbToTransactionDescription As DistinctComboBox
    Friend WithEvents lblToTransactDescription As System.Windows.Forms.Label
    Friend WithEvents gbxPay As System.Windows.Forms.GroupBox
    Friend WithEvents fcbFromAccountTypeWithAccount As FieldComboBox
    Friend WithEvents lblFromAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents fcbToAccountTypeWithAccount As FieldComboBox
    Friend WithEvents lblToAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents btnEditAccount As System.Windows.Forms.Button
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

End Class
