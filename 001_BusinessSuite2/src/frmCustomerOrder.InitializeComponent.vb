Imports NebulaClassLibrary
Imports RalleTro


Partial Public Class frmCustomerOrder
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.gbxCustomerOrder = New System.Windows.Forms.GroupBox
        Me.tbcCustomerOrder = New System.Windows.Forms.TabControl
        Me.tabParticular = New System.Windows.Forms.TabPage
        Me.numOrderInstDeposit = New RalleTro.NumberBox
        Me.lblOrderInstDeposit = New System.Windows.Forms.Label
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.lblOrderAttention = New System.Windows.Forms.Label
        Me.fcbCustomerWithOfferOrder = New FieldComboBox
        Me.fcbOrderAttention = New FieldComboBox
        Me.fcbOrderNo = New FieldComboBox
        Me.lblOrderDate = New System.Windows.Forms.Label
        Me.dteOrderDate = New System.Windows.Forms.DateTimePicker
        Me.lblOrderDiscount = New System.Windows.Forms.Label
        Me.nudOrderDiscount = New RalleTro.NumberUpDown
        Me.numOrderInstAmount = New RalleTro.NumberBox
        Me.lblOrderInstAmount = New System.Windows.Forms.Label
        Me.lblPercent = New System.Windows.Forms.Label
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.fcbPaymentMode = New FieldComboBox
        Me.fcbShipMethod = New FieldComboBox
        Me.lblDeliveryVia = New System.Windows.Forms.Label
        Me.lblPaymentMode = New System.Windows.Forms.Label
        Me.txtOrderRemark = New System.Windows.Forms.TextBox
        Me.lblOrderRemark = New System.Windows.Forms.Label
        Me.chkInvoiceAfterInstClear = New System.Windows.Forms.CheckBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.fcbFieldWithCustomer = New FieldComboBox
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.txtInvoiceTo = New System.Windows.Forms.TextBox
        Me.txtDeliveryTo = New System.Windows.Forms.TextBox
        Me.lblInvoiceCustomer = New System.Windows.Forms.Label
        Me.lblDeliveryCustomer = New System.Windows.Forms.Label
        Me.lblInvoiceAddress = New System.Windows.Forms.Label
        Me.txtInvoiceAddress = New System.Windows.Forms.TextBox
        Me.lblDeliveryAddress = New System.Windows.Forms.Label
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox
        Me.lblInvoiceAttention = New System.Windows.Forms.Label
        Me.lblDeliveryTo = New System.Windows.Forms.Label
        Me.lblInvoiceTo = New System.Windows.Forms.Label
        Me.lblDeliveryAttention = New System.Windows.Forms.Label
        Me.fcbInvoiceAttention = New FieldComboBox
        Me.fcbInvoiceCustomer = New FieldComboBox
        Me.fcbDeliveryAttention = New FieldComboBox
        Me.fcbDeliveryCustomer = New FieldComboBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnOrderDeposit = New System.Windows.Forms.Button
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.dgsProduct = New System.Windows.Forms.DataGridTableStyle
        Me.colProductID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colProductName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colProductNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colProduceTime = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colProductUnit = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colCustomerID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colCategoryID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblOrderETA = New System.Windows.Forms.Label
        Me.dteOrderETA = New System.Windows.Forms.DateTimePicker
        Me.lblOrderQuantity = New System.Windows.Forms.Label
        Me.lblOrderPrice = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.gbxOrderItem = New System.Windows.Forms.GroupBox
        Me.lblOrderNote = New System.Windows.Forms.Label
        Me.txtOrderNote = New System.Windows.Forms.TextBox
        Me.lblOrderExtended = New System.Windows.Forms.Label
        Me.numOrderExtended = New RalleTro.NumberBox
        Me.nudOrderCharge = New RalleTro.NumberUpDown
        Me.lblPercent01 = New System.Windows.Forms.Label
        Me.lblOrderDiscountSum = New System.Windows.Forms.Label
        Me.numOrderFee = New RalleTro.NumberBox
        Me.lblOrderFee = New System.Windows.Forms.Label
        Me.lblOrderCharge = New System.Windows.Forms.Label
        Me.numOrderDiscountSum = New RalleTro.NumberBox
        Me.numOrderPrice = New RalleTro.NumberBox
        Me.numOrderQuantity = New RalleTro.NumberBox
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlProductNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlTax = New System.Windows.Forms.StatusBarPanel
        Me.pnlGST = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSearchProductNameNo = New System.Windows.Forms.Label
        Me.txtSearchProductNameNo = New System.Windows.Forms.TextBox
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.grdCustomerOrder = New BusinessSuite2.CustomerOrderGrid
        Me.grdProductPrice = New BusinessSuite2.ProductPriceGrid
        Me.fcbCategoryWithProduct = New FieldComboBox
        Me.gbxCustomerOrder.SuspendLayout()
        Me.tbcCustomerOrder.SuspendLayout()
        Me.tabParticular.SuspendLayout()
        CType(Me.nudOrderDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAddress.SuspendLayout()
        Me.gbxOrderItem.SuspendLayout()
        CType(Me.nudOrderCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCustomerOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProductPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxCustomerOrder
        '
        Me.gbxCustomerOrder.Controls.Add(Me.tbcCustomerOrder)
        Me.gbxCustomerOrder.Controls.Add(Me.btnUpdate)
        Me.gbxCustomerOrder.Controls.Add(Me.btnNew)
        Me.gbxCustomerOrder.Controls.Add(Me.btnRemove)
        Me.gbxCustomerOrder.Controls.Add(Me.btnNext)
        Me.gbxCustomerOrder.Controls.Add(Me.btnPrint)
        Me.gbxCustomerOrder.Controls.Add(Me.btnOrderDeposit)
        Me.gbxCustomerOrder.Location = New System.Drawing.Point(512, 0)
        Me.gbxCustomerOrder.Name = "gbxCustomerOrder"
        Me.gbxCustomerOrder.Size = New System.Drawing.Size(488, 320)
        Me.gbxCustomerOrder.TabIndex = 2
        Me.gbxCustomerOrder.TabStop = False
        Me.gbxCustomerOrder.Text = "Customer Order"
        '
        'tbcCustomerOrder
        '
        Me.tbcCustomerOrder.Controls.Add(Me.tabParticular)
        Me.tbcCustomerOrder.Controls.Add(Me.tabAddress)
        Me.tbcCustomerOrder.Location = New System.Drawing.Point(0, 16)
        Me.tbcCustomerOrder.Name = "tbcCustomerOrder"
        Me.tbcCustomerOrder.SelectedIndex = 0
        Me.tbcCustomerOrder.Size = New System.Drawing.Size(488, 264)
        Me.tbcCustomerOrder.TabIndex = 0
        '
        'tabParticular
        '
        Me.tabParticular.Controls.Add(Me.numOrderInstDeposit)
        Me.tabParticular.Controls.Add(Me.lblOrderInstDeposit)
        Me.tabParticular.Controls.Add(Me.lblCustomerNameBranch)
        Me.tabParticular.Controls.Add(Me.lblOrderAttention)
        Me.tabParticular.Controls.Add(Me.fcbCustomerWithOfferOrder)
        Me.tabParticular.Controls.Add(Me.fcbOrderAttention)
        Me.tabParticular.Controls.Add(Me.fcbOrderNo)
        Me.tabParticular.Controls.Add(Me.lblOrderDate)
        Me.tabParticular.Controls.Add(Me.dteOrderDate)
        Me.tabParticular.Controls.Add(Me.lblOrderDiscount)
        Me.tabParticular.Controls.Add(Me.nudOrderDiscount)
        Me.tabParticular.Controls.Add(Me.numOrderInstAmount)
        Me.tabParticular.Controls.Add(Me.lblOrderInstAmount)
        Me.tabParticular.Controls.Add(Me.lblPercent)
        Me.tabParticular.Controls.Add(Me.lblOrderNo)
        Me.tabParticular.Controls.Add(Me.fcbPaymentMode)
        Me.tabParticular.Controls.Add(Me.fcbShipMethod)
        Me.tabParticular.Controls.Add(Me.lblDeliveryVia)
        Me.tabParticular.Controls.Add(Me.lblPaymentMode)
        Me.tabParticular.Controls.Add(Me.txtOrderRemark)
        Me.tabParticular.Controls.Add(Me.lblOrderRemark)
        Me.tabParticular.Controls.Add(Me.chkInvoiceAfterInstClear)
        Me.tabParticular.Controls.Add(Me.lblFieldName)
        Me.tabParticular.Controls.Add(Me.fcbFieldWithCustomer)
        Me.tabParticular.Location = New System.Drawing.Point(4, 22)
        Me.tabParticular.Name = "tabParticular"
        Me.tabParticular.Size = New System.Drawing.Size(480, 238)
        Me.tabParticular.TabIndex = 0
        Me.tabParticular.Text = "Particular"
        '
        'numOrderInstDeposit
        '
        Me.numOrderInstDeposit.AllowZero = True
        Me.numOrderInstDeposit.BackColor = System.Drawing.SystemColors.Control
        Me.numOrderInstDeposit.Digit = Nothing
        Me.numOrderInstDeposit.Location = New System.Drawing.Point(88, 184)
        Me.numOrderInstDeposit.Mandatory = False
        Me.numOrderInstDeposit.MaxLength = 21
        Me.numOrderInstDeposit.Name = "numOrderInstDeposit"
        Me.numOrderInstDeposit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderInstDeposit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numOrderInstDeposit.ReadOnly = True
        Me.numOrderInstDeposit.Size = New System.Drawing.Size(72, 20)
        Me.numOrderInstDeposit.TabIndex = 183
        Me.numOrderInstDeposit.TabStop = False
        Me.numOrderInstDeposit.Text = "0"
        Me.numOrderInstDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOrderInstDeposit
        '
        Me.lblOrderInstDeposit.Location = New System.Drawing.Point(88, 168)
        Me.lblOrderInstDeposit.Name = "lblOrderInstDeposit"
        Me.lblOrderInstDeposit.Size = New System.Drawing.Size(72, 16)
        Me.lblOrderInstDeposit.TabIndex = 184
        Me.lblOrderInstDeposit.Text = "Deposit"
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(8, 8)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(296, 16)
        Me.lblCustomerNameBranch.TabIndex = 10
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'lblOrderAttention
        '
        Me.lblOrderAttention.Location = New System.Drawing.Point(168, 88)
        Me.lblOrderAttention.Name = "lblOrderAttention"
        Me.lblOrderAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblOrderAttention.TabIndex = 136
        Me.lblOrderAttention.Text = "Order Attention"
        '
        'fcbCustomerWithOfferOrder
        '
        Me.fcbCustomerWithOfferOrder.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCustomerWithOfferOrder.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithOfferOrder.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithOfferOrder.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbCustomerWithOfferOrder.Location = New System.Drawing.Point(8, 24)
        Me.fcbCustomerWithOfferOrder.Mandatory = True
        Me.fcbCustomerWithOfferOrder.MaxDropDownItems = 20
        Me.fcbCustomerWithOfferOrder.MaxLength = 205
        Me.fcbCustomerWithOfferOrder.Name = "fcbCustomerWithOfferOrder"
        Me.fcbCustomerWithOfferOrder.Size = New System.Drawing.Size(296, 21)
        Me.fcbCustomerWithOfferOrder.TabIndex = 0
        Me.fcbCustomerWithOfferOrder.ValueMember = "CustomerID"
        Me.fcbCustomerWithOfferOrder.Word = Nothing
        '
        'fcbOrderAttention
        '
        Me.fcbOrderAttention.AllowEdit = FieldComboBox.eEditable.OnlyIDZero
        Me.fcbOrderAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbOrderAttention.DisplayMember = "FullName"
        Me.fcbOrderAttention.ForeColor = System.Drawing.Color.DimGray
        Me.fcbOrderAttention.Location = New System.Drawing.Point(168, 104)
        Me.fcbOrderAttention.Mandatory = False
        Me.fcbOrderAttention.MaxDropDownItems = 20
        Me.fcbOrderAttention.MaxLength = 100
        Me.fcbOrderAttention.Name = "fcbOrderAttention"
        Me.fcbOrderAttention.Size = New System.Drawing.Size(304, 21)
        Me.fcbOrderAttention.TabIndex = 7
        Me.fcbOrderAttention.ValueMember = "PersonID"
        Me.fcbOrderAttention.Word = Nothing
        '
        'fcbOrderNo
        '
        Me.fcbOrderNo.AllowEdit = FieldComboBox.eEditable.Always
        Me.fcbOrderNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbOrderNo.DisplayMember = "OrderNo"
        Me.fcbOrderNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbOrderNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbOrderNo.Mandatory = True
        Me.fcbOrderNo.MaxDropDownItems = 20
        Me.fcbOrderNo.MaxLength = 30
        Me.fcbOrderNo.Name = "fcbOrderNo"
        Me.fcbOrderNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbOrderNo.TabIndex = 2
        Me.fcbOrderNo.ValueMember = "OrderInstID"
        Me.fcbOrderNo.Word = Nothing
        '
        'lblOrderDate
        '
        Me.lblOrderDate.Location = New System.Drawing.Point(168, 48)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(88, 16)
        Me.lblOrderDate.TabIndex = 93
        Me.lblOrderDate.Text = "Order Date"
        '
        'dteOrderDate
        '
        Me.dteOrderDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteOrderDate.Location = New System.Drawing.Point(168, 64)
        Me.dteOrderDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteOrderDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteOrderDate.Name = "dteOrderDate"
        Me.dteOrderDate.Size = New System.Drawing.Size(88, 20)
        Me.dteOrderDate.TabIndex = 3
        '
        'lblOrderDiscount
        '
        Me.lblOrderDiscount.Location = New System.Drawing.Point(264, 48)
        Me.lblOrderDiscount.Name = "lblOrderDiscount"
        Me.lblOrderDiscount.Size = New System.Drawing.Size(64, 16)
        Me.lblOrderDiscount.TabIndex = 169
        Me.lblOrderDiscount.Text = "Discount"
        '
        'nudOrderDiscount
        '
        Me.nudOrderDiscount.AllowZero = True
        Me.nudOrderDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.nudOrderDiscount.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudOrderDiscount.Location = New System.Drawing.Point(264, 64)
        Me.nudOrderDiscount.Mandatory = False
        Me.nudOrderDiscount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudOrderDiscount.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudOrderDiscount.Name = "nudOrderDiscount"
        Me.nudOrderDiscount.Size = New System.Drawing.Size(56, 20)
        Me.nudOrderDiscount.TabIndex = 4
        Me.nudOrderDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOrderDiscount.ThousandsSeparator = True
        '
        'numOrderInstAmount
        '
        Me.numOrderInstAmount.AllowZero = True
        Me.numOrderInstAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numOrderInstAmount.Digit = Nothing
        Me.numOrderInstAmount.Location = New System.Drawing.Point(8, 184)
        Me.numOrderInstAmount.Mandatory = False
        Me.numOrderInstAmount.MaxLength = 21
        Me.numOrderInstAmount.Name = "numOrderInstAmount"
        Me.numOrderInstAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderInstAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numOrderInstAmount.ReadOnly = True
        Me.numOrderInstAmount.Size = New System.Drawing.Size(72, 20)
        Me.numOrderInstAmount.TabIndex = 178
        Me.numOrderInstAmount.TabStop = False
        Me.numOrderInstAmount.Text = "0"
        Me.numOrderInstAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOrderInstAmount
        '
        Me.lblOrderInstAmount.Location = New System.Drawing.Point(8, 168)
        Me.lblOrderInstAmount.Name = "lblOrderInstAmount"
        Me.lblOrderInstAmount.Size = New System.Drawing.Size(72, 16)
        Me.lblOrderInstAmount.TabIndex = 179
        Me.lblOrderInstAmount.Text = "Grand Total"
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(320, 64)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent.TabIndex = 6
        Me.lblPercent.Text = "%"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(8, 48)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(152, 16)
        Me.lblOrderNo.TabIndex = 82
        Me.lblOrderNo.Text = "Order No"
        '
        'fcbPaymentMode
        '
        Me.fcbPaymentMode.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPaymentMode.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPaymentMode.DisplayMember = "PaymentMode"
        Me.fcbPaymentMode.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbPaymentMode.Location = New System.Drawing.Point(8, 144)
        Me.fcbPaymentMode.Mandatory = False
        Me.fcbPaymentMode.MaxDropDownItems = 20
        Me.fcbPaymentMode.MaxLength = 50
        Me.fcbPaymentMode.Name = "fcbPaymentMode"
        Me.fcbPaymentMode.Size = New System.Drawing.Size(152, 21)
        Me.fcbPaymentMode.TabIndex = 8
        Me.fcbPaymentMode.ValueMember = "PaymentID"
        Me.fcbPaymentMode.Word = Nothing
        '
        'fcbShipMethod
        '
        Me.fcbShipMethod.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbShipMethod.BackColor = System.Drawing.SystemColors.Window
        Me.fcbShipMethod.DisplayMember = "ShipMethod"
        Me.fcbShipMethod.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbShipMethod.Location = New System.Drawing.Point(8, 104)
        Me.fcbShipMethod.Mandatory = False
        Me.fcbShipMethod.MaxDropDownItems = 20
        Me.fcbShipMethod.MaxLength = 50
        Me.fcbShipMethod.Name = "fcbShipMethod"
        Me.fcbShipMethod.Size = New System.Drawing.Size(152, 21)
        Me.fcbShipMethod.TabIndex = 6
        Me.fcbShipMethod.ValueMember = "ShipID"
        Me.fcbShipMethod.Word = Nothing
        '
        'lblDeliveryVia
        '
        Me.lblDeliveryVia.Location = New System.Drawing.Point(8, 88)
        Me.lblDeliveryVia.Name = "lblDeliveryVia"
        Me.lblDeliveryVia.Size = New System.Drawing.Size(152, 16)
        Me.lblDeliveryVia.TabIndex = 130
        Me.lblDeliveryVia.Text = "Delivery Via"
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Location = New System.Drawing.Point(8, 128)
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(152, 16)
        Me.lblPaymentMode.TabIndex = 131
        Me.lblPaymentMode.Text = "Payment Mode"
        '
        'txtOrderRemark
        '
        Me.txtOrderRemark.Location = New System.Drawing.Point(168, 144)
        Me.txtOrderRemark.MaxLength = 1000
        Me.txtOrderRemark.Multiline = True
        Me.txtOrderRemark.Name = "txtOrderRemark"
        Me.txtOrderRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrderRemark.Size = New System.Drawing.Size(304, 88)
        Me.txtOrderRemark.TabIndex = 9
        '
        'lblOrderRemark
        '
        Me.lblOrderRemark.Location = New System.Drawing.Point(168, 128)
        Me.lblOrderRemark.Name = "lblOrderRemark"
        Me.lblOrderRemark.Size = New System.Drawing.Size(304, 16)
        Me.lblOrderRemark.TabIndex = 121
        Me.lblOrderRemark.Text = "Remark"
        '
        'chkInvoiceAfterInstClear
        '
        Me.chkInvoiceAfterInstClear.Location = New System.Drawing.Point(344, 56)
        Me.chkInvoiceAfterInstClear.Name = "chkInvoiceAfterInstClear"
        Me.chkInvoiceAfterInstClear.Size = New System.Drawing.Size(128, 32)
        Me.chkInvoiceAfterInstClear.TabIndex = 5
        Me.chkInvoiceAfterInstClear.Text = "Invoice After CO Cleared"
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(312, 8)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(160, 16)
        Me.lblFieldName.TabIndex = 96
        Me.lblFieldName.Text = "Field"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(312, 24)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(160, 21)
        Me.fcbFieldWithCustomer.TabIndex = 1
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'tabAddress
        '
        Me.tabAddress.Controls.Add(Me.txtInvoiceTo)
        Me.tabAddress.Controls.Add(Me.txtDeliveryTo)
        Me.tabAddress.Controls.Add(Me.lblInvoiceCustomer)
        Me.tabAddress.Controls.Add(Me.lblDeliveryCustomer)
        Me.tabAddress.Controls.Add(Me.lblInvoiceAddress)
        Me.tabAddress.Controls.Add(Me.txtInvoiceAddress)
        Me.tabAddress.Controls.Add(Me.lblDeliveryAddress)
        Me.tabAddress.Controls.Add(Me.txtDeliveryAddress)
        Me.tabAddress.Controls.Add(Me.lblInvoiceAttention)
        Me.tabAddress.Controls.Add(Me.lblDeliveryTo)
        Me.tabAddress.Controls.Add(Me.lblInvoiceTo)
        Me.tabAddress.Controls.Add(Me.lblDeliveryAttention)
        Me.tabAddress.Controls.Add(Me.fcbInvoiceAttention)
        Me.tabAddress.Controls.Add(Me.fcbInvoiceCustomer)
        Me.tabAddress.Controls.Add(Me.fcbDeliveryAttention)
        Me.tabAddress.Controls.Add(Me.fcbDeliveryCustomer)
        Me.tabAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(480, 238)
        Me.tabAddress.TabIndex = 1
        Me.tabAddress.Text = "Address"
        '
        'txtInvoiceTo
        '
        Me.txtInvoiceTo.Location = New System.Drawing.Point(248, 64)
        Me.txtInvoiceTo.MaxLength = 100
        Me.txtInvoiceTo.Name = "txtInvoiceTo"
        Me.txtInvoiceTo.Size = New System.Drawing.Size(224, 20)
        Me.txtInvoiceTo.TabIndex = 5
        '
        'txtDeliveryTo
        '
        Me.txtDeliveryTo.Location = New System.Drawing.Point(8, 64)
        Me.txtDeliveryTo.MaxLength = 100
        Me.txtDeliveryTo.Name = "txtDeliveryTo"
        Me.txtDeliveryTo.Size = New System.Drawing.Size(224, 20)
        Me.txtDeliveryTo.TabIndex = 1
        '
        'lblInvoiceCustomer
        '
        Me.lblInvoiceCustomer.Location = New System.Drawing.Point(248, 8)
        Me.lblInvoiceCustomer.Name = "lblInvoiceCustomer"
        Me.lblInvoiceCustomer.Size = New System.Drawing.Size(224, 16)
        Me.lblInvoiceCustomer.TabIndex = 192
        Me.lblInvoiceCustomer.Text = "Invoice Customer"
        '
        'lblDeliveryCustomer
        '
        Me.lblDeliveryCustomer.Location = New System.Drawing.Point(8, 8)
        Me.lblDeliveryCustomer.Name = "lblDeliveryCustomer"
        Me.lblDeliveryCustomer.Size = New System.Drawing.Size(224, 16)
        Me.lblDeliveryCustomer.TabIndex = 191
        Me.lblDeliveryCustomer.Text = "Delivery Customer"
        '
        'lblInvoiceAddress
        '
        Me.lblInvoiceAddress.Location = New System.Drawing.Point(248, 128)
        Me.lblInvoiceAddress.Name = "lblInvoiceAddress"
        Me.lblInvoiceAddress.Size = New System.Drawing.Size(224, 16)
        Me.lblInvoiceAddress.TabIndex = 190
        Me.lblInvoiceAddress.Text = "Invoice Address"
        '
        'txtInvoiceAddress
        '
        Me.txtInvoiceAddress.Location = New System.Drawing.Point(248, 144)
        Me.txtInvoiceAddress.MaxLength = 1000
        Me.txtInvoiceAddress.Multiline = True
        Me.txtInvoiceAddress.Name = "txtInvoiceAddress"
        Me.txtInvoiceAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInvoiceAddress.Size = New System.Drawing.Size(224, 88)
        Me.txtInvoiceAddress.TabIndex = 7
        '
        'lblDeliveryAddress
        '
        Me.lblDeliveryAddress.Location = New System.Drawing.Point(8, 128)
        Me.lblDeliveryAddress.Name = "lblDeliveryAddress"
        Me.lblDeliveryAddress.Size = New System.Drawing.Size(224, 16)
        Me.lblDeliveryAddress.TabIndex = 188
        Me.lblDeliveryAddress.Text = "Delivery Address"
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(8, 144)
        Me.txtDeliveryAddress.MaxLength = 1000
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(224, 88)
        Me.txtDeliveryAddress.TabIndex = 3
        '
        'lblInvoiceAttention
        '
        Me.lblInvoiceAttention.Location = New System.Drawing.Point(248, 88)
        Me.lblInvoiceAttention.Name = "lblInvoiceAttention"
        Me.lblInvoiceAttention.Size = New System.Drawing.Size(224, 16)
        Me.lblInvoiceAttention.TabIndex = 185
        Me.lblInvoiceAttention.Text = "Invoice Attention"
        '
        'lblDeliveryTo
        '
        Me.lblDeliveryTo.Location = New System.Drawing.Point(8, 48)
        Me.lblDeliveryTo.Name = "lblDeliveryTo"
        Me.lblDeliveryTo.Size = New System.Drawing.Size(224, 16)
        Me.lblDeliveryTo.TabIndex = 134
        Me.lblDeliveryTo.Text = "Delivery To"
        '
        'lblInvoiceTo
        '
        Me.lblInvoiceTo.Location = New System.Drawing.Point(248, 48)
        Me.lblInvoiceTo.Name = "lblInvoiceTo"
        Me.lblInvoiceTo.Size = New System.Drawing.Size(224, 16)
        Me.lblInvoiceTo.TabIndex = 125
        Me.lblInvoiceTo.Text = "Invoice To"
        '
        'lblDeliveryAttention
        '
        Me.lblDeliveryAttention.Location = New System.Drawing.Point(8, 88)
        Me.lblDeliveryAttention.Name = "lblDeliveryAttention"
        Me.lblDeliveryAttention.Size = New System.Drawing.Size(224, 16)
        Me.lblDeliveryAttention.TabIndex = 183
        Me.lblDeliveryAttention.Text = "Delivery Attention"
        '
        'fcbInvoiceAttention
        '
        Me.fcbInvoiceAttention.AllowEdit = FieldComboBox.eEditable.OnlyIDZero
        Me.fcbInvoiceAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbInvoiceAttention.DisplayMember = "FullName"
        Me.fcbInvoiceAttention.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbInvoiceAttention.Location = New System.Drawing.Point(248, 104)
        Me.fcbInvoiceAttention.Mandatory = False
        Me.fcbInvoiceAttention.MaxDropDownItems = 20
        Me.fcbInvoiceAttention.MaxLength = 100
        Me.fcbInvoiceAttention.Name = "fcbInvoiceAttention"
        Me.fcbInvoiceAttention.Size = New System.Drawing.Size(224, 21)
        Me.fcbInvoiceAttention.TabIndex = 6
        Me.fcbInvoiceAttention.ValueMember = "PersonID"
        Me.fcbInvoiceAttention.Word = Nothing
        '
        'fcbInvoiceCustomer
        '
        Me.fcbInvoiceCustomer.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbInvoiceCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbInvoiceCustomer.DisplayMember = "CompanyNameBranch"
        Me.fcbInvoiceCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbInvoiceCustomer.Location = New System.Drawing.Point(248, 24)
        Me.fcbInvoiceCustomer.Mandatory = False
        Me.fcbInvoiceCustomer.MaxDropDownItems = 20
        Me.fcbInvoiceCustomer.MaxLength = 205
        Me.fcbInvoiceCustomer.Name = "fcbInvoiceCustomer"
        Me.fcbInvoiceCustomer.Size = New System.Drawing.Size(224, 21)
        Me.fcbInvoiceCustomer.TabIndex = 4
        Me.fcbInvoiceCustomer.ValueMember = "CustomerID"
        Me.fcbInvoiceCustomer.Word = Nothing
        '
        'fcbDeliveryAttention
        '
        Me.fcbDeliveryAttention.AllowEdit = FieldComboBox.eEditable.OnlyIDZero
        Me.fcbDeliveryAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryAttention.DisplayMember = "FullName"
        Me.fcbDeliveryAttention.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbDeliveryAttention.Location = New System.Drawing.Point(8, 104)
        Me.fcbDeliveryAttention.Mandatory = False
        Me.fcbDeliveryAttention.MaxDropDownItems = 20
        Me.fcbDeliveryAttention.MaxLength = 100
        Me.fcbDeliveryAttention.Name = "fcbDeliveryAttention"
        Me.fcbDeliveryAttention.Size = New System.Drawing.Size(224, 21)
        Me.fcbDeliveryAttention.TabIndex = 2
        Me.fcbDeliveryAttention.ValueMember = "PersonID"
        Me.fcbDeliveryAttention.Word = Nothing
        '
        'fcbDeliveryCustomer
        '
        Me.fcbDeliveryCustomer.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbDeliveryCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryCustomer.DisplayMember = "CompanyNameBranch"
        Me.fcbDeliveryCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbDeliveryCustomer.Location = New System.Drawing.Point(8, 24)
        Me.fcbDeliveryCustomer.Mandatory = False
        Me.fcbDeliveryCustomer.MaxDropDownItems = 20
        Me.fcbDeliveryCustomer.MaxLength = 205
        Me.fcbDeliveryCustomer.Name = "fcbDeliveryCustomer"
        Me.fcbDeliveryCustomer.Size = New System.Drawing.Size(224, 21)
        Me.fcbDeliveryCustomer.TabIndex = 0
        Me.fcbDeliveryCustomer.ValueMember = "CustomerID"
        Me.fcbDeliveryCustomer.Word = Nothing
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(328, 288)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 5
        Me.btnUpdate.Text = "&Update"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(248, 288)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 4
        Me.btnNew.Text = "&New"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(408, 288)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 6
        Me.btnRemove.Text = "Re&move"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 288)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Nex&t"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(168, 288)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 3
        Me.btnPrint.Text = "&Print"
        '
        'btnOrderDeposit
        '
        Me.btnOrderDeposit.Location = New System.Drawing.Point(88, 288)
        Me.btnOrderDeposit.Name = "btnOrderDeposit"
        Me.btnOrderDeposit.Size = New System.Drawing.Size(72, 24)
        Me.btnOrderDeposit.TabIndex = 2
        Me.btnOrderDeposit.Text = "Deposit"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 0)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(312, 16)
        Me.lblCategoryName.TabIndex = 6
        Me.lblCategoryName.Text = "Category"
        '
        'dgsProduct
        '
        Me.dgsProduct.DataGrid = Nothing
        Me.dgsProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colProductID, Me.colProductName, Me.colProductNo, Me.colProduceTime, Me.colProductUnit, Me.colCustomerID, Me.colCategoryID})
        Me.dgsProduct.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'colProductID
        '
        Me.colProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colProductID.Format = "n0"
        Me.colProductID.FormatInfo = Nothing
        Me.colProductID.HeaderText = "PID|"
        Me.colProductID.MappingName = "ProductID"
        Me.colProductID.Width = 30
        '
        'colProductName
        '
        Me.colProductName.Format = ""
        Me.colProductName.FormatInfo = Nothing
        Me.colProductName.HeaderText = "Product Name"
        Me.colProductName.MappingName = "ProductName"
        Me.colProductName.Width = 50
        '
        'colProductNo
        '
        Me.colProductNo.Format = ""
        Me.colProductNo.FormatInfo = Nothing
        Me.colProductNo.HeaderText = "Product No"
        Me.colProductNo.MappingName = "ProductNo"
        Me.colProductNo.Width = 120
        '
        'colProduceTime
        '
        Me.colProduceTime.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colProduceTime.Format = "n0"
        Me.colProduceTime.FormatInfo = Nothing
        Me.colProduceTime.HeaderText = "Prd Time"
        Me.colProduceTime.MappingName = "ProduceTime"
        Me.colProduceTime.Width = 50
        '
        'colProductUnit
        '
        Me.colProductUnit.Format = ""
        Me.colProductUnit.FormatInfo = Nothing
        Me.colProductUnit.HeaderText = "Unit"
        Me.colProductUnit.MappingName = "ProductUnit"
        Me.colProductUnit.Width = 50
        '
        'colCustomerID
        '
        Me.colCustomerID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCustomerID.Format = "n0"
        Me.colCustomerID.FormatInfo = Nothing
        Me.colCustomerID.HeaderText = "CusID"
        Me.colCustomerID.MappingName = "CustomerID"
        Me.colCustomerID.Width = 30
        '
        'colCategoryID
        '
        Me.colCategoryID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCategoryID.Format = "n0"
        Me.colCategoryID.FormatInfo = Nothing
        Me.colCategoryID.HeaderText = "CatID"
        Me.colCategoryID.MappingName = "CategoryID"
        Me.colCategoryID.Width = 30
        '
        'lblOrderETA
        '
        Me.lblOrderETA.Location = New System.Drawing.Point(8, 56)
        Me.lblOrderETA.Name = "lblOrderETA"
        Me.lblOrderETA.Size = New System.Drawing.Size(88, 16)
        Me.lblOrderETA.TabIndex = 80
        Me.lblOrderETA.Text = "ETA"
        '
        'dteOrderETA
        '
        Me.dteOrderETA.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteOrderETA.Location = New System.Drawing.Point(8, 72)
        Me.dteOrderETA.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteOrderETA.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteOrderETA.Name = "dteOrderETA"
        Me.dteOrderETA.Size = New System.Drawing.Size(88, 20)
        Me.dteOrderETA.TabIndex = 4
        '
        'lblOrderQuantity
        '
        Me.lblOrderQuantity.Location = New System.Drawing.Point(8, 16)
        Me.lblOrderQuantity.Name = "lblOrderQuantity"
        Me.lblOrderQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblOrderQuantity.TabIndex = 78
        Me.lblOrderQuantity.Text = "Order Quantity"
        '
        'lblOrderPrice
        '
        Me.lblOrderPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderPrice.Location = New System.Drawing.Point(96, 16)
        Me.lblOrderPrice.Name = "lblOrderPrice"
        Me.lblOrderPrice.Size = New System.Drawing.Size(80, 16)
        Me.lblOrderPrice.TabIndex = 84
        Me.lblOrderPrice.Text = "Price"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(920, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 232)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 8
        Me.btnDelete.Text = "&Delete"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 232)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 7
        Me.btnCorrect.Text = "&Correct"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 232)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "&Add"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Test ToolTip")
        '
        'gbxOrderItem
        '
        Me.gbxOrderItem.Controls.Add(Me.lblOrderNote)
        Me.gbxOrderItem.Controls.Add(Me.txtOrderNote)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderExtended)
        Me.gbxOrderItem.Controls.Add(Me.numOrderExtended)
        Me.gbxOrderItem.Controls.Add(Me.nudOrderCharge)
        Me.gbxOrderItem.Controls.Add(Me.lblPercent01)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderDiscountSum)
        Me.gbxOrderItem.Controls.Add(Me.numOrderFee)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderFee)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderCharge)
        Me.gbxOrderItem.Controls.Add(Me.numOrderDiscountSum)
        Me.gbxOrderItem.Controls.Add(Me.btnAdd)
        Me.gbxOrderItem.Controls.Add(Me.btnCorrect)
        Me.gbxOrderItem.Controls.Add(Me.btnDelete)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderPrice)
        Me.gbxOrderItem.Controls.Add(Me.numOrderPrice)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderQuantity)
        Me.gbxOrderItem.Controls.Add(Me.numOrderQuantity)
        Me.gbxOrderItem.Controls.Add(Me.lblOrderETA)
        Me.gbxOrderItem.Controls.Add(Me.dteOrderETA)
        Me.gbxOrderItem.Location = New System.Drawing.Point(672, 320)
        Me.gbxOrderItem.Name = "gbxOrderItem"
        Me.gbxOrderItem.Size = New System.Drawing.Size(328, 264)
        Me.gbxOrderItem.TabIndex = 3
        Me.gbxOrderItem.TabStop = False
        Me.gbxOrderItem.Text = "Order Item"
        '
        'lblOrderNote
        '
        Me.lblOrderNote.Location = New System.Drawing.Point(8, 96)
        Me.lblOrderNote.Name = "lblOrderNote"
        Me.lblOrderNote.Size = New System.Drawing.Size(312, 16)
        Me.lblOrderNote.TabIndex = 173
        Me.lblOrderNote.Text = "Note"
        '
        'txtOrderNote
        '
        Me.txtOrderNote.Location = New System.Drawing.Point(8, 112)
        Me.txtOrderNote.MaxLength = 1000
        Me.txtOrderNote.Multiline = True
        Me.txtOrderNote.Name = "txtOrderNote"
        Me.txtOrderNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrderNote.Size = New System.Drawing.Size(312, 104)
        Me.txtOrderNote.TabIndex = 5
        '
        'lblOrderExtended
        '
        Me.lblOrderExtended.Location = New System.Drawing.Point(104, 56)
        Me.lblOrderExtended.Name = "lblOrderExtended"
        Me.lblOrderExtended.Size = New System.Drawing.Size(104, 16)
        Me.lblOrderExtended.TabIndex = 140
        Me.lblOrderExtended.Text = "Extended"
        '
        'numOrderExtended
        '
        Me.numOrderExtended.AllowZero = True
        Me.numOrderExtended.BackColor = System.Drawing.SystemColors.Control
        Me.numOrderExtended.Digit = Nothing
        Me.numOrderExtended.Location = New System.Drawing.Point(104, 72)
        Me.numOrderExtended.Mandatory = False
        Me.numOrderExtended.MaxLength = 21
        Me.numOrderExtended.Name = "numOrderExtended"
        Me.numOrderExtended.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderExtended.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numOrderExtended.ReadOnly = True
        Me.numOrderExtended.Size = New System.Drawing.Size(104, 20)
        Me.numOrderExtended.TabIndex = 139
        Me.numOrderExtended.TabStop = False
        Me.numOrderExtended.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudOrderCharge
        '
        Me.nudOrderCharge.AllowZero = True
        Me.nudOrderCharge.BackColor = System.Drawing.SystemColors.Window
        Me.nudOrderCharge.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudOrderCharge.Location = New System.Drawing.Point(248, 32)
        Me.nudOrderCharge.Mandatory = False
        Me.nudOrderCharge.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudOrderCharge.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudOrderCharge.Name = "nudOrderCharge"
        Me.nudOrderCharge.Size = New System.Drawing.Size(56, 20)
        Me.nudOrderCharge.TabIndex = 3
        Me.nudOrderCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOrderCharge.ThousandsSeparator = True
        '
        'lblPercent01
        '
        Me.lblPercent01.Location = New System.Drawing.Point(304, 32)
        Me.lblPercent01.Name = "lblPercent01"
        Me.lblPercent01.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent01.TabIndex = 133
        Me.lblPercent01.Text = "%"
        '
        'lblOrderDiscountSum
        '
        Me.lblOrderDiscountSum.Location = New System.Drawing.Point(216, 56)
        Me.lblOrderDiscountSum.Name = "lblOrderDiscountSum"
        Me.lblOrderDiscountSum.Size = New System.Drawing.Size(104, 16)
        Me.lblOrderDiscountSum.TabIndex = 132
        Me.lblOrderDiscountSum.Text = "Gross"
        '
        'numOrderFee
        '
        Me.numOrderFee.AllowZero = True
        Me.numOrderFee.BackColor = System.Drawing.SystemColors.Window
        Me.numOrderFee.Digit = Nothing
        Me.numOrderFee.Location = New System.Drawing.Point(184, 32)
        Me.numOrderFee.Mandatory = False
        Me.numOrderFee.MaxLength = 21
        Me.numOrderFee.Name = "numOrderFee"
        Me.numOrderFee.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderFee.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numOrderFee.Size = New System.Drawing.Size(56, 20)
        Me.numOrderFee.TabIndex = 2
        Me.numOrderFee.Text = "0"
        Me.numOrderFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOrderFee
        '
        Me.lblOrderFee.Location = New System.Drawing.Point(184, 16)
        Me.lblOrderFee.Name = "lblOrderFee"
        Me.lblOrderFee.Size = New System.Drawing.Size(64, 16)
        Me.lblOrderFee.TabIndex = 129
        Me.lblOrderFee.Text = "Fee"
        '
        'lblOrderCharge
        '
        Me.lblOrderCharge.Location = New System.Drawing.Point(248, 16)
        Me.lblOrderCharge.Name = "lblOrderCharge"
        Me.lblOrderCharge.Size = New System.Drawing.Size(64, 16)
        Me.lblOrderCharge.TabIndex = 128
        Me.lblOrderCharge.Text = "Charge"
        '
        'numOrderDiscountSum
        '
        Me.numOrderDiscountSum.AllowZero = True
        Me.numOrderDiscountSum.BackColor = System.Drawing.SystemColors.Control
        Me.numOrderDiscountSum.Digit = Nothing
        Me.numOrderDiscountSum.Location = New System.Drawing.Point(216, 72)
        Me.numOrderDiscountSum.Mandatory = False
        Me.numOrderDiscountSum.MaxLength = 21
        Me.numOrderDiscountSum.Name = "numOrderDiscountSum"
        Me.numOrderDiscountSum.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderDiscountSum.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numOrderDiscountSum.ReadOnly = True
        Me.numOrderDiscountSum.Size = New System.Drawing.Size(104, 20)
        Me.numOrderDiscountSum.TabIndex = 107
        Me.numOrderDiscountSum.TabStop = False
        Me.numOrderDiscountSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numOrderPrice
        '
        Me.numOrderPrice.AllowZero = True
        Me.numOrderPrice.BackColor = System.Drawing.Color.LightYellow
        Me.numOrderPrice.Digit = Nothing
        Me.numOrderPrice.Location = New System.Drawing.Point(96, 32)
        Me.numOrderPrice.Mandatory = True
        Me.numOrderPrice.MaxLength = 21
        Me.numOrderPrice.Name = "numOrderPrice"
        Me.numOrderPrice.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderPrice.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numOrderPrice.Size = New System.Drawing.Size(80, 20)
        Me.numOrderPrice.TabIndex = 1
        Me.numOrderPrice.Text = "0"
        Me.numOrderPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numOrderQuantity
        '
        Me.numOrderQuantity.AllowZero = False
        Me.numOrderQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numOrderQuantity.Digit = Nothing
        Me.numOrderQuantity.Location = New System.Drawing.Point(8, 32)
        Me.numOrderQuantity.Mandatory = True
        Me.numOrderQuantity.MaxLength = 21
        Me.numOrderQuantity.Name = "numOrderQuantity"
        Me.numOrderQuantity.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numOrderQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numOrderQuantity.Size = New System.Drawing.Size(80, 20)
        Me.numOrderQuantity.TabIndex = 0
        Me.numOrderQuantity.Text = "1"
        Me.numOrderQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlProductNameNo, Me.pnlTax, Me.pnlGST, Me.pnlUnit, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 4
        Me.barInfo.Text = "Info"
        '
        'pnlProductNameNo
        '
        Me.pnlProductNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlProductNameNo.Name = "pnlProductNameNo"
        Me.pnlProductNameNo.Width = 863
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
        'pnlUnit
        '
        Me.pnlUnit.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlUnit.Name = "pnlUnit"
        Me.pnlUnit.Width = 10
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
        'lblSearchProductNameNo
        '
        Me.lblSearchProductNameNo.Location = New System.Drawing.Point(328, 0)
        Me.lblSearchProductNameNo.Name = "lblSearchProductNameNo"
        Me.lblSearchProductNameNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSearchProductNameNo.TabIndex = 177
        Me.lblSearchProductNameNo.Text = "Search Product"
        '
        'txtSearchProductNameNo
        '
        Me.txtSearchProductNameNo.Location = New System.Drawing.Point(328, 16)
        Me.txtSearchProductNameNo.MaxLength = 100
        Me.txtSearchProductNameNo.Name = "txtSearchProductNameNo"
        Me.txtSearchProductNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchProductNameNo.TabIndex = 1
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(672, 584)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 5
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'grdCustomerOrder
        '
        Me.grdCustomerOrder.CaptionText = "Customer Order"
        Me.grdCustomerOrder.DataMember = ""
        Me.grdCustomerOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomerOrder.Location = New System.Drawing.Point(8, 320)
        Me.grdCustomerOrder.Name = "grdCustomerOrder"
        Me.grdCustomerOrder.ReadOnly = True
        Me.grdCustomerOrder.ShowColumn = BusinessSuite2.CustomerOrderGrid.eGridStyle.CustomerOrder_Auto
        Me.grdCustomerOrder.Size = New System.Drawing.Size(656, 280)
        Me.grdCustomerOrder.SortBy = BusinessSuite2.CustomerOrderGrid.eSortOrder.OrderID
        Me.grdCustomerOrder.TabIndex = 7
        Me.grdCustomerOrder.TabStop = False
        '
        'grdProductPrice
        '
        Me.grdProductPrice.CaptionText = "Price"
        Me.grdProductPrice.DataMember = ""
        Me.grdProductPrice.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductPrice.Location = New System.Drawing.Point(8, 40)
        Me.grdProductPrice.Name = "grdProductPrice"
        Me.grdProductPrice.ReadOnly = True
        Me.grdProductPrice.ShowColumn = BusinessSuite2.ProductPriceGrid.eGridStyle.ProductPrice_Auto
        Me.grdProductPrice.Size = New System.Drawing.Size(496, 280)
        Me.grdProductPrice.SortBy = BusinessSuite2.ProductPriceGrid.eSortOrder.ProductNameNo
        Me.grdProductPrice.TabIndex = 6
        Me.grdProductPrice.TabStop = False
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(8, 16)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.MaxLength = 50
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithProduct.TabIndex = 0
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'frmCustomerOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.lblSearchProductNameNo)
        Me.Controls.Add(Me.txtSearchProductNameNo)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxOrderItem)
        Me.Controls.Add(Me.grdCustomerOrder)
        Me.Controls.Add(Me.grdProductPrice)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.fcbCategoryWithProduct)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbxCustomerOrder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCustomerOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Order"
        Me.gbxCustomerOrder.ResumeLayout(False)
        Me.tbcCustomerOrder.ResumeLayout(False)
        Me.tabParticular.ResumeLayout(False)
        Me.tabParticular.PerformLayout()
        CType(Me.nudOrderDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.gbxOrderItem.ResumeLayout(False)
        Me.gbxOrderItem.PerformLayout()
        CType(Me.nudOrderCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCustomerOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProductPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
