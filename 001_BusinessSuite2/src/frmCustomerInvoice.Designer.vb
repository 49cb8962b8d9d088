<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerInvoice
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdDeliveryOrder As BusinessSuite2.DeliveryOrderGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlProductNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grdCustomerInvoice As BusinessSuite2.CustomerInvoiceGrid
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceDate As System.Windows.Forms.Label
    Friend WithEvents dteInvoiceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCollectionDate As System.Windows.Forms.Label
    Friend WithEvents dteCollectionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlGST As System.Windows.Forms.StatusBarPanel
    Friend WithEvents gbxCustomerInvoice As System.Windows.Forms.GroupBox
    Friend WithEvents gbxInvoiceItem As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents fcbInvoiceNo As BusinessSuite2.FieldComboBox
    Friend WithEvents txtInvoiceRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents numTotalDeposit As RalleTro.NumberBox
    Friend WithEvents btnDeductFromDeposit As System.Windows.Forms.Button
    Friend WithEvents numInvoiceInstAmount As RalleTro.NumberBox
    Friend WithEvents fcbPaymentMode As BusinessSuite2.FieldComboBox
    Friend WithEvents pnlTax As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblPaymentMode As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryNo As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceRemark As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceTo As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceAttention As System.Windows.Forms.Label
    Friend WithEvents btnAddByDelivery As System.Windows.Forms.Button
    Friend WithEvents btnAddByOrder As System.Windows.Forms.Button
    Friend WithEvents fcbOrderNoToInvoice As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbDeliveryNoToInvoice As BusinessSuite2.FieldComboBox
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents btnDeleteByOrder As System.Windows.Forms.Button
    Friend WithEvents pnlOrderNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents numInvoiceDiscountSum As RalleTro.NumberBox
    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCustomerWithDeliveryUnCollect As FieldComboBox
    Friend WithEvents lblInvoiceInstAmount As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceDiscountSum As System.Windows.Forms.Label
    Friend WithEvents lblTotalOrderDeposit As System.Windows.Forms.Label
    Friend WithEvents numInvoiceExtended As RalleTro.NumberBox
    Friend WithEvents lblInvoiceExtended As System.Windows.Forms.Label
    Friend WithEvents numInvoiceInstReceived As RalleTro.NumberBox
    Friend WithEvents lblInvoiceInstReceived As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents fcbInvoiceAttention As BusinessSuite2.FieldComboBox
    Friend WithEvents lblInvoiceAddress As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceAddress As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteByDelivery As System.Windows.Forms.Button
    Friend WithEvents lblInvoiceNote As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceNote As System.Windows.Forms.TextBox
    Friend WithEvents chkShowCollectionDone As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvoiceTo As System.Windows.Forms.TextBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInvoiceCustomer As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gbxCustomerInvoice = New System.Windows.Forms.GroupBox
        Me.lblInvoiceCustomer = New System.Windows.Forms.Label
        Me.txtInvoiceTo = New System.Windows.Forms.TextBox
        Me.lblInvoiceAddress = New System.Windows.Forms.Label
        Me.txtInvoiceAddress = New System.Windows.Forms.TextBox
        Me.fcbInvoiceAttention = New BusinessSuite2.FieldComboBox
        Me.lblInvoiceInstReceived = New System.Windows.Forms.Label
        Me.numInvoiceInstReceived = New RalleTro.NumberBox
        Me.lblTotalOrderDeposit = New System.Windows.Forms.Label
        Me.numTotalDeposit = New RalleTro.NumberBox
        Me.lblInvoiceInstAmount = New System.Windows.Forms.Label
        Me.numInvoiceInstAmount = New RalleTro.NumberBox
        Me.btnDeductFromDeposit = New System.Windows.Forms.Button
        Me.lblInvoiceAttention = New System.Windows.Forms.Label
        Me.lblInvoiceRemark = New System.Windows.Forms.Label
        Me.txtInvoiceRemark = New System.Windows.Forms.TextBox
        Me.fcbInvoiceNo = New BusinessSuite2.FieldComboBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblInvoiceDate = New System.Windows.Forms.Label
        Me.lblInvoiceNo = New System.Windows.Forms.Label
        Me.dteInvoiceDate = New System.Windows.Forms.DateTimePicker
        Me.lblCollectionDate = New System.Windows.Forms.Label
        Me.dteCollectionDate = New System.Windows.Forms.DateTimePicker
        Me.btnPrint = New System.Windows.Forms.Button
        Me.fcbCustomerWithDeliveryUnCollect = New BusinessSuite2.FieldComboBox
        Me.lblInvoiceTo = New System.Windows.Forms.Label
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblPaymentMode = New System.Windows.Forms.Label
        Me.fcbPaymentMode = New BusinessSuite2.FieldComboBox
        Me.chkShowCollectionDone = New System.Windows.Forms.CheckBox
        Me.fcbDeliveryNoToInvoice = New BusinessSuite2.FieldComboBox
        Me.fcbOrderNoToInvoice = New BusinessSuite2.FieldComboBox
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.lblDeliveryNo = New System.Windows.Forms.Label
        Me.numInvoiceDiscountSum = New RalleTro.NumberBox
        Me.grdDeliveryOrder = New BusinessSuite2.DeliveryOrderGrid
        Me.gbxInvoiceItem = New System.Windows.Forms.GroupBox
        Me.lblInvoiceNote = New System.Windows.Forms.Label
        Me.txtInvoiceNote = New System.Windows.Forms.TextBox
        Me.btnDeleteByDelivery = New System.Windows.Forms.Button
        Me.lblInvoiceExtended = New System.Windows.Forms.Label
        Me.numInvoiceExtended = New RalleTro.NumberBox
        Me.btnDeleteByOrder = New System.Windows.Forms.Button
        Me.btnAddByOrder = New System.Windows.Forms.Button
        Me.lblInvoiceDiscountSum = New System.Windows.Forms.Label
        Me.btnAddByDelivery = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.grdCustomerInvoice = New BusinessSuite2.CustomerInvoiceGrid
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlProductNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlOrderNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlTax = New System.Windows.Forms.StatusBarPanel
        Me.pnlGST = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.gbxCustomerInvoice.SuspendLayout()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxInvoiceItem.SuspendLayout()
        CType(Me.grdCustomerInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlOrderNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxCustomerInvoice
        '
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceCustomer)
        Me.gbxCustomerInvoice.Controls.Add(Me.txtInvoiceTo)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceAddress)
        Me.gbxCustomerInvoice.Controls.Add(Me.txtInvoiceAddress)
        Me.gbxCustomerInvoice.Controls.Add(Me.fcbInvoiceAttention)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceInstReceived)
        Me.gbxCustomerInvoice.Controls.Add(Me.numInvoiceInstReceived)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblTotalOrderDeposit)
        Me.gbxCustomerInvoice.Controls.Add(Me.numTotalDeposit)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceInstAmount)
        Me.gbxCustomerInvoice.Controls.Add(Me.numInvoiceInstAmount)
        Me.gbxCustomerInvoice.Controls.Add(Me.btnDeductFromDeposit)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceAttention)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceRemark)
        Me.gbxCustomerInvoice.Controls.Add(Me.txtInvoiceRemark)
        Me.gbxCustomerInvoice.Controls.Add(Me.fcbInvoiceNo)
        Me.gbxCustomerInvoice.Controls.Add(Me.btnUpdate)
        Me.gbxCustomerInvoice.Controls.Add(Me.btnNew)
        Me.gbxCustomerInvoice.Controls.Add(Me.btnRemove)
        Me.gbxCustomerInvoice.Controls.Add(Me.btnNext)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceDate)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceNo)
        Me.gbxCustomerInvoice.Controls.Add(Me.dteInvoiceDate)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblCollectionDate)
        Me.gbxCustomerInvoice.Controls.Add(Me.dteCollectionDate)
        Me.gbxCustomerInvoice.Controls.Add(Me.btnPrint)
        Me.gbxCustomerInvoice.Controls.Add(Me.fcbCustomerWithDeliveryUnCollect)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblInvoiceTo)
        Me.gbxCustomerInvoice.Controls.Add(Me.fcbFieldWithCustomer)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblFieldName)
        Me.gbxCustomerInvoice.Controls.Add(Me.lblPaymentMode)
        Me.gbxCustomerInvoice.Controls.Add(Me.fcbPaymentMode)
        Me.gbxCustomerInvoice.Controls.Add(Me.chkShowCollectionDone)
        Me.gbxCustomerInvoice.Location = New System.Drawing.Point(672, 0)
        Me.gbxCustomerInvoice.Name = "gbxCustomerInvoice"
        Me.gbxCustomerInvoice.Size = New System.Drawing.Size(328, 376)
        Me.gbxCustomerInvoice.TabIndex = 0
        Me.gbxCustomerInvoice.TabStop = False
        Me.gbxCustomerInvoice.Text = "Customer Invoice"
        '
        'lblInvoiceCustomer
        '
        Me.lblInvoiceCustomer.Location = New System.Drawing.Point(8, 16)
        Me.lblInvoiceCustomer.Name = "lblInvoiceCustomer"
        Me.lblInvoiceCustomer.Size = New System.Drawing.Size(192, 16)
        Me.lblInvoiceCustomer.TabIndex = 195
        Me.lblInvoiceCustomer.Text = "Invoice Customer"
        '
        'txtInvoiceTo
        '
        Me.txtInvoiceTo.Location = New System.Drawing.Point(88, 152)
        Me.txtInvoiceTo.MaxLength = 100
        Me.txtInvoiceTo.Name = "txtInvoiceTo"
        Me.txtInvoiceTo.Size = New System.Drawing.Size(232, 20)
        Me.txtInvoiceTo.TabIndex = 7
        '
        'lblInvoiceAddress
        '
        Me.lblInvoiceAddress.Location = New System.Drawing.Point(88, 216)
        Me.lblInvoiceAddress.Name = "lblInvoiceAddress"
        Me.lblInvoiceAddress.Size = New System.Drawing.Size(232, 16)
        Me.lblInvoiceAddress.TabIndex = 192
        Me.lblInvoiceAddress.Text = "Invoice Address"
        '
        'txtInvoiceAddress
        '
        Me.txtInvoiceAddress.Location = New System.Drawing.Point(88, 232)
        Me.txtInvoiceAddress.MaxLength = 1000
        Me.txtInvoiceAddress.Multiline = True
        Me.txtInvoiceAddress.Name = "txtInvoiceAddress"
        Me.txtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInvoiceAddress.Size = New System.Drawing.Size(232, 48)
        Me.txtInvoiceAddress.TabIndex = 9
        '
        'fcbInvoiceAttention
        '
        Me.fcbInvoiceAttention.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbInvoiceAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbInvoiceAttention.DisplayMember = "FullName"
        Me.fcbInvoiceAttention.ForeColor = System.Drawing.Color.DimGray
        Me.fcbInvoiceAttention.Location = New System.Drawing.Point(88, 192)
        Me.fcbInvoiceAttention.Mandatory = False
        Me.fcbInvoiceAttention.MaxDropDownItems = 20
        Me.fcbInvoiceAttention.MaxLength = 100
        Me.fcbInvoiceAttention.Name = "fcbInvoiceAttention"
        Me.fcbInvoiceAttention.Size = New System.Drawing.Size(232, 21)
        Me.fcbInvoiceAttention.TabIndex = 8
        Me.fcbInvoiceAttention.ValueMember = "PersonID"
        Me.fcbInvoiceAttention.Word = Nothing
        '
        'lblInvoiceInstReceived
        '
        Me.lblInvoiceInstReceived.Location = New System.Drawing.Point(8, 216)
        Me.lblInvoiceInstReceived.Name = "lblInvoiceInstReceived"
        Me.lblInvoiceInstReceived.Size = New System.Drawing.Size(72, 16)
        Me.lblInvoiceInstReceived.TabIndex = 180
        Me.lblInvoiceInstReceived.Text = "Received"
        '
        'numInvoiceInstReceived
        '
        Me.numInvoiceInstReceived.AllowZero = True
        Me.numInvoiceInstReceived.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceInstReceived.Digit = Nothing
        Me.numInvoiceInstReceived.Location = New System.Drawing.Point(8, 232)
        Me.numInvoiceInstReceived.Mandatory = False
        Me.numInvoiceInstReceived.MaxLength = 21
        Me.numInvoiceInstReceived.Name = "numInvoiceInstReceived"
        Me.numInvoiceInstReceived.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceInstReceived.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceInstReceived.ReadOnly = True
        Me.numInvoiceInstReceived.Size = New System.Drawing.Size(72, 20)
        Me.numInvoiceInstReceived.TabIndex = 179
        Me.numInvoiceInstReceived.TabStop = False
        Me.numInvoiceInstReceived.Text = "0"
        Me.numInvoiceInstReceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalOrderDeposit
        '
        Me.lblTotalOrderDeposit.Location = New System.Drawing.Point(8, 176)
        Me.lblTotalOrderDeposit.Name = "lblTotalOrderDeposit"
        Me.lblTotalOrderDeposit.Size = New System.Drawing.Size(72, 16)
        Me.lblTotalOrderDeposit.TabIndex = 176
        Me.lblTotalOrderDeposit.Text = "Total Deposit"
        '
        'numTotalDeposit
        '
        Me.numTotalDeposit.AllowZero = True
        Me.numTotalDeposit.BackColor = System.Drawing.SystemColors.Control
        Me.numTotalDeposit.Digit = Nothing
        Me.numTotalDeposit.Location = New System.Drawing.Point(8, 192)
        Me.numTotalDeposit.Mandatory = False
        Me.numTotalDeposit.MaxLength = 21
        Me.numTotalDeposit.Name = "numTotalDeposit"
        Me.numTotalDeposit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numTotalDeposit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numTotalDeposit.ReadOnly = True
        Me.numTotalDeposit.Size = New System.Drawing.Size(72, 20)
        Me.numTotalDeposit.TabIndex = 177
        Me.numTotalDeposit.TabStop = False
        Me.numTotalDeposit.Text = "0"
        Me.numTotalDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInvoiceInstAmount
        '
        Me.lblInvoiceInstAmount.Location = New System.Drawing.Point(8, 136)
        Me.lblInvoiceInstAmount.Name = "lblInvoiceInstAmount"
        Me.lblInvoiceInstAmount.Size = New System.Drawing.Size(72, 16)
        Me.lblInvoiceInstAmount.TabIndex = 173
        Me.lblInvoiceInstAmount.Text = "Grand Total"
        '
        'numInvoiceInstAmount
        '
        Me.numInvoiceInstAmount.AllowZero = True
        Me.numInvoiceInstAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceInstAmount.Digit = Nothing
        Me.numInvoiceInstAmount.Location = New System.Drawing.Point(8, 152)
        Me.numInvoiceInstAmount.Mandatory = False
        Me.numInvoiceInstAmount.MaxLength = 21
        Me.numInvoiceInstAmount.Name = "numInvoiceInstAmount"
        Me.numInvoiceInstAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceInstAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceInstAmount.ReadOnly = True
        Me.numInvoiceInstAmount.Size = New System.Drawing.Size(72, 20)
        Me.numInvoiceInstAmount.TabIndex = 174
        Me.numInvoiceInstAmount.TabStop = False
        Me.numInvoiceInstAmount.Text = "0"
        Me.numInvoiceInstAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDeductFromDeposit
        '
        Me.btnDeductFromDeposit.Location = New System.Drawing.Point(8, 280)
        Me.btnDeductFromDeposit.Name = "btnDeductFromDeposit"
        Me.btnDeductFromDeposit.Size = New System.Drawing.Size(72, 24)
        Me.btnDeductFromDeposit.TabIndex = 11
        Me.btnDeductFromDeposit.Text = "Use deposit"
        '
        'lblInvoiceAttention
        '
        Me.lblInvoiceAttention.Location = New System.Drawing.Point(88, 176)
        Me.lblInvoiceAttention.Name = "lblInvoiceAttention"
        Me.lblInvoiceAttention.Size = New System.Drawing.Size(232, 16)
        Me.lblInvoiceAttention.TabIndex = 172
        Me.lblInvoiceAttention.Text = "Invoice Attention"
        '
        'lblInvoiceRemark
        '
        Me.lblInvoiceRemark.Location = New System.Drawing.Point(88, 280)
        Me.lblInvoiceRemark.Name = "lblInvoiceRemark"
        Me.lblInvoiceRemark.Size = New System.Drawing.Size(232, 16)
        Me.lblInvoiceRemark.TabIndex = 170
        Me.lblInvoiceRemark.Text = "Remark"
        '
        'txtInvoiceRemark
        '
        Me.txtInvoiceRemark.Location = New System.Drawing.Point(88, 296)
        Me.txtInvoiceRemark.MaxLength = 1000
        Me.txtInvoiceRemark.Multiline = True
        Me.txtInvoiceRemark.Name = "txtInvoiceRemark"
        Me.txtInvoiceRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInvoiceRemark.Size = New System.Drawing.Size(232, 40)
        Me.txtInvoiceRemark.TabIndex = 10
        '
        'fcbInvoiceNo
        '
        Me.fcbInvoiceNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbInvoiceNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbInvoiceNo.DisplayMember = "InvoiceNo"
        Me.fcbInvoiceNo.ForeColor = System.Drawing.Color.Gray
        Me.fcbInvoiceNo.Location = New System.Drawing.Point(8, 72)
        Me.fcbInvoiceNo.Mandatory = True
        Me.fcbInvoiceNo.MaxDropDownItems = 20
        Me.fcbInvoiceNo.MaxLength = 30
        Me.fcbInvoiceNo.Name = "fcbInvoiceNo"
        Me.fcbInvoiceNo.Size = New System.Drawing.Size(120, 21)
        Me.fcbInvoiceNo.TabIndex = 2
        Me.fcbInvoiceNo.ValueMember = "InvoiceInstID"
        Me.fcbInvoiceNo.Word = Nothing
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 344)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 15
        Me.btnUpdate.Text = "&Update"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(88, 344)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 14
        Me.btnNew.Text = "&New"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(248, 344)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 16
        Me.btnRemove.Text = "Re&move"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 344)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 13
        Me.btnNext.Text = "Nex&t"
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.Location = New System.Drawing.Point(8, 96)
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.Size = New System.Drawing.Size(88, 16)
        Me.lblInvoiceDate.TabIndex = 133
        Me.lblInvoiceDate.Text = "Invoice Date"
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Location = New System.Drawing.Point(8, 56)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(120, 16)
        Me.lblInvoiceNo.TabIndex = 132
        Me.lblInvoiceNo.Text = "Invoice No"
        '
        'dteInvoiceDate
        '
        Me.dteInvoiceDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteInvoiceDate.Location = New System.Drawing.Point(8, 112)
        Me.dteInvoiceDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteInvoiceDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteInvoiceDate.Name = "dteInvoiceDate"
        Me.dteInvoiceDate.Size = New System.Drawing.Size(88, 20)
        Me.dteInvoiceDate.TabIndex = 4
        '
        'lblCollectionDate
        '
        Me.lblCollectionDate.Location = New System.Drawing.Point(104, 96)
        Me.lblCollectionDate.Name = "lblCollectionDate"
        Me.lblCollectionDate.Size = New System.Drawing.Size(88, 16)
        Me.lblCollectionDate.TabIndex = 138
        Me.lblCollectionDate.Text = "Collection Date"
        '
        'dteCollectionDate
        '
        Me.dteCollectionDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteCollectionDate.Location = New System.Drawing.Point(104, 112)
        Me.dteCollectionDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteCollectionDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteCollectionDate.Name = "dteCollectionDate"
        Me.dteCollectionDate.Size = New System.Drawing.Size(88, 20)
        Me.dteCollectionDate.TabIndex = 5
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(8, 312)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "&Print"
        '
        'fcbCustomerWithDeliveryUnCollect
        '
        Me.fcbCustomerWithDeliveryUnCollect.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithDeliveryUnCollect.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithDeliveryUnCollect.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithDeliveryUnCollect.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithDeliveryUnCollect.Location = New System.Drawing.Point(8, 32)
        Me.fcbCustomerWithDeliveryUnCollect.Mandatory = True
        Me.fcbCustomerWithDeliveryUnCollect.MaxDropDownItems = 20
        Me.fcbCustomerWithDeliveryUnCollect.MaxLength = 205
        Me.fcbCustomerWithDeliveryUnCollect.Name = "fcbCustomerWithDeliveryUnCollect"
        Me.fcbCustomerWithDeliveryUnCollect.Size = New System.Drawing.Size(200, 21)
        Me.fcbCustomerWithDeliveryUnCollect.TabIndex = 0
        Me.fcbCustomerWithDeliveryUnCollect.ValueMember = "CustomerID"
        Me.fcbCustomerWithDeliveryUnCollect.Word = Nothing
        '
        'lblInvoiceTo
        '
        Me.lblInvoiceTo.Location = New System.Drawing.Point(88, 136)
        Me.lblInvoiceTo.Name = "lblInvoiceTo"
        Me.lblInvoiceTo.Size = New System.Drawing.Size(216, 16)
        Me.lblInvoiceTo.TabIndex = 100
        Me.lblInvoiceTo.Text = "Invoice To"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.Color.Gray
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(216, 32)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(104, 21)
        Me.fcbFieldWithCustomer.TabIndex = 1
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(216, 16)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(104, 16)
        Me.lblFieldName.TabIndex = 99
        Me.lblFieldName.Text = "Field"
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Location = New System.Drawing.Point(136, 56)
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(184, 16)
        Me.lblPaymentMode.TabIndex = 178
        Me.lblPaymentMode.Text = "Payment Mode"
        '
        'fcbPaymentMode
        '
        Me.fcbPaymentMode.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbPaymentMode.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPaymentMode.DisplayMember = "PaymentMode"
        Me.fcbPaymentMode.ForeColor = System.Drawing.Color.Gray
        Me.fcbPaymentMode.Location = New System.Drawing.Point(136, 72)
        Me.fcbPaymentMode.Mandatory = False
        Me.fcbPaymentMode.MaxDropDownItems = 20
        Me.fcbPaymentMode.MaxLength = 50
        Me.fcbPaymentMode.Name = "fcbPaymentMode"
        Me.fcbPaymentMode.Size = New System.Drawing.Size(184, 21)
        Me.fcbPaymentMode.TabIndex = 3
        Me.fcbPaymentMode.ValueMember = "PaymentID"
        Me.fcbPaymentMode.Word = Nothing
        '
        'chkShowCollectionDone
        '
        Me.chkShowCollectionDone.Location = New System.Drawing.Point(208, 104)
        Me.chkShowCollectionDone.Name = "chkShowCollectionDone"
        Me.chkShowCollectionDone.Size = New System.Drawing.Size(104, 32)
        Me.chkShowCollectionDone.TabIndex = 6
        Me.chkShowCollectionDone.Text = "Show Fully Collected"
        '
        'fcbDeliveryNoToInvoice
        '
        Me.fcbDeliveryNoToInvoice.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDeliveryNoToInvoice.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryNoToInvoice.DisplayMember = "DeliveryNo"
        Me.fcbDeliveryNoToInvoice.ForeColor = System.Drawing.Color.Gray
        Me.fcbDeliveryNoToInvoice.Location = New System.Drawing.Point(8, 32)
        Me.fcbDeliveryNoToInvoice.Mandatory = False
        Me.fcbDeliveryNoToInvoice.MaxDropDownItems = 20
        Me.fcbDeliveryNoToInvoice.MaxLength = 30
        Me.fcbDeliveryNoToInvoice.Name = "fcbDeliveryNoToInvoice"
        Me.fcbDeliveryNoToInvoice.Size = New System.Drawing.Size(152, 21)
        Me.fcbDeliveryNoToInvoice.TabIndex = 0
        Me.fcbDeliveryNoToInvoice.ValueMember = "DeliveryInstID"
        Me.fcbDeliveryNoToInvoice.Word = Nothing
        '
        'fcbOrderNoToInvoice
        '
        Me.fcbOrderNoToInvoice.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbOrderNoToInvoice.BackColor = System.Drawing.SystemColors.Window
        Me.fcbOrderNoToInvoice.DisplayMember = "OrderNo"
        Me.fcbOrderNoToInvoice.ForeColor = System.Drawing.Color.Gray
        Me.fcbOrderNoToInvoice.Location = New System.Drawing.Point(168, 32)
        Me.fcbOrderNoToInvoice.Mandatory = False
        Me.fcbOrderNoToInvoice.MaxDropDownItems = 20
        Me.fcbOrderNoToInvoice.MaxLength = 30
        Me.fcbOrderNoToInvoice.Name = "fcbOrderNoToInvoice"
        Me.fcbOrderNoToInvoice.Size = New System.Drawing.Size(152, 21)
        Me.fcbOrderNoToInvoice.TabIndex = 1
        Me.fcbOrderNoToInvoice.ValueMember = "OrderInstID"
        Me.fcbOrderNoToInvoice.Word = Nothing
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(168, 16)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(152, 16)
        Me.lblOrderNo.TabIndex = 125
        Me.lblOrderNo.Text = "Order No"
        '
        'lblDeliveryNo
        '
        Me.lblDeliveryNo.Location = New System.Drawing.Point(8, 16)
        Me.lblDeliveryNo.Name = "lblDeliveryNo"
        Me.lblDeliveryNo.Size = New System.Drawing.Size(152, 16)
        Me.lblDeliveryNo.TabIndex = 122
        Me.lblDeliveryNo.Text = "DO No"
        '
        'numInvoiceDiscountSum
        '
        Me.numInvoiceDiscountSum.AllowZero = True
        Me.numInvoiceDiscountSum.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceDiscountSum.Digit = Nothing
        Me.numInvoiceDiscountSum.Location = New System.Drawing.Point(8, 112)
        Me.numInvoiceDiscountSum.Mandatory = False
        Me.numInvoiceDiscountSum.MaxLength = 21
        Me.numInvoiceDiscountSum.Name = "numInvoiceDiscountSum"
        Me.numInvoiceDiscountSum.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceDiscountSum.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceDiscountSum.ReadOnly = True
        Me.numInvoiceDiscountSum.Size = New System.Drawing.Size(96, 20)
        Me.numInvoiceDiscountSum.TabIndex = 141
        Me.numInvoiceDiscountSum.TabStop = False
        Me.numInvoiceDiscountSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grdDeliveryOrder
        '
        Me.grdDeliveryOrder.CaptionText = "Delivery Order"
        Me.grdDeliveryOrder.DataMember = ""
        Me.grdDeliveryOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDeliveryOrder.Location = New System.Drawing.Point(8, 8)
        Me.grdDeliveryOrder.Name = "grdDeliveryOrder"
        Me.grdDeliveryOrder.ReadOnly = True
        Me.grdDeliveryOrder.ShowColumn = BusinessSuite2.DeliveryOrderGrid.eGridStyle.CustomerInvoice_Auto
        Me.grdDeliveryOrder.Size = New System.Drawing.Size(656, 296)
        Me.grdDeliveryOrder.SortBy = BusinessSuite2.DeliveryOrderGrid.eSortOrder.DeliveryID
        Me.grdDeliveryOrder.TabIndex = 3
        Me.grdDeliveryOrder.TabStop = False
        '
        'gbxInvoiceItem
        '
        Me.gbxInvoiceItem.Controls.Add(Me.lblInvoiceNote)
        Me.gbxInvoiceItem.Controls.Add(Me.txtInvoiceNote)
        Me.gbxInvoiceItem.Controls.Add(Me.btnDeleteByDelivery)
        Me.gbxInvoiceItem.Controls.Add(Me.lblInvoiceExtended)
        Me.gbxInvoiceItem.Controls.Add(Me.numInvoiceExtended)
        Me.gbxInvoiceItem.Controls.Add(Me.btnDeleteByOrder)
        Me.gbxInvoiceItem.Controls.Add(Me.btnAddByOrder)
        Me.gbxInvoiceItem.Controls.Add(Me.lblInvoiceDiscountSum)
        Me.gbxInvoiceItem.Controls.Add(Me.btnAddByDelivery)
        Me.gbxInvoiceItem.Controls.Add(Me.btnAdd)
        Me.gbxInvoiceItem.Controls.Add(Me.btnDelete)
        Me.gbxInvoiceItem.Controls.Add(Me.numInvoiceDiscountSum)
        Me.gbxInvoiceItem.Controls.Add(Me.lblDeliveryNo)
        Me.gbxInvoiceItem.Controls.Add(Me.fcbDeliveryNoToInvoice)
        Me.gbxInvoiceItem.Controls.Add(Me.fcbOrderNoToInvoice)
        Me.gbxInvoiceItem.Controls.Add(Me.lblOrderNo)
        Me.gbxInvoiceItem.Location = New System.Drawing.Point(672, 376)
        Me.gbxInvoiceItem.Name = "gbxInvoiceItem"
        Me.gbxInvoiceItem.Size = New System.Drawing.Size(328, 208)
        Me.gbxInvoiceItem.TabIndex = 1
        Me.gbxInvoiceItem.TabStop = False
        Me.gbxInvoiceItem.Text = "Invoice Item"
        '
        'lblInvoiceNote
        '
        Me.lblInvoiceNote.Location = New System.Drawing.Point(112, 56)
        Me.lblInvoiceNote.Name = "lblInvoiceNote"
        Me.lblInvoiceNote.Size = New System.Drawing.Size(208, 16)
        Me.lblInvoiceNote.TabIndex = 179
        Me.lblInvoiceNote.Text = "Note"
        '
        'txtInvoiceNote
        '
        Me.txtInvoiceNote.Location = New System.Drawing.Point(112, 72)
        Me.txtInvoiceNote.MaxLength = 1000
        Me.txtInvoiceNote.Multiline = True
        Me.txtInvoiceNote.Name = "txtInvoiceNote"
        Me.txtInvoiceNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInvoiceNote.Size = New System.Drawing.Size(208, 64)
        Me.txtInvoiceNote.TabIndex = 2
        '
        'btnDeleteByDelivery
        '
        Me.btnDeleteByDelivery.Location = New System.Drawing.Point(168, 176)
        Me.btnDeleteByDelivery.Name = "btnDeleteByDelivery"
        Me.btnDeleteByDelivery.Size = New System.Drawing.Size(72, 24)
        Me.btnDeleteByDelivery.TabIndex = 7
        Me.btnDeleteByDelivery.Text = "Del By DO"
        '
        'lblInvoiceExtended
        '
        Me.lblInvoiceExtended.Location = New System.Drawing.Point(8, 56)
        Me.lblInvoiceExtended.Name = "lblInvoiceExtended"
        Me.lblInvoiceExtended.Size = New System.Drawing.Size(96, 16)
        Me.lblInvoiceExtended.TabIndex = 176
        Me.lblInvoiceExtended.Text = "Extended"
        '
        'numInvoiceExtended
        '
        Me.numInvoiceExtended.AllowZero = True
        Me.numInvoiceExtended.BackColor = System.Drawing.SystemColors.Control
        Me.numInvoiceExtended.Digit = Nothing
        Me.numInvoiceExtended.Location = New System.Drawing.Point(8, 72)
        Me.numInvoiceExtended.Mandatory = False
        Me.numInvoiceExtended.MaxLength = 21
        Me.numInvoiceExtended.Name = "numInvoiceExtended"
        Me.numInvoiceExtended.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numInvoiceExtended.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numInvoiceExtended.ReadOnly = True
        Me.numInvoiceExtended.Size = New System.Drawing.Size(96, 20)
        Me.numInvoiceExtended.TabIndex = 175
        Me.numInvoiceExtended.TabStop = False
        Me.numInvoiceExtended.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDeleteByOrder
        '
        Me.btnDeleteByOrder.Location = New System.Drawing.Point(248, 176)
        Me.btnDeleteByOrder.Name = "btnDeleteByOrder"
        Me.btnDeleteByOrder.Size = New System.Drawing.Size(72, 24)
        Me.btnDeleteByOrder.TabIndex = 8
        Me.btnDeleteByOrder.Text = "Del By CO"
        '
        'btnAddByOrder
        '
        Me.btnAddByOrder.Location = New System.Drawing.Point(248, 144)
        Me.btnAddByOrder.Name = "btnAddByOrder"
        Me.btnAddByOrder.Size = New System.Drawing.Size(72, 24)
        Me.btnAddByOrder.TabIndex = 5
        Me.btnAddByOrder.Text = "Add By CO"
        '
        'lblInvoiceDiscountSum
        '
        Me.lblInvoiceDiscountSum.Location = New System.Drawing.Point(8, 96)
        Me.lblInvoiceDiscountSum.Name = "lblInvoiceDiscountSum"
        Me.lblInvoiceDiscountSum.Size = New System.Drawing.Size(96, 16)
        Me.lblInvoiceDiscountSum.TabIndex = 142
        Me.lblInvoiceDiscountSum.Text = "Gross"
        '
        'btnAddByDelivery
        '
        Me.btnAddByDelivery.Location = New System.Drawing.Point(168, 144)
        Me.btnAddByDelivery.Name = "btnAddByDelivery"
        Me.btnAddByDelivery.Size = New System.Drawing.Size(72, 24)
        Me.btnAddByDelivery.TabIndex = 4
        Me.btnAddByDelivery.Text = "Add By DO"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 144)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "&Add"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(88, 176)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "&Delete"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(920, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "E&xit"
        '
        'grdCustomerInvoice
        '
        Me.grdCustomerInvoice.CaptionText = "Customer Invoice"
        Me.grdCustomerInvoice.DataMember = ""
        Me.grdCustomerInvoice.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomerInvoice.Location = New System.Drawing.Point(8, 304)
        Me.grdCustomerInvoice.Name = "grdCustomerInvoice"
        Me.grdCustomerInvoice.ReadOnly = True
        Me.grdCustomerInvoice.ShowColumn = BusinessSuite2.CustomerInvoiceGrid.eGridStyle.CustomerInvoice_Auto
        Me.grdCustomerInvoice.Size = New System.Drawing.Size(656, 296)
        Me.grdCustomerInvoice.SortBy = BusinessSuite2.CustomerInvoiceGrid.eSortOrder.InvoiceID
        Me.grdCustomerInvoice.TabIndex = 4
        Me.grdCustomerInvoice.TabStop = False
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlProductNameNo, Me.pnlOrderNo, Me.pnlTax, Me.pnlGST, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 5
        Me.barInfo.Text = "Info"
        '
        'pnlProductNameNo
        '
        Me.pnlProductNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlProductNameNo.Name = "pnlProductNameNo"
        Me.pnlProductNameNo.Width = 863
        '
        'pnlOrderNo
        '
        Me.pnlOrderNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlOrderNo.Name = "pnlOrderNo"
        Me.pnlOrderNo.Width = 10
        '
        'pnlTax
        '
        Me.pnlTax.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlTax.Name = "pnlTax"
        Me.pnlTax.Width = 10
        '
        'pnlGST
        '
        Me.pnlGST.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlGST.Name = "pnlGST"
        Me.pnlGST.Width = 10
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Width = 10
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
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(670, 584)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 7
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmCustomerInvoice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxCustomerInvoice)
        Me.Controls.Add(Me.gbxInvoiceItem)
        Me.Controls.Add(Me.grdCustomerInvoice)
        Me.Controls.Add(Me.grdDeliveryOrder)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCustomerInvoice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Invoice"
        Me.gbxCustomerInvoice.ResumeLayout(False)
        Me.gbxCustomerInvoice.PerformLayout()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxInvoiceItem.ResumeLayout(False)
        Me.gbxInvoiceItem.PerformLayout()
        CType(Me.grdCustomerInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlOrderNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
