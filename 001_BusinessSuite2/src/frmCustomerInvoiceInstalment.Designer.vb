<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerInvoiceInstalment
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

    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grdInstalment As BusinessSuite2.InstalmentGrid
    Friend WithEvents txtTransactNo As System.Windows.Forms.TextBox
    Friend WithEvents lblTransactDate As System.Windows.Forms.Label
    Friend WithEvents dteTransactDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTransactNo As System.Windows.Forms.Label
    Friend WithEvents txtTransactNote As System.Windows.Forms.TextBox
    Friend WithEvents lblTransactNote As System.Windows.Forms.Label
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents gbxCustomerInvoice As System.Windows.Forms.GroupBox
    Friend WithEvents lblInvoiceInstReceived As System.Windows.Forms.Label
    Friend WithEvents numInvoiceInstReceived As RalleTro.NumberBox
    Friend WithEvents lblInvoiceInstAmount As System.Windows.Forms.Label
    Friend WithEvents numInvoiceInstAmount As RalleTro.NumberBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents fcbInvoiceNo As BusinessSuite2.FieldComboBox
    Friend WithEvents gbxOrderDepositUse As System.Windows.Forms.GroupBox
    Friend WithEvents lblDepositUsedForInvoice As System.Windows.Forms.Label
    Friend WithEvents lblDepositBalanceForInvoice As System.Windows.Forms.Label
    Friend WithEvents numDepositBalanceForInvoice As RalleTro.NumberBox
    Friend WithEvents numTotalDepositForInvoice As RalleTro.NumberBox
    Friend WithEvents numDepositUsedForInvoice As RalleTro.NumberBox
    Friend WithEvents lblTotalDepositForInvoice As System.Windows.Forms.Label
    Friend WithEvents numTransactDebit As RalleTro.NumberBox
    Friend WithEvents lblTransactDebit As System.Windows.Forms.Label
    Friend WithEvents grdOrderInstalment As BusinessSuite2.OrderInstalmentGrid
    Friend WithEvents chkShowCollectionDone As System.Windows.Forms.CheckBox
    Friend WithEvents lblTransactDescription As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceInstBalance As System.Windows.Forms.Label
    Friend WithEvents numInvoiceInstBalance As RalleTro.NumberBox
    Friend WithEvents lblCurrencyBalance As System.Windows.Forms.Label
    Friend WithEvents numCurrencyBalance As RalleTro.NumberBox
    Friend WithEvents lblExchangeRate As System.Windows.Forms.Label
    Friend WithEvents numExchangeRate As RalleTro.NumberBox
    Friend WithEvents lblCurrencyDebit As System.Windows.Forms.Label
    Friend WithEvents numCurrencyDebit As RalleTro.NumberBox
    Friend WithEvents dcbTransactionDescription As BusinessSuite2.DistinctComboBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.grdInstalment = New BusinessSuite2.InstalmentGrid
        Me.gbxOrderDepositUse = New System.Windows.Forms.GroupBox
        Me.lblCurrencyBalance = New System.Windows.Forms.Label
        Me.lblCurrencyDebit = New System.Windows.Forms.Label
        Me.numCurrencyBalance = New RalleTro.NumberBox
        Me.numCurrencyDebit = New RalleTro.NumberBox
        Me.lblExchangeRate = New System.Windows.Forms.Label
        Me.numExchangeRate = New RalleTro.NumberBox
        Me.dcbTransactionDescription = New BusinessSuite2.DistinctComboBox
        Me.txtTransactNo = New System.Windows.Forms.TextBox
        Me.lblDepositUsedForInvoice = New System.Windows.Forms.Label
        Me.lblDepositBalanceForInvoice = New System.Windows.Forms.Label
        Me.numDepositBalanceForInvoice = New RalleTro.NumberBox
        Me.numTotalDepositForInvoice = New RalleTro.NumberBox
        Me.lblTransactDate = New System.Windows.Forms.Label
        Me.dteTransactDate = New System.Windows.Forms.DateTimePicker
        Me.numDepositUsedForInvoice = New RalleTro.NumberBox
        Me.lblTotalDepositForInvoice = New System.Windows.Forms.Label
        Me.lblTransactNo = New System.Windows.Forms.Label
        Me.numTransactDebit = New RalleTro.NumberBox
        Me.lblTransactDebit = New System.Windows.Forms.Label
        Me.lblTransactDescription = New System.Windows.Forms.Label
        Me.txtTransactNote = New System.Windows.Forms.TextBox
        Me.lblTransactNote = New System.Windows.Forms.Label
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.gbxCustomerInvoice = New System.Windows.Forms.GroupBox
        Me.lblInvoiceInstBalance = New System.Windows.Forms.Label
        Me.numInvoiceInstBalance = New RalleTro.NumberBox
        Me.lblInvoiceNo = New System.Windows.Forms.Label
        Me.fcbInvoiceNo = New BusinessSuite2.FieldComboBox
        Me.chkShowCollectionDone = New System.Windows.Forms.CheckBox
        Me.lblInvoiceInstReceived = New System.Windows.Forms.Label
        Me.numInvoiceInstReceived = New RalleTro.NumberBox
        Me.lblInvoiceInstAmount = New System.Windows.Forms.Label
        Me.numInvoiceInstAmount = New RalleTro.NumberBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.grdOrderInstalment = New BusinessSuite2.OrderInstalmentGrid
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInstalment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxOrderDepositUse.SuspendLayout()
        Me.gbxCustomerInvoice.SuspendLayout()
        CType(Me.grdOrderInstalment, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 408)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 225
        Me.barInfo.Text = "Info"
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Width = 903
        '
        'grdInstalment
        '
        Me.grdInstalment.CaptionText = "Instalment"
        Me.grdInstalment.DataMember = ""
        Me.grdInstalment.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdInstalment.Location = New System.Drawing.Point(8, 208)
        Me.grdInstalment.Name = "grdInstalment"
        Me.grdInstalment.ReadOnly = True
        Me.grdInstalment.ShowColumn = BusinessSuite2.InstalmentGrid.eGridStyle.DeductForBill_Auto
        Me.grdInstalment.Size = New System.Drawing.Size(656, 200)
        Me.grdInstalment.SortBy = BusinessSuite2.InstalmentGrid.eSortOrder.InstalmentID
        Me.grdInstalment.TabIndex = 4
        '
        'gbxOrderDepositUse
        '
        Me.gbxOrderDepositUse.Controls.Add(Me.lblCurrencyBalance)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblCurrencyDebit)
        Me.gbxOrderDepositUse.Controls.Add(Me.numCurrencyBalance)
        Me.gbxOrderDepositUse.Controls.Add(Me.numCurrencyDebit)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblExchangeRate)
        Me.gbxOrderDepositUse.Controls.Add(Me.numExchangeRate)
        Me.gbxOrderDepositUse.Controls.Add(Me.dcbTransactionDescription)
        Me.gbxOrderDepositUse.Controls.Add(Me.txtTransactNo)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblDepositUsedForInvoice)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblDepositBalanceForInvoice)
        Me.gbxOrderDepositUse.Controls.Add(Me.numDepositBalanceForInvoice)
        Me.gbxOrderDepositUse.Controls.Add(Me.numTotalDepositForInvoice)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblTransactDate)
        Me.gbxOrderDepositUse.Controls.Add(Me.dteTransactDate)
        Me.gbxOrderDepositUse.Controls.Add(Me.numDepositUsedForInvoice)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblTotalDepositForInvoice)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblTransactNo)
        Me.gbxOrderDepositUse.Controls.Add(Me.numTransactDebit)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblTransactDebit)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblTransactDescription)
        Me.gbxOrderDepositUse.Controls.Add(Me.txtTransactNote)
        Me.gbxOrderDepositUse.Controls.Add(Me.lblTransactNote)
        Me.gbxOrderDepositUse.Controls.Add(Me.btnCorrect)
        Me.gbxOrderDepositUse.Controls.Add(Me.btnDelete)
        Me.gbxOrderDepositUse.Controls.Add(Me.btnAdd)
        Me.gbxOrderDepositUse.Controls.Add(Me.btnNext)
        Me.gbxOrderDepositUse.Location = New System.Drawing.Point(672, 104)
        Me.gbxOrderDepositUse.Name = "gbxOrderDepositUse"
        Me.gbxOrderDepositUse.Size = New System.Drawing.Size(328, 288)
        Me.gbxOrderDepositUse.TabIndex = 1
        Me.gbxOrderDepositUse.TabStop = False
        Me.gbxOrderDepositUse.Text = "Order Deposit Use"
        '
        'lblCurrencyBalance
        '
        Me.lblCurrencyBalance.Location = New System.Drawing.Point(120, 96)
        Me.lblCurrencyBalance.Name = "lblCurrencyBalance"
        Me.lblCurrencyBalance.Size = New System.Drawing.Size(96, 16)
        Me.lblCurrencyBalance.TabIndex = 270
        Me.lblCurrencyBalance.Text = "Balance"
        '
        'lblCurrencyDebit
        '
        Me.lblCurrencyDebit.Location = New System.Drawing.Point(224, 96)
        Me.lblCurrencyDebit.Name = "lblCurrencyDebit"
        Me.lblCurrencyDebit.Size = New System.Drawing.Size(96, 16)
        Me.lblCurrencyDebit.TabIndex = 269
        Me.lblCurrencyDebit.Text = "Debit"
        '
        'numCurrencyBalance
        '
        Me.numCurrencyBalance.AllowZero = True
        Me.numCurrencyBalance.BackColor = System.Drawing.SystemColors.Control
        Me.numCurrencyBalance.Digit = Nothing
        Me.numCurrencyBalance.Location = New System.Drawing.Point(120, 112)
        Me.numCurrencyBalance.Mandatory = False
        Me.numCurrencyBalance.MaxLength = 21
        Me.numCurrencyBalance.Name = "numCurrencyBalance"
        Me.numCurrencyBalance.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numCurrencyBalance.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numCurrencyBalance.ReadOnly = True
        Me.numCurrencyBalance.Size = New System.Drawing.Size(96, 20)
        Me.numCurrencyBalance.TabIndex = 268
        Me.numCurrencyBalance.TabStop = False
        Me.numCurrencyBalance.Text = "0"
        Me.numCurrencyBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numCurrencyDebit
        '
        Me.numCurrencyDebit.AllowZero = True
        Me.numCurrencyDebit.BackColor = System.Drawing.SystemColors.Control
        Me.numCurrencyDebit.Digit = Nothing
        Me.numCurrencyDebit.Location = New System.Drawing.Point(224, 112)
        Me.numCurrencyDebit.Mandatory = False
        Me.numCurrencyDebit.MaxLength = 21
        Me.numCurrencyDebit.Name = "numCurrencyDebit"
        Me.numCurrencyDebit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numCurrencyDebit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numCurrencyDebit.ReadOnly = True
        Me.numCurrencyDebit.Size = New System.Drawing.Size(96, 20)
        Me.numCurrencyDebit.TabIndex = 267
        Me.numCurrencyDebit.TabStop = False
        Me.numCurrencyDebit.Text = "0"
        Me.numCurrencyDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExchangeRate
        '
        Me.lblExchangeRate.Location = New System.Drawing.Point(8, 96)
        Me.lblExchangeRate.Name = "lblExchangeRate"
        Me.lblExchangeRate.Size = New System.Drawing.Size(104, 16)
        Me.lblExchangeRate.TabIndex = 266
        Me.lblExchangeRate.Text = "Exchange Rate"
        '
        'numExchangeRate
        '
        Me.numExchangeRate.AllowZero = True
        Me.numExchangeRate.BackColor = System.Drawing.SystemColors.Control
        Me.numExchangeRate.Digit = Nothing
        Me.numExchangeRate.Location = New System.Drawing.Point(8, 112)
        Me.numExchangeRate.Mandatory = False
        Me.numExchangeRate.MaxLength = 21
        Me.numExchangeRate.Name = "numExchangeRate"
        Me.numExchangeRate.NumberMax = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.numExchangeRate.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numExchangeRate.ReadOnly = True
        Me.numExchangeRate.Size = New System.Drawing.Size(104, 20)
        Me.numExchangeRate.TabIndex = 265
        Me.numExchangeRate.Text = "0"
        Me.numExchangeRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dcbTransactionDescription
        '
        Me.dcbTransactionDescription.AllowEdit = True
        Me.dcbTransactionDescription.BackColor = System.Drawing.Color.LightYellow
        Me.dcbTransactionDescription.DisplayMember = "TransactionDescription"
        Me.dcbTransactionDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbTransactionDescription.Location = New System.Drawing.Point(8, 152)
        Me.dcbTransactionDescription.Mandatory = True
        Me.dcbTransactionDescription.MaxDropDownItems = 15
        Me.dcbTransactionDescription.MaxLength = 100
        Me.dcbTransactionDescription.Name = "dcbTransactionDescription"
        Me.dcbTransactionDescription.Size = New System.Drawing.Size(312, 21)
        Me.dcbTransactionDescription.TabIndex = 3
        Me.dcbTransactionDescription.ValueMember = "TransactionDescription"
        '
        'txtTransactNo
        '
        Me.txtTransactNo.BackColor = System.Drawing.Color.LightYellow
        Me.txtTransactNo.Location = New System.Drawing.Point(8, 72)
        Me.txtTransactNo.MaxLength = 30
        Me.txtTransactNo.Name = "txtTransactNo"
        Me.txtTransactNo.Size = New System.Drawing.Size(104, 20)
        Me.txtTransactNo.TabIndex = 0
        '
        'lblDepositUsedForInvoice
        '
        Me.lblDepositUsedForInvoice.Location = New System.Drawing.Point(120, 16)
        Me.lblDepositUsedForInvoice.Name = "lblDepositUsedForInvoice"
        Me.lblDepositUsedForInvoice.Size = New System.Drawing.Size(96, 16)
        Me.lblDepositUsedForInvoice.TabIndex = 220
        Me.lblDepositUsedForInvoice.Text = "Deposit Used"
        '
        'lblDepositBalanceForInvoice
        '
        Me.lblDepositBalanceForInvoice.Location = New System.Drawing.Point(224, 16)
        Me.lblDepositBalanceForInvoice.Name = "lblDepositBalanceForInvoice"
        Me.lblDepositBalanceForInvoice.Size = New System.Drawing.Size(96, 16)
        Me.lblDepositBalanceForInvoice.TabIndex = 211
        Me.lblDepositBalanceForInvoice.Text = "Deposit Balance"
        '
        'numDepositBalanceForInvoice
        '
        Me.numDepositBalanceForInvoice.AllowZero = True
        Me.numDepositBalanceForInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.numDepositBalanceForInvoice.Digit = Nothing
        Me.numDepositBalanceForInvoice.Location = New System.Drawing.Point(224, 32)
        Me.numDepositBalanceForInvoice.Mandatory = False
        Me.numDepositBalanceForInvoice.MaxLength = 21
        Me.numDepositBalanceForInvoice.Name = "numDepositBalanceForInvoice"
        Me.numDepositBalanceForInvoice.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numDepositBalanceForInvoice.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numDepositBalanceForInvoice.ReadOnly = True
        Me.numDepositBalanceForInvoice.Size = New System.Drawing.Size(96, 20)
        Me.numDepositBalanceForInvoice.TabIndex = 210
        Me.numDepositBalanceForInvoice.TabStop = False
        Me.numDepositBalanceForInvoice.Text = "0"
        Me.numDepositBalanceForInvoice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numTotalDepositForInvoice
        '
        Me.numTotalDepositForInvoice.AllowZero = True
        Me.numTotalDepositForInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.numTotalDepositForInvoice.Digit = Nothing
        Me.numTotalDepositForInvoice.Location = New System.Drawing.Point(8, 32)
        Me.numTotalDepositForInvoice.Mandatory = False
        Me.numTotalDepositForInvoice.MaxLength = 21
        Me.numTotalDepositForInvoice.Name = "numTotalDepositForInvoice"
        Me.numTotalDepositForInvoice.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numTotalDepositForInvoice.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numTotalDepositForInvoice.ReadOnly = True
        Me.numTotalDepositForInvoice.Size = New System.Drawing.Size(104, 20)
        Me.numTotalDepositForInvoice.TabIndex = 215
        Me.numTotalDepositForInvoice.TabStop = False
        Me.numTotalDepositForInvoice.Text = "0"
        Me.numTotalDepositForInvoice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTransactDate
        '
        Me.lblTransactDate.Location = New System.Drawing.Point(120, 56)
        Me.lblTransactDate.Name = "lblTransactDate"
        Me.lblTransactDate.Size = New System.Drawing.Size(104, 16)
        Me.lblTransactDate.TabIndex = 241
        Me.lblTransactDate.Text = "Transaction Date"
        '
        'dteTransactDate
        '
        Me.dteTransactDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteTransactDate.Location = New System.Drawing.Point(120, 72)
        Me.dteTransactDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteTransactDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteTransactDate.Name = "dteTransactDate"
        Me.dteTransactDate.Size = New System.Drawing.Size(96, 20)
        Me.dteTransactDate.TabIndex = 1
        '
        'numDepositUsedForInvoice
        '
        Me.numDepositUsedForInvoice.AllowZero = True
        Me.numDepositUsedForInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.numDepositUsedForInvoice.Digit = Nothing
        Me.numDepositUsedForInvoice.Location = New System.Drawing.Point(120, 32)
        Me.numDepositUsedForInvoice.Mandatory = False
        Me.numDepositUsedForInvoice.MaxLength = 21
        Me.numDepositUsedForInvoice.Name = "numDepositUsedForInvoice"
        Me.numDepositUsedForInvoice.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numDepositUsedForInvoice.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numDepositUsedForInvoice.ReadOnly = True
        Me.numDepositUsedForInvoice.Size = New System.Drawing.Size(96, 20)
        Me.numDepositUsedForInvoice.TabIndex = 219
        Me.numDepositUsedForInvoice.TabStop = False
        Me.numDepositUsedForInvoice.Text = "0"
        Me.numDepositUsedForInvoice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalDepositForInvoice
        '
        Me.lblTotalDepositForInvoice.Location = New System.Drawing.Point(8, 16)
        Me.lblTotalDepositForInvoice.Name = "lblTotalDepositForInvoice"
        Me.lblTotalDepositForInvoice.Size = New System.Drawing.Size(104, 16)
        Me.lblTotalDepositForInvoice.TabIndex = 216
        Me.lblTotalDepositForInvoice.Text = "Deposit"
        '
        'lblTransactNo
        '
        Me.lblTransactNo.Location = New System.Drawing.Point(8, 56)
        Me.lblTransactNo.Name = "lblTransactNo"
        Me.lblTransactNo.Size = New System.Drawing.Size(104, 16)
        Me.lblTransactNo.TabIndex = 239
        Me.lblTransactNo.Text = "Transaction No"
        '
        'numTransactDebit
        '
        Me.numTransactDebit.AllowZero = False
        Me.numTransactDebit.BackColor = System.Drawing.Color.LightPink
        Me.numTransactDebit.Digit = Nothing
        Me.numTransactDebit.Location = New System.Drawing.Point(224, 72)
        Me.numTransactDebit.Mandatory = True
        Me.numTransactDebit.MaxLength = 21
        Me.numTransactDebit.Name = "numTransactDebit"
        Me.numTransactDebit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numTransactDebit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numTransactDebit.Size = New System.Drawing.Size(96, 20)
        Me.numTransactDebit.TabIndex = 2
        Me.numTransactDebit.Text = "0"
        Me.numTransactDebit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTransactDebit
        '
        Me.lblTransactDebit.Location = New System.Drawing.Point(224, 56)
        Me.lblTransactDebit.Name = "lblTransactDebit"
        Me.lblTransactDebit.Size = New System.Drawing.Size(96, 16)
        Me.lblTransactDebit.TabIndex = 209
        Me.lblTransactDebit.Text = "Debit"
        '
        'lblTransactDescription
        '
        Me.lblTransactDescription.Location = New System.Drawing.Point(8, 136)
        Me.lblTransactDescription.Name = "lblTransactDescription"
        Me.lblTransactDescription.Size = New System.Drawing.Size(312, 16)
        Me.lblTransactDescription.TabIndex = 236
        Me.lblTransactDescription.Text = "Description"
        '
        'txtTransactNote
        '
        Me.txtTransactNote.Location = New System.Drawing.Point(8, 192)
        Me.txtTransactNote.MaxLength = 1000
        Me.txtTransactNote.Multiline = True
        Me.txtTransactNote.Name = "txtTransactNote"
        Me.txtTransactNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTransactNote.Size = New System.Drawing.Size(312, 56)
        Me.txtTransactNote.TabIndex = 4
        '
        'lblTransactNote
        '
        Me.lblTransactNote.Location = New System.Drawing.Point(8, 176)
        Me.lblTransactNote.Name = "lblTransactNote"
        Me.lblTransactNote.Size = New System.Drawing.Size(312, 16)
        Me.lblTransactNote.TabIndex = 243
        Me.lblTransactNote.Text = "Note"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 256)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 7
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 256)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "&Delete"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 256)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "&Add"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 256)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Nex&t"
        '
        'gbxCustomerInvoice
        '
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceInstBalance)
        Me.gbxCustomerInvoice.Controls.Add(Me.numInvoiceInstBalance)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceNo)
        Me.gbxCustomerInvoice.Controls.Add(Me.fcbInvoiceNo)
        Me.gbxCustomerInvoice.Controls.Add(Me.chkShowCollectionDone)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceInstReceived)
        Me.gbxCustomerInvoice.Controls.Add(Me.numInvoiceInstReceived)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceInstAmount)
        Me.gbxCustomerInvoice.Controls.Add(Me.numInvoiceInstAmount)
        Me.gbxCustomerInvoice.Location = New System.Drawing.Point(672, 0)
        Me.gbxCustomerInvoice.Name = "gbxCustomerInvoice"
        Me.gbxCustomerInvoice.Size = New System.Drawing.Size(328, 104)
        Me.gbxCustomerInvoice.TabIndex = 0
        Me.gbxCustomerInvoice.TabStop = False
        Me.gbxCustomerInvoice.Text = "Customer Invoice"
        '
        'lblInvoiceInstBalance
        '
        Me.lblInvoiceInstBalance.Location = New System.Drawing.Point(224, 56)
        Me.lblInvoiceInstBalance.Name = "lblInvoiceInstBalance"
        Me.lblInvoiceInstBalance.Size = New System.Drawing.Size(96, 16)
        Me.lblInvoiceInstBalance.TabIndex = 256
        Me.lblInvoiceInstBalance.Text = "Balance"
        '
        'numInvoiceInstBalance
        '
        Me.numInvoiceInstBalance.AllowZero = True
        Me.numInvoiceInstBalance.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceInstBalance.Digit = Nothing
        Me.numInvoiceInstBalance.Location = New System.Drawing.Point(224, 72)
        Me.numInvoiceInstBalance.Mandatory = False
        Me.numInvoiceInstBalance.MaxLength = 21
        Me.numInvoiceInstBalance.Name = "numInvoiceInstBalance"
        Me.numInvoiceInstBalance.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceInstBalance.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceInstBalance.ReadOnly = True
        Me.numInvoiceInstBalance.Size = New System.Drawing.Size(96, 20)
        Me.numInvoiceInstBalance.TabIndex = 255
        Me.numInvoiceInstBalance.TabStop = False
        Me.numInvoiceInstBalance.Text = "0"
        Me.numInvoiceInstBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Location = New System.Drawing.Point(8, 16)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(208, 16)
        Me.lblInvoiceNo.TabIndex = 254
        Me.lblInvoiceNo.Text = "Invoice No"
        '
        'fcbInvoiceNo
        '
        Me.fcbInvoiceNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbInvoiceNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbInvoiceNo.DisplayMember = "InvoiceNo"
        Me.fcbInvoiceNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbInvoiceNo.Location = New System.Drawing.Point(8, 32)
        Me.fcbInvoiceNo.Mandatory = True
        Me.fcbInvoiceNo.MaxDropDownItems = 20
        Me.fcbInvoiceNo.MaxLength = 30
        Me.fcbInvoiceNo.Name = "fcbInvoiceNo"
        Me.fcbInvoiceNo.Size = New System.Drawing.Size(208, 21)
        Me.fcbInvoiceNo.TabIndex = 0
        Me.fcbInvoiceNo.ValueMember = "InvoiceInstID"
        Me.fcbInvoiceNo.Word = Nothing
        '
        'chkShowCollectionDone
        '
        Me.chkShowCollectionDone.Location = New System.Drawing.Point(232, 24)
        Me.chkShowCollectionDone.Name = "chkShowCollectionDone"
        Me.chkShowCollectionDone.Size = New System.Drawing.Size(88, 32)
        Me.chkShowCollectionDone.TabIndex = 1
        Me.chkShowCollectionDone.Text = "Show Fully Collected"
        '
        'lblInvoiceInstReceived
        '
        Me.lblInvoiceInstReceived.Location = New System.Drawing.Point(120, 56)
        Me.lblInvoiceInstReceived.Name = "lblInvoiceInstReceived"
        Me.lblInvoiceInstReceived.Size = New System.Drawing.Size(96, 16)
        Me.lblInvoiceInstReceived.TabIndex = 252
        Me.lblInvoiceInstReceived.Text = "Received"
        '
        'numInvoiceInstReceived
        '
        Me.numInvoiceInstReceived.AllowZero = True
        Me.numInvoiceInstReceived.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceInstReceived.Digit = Nothing
        Me.numInvoiceInstReceived.Location = New System.Drawing.Point(120, 72)
        Me.numInvoiceInstReceived.Mandatory = False
        Me.numInvoiceInstReceived.MaxLength = 21
        Me.numInvoiceInstReceived.Name = "numInvoiceInstReceived"
        Me.numInvoiceInstReceived.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceInstReceived.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceInstReceived.ReadOnly = True
        Me.numInvoiceInstReceived.Size = New System.Drawing.Size(96, 20)
        Me.numInvoiceInstReceived.TabIndex = 251
        Me.numInvoiceInstReceived.TabStop = False
        Me.numInvoiceInstReceived.Text = "0"
        Me.numInvoiceInstReceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInvoiceInstAmount
        '
        Me.lblInvoiceInstAmount.Location = New System.Drawing.Point(8, 56)
        Me.lblInvoiceInstAmount.Name = "lblInvoiceInstAmount"
        Me.lblInvoiceInstAmount.Size = New System.Drawing.Size(104, 16)
        Me.lblInvoiceInstAmount.TabIndex = 249
        Me.lblInvoiceInstAmount.Text = "Grand Total"
        '
        'numInvoiceInstAmount
        '
        Me.numInvoiceInstAmount.AllowZero = True
        Me.numInvoiceInstAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceInstAmount.Digit = Nothing
        Me.numInvoiceInstAmount.Location = New System.Drawing.Point(8, 72)
        Me.numInvoiceInstAmount.Mandatory = False
        Me.numInvoiceInstAmount.MaxLength = 21
        Me.numInvoiceInstAmount.Name = "numInvoiceInstAmount"
        Me.numInvoiceInstAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceInstAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceInstAmount.ReadOnly = True
        Me.numInvoiceInstAmount.Size = New System.Drawing.Size(104, 20)
        Me.numInvoiceInstAmount.TabIndex = 250
        Me.numInvoiceInstAmount.TabStop = False
        Me.numInvoiceInstAmount.Text = "0"
        Me.numInvoiceInstAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(920, 400)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "E&xit"
        '
        'grdOrderInstalment
        '
        Me.grdOrderInstalment.CaptionText = "Customer Order Deposit"
        Me.grdOrderInstalment.DataMember = ""
        Me.grdOrderInstalment.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdOrderInstalment.Location = New System.Drawing.Point(8, 8)
        Me.grdOrderInstalment.Name = "grdOrderInstalment"
        Me.grdOrderInstalment.ReadOnly = True
        Me.grdOrderInstalment.ShowColumn = BusinessSuite2.OrderInstalmentGrid.eGridStyle.CustomerOrderInstalment_Auto
        Me.grdOrderInstalment.Size = New System.Drawing.Size(656, 200)
        Me.grdOrderInstalment.SortBy = BusinessSuite2.OrderInstalmentGrid.eSortOrder.OrderInstID
        Me.grdOrderInstalment.TabIndex = 3
        Me.grdOrderInstalment.TabStop = False
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(672, 392)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(80, 16)
        Me.lnkTutorial.TabIndex = 5
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmCustomerInvoiceInstalment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 430)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.grdOrderInstalment)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbxCustomerInvoice)
        Me.Controls.Add(Me.gbxOrderDepositUse)
        Me.Controls.Add(Me.grdInstalment)
        Me.Controls.Add(Me.barInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCustomerInvoiceInstalment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Use Customer Order's Deposit"
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInstalment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxOrderDepositUse.ResumeLayout(False)
        Me.gbxOrderDepositUse.PerformLayout()
        Me.gbxCustomerInvoice.ResumeLayout(False)
        Me.gbxCustomerInvoice.PerformLayout()
        CType(Me.grdOrderInstalment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
