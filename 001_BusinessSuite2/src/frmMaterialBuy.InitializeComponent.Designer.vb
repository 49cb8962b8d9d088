Partial Class frmMaterialBuy
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.gbxMaterialBuy = New System.Windows.Forms.GroupBox
        Me.btnEditCompany = New System.Windows.Forms.Button
        Me.btnBuySettled = New System.Windows.Forms.Button
        Me.txtReceivedBy = New System.Windows.Forms.TextBox
        Me.lblReceptionBy = New System.Windows.Forms.Label
        Me.lblPaymentNo = New System.Windows.Forms.Label
        Me.txtPaymentNo = New System.Windows.Forms.TextBox
        Me.fcbReceptionAttention = New FieldComboBox
        Me.lblReceptionAttention = New System.Windows.Forms.Label
        Me.lblReceptionAddress = New System.Windows.Forms.Label
        Me.txtReceptionAddress = New System.Windows.Forms.TextBox
        Me.lblPercent02 = New System.Windows.Forms.Label
        Me.lblPercent03 = New System.Windows.Forms.Label
        Me.nudBuyGST = New RalleTro.NumberUpDown
        Me.nudBuyTax = New RalleTro.NumberUpDown
        Me.lblBuyGST = New System.Windows.Forms.Label
        Me.lblBuyTax = New System.Windows.Forms.Label
        Me.fcbSupplier = New FieldComboBox
        Me.lblBuyInstAmount = New System.Windows.Forms.Label
        Me.numBuyInstAmount = New RalleTro.NumberBox
        Me.lblBuyFrom = New System.Windows.Forms.Label
        Me.lblBuyRemark = New System.Windows.Forms.Label
        Me.txtBuyRemark = New System.Windows.Forms.TextBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.fcbShipMethod = New FieldComboBox
        Me.lblBuyNo = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.fcbBuyNo = New FieldComboBox
        Me.lblBuyDate = New System.Windows.Forms.Label
        Me.dteBuyDate = New System.Windows.Forms.DateTimePicker
        Me.fcbPaymentMode = New FieldComboBox
        Me.lblPaymentMode = New System.Windows.Forms.Label
        Me.lblBuyInstPaid = New System.Windows.Forms.Label
        Me.numBuyInstPaid = New RalleTro.NumberBox
        Me.btnPay = New System.Windows.Forms.Button
        Me.fcbFieldWithSupplier = New FieldComboBox
        Me.lblPercent = New System.Windows.Forms.Label
        Me.numBuySurcharge = New RalleTro.NumberBox
        Me.lblBuyDiscount = New System.Windows.Forms.Label
        Me.nudBuyDiscount = New RalleTro.NumberUpDown
        Me.chkShowBillPaymentDone = New System.Windows.Forms.CheckBox
        Me.gbxItem = New System.Windows.Forms.GroupBox
        Me.lblBuyNote = New System.Windows.Forms.Label
        Me.txtBuyNote = New System.Windows.Forms.TextBox
        Me.lblWarehouseDate = New System.Windows.Forms.Label
        Me.dteWarehouseDate = New System.Windows.Forms.DateTimePicker
        Me.lblBuyExtended = New System.Windows.Forms.Label
        Me.numBuyExtended = New RalleTro.NumberBox
        Me.nudBuyCharge = New RalleTro.NumberUpDown
        Me.lblPercent01 = New System.Windows.Forms.Label
        Me.lblBuyDiscountSum = New System.Windows.Forms.Label
        Me.numBuyFee = New RalleTro.NumberBox
        Me.lblBuyFee = New System.Windows.Forms.Label
        Me.lblBuyCharge = New System.Windows.Forms.Label
        Me.numBuyDiscountSum = New RalleTro.NumberBox
        Me.chkShipToStock = New System.Windows.Forms.CheckBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.lblBuyQuantity = New System.Windows.Forms.Label
        Me.numBuyQuantity = New RalleTro.NumberBox
        Me.lblBuyCost = New System.Windows.Forms.Label
        Me.numBuyCost = New RalleTro.NumberBox
        Me.fcbReceptionOrganization = New FieldComboBox
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlMaterialNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.btnExit = New System.Windows.Forms.Button
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn9 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn10 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn11 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn12 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn13 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn14 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn15 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn16 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn17 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn18 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn21 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn22 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn23 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn24 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridBoolColumn1 = New System.Windows.Forms.DataGridBoolColumn
        Me.DataGridBoolColumn2 = New System.Windows.Forms.DataGridBoolColumn
        Me.DataGridBoolColumn3 = New System.Windows.Forms.DataGridBoolColumn
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox
        Me.chkSupplierQuote = New System.Windows.Forms.CheckBox
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        Me.grdMaterialCost = New MaterialCostGrid
        Me.grdMaterialBuy = New MaterialBuyGrid
        Me.fcbCategoryWithMaterial = New FieldComboBox
        Me.gbxMaterialBuy.SuspendLayout()
        CType(Me.nudBuyGST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBuyTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBuyDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxItem.SuspendLayout()
        CType(Me.nudBuyCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterialCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterialBuy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(328, 16)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(152, 16)
        Me.lblFieldName.TabIndex = 103
        Me.lblFieldName.Text = "Field"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 0)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(200, 16)
        Me.lblCategoryName.TabIndex = 104
        Me.lblCategoryName.Text = "Category"
        '
        'gbxMaterialBuy
        '
        Me.gbxMaterialBuy.Controls.Add(Me.btnEditCompany)
        Me.gbxMaterialBuy.Controls.Add(Me.btnBuySettled)
        Me.gbxMaterialBuy.Controls.Add(Me.txtReceivedBy)
        Me.gbxMaterialBuy.Controls.Add(Me.lblReceptionBy)
        Me.gbxMaterialBuy.Controls.Add(Me.lblPaymentNo)
        Me.gbxMaterialBuy.Controls.Add(Me.txtPaymentNo)
        Me.gbxMaterialBuy.Controls.Add(Me.fcbReceptionAttention)
        Me.gbxMaterialBuy.Controls.Add(Me.lblReceptionAttention)
        Me.gbxMaterialBuy.Controls.Add(Me.lblReceptionAddress)
        Me.gbxMaterialBuy.Controls.Add(Me.txtReceptionAddress)
        Me.gbxMaterialBuy.Controls.Add(Me.lblPercent02)
        Me.gbxMaterialBuy.Controls.Add(Me.lblPercent03)
        Me.gbxMaterialBuy.Controls.Add(Me.nudBuyGST)
        Me.gbxMaterialBuy.Controls.Add(Me.nudBuyTax)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyGST)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyTax)
        Me.gbxMaterialBuy.Controls.Add(Me.fcbSupplier)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyInstAmount)
        Me.gbxMaterialBuy.Controls.Add(Me.numBuyInstAmount)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyFrom)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyRemark)
        Me.gbxMaterialBuy.Controls.Add(Me.txtBuyRemark)
        Me.gbxMaterialBuy.Controls.Add(Me.btnUpdate)
        Me.gbxMaterialBuy.Controls.Add(Me.btnNew)
        Me.gbxMaterialBuy.Controls.Add(Me.btnRemove)
        Me.gbxMaterialBuy.Controls.Add(Me.lblShipVia)
        Me.gbxMaterialBuy.Controls.Add(Me.fcbShipMethod)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyNo)
        Me.gbxMaterialBuy.Controls.Add(Me.btnNext)
        Me.gbxMaterialBuy.Controls.Add(Me.fcbBuyNo)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyDate)
        Me.gbxMaterialBuy.Controls.Add(Me.dteBuyDate)
        Me.gbxMaterialBuy.Controls.Add(Me.fcbPaymentMode)
        Me.gbxMaterialBuy.Controls.Add(Me.lblPaymentMode)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyInstPaid)
        Me.gbxMaterialBuy.Controls.Add(Me.numBuyInstPaid)
        Me.gbxMaterialBuy.Controls.Add(Me.btnPay)
        Me.gbxMaterialBuy.Controls.Add(Me.lblFieldName)
        Me.gbxMaterialBuy.Controls.Add(Me.fcbFieldWithSupplier)
        Me.gbxMaterialBuy.Controls.Add(Me.lblPercent)
        Me.gbxMaterialBuy.Controls.Add(Me.numBuySurcharge)
        Me.gbxMaterialBuy.Controls.Add(Me.lblBuyDiscount)
        Me.gbxMaterialBuy.Controls.Add(Me.nudBuyDiscount)
        Me.gbxMaterialBuy.Controls.Add(Me.chkShowBillPaymentDone)
        Me.gbxMaterialBuy.Location = New System.Drawing.Point(512, 0)
        Me.gbxMaterialBuy.Name = "gbxMaterialBuy"
        Me.gbxMaterialBuy.Size = New System.Drawing.Size(488, 360)
        Me.gbxMaterialBuy.TabIndex = 3
        Me.gbxMaterialBuy.TabStop = False
        Me.gbxMaterialBuy.Text = "Material Buying"
        '
        'btnEditCompany
        '
        Me.btnEditCompany.Location = New System.Drawing.Point(280, 32)
        Me.btnEditCompany.Name = "btnEditCompany"
        Me.btnEditCompany.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCompany.TabIndex = 1
        Me.btnEditCompany.TabStop = False
        Me.btnEditCompany.Text = "Edit..."
        '
        'btnBuySettled
        '
        Me.btnBuySettled.Location = New System.Drawing.Point(8, 328)
        Me.btnBuySettled.Name = "btnBuySettled"
        Me.btnBuySettled.Size = New System.Drawing.Size(72, 24)
        Me.btnBuySettled.TabIndex = 17
        Me.btnBuySettled.Text = "Settled"
        Me.btnBuySettled.Visible = False
        '
        'txtReceivedBy
        '
        Me.txtReceivedBy.Location = New System.Drawing.Point(8, 152)
        Me.txtReceivedBy.MaxLength = 100
        Me.txtReceivedBy.Name = "txtReceivedBy"
        Me.txtReceivedBy.Size = New System.Drawing.Size(232, 20)
        Me.txtReceivedBy.TabIndex = 9
        '
        'lblReceptionBy
        '
        Me.lblReceptionBy.Location = New System.Drawing.Point(8, 136)
        Me.lblReceptionBy.Name = "lblReceptionBy"
        Me.lblReceptionBy.Size = New System.Drawing.Size(232, 16)
        Me.lblReceptionBy.TabIndex = 206
        Me.lblReceptionBy.Text = "Received By"
        '
        'lblPaymentNo
        '
        Me.lblPaymentNo.Location = New System.Drawing.Point(328, 96)
        Me.lblPaymentNo.Name = "lblPaymentNo"
        Me.lblPaymentNo.Size = New System.Drawing.Size(152, 16)
        Me.lblPaymentNo.TabIndex = 204
        Me.lblPaymentNo.Text = "Payment No"
        '
        'txtPaymentNo
        '
        Me.txtPaymentNo.Location = New System.Drawing.Point(328, 112)
        Me.txtPaymentNo.MaxLength = 30
        Me.txtPaymentNo.Name = "txtPaymentNo"
        Me.txtPaymentNo.Size = New System.Drawing.Size(152, 20)
        Me.txtPaymentNo.TabIndex = 8
        '
        'fcbReceptionAttention
        '
        Me.fcbReceptionAttention.AllowEdit = FieldComboBox.eEditable.OnlyIDZero
        Me.fcbReceptionAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbReceptionAttention.DisplayMember = "FullName"
        Me.fcbReceptionAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbReceptionAttention.Location = New System.Drawing.Point(8, 192)
        Me.fcbReceptionAttention.Mandatory = False
        Me.fcbReceptionAttention.MaxDropDownItems = 20
        Me.fcbReceptionAttention.MaxLength = 100
        Me.fcbReceptionAttention.Name = "fcbReceptionAttention"
        Me.fcbReceptionAttention.Size = New System.Drawing.Size(232, 21)
        Me.fcbReceptionAttention.TabIndex = 14
        Me.fcbReceptionAttention.ValueMember = "PersonID"
        Me.fcbReceptionAttention.Word = Nothing
        '
        'lblReceptionAttention
        '
        Me.lblReceptionAttention.Location = New System.Drawing.Point(8, 176)
        Me.lblReceptionAttention.Name = "lblReceptionAttention"
        Me.lblReceptionAttention.Size = New System.Drawing.Size(232, 16)
        Me.lblReceptionAttention.TabIndex = 199
        Me.lblReceptionAttention.Text = "Reception Attention"
        '
        'lblReceptionAddress
        '
        Me.lblReceptionAddress.Location = New System.Drawing.Point(8, 216)
        Me.lblReceptionAddress.Name = "lblReceptionAddress"
        Me.lblReceptionAddress.Size = New System.Drawing.Size(232, 16)
        Me.lblReceptionAddress.TabIndex = 198
        Me.lblReceptionAddress.Text = "Reception Address"
        '
        'txtReceptionAddress
        '
        Me.txtReceptionAddress.Location = New System.Drawing.Point(8, 232)
        Me.txtReceptionAddress.MaxLength = 1000
        Me.txtReceptionAddress.Multiline = True
        Me.txtReceptionAddress.Name = "txtReceptionAddress"
        Me.txtReceptionAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReceptionAddress.Size = New System.Drawing.Size(232, 88)
        Me.txtReceptionAddress.TabIndex = 15
        '
        'lblPercent02
        '
        Me.lblPercent02.Location = New System.Drawing.Point(456, 152)
        Me.lblPercent02.Name = "lblPercent02"
        Me.lblPercent02.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent02.TabIndex = 176
        Me.lblPercent02.Text = "%"
        '
        'lblPercent03
        '
        Me.lblPercent03.Location = New System.Drawing.Point(384, 152)
        Me.lblPercent03.Name = "lblPercent03"
        Me.lblPercent03.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent03.TabIndex = 12
        Me.lblPercent03.Text = "%"
        '
        'nudBuyGST
        '
        Me.nudBuyGST.AllowZero = True
        Me.nudBuyGST.BackColor = System.Drawing.SystemColors.Window
        Me.nudBuyGST.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudBuyGST.Location = New System.Drawing.Point(400, 152)
        Me.nudBuyGST.Mandatory = False
        Me.nudBuyGST.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBuyGST.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudBuyGST.Name = "nudBuyGST"
        Me.nudBuyGST.Size = New System.Drawing.Size(56, 20)
        Me.nudBuyGST.TabIndex = 13
        Me.nudBuyGST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBuyGST.ThousandsSeparator = True
        '
        'nudBuyTax
        '
        Me.nudBuyTax.AllowZero = True
        Me.nudBuyTax.BackColor = System.Drawing.SystemColors.Window
        Me.nudBuyTax.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudBuyTax.Location = New System.Drawing.Point(328, 152)
        Me.nudBuyTax.Mandatory = False
        Me.nudBuyTax.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBuyTax.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudBuyTax.Name = "nudBuyTax"
        Me.nudBuyTax.Size = New System.Drawing.Size(56, 20)
        Me.nudBuyTax.TabIndex = 11
        Me.nudBuyTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBuyTax.ThousandsSeparator = True
        '
        'lblBuyGST
        '
        Me.lblBuyGST.Location = New System.Drawing.Point(400, 136)
        Me.lblBuyGST.Name = "lblBuyGST"
        Me.lblBuyGST.Size = New System.Drawing.Size(48, 16)
        Me.lblBuyGST.TabIndex = 171
        Me.lblBuyGST.Text = "VAT"
        '
        'lblBuyTax
        '
        Me.lblBuyTax.Location = New System.Drawing.Point(328, 136)
        Me.lblBuyTax.Name = "lblBuyTax"
        Me.lblBuyTax.Size = New System.Drawing.Size(48, 16)
        Me.lblBuyTax.TabIndex = 172
        Me.lblBuyTax.Text = "Duty"
        '
        'fcbSupplier
        '
        Me.fcbSupplier.AllowEdit = FieldComboBox.eEditable.OnlyIDZero
        Me.fcbSupplier.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplier.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbSupplier.Location = New System.Drawing.Point(8, 32)
        Me.fcbSupplier.Mandatory = True
        Me.fcbSupplier.MaxDropDownItems = 20
        Me.fcbSupplier.MaxLength = 205
        Me.fcbSupplier.Name = "fcbSupplier"
        Me.fcbSupplier.Size = New System.Drawing.Size(272, 21)
        Me.fcbSupplier.TabIndex = 0
        Me.fcbSupplier.ValueMember = "SupplierID"
        Me.fcbSupplier.Word = Nothing
        '
        'lblBuyInstAmount
        '
        Me.lblBuyInstAmount.Location = New System.Drawing.Point(248, 176)
        Me.lblBuyInstAmount.Name = "lblBuyInstAmount"
        Me.lblBuyInstAmount.Size = New System.Drawing.Size(112, 16)
        Me.lblBuyInstAmount.TabIndex = 167
        Me.lblBuyInstAmount.Text = "Grand Total"
        '
        'numBuyInstAmount
        '
        Me.numBuyInstAmount.AllowZero = True
        Me.numBuyInstAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numBuyInstAmount.Digit = Nothing
        Me.numBuyInstAmount.Location = New System.Drawing.Point(248, 192)
        Me.numBuyInstAmount.Mandatory = False
        Me.numBuyInstAmount.MaxLength = 21
        Me.numBuyInstAmount.Name = "numBuyInstAmount"
        Me.numBuyInstAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyInstAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBuyInstAmount.ReadOnly = True
        Me.numBuyInstAmount.Size = New System.Drawing.Size(112, 20)
        Me.numBuyInstAmount.TabIndex = 168
        Me.numBuyInstAmount.TabStop = False
        Me.numBuyInstAmount.Text = "0"
        Me.numBuyInstAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBuyFrom
        '
        Me.lblBuyFrom.Location = New System.Drawing.Point(8, 16)
        Me.lblBuyFrom.Name = "lblBuyFrom"
        Me.lblBuyFrom.Size = New System.Drawing.Size(272, 16)
        Me.lblBuyFrom.TabIndex = 158
        Me.lblBuyFrom.Text = "Bought From"
        '
        'lblBuyRemark
        '
        Me.lblBuyRemark.Location = New System.Drawing.Point(248, 216)
        Me.lblBuyRemark.Name = "lblBuyRemark"
        Me.lblBuyRemark.Size = New System.Drawing.Size(232, 16)
        Me.lblBuyRemark.TabIndex = 156
        Me.lblBuyRemark.Text = "Remark"
        '
        'txtBuyRemark
        '
        Me.txtBuyRemark.Location = New System.Drawing.Point(248, 232)
        Me.txtBuyRemark.MaxLength = 1000
        Me.txtBuyRemark.Multiline = True
        Me.txtBuyRemark.Name = "txtBuyRemark"
        Me.txtBuyRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBuyRemark.Size = New System.Drawing.Size(232, 88)
        Me.txtBuyRemark.TabIndex = 16
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(328, 328)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 21
        Me.btnUpdate.Text = "&Update"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(248, 328)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 20
        Me.btnNew.Text = "&New"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(408, 328)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 22
        Me.btnRemove.Text = "Re&move"
        '
        'lblShipVia
        '
        Me.lblShipVia.Location = New System.Drawing.Point(8, 96)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(152, 16)
        Me.lblShipVia.TabIndex = 151
        Me.lblShipVia.Text = "Ship Via"
        '
        'fcbShipMethod
        '
        Me.fcbShipMethod.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbShipMethod.BackColor = System.Drawing.SystemColors.Window
        Me.fcbShipMethod.DisplayMember = "ShipMethod"
        Me.fcbShipMethod.ForeColor = System.Drawing.Color.Gray
        Me.fcbShipMethod.Location = New System.Drawing.Point(8, 112)
        Me.fcbShipMethod.Mandatory = False
        Me.fcbShipMethod.MaxDropDownItems = 20
        Me.fcbShipMethod.MaxLength = 50
        Me.fcbShipMethod.Name = "fcbShipMethod"
        Me.fcbShipMethod.Size = New System.Drawing.Size(152, 21)
        Me.fcbShipMethod.TabIndex = 6
        Me.fcbShipMethod.ValueMember = "ShipID"
        Me.fcbShipMethod.Word = Nothing
        '
        'lblBuyNo
        '
        Me.lblBuyNo.Location = New System.Drawing.Point(8, 56)
        Me.lblBuyNo.Name = "lblBuyNo"
        Me.lblBuyNo.Size = New System.Drawing.Size(152, 16)
        Me.lblBuyNo.TabIndex = 138
        Me.lblBuyNo.Text = "Supplier Sale No"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(88, 328)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 18
        Me.btnNext.Text = "Nex&t"
        '
        'fcbBuyNo
        '
        Me.fcbBuyNo.AllowEdit = FieldComboBox.eEditable.Always
        Me.fcbBuyNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbBuyNo.DisplayMember = "BuyNo"
        Me.fcbBuyNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbBuyNo.Location = New System.Drawing.Point(8, 72)
        Me.fcbBuyNo.Mandatory = True
        Me.fcbBuyNo.MaxDropDownItems = 20
        Me.fcbBuyNo.MaxLength = 30
        Me.fcbBuyNo.Name = "fcbBuyNo"
        Me.fcbBuyNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbBuyNo.TabIndex = 3
        Me.fcbBuyNo.ValueMember = "BuyInstID"
        Me.fcbBuyNo.Word = Nothing
        '
        'lblBuyDate
        '
        Me.lblBuyDate.Location = New System.Drawing.Point(168, 56)
        Me.lblBuyDate.Name = "lblBuyDate"
        Me.lblBuyDate.Size = New System.Drawing.Size(88, 16)
        Me.lblBuyDate.TabIndex = 139
        Me.lblBuyDate.Text = "Buy Date"
        '
        'dteBuyDate
        '
        Me.dteBuyDate.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dteBuyDate.Location = New System.Drawing.Point(168, 72)
        Me.dteBuyDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteBuyDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteBuyDate.Name = "dteBuyDate"
        Me.dteBuyDate.Size = New System.Drawing.Size(88, 20)
        Me.dteBuyDate.TabIndex = 4
        '
        'fcbPaymentMode
        '
        Me.fcbPaymentMode.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPaymentMode.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPaymentMode.DisplayMember = "PaymentMode"
        Me.fcbPaymentMode.ForeColor = System.Drawing.Color.Gray
        Me.fcbPaymentMode.Location = New System.Drawing.Point(168, 112)
        Me.fcbPaymentMode.Mandatory = False
        Me.fcbPaymentMode.MaxDropDownItems = 20
        Me.fcbPaymentMode.MaxLength = 50
        Me.fcbPaymentMode.Name = "fcbPaymentMode"
        Me.fcbPaymentMode.Size = New System.Drawing.Size(152, 21)
        Me.fcbPaymentMode.TabIndex = 7
        Me.fcbPaymentMode.ValueMember = "PaymentID"
        Me.fcbPaymentMode.Word = Nothing
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Location = New System.Drawing.Point(168, 96)
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(152, 16)
        Me.lblPaymentMode.TabIndex = 148
        Me.lblPaymentMode.Text = "Payment Mode"
        '
        'lblBuyInstPaid
        '
        Me.lblBuyInstPaid.Location = New System.Drawing.Point(368, 176)
        Me.lblBuyInstPaid.Name = "lblBuyInstPaid"
        Me.lblBuyInstPaid.Size = New System.Drawing.Size(112, 16)
        Me.lblBuyInstPaid.TabIndex = 161
        Me.lblBuyInstPaid.Text = "Paid"
        '
        'numBuyInstPaid
        '
        Me.numBuyInstPaid.AllowZero = True
        Me.numBuyInstPaid.BackColor = System.Drawing.SystemColors.Control
        Me.numBuyInstPaid.Digit = Nothing
        Me.numBuyInstPaid.Location = New System.Drawing.Point(368, 192)
        Me.numBuyInstPaid.Mandatory = False
        Me.numBuyInstPaid.MaxLength = 21
        Me.numBuyInstPaid.Name = "numBuyInstPaid"
        Me.numBuyInstPaid.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyInstPaid.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBuyInstPaid.ReadOnly = True
        Me.numBuyInstPaid.Size = New System.Drawing.Size(112, 20)
        Me.numBuyInstPaid.TabIndex = 14
        Me.numBuyInstPaid.Text = "0"
        Me.numBuyInstPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnPay
        '
        Me.btnPay.Location = New System.Drawing.Point(168, 328)
        Me.btnPay.Name = "btnPay"
        Me.btnPay.Size = New System.Drawing.Size(72, 24)
        Me.btnPay.TabIndex = 19
        Me.btnPay.Text = "Pay"
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Gray
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(328, 32)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(152, 21)
        Me.fcbFieldWithSupplier.TabIndex = 2
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(304, 152)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent.TabIndex = 169
        Me.lblPercent.Text = "%"
        '
        'numBuySurcharge
        '
        Me.numBuySurcharge.AllowZero = True
        Me.numBuySurcharge.BackColor = System.Drawing.SystemColors.Window
        Me.numBuySurcharge.Digit = Nothing
        Me.numBuySurcharge.Location = New System.Drawing.Point(408, 64)
        Me.numBuySurcharge.Mandatory = False
        Me.numBuySurcharge.MaxLength = 21
        Me.numBuySurcharge.Name = "numBuySurcharge"
        Me.numBuySurcharge.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuySurcharge.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numBuySurcharge.Size = New System.Drawing.Size(72, 20)
        Me.numBuySurcharge.TabIndex = 11
        Me.numBuySurcharge.TabStop = False
        Me.numBuySurcharge.Text = "0"
        Me.numBuySurcharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numBuySurcharge.Visible = False
        '
        'lblBuyDiscount
        '
        Me.lblBuyDiscount.Location = New System.Drawing.Point(248, 136)
        Me.lblBuyDiscount.Name = "lblBuyDiscount"
        Me.lblBuyDiscount.Size = New System.Drawing.Size(64, 16)
        Me.lblBuyDiscount.TabIndex = 165
        Me.lblBuyDiscount.Text = "Discount"
        '
        'nudBuyDiscount
        '
        Me.nudBuyDiscount.AllowZero = True
        Me.nudBuyDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.nudBuyDiscount.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudBuyDiscount.Location = New System.Drawing.Point(248, 152)
        Me.nudBuyDiscount.Mandatory = False
        Me.nudBuyDiscount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBuyDiscount.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudBuyDiscount.Name = "nudBuyDiscount"
        Me.nudBuyDiscount.Size = New System.Drawing.Size(56, 20)
        Me.nudBuyDiscount.TabIndex = 10
        Me.nudBuyDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBuyDiscount.ThousandsSeparator = True
        '
        'chkShowBillPaymentDone
        '
        Me.chkShowBillPaymentDone.Location = New System.Drawing.Point(272, 72)
        Me.chkShowBillPaymentDone.Name = "chkShowBillPaymentDone"
        Me.chkShowBillPaymentDone.Size = New System.Drawing.Size(152, 17)
        Me.chkShowBillPaymentDone.TabIndex = 5
        Me.chkShowBillPaymentDone.Text = "Show Fully Paid"
        '
        'gbxItem
        '
        Me.gbxItem.Controls.Add(Me.lblBuyNote)
        Me.gbxItem.Controls.Add(Me.txtBuyNote)
        Me.gbxItem.Controls.Add(Me.lblWarehouseDate)
        Me.gbxItem.Controls.Add(Me.dteWarehouseDate)
        Me.gbxItem.Controls.Add(Me.lblBuyExtended)
        Me.gbxItem.Controls.Add(Me.numBuyExtended)
        Me.gbxItem.Controls.Add(Me.nudBuyCharge)
        Me.gbxItem.Controls.Add(Me.lblPercent01)
        Me.gbxItem.Controls.Add(Me.lblBuyDiscountSum)
        Me.gbxItem.Controls.Add(Me.numBuyFee)
        Me.gbxItem.Controls.Add(Me.lblBuyFee)
        Me.gbxItem.Controls.Add(Me.lblBuyCharge)
        Me.gbxItem.Controls.Add(Me.numBuyDiscountSum)
        Me.gbxItem.Controls.Add(Me.chkShipToStock)
        Me.gbxItem.Controls.Add(Me.btnAdd)
        Me.gbxItem.Controls.Add(Me.btnCorrect)
        Me.gbxItem.Controls.Add(Me.btnDelete)
        Me.gbxItem.Controls.Add(Me.lblBuyQuantity)
        Me.gbxItem.Controls.Add(Me.numBuyQuantity)
        Me.gbxItem.Controls.Add(Me.lblBuyCost)
        Me.gbxItem.Controls.Add(Me.numBuyCost)
        Me.gbxItem.Controls.Add(Me.fcbReceptionOrganization)
        Me.gbxItem.Location = New System.Drawing.Point(672, 360)
        Me.gbxItem.Name = "gbxItem"
        Me.gbxItem.Size = New System.Drawing.Size(328, 224)
        Me.gbxItem.TabIndex = 4
        Me.gbxItem.TabStop = False
        Me.gbxItem.Text = "Buy Item"
        '
        'lblBuyNote
        '
        Me.lblBuyNote.Location = New System.Drawing.Point(88, 96)
        Me.lblBuyNote.Name = "lblBuyNote"
        Me.lblBuyNote.Size = New System.Drawing.Size(232, 16)
        Me.lblBuyNote.TabIndex = 169
        Me.lblBuyNote.Text = "Note"
        '
        'txtBuyNote
        '
        Me.txtBuyNote.Location = New System.Drawing.Point(88, 112)
        Me.txtBuyNote.MaxLength = 1000
        Me.txtBuyNote.Multiline = True
        Me.txtBuyNote.Name = "txtBuyNote"
        Me.txtBuyNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBuyNote.Size = New System.Drawing.Size(232, 72)
        Me.txtBuyNote.TabIndex = 6
        '
        'lblWarehouseDate
        '
        Me.lblWarehouseDate.Location = New System.Drawing.Point(8, 56)
        Me.lblWarehouseDate.Name = "lblWarehouseDate"
        Me.lblWarehouseDate.Size = New System.Drawing.Size(96, 16)
        Me.lblWarehouseDate.TabIndex = 165
        Me.lblWarehouseDate.Text = "Warehouse Date"
        '
        'dteWarehouseDate
        '
        Me.dteWarehouseDate.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dteWarehouseDate.Location = New System.Drawing.Point(8, 72)
        Me.dteWarehouseDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteWarehouseDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteWarehouseDate.Name = "dteWarehouseDate"
        Me.dteWarehouseDate.Size = New System.Drawing.Size(88, 20)
        Me.dteWarehouseDate.TabIndex = 4
        '
        'lblBuyExtended
        '
        Me.lblBuyExtended.Location = New System.Drawing.Point(104, 56)
        Me.lblBuyExtended.Name = "lblBuyExtended"
        Me.lblBuyExtended.Size = New System.Drawing.Size(104, 16)
        Me.lblBuyExtended.TabIndex = 163
        Me.lblBuyExtended.Text = "Extended"
        '
        'numBuyExtended
        '
        Me.numBuyExtended.AllowZero = True
        Me.numBuyExtended.BackColor = System.Drawing.SystemColors.Control
        Me.numBuyExtended.Digit = Nothing
        Me.numBuyExtended.Location = New System.Drawing.Point(104, 72)
        Me.numBuyExtended.Mandatory = False
        Me.numBuyExtended.MaxLength = 21
        Me.numBuyExtended.Name = "numBuyExtended"
        Me.numBuyExtended.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyExtended.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBuyExtended.ReadOnly = True
        Me.numBuyExtended.Size = New System.Drawing.Size(104, 20)
        Me.numBuyExtended.TabIndex = 162
        Me.numBuyExtended.TabStop = False
        Me.numBuyExtended.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudBuyCharge
        '
        Me.nudBuyCharge.AllowZero = True
        Me.nudBuyCharge.BackColor = System.Drawing.SystemColors.Window
        Me.nudBuyCharge.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudBuyCharge.Location = New System.Drawing.Point(248, 32)
        Me.nudBuyCharge.Mandatory = False
        Me.nudBuyCharge.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBuyCharge.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudBuyCharge.Name = "nudBuyCharge"
        Me.nudBuyCharge.Size = New System.Drawing.Size(56, 20)
        Me.nudBuyCharge.TabIndex = 3
        Me.nudBuyCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBuyCharge.ThousandsSeparator = True
        '
        'lblPercent01
        '
        Me.lblPercent01.Location = New System.Drawing.Point(304, 32)
        Me.lblPercent01.Name = "lblPercent01"
        Me.lblPercent01.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent01.TabIndex = 160
        Me.lblPercent01.Text = "%"
        '
        'lblBuyDiscountSum
        '
        Me.lblBuyDiscountSum.Location = New System.Drawing.Point(216, 56)
        Me.lblBuyDiscountSum.Name = "lblBuyDiscountSum"
        Me.lblBuyDiscountSum.Size = New System.Drawing.Size(104, 16)
        Me.lblBuyDiscountSum.TabIndex = 159
        Me.lblBuyDiscountSum.Text = "Gross"
        '
        'numBuyFee
        '
        Me.numBuyFee.AllowZero = True
        Me.numBuyFee.BackColor = System.Drawing.SystemColors.Window
        Me.numBuyFee.Digit = Nothing
        Me.numBuyFee.Location = New System.Drawing.Point(168, 32)
        Me.numBuyFee.Mandatory = False
        Me.numBuyFee.MaxLength = 21
        Me.numBuyFee.Name = "numBuyFee"
        Me.numBuyFee.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyFee.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numBuyFee.Size = New System.Drawing.Size(72, 20)
        Me.numBuyFee.TabIndex = 2
        Me.numBuyFee.Text = "0"
        Me.numBuyFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBuyFee
        '
        Me.lblBuyFee.Location = New System.Drawing.Point(168, 16)
        Me.lblBuyFee.Name = "lblBuyFee"
        Me.lblBuyFee.Size = New System.Drawing.Size(72, 16)
        Me.lblBuyFee.TabIndex = 156
        Me.lblBuyFee.Text = "Fee"
        '
        'lblBuyCharge
        '
        Me.lblBuyCharge.Location = New System.Drawing.Point(248, 16)
        Me.lblBuyCharge.Name = "lblBuyCharge"
        Me.lblBuyCharge.Size = New System.Drawing.Size(72, 16)
        Me.lblBuyCharge.TabIndex = 155
        Me.lblBuyCharge.Text = "Charge"
        '
        'numBuyDiscountSum
        '
        Me.numBuyDiscountSum.AllowZero = True
        Me.numBuyDiscountSum.BackColor = System.Drawing.SystemColors.Control
        Me.numBuyDiscountSum.Digit = Nothing
        Me.numBuyDiscountSum.Location = New System.Drawing.Point(216, 72)
        Me.numBuyDiscountSum.Mandatory = False
        Me.numBuyDiscountSum.MaxLength = 21
        Me.numBuyDiscountSum.Name = "numBuyDiscountSum"
        Me.numBuyDiscountSum.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyDiscountSum.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBuyDiscountSum.ReadOnly = True
        Me.numBuyDiscountSum.Size = New System.Drawing.Size(104, 20)
        Me.numBuyDiscountSum.TabIndex = 151
        Me.numBuyDiscountSum.TabStop = False
        Me.numBuyDiscountSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkShipToStock
        '
        Me.chkShipToStock.Location = New System.Drawing.Point(8, 104)
        Me.chkShipToStock.Name = "chkShipToStock"
        Me.chkShipToStock.Size = New System.Drawing.Size(72, 44)
        Me.chkShipToStock.TabIndex = 5
        Me.chkShipToStock.Text = "Ship To Stock"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 192)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 192)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 8
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 192)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "&Delete"
        '
        'lblBuyQuantity
        '
        Me.lblBuyQuantity.Location = New System.Drawing.Point(8, 16)
        Me.lblBuyQuantity.Name = "lblBuyQuantity"
        Me.lblBuyQuantity.Size = New System.Drawing.Size(72, 16)
        Me.lblBuyQuantity.TabIndex = 106
        Me.lblBuyQuantity.Text = "Buy Quantity"
        '
        'numBuyQuantity
        '
        Me.numBuyQuantity.AllowZero = False
        Me.numBuyQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numBuyQuantity.Digit = Nothing
        Me.numBuyQuantity.Location = New System.Drawing.Point(8, 32)
        Me.numBuyQuantity.Mandatory = True
        Me.numBuyQuantity.MaxLength = 21
        Me.numBuyQuantity.Name = "numBuyQuantity"
        Me.numBuyQuantity.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBuyQuantity.Size = New System.Drawing.Size(72, 20)
        Me.numBuyQuantity.TabIndex = 0
        Me.numBuyQuantity.Text = "1"
        Me.numBuyQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBuyCost
        '
        Me.lblBuyCost.Location = New System.Drawing.Point(88, 16)
        Me.lblBuyCost.Name = "lblBuyCost"
        Me.lblBuyCost.Size = New System.Drawing.Size(72, 16)
        Me.lblBuyCost.TabIndex = 104
        Me.lblBuyCost.Text = "Cost"
        '
        'numBuyCost
        '
        Me.numBuyCost.AllowZero = True
        Me.numBuyCost.BackColor = System.Drawing.Color.LightYellow
        Me.numBuyCost.Digit = Nothing
        Me.numBuyCost.Location = New System.Drawing.Point(88, 32)
        Me.numBuyCost.Mandatory = True
        Me.numBuyCost.MaxLength = 21
        Me.numBuyCost.Name = "numBuyCost"
        Me.numBuyCost.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBuyCost.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBuyCost.Size = New System.Drawing.Size(72, 20)
        Me.numBuyCost.TabIndex = 1
        Me.numBuyCost.Text = "0"
        Me.numBuyCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fcbReceptionOrganization
        '
        Me.fcbReceptionOrganization.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbReceptionOrganization.BackColor = System.Drawing.Color.LightYellow
        Me.fcbReceptionOrganization.DisplayMember = "CompanyNameBranch"
        Me.fcbReceptionOrganization.ForeColor = System.Drawing.Color.Blue
        Me.fcbReceptionOrganization.Location = New System.Drawing.Point(11, 192)
        Me.fcbReceptionOrganization.Mandatory = True
        Me.fcbReceptionOrganization.MaxDropDownItems = 20
        Me.fcbReceptionOrganization.MaxLength = 205
        Me.fcbReceptionOrganization.Name = "fcbReceptionOrganization"
        Me.fcbReceptionOrganization.Size = New System.Drawing.Size(56, 21)
        Me.fcbReceptionOrganization.TabIndex = 10
        Me.fcbReceptionOrganization.TabStop = False
        Me.fcbReceptionOrganization.ValueMember = "OrganizationID"
        Me.fcbReceptionOrganization.Visible = False
        Me.fcbReceptionOrganization.Word = Nothing
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlMaterialNameNo, Me.pnlUnit, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 107
        Me.barInfo.Text = "Info"
        '
        'pnlMaterialNameNo
        '
        Me.pnlMaterialNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlMaterialNameNo.Name = "pnlMaterialNameNo"
        Me.pnlMaterialNameNo.Width = 883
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
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(920, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Nothing
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9, Me.DataGridTextBoxColumn10, Me.DataGridTextBoxColumn11, Me.DataGridTextBoxColumn12, Me.DataGridTextBoxColumn13, Me.DataGridTextBoxColumn14, Me.DataGridTextBoxColumn15, Me.DataGridTextBoxColumn16, Me.DataGridTextBoxColumn17, Me.DataGridTextBoxColumn18, Me.DataGridTextBoxColumn19, Me.DataGridTextBoxColumn20, Me.DataGridTextBoxColumn21, Me.DataGridTextBoxColumn22, Me.DataGridTextBoxColumn23, Me.DataGridTextBoxColumn24, Me.DataGridBoolColumn1, Me.DataGridBoolColumn2, Me.DataGridBoolColumn3})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "MatID"
        Me.DataGridTextBoxColumn1.MappingName = "MaterialID"
        Me.DataGridTextBoxColumn1.Width = 0
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "SupID"
        Me.DataGridTextBoxColumn2.MappingName = "SupplierID"
        Me.DataGridTextBoxColumn2.Width = 0
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "CatID"
        Me.DataGridTextBoxColumn3.MappingName = "CategoryID"
        Me.DataGridTextBoxColumn3.Width = 0
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "CurID"
        Me.DataGridTextBoxColumn4.MappingName = "CurrencyID"
        Me.DataGridTextBoxColumn4.Width = 0
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "QuoID"
        Me.DataGridTextBoxColumn5.MappingName = "QuoteID"
        Me.DataGridTextBoxColumn5.Width = 0
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "CosID"
        Me.DataGridTextBoxColumn6.MappingName = "CostID"
        Me.DataGridTextBoxColumn6.Width = 0
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Format = ""
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Material Name / No"
        Me.DataGridTextBoxColumn7.MappingName = "MaterialNameNo"
        Me.DataGridTextBoxColumn7.Width = 230
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Material Name"
        Me.DataGridTextBoxColumn8.MappingName = "MaterialName"
        Me.DataGridTextBoxColumn8.Width = 0
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Format = ""
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Material No"
        Me.DataGridTextBoxColumn9.MappingName = "MaterialNo"
        Me.DataGridTextBoxColumn9.Width = 0
        '
        'DataGridTextBoxColumn10
        '
        Me.DataGridTextBoxColumn10.Format = ""
        Me.DataGridTextBoxColumn10.FormatInfo = Nothing
        Me.DataGridTextBoxColumn10.HeaderText = "Quote No"
        Me.DataGridTextBoxColumn10.MappingName = "QuoteNo"
        Me.DataGridTextBoxColumn10.Width = 0
        '
        'DataGridTextBoxColumn11
        '
        Me.DataGridTextBoxColumn11.Format = ""
        Me.DataGridTextBoxColumn11.FormatInfo = Nothing
        Me.DataGridTextBoxColumn11.HeaderText = "Ship In|"
        Me.DataGridTextBoxColumn11.MappingName = "ShipIn"
        Me.DataGridTextBoxColumn11.Width = 0
        '
        'DataGridTextBoxColumn12
        '
        Me.DataGridTextBoxColumn12.Format = ""
        Me.DataGridTextBoxColumn12.FormatInfo = Nothing
        Me.DataGridTextBoxColumn12.HeaderText = "MOQ|"
        Me.DataGridTextBoxColumn12.MappingName = "MaterialMOQ"
        Me.DataGridTextBoxColumn12.Width = 0
        '
        'DataGridTextBoxColumn13
        '
        Me.DataGridTextBoxColumn13.Format = ""
        Me.DataGridTextBoxColumn13.FormatInfo = Nothing
        Me.DataGridTextBoxColumn13.HeaderText = "Sym|"
        Me.DataGridTextBoxColumn13.MappingName = "Symbol"
        Me.DataGridTextBoxColumn13.Width = 0
        '
        'DataGridTextBoxColumn14
        '
        Me.DataGridTextBoxColumn14.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn14.Format = ""
        Me.DataGridTextBoxColumn14.FormatInfo = Nothing
        Me.DataGridTextBoxColumn14.HeaderText = "Cost|"
        Me.DataGridTextBoxColumn14.MappingName = "Cost"
        Me.DataGridTextBoxColumn14.Width = 80
        '
        'DataGridTextBoxColumn15
        '
        Me.DataGridTextBoxColumn15.Format = ""
        Me.DataGridTextBoxColumn15.FormatInfo = Nothing
        Me.DataGridTextBoxColumn15.HeaderText = "Chrg|"
        Me.DataGridTextBoxColumn15.MappingName = "MaterialCharge"
        Me.DataGridTextBoxColumn15.Width = 0
        '
        'DataGridTextBoxColumn16
        '
        Me.DataGridTextBoxColumn16.Format = ""
        Me.DataGridTextBoxColumn16.FormatInfo = Nothing
        Me.DataGridTextBoxColumn16.HeaderText = "Fee|"
        Me.DataGridTextBoxColumn16.MappingName = "MaterialFee"
        Me.DataGridTextBoxColumn16.Width = 0
        '
        'DataGridTextBoxColumn17
        '
        Me.DataGridTextBoxColumn17.Format = ""
        Me.DataGridTextBoxColumn17.FormatInfo = Nothing
        Me.DataGridTextBoxColumn17.HeaderText = "Duty|"
        Me.DataGridTextBoxColumn17.MappingName = "QuoteTax"
        Me.DataGridTextBoxColumn17.Width = 0
        '
        'DataGridTextBoxColumn18
        '
        Me.DataGridTextBoxColumn18.Format = ""
        Me.DataGridTextBoxColumn18.FormatInfo = Nothing
        Me.DataGridTextBoxColumn18.HeaderText = "VAT|"
        Me.DataGridTextBoxColumn18.MappingName = "QuoteGST"
        Me.DataGridTextBoxColumn18.Width = 0
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.HeaderText = "Tol|"
        Me.DataGridTextBoxColumn19.MappingName = "MaterialTolerance"
        Me.DataGridTextBoxColumn19.Width = 0
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.HeaderText = "Stock|"
        Me.DataGridTextBoxColumn20.MappingName = "MaterialBalance"
        Me.DataGridTextBoxColumn20.Width = 0
        '
        'DataGridTextBoxColumn21
        '
        Me.DataGridTextBoxColumn21.Format = ""
        Me.DataGridTextBoxColumn21.FormatInfo = Nothing
        Me.DataGridTextBoxColumn21.HeaderText = "Unit"
        Me.DataGridTextBoxColumn21.MappingName = "UnitSign"
        Me.DataGridTextBoxColumn21.Width = 0
        '
        'DataGridTextBoxColumn22
        '
        Me.DataGridTextBoxColumn22.Format = ""
        Me.DataGridTextBoxColumn22.FormatInfo = Nothing
        Me.DataGridTextBoxColumn22.HeaderText = "Eff. From"
        Me.DataGridTextBoxColumn22.MappingName = "CostWEFrom"
        Me.DataGridTextBoxColumn22.Width = 0
        '
        'DataGridTextBoxColumn23
        '
        Me.DataGridTextBoxColumn23.Format = ""
        Me.DataGridTextBoxColumn23.FormatInfo = Nothing
        Me.DataGridTextBoxColumn23.HeaderText = "Eff. Till"
        Me.DataGridTextBoxColumn23.MappingName = "CostWETill"
        Me.DataGridTextBoxColumn23.Width = 0
        '
        'DataGridTextBoxColumn24
        '
        Me.DataGridTextBoxColumn24.Format = ""
        Me.DataGridTextBoxColumn24.FormatInfo = Nothing
        Me.DataGridTextBoxColumn24.HeaderText = "Remark"
        Me.DataGridTextBoxColumn24.MappingName = "QuoteRemark"
        Me.DataGridTextBoxColumn24.Width = 0
        '
        'DataGridBoolColumn1
        '
        Me.DataGridBoolColumn1.HeaderText = "Old"
        Me.DataGridBoolColumn1.MappingName = "OldCost"
        Me.DataGridBoolColumn1.Width = 0
        '
        'DataGridBoolColumn2
        '
        Me.DataGridBoolColumn2.HeaderText = "Discon"
        Me.DataGridBoolColumn2.MappingName = "DisconMaterial"
        Me.DataGridBoolColumn2.Width = 0
        '
        'DataGridBoolColumn3
        '
        Me.DataGridBoolColumn3.HeaderText = "Expired"
        Me.DataGridBoolColumn3.MappingName = "QuoteExpired"
        Me.DataGridBoolColumn3.Width = 0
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
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(216, 0)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(128, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 181
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(216, 16)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(128, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 1
        '
        'chkSupplierQuote
        '
        Me.chkSupplierQuote.Location = New System.Drawing.Point(352, 16)
        Me.chkSupplierQuote.Name = "chkSupplierQuote"
        Me.chkSupplierQuote.Size = New System.Drawing.Size(144, 17)
        Me.chkSupplierQuote.TabIndex = 2
        Me.chkSupplierQuote.Text = "Supplier Quote"
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(672, 584)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 6
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'grdMaterialCost
        '
        Me.grdMaterialCost.CaptionText = "Material Cost"
        Me.grdMaterialCost.DataMember = ""
        Me.grdMaterialCost.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialCost.Location = New System.Drawing.Point(8, 42)
        Me.grdMaterialCost.Name = "grdMaterialCost"
        Me.grdMaterialCost.ReadOnly = True
        Me.grdMaterialCost.ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto
        Me.grdMaterialCost.Size = New System.Drawing.Size(496, 318)
        Me.grdMaterialCost.SortBy = MaterialCostGrid.eSortOrder.CostID
        Me.grdMaterialCost.TabIndex = 7
        Me.grdMaterialCost.TabStop = False
        '
        'grdMaterialBuy
        '
        Me.grdMaterialBuy.DataMember = ""
        Me.grdMaterialBuy.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialBuy.Location = New System.Drawing.Point(8, 360)
        Me.grdMaterialBuy.Name = "grdMaterialBuy"
        Me.grdMaterialBuy.ReadOnly = True
        Me.grdMaterialBuy.ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuy_Auto
        Me.grdMaterialBuy.Size = New System.Drawing.Size(656, 240)
        Me.grdMaterialBuy.SortBy = MaterialBuyGrid.eSortOrder.BuyID
        Me.grdMaterialBuy.TabIndex = 8
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Gray
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 16)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(200, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 0
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'frmMaterialBuy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkSupplierQuote)
        Me.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.Controls.Add(Me.grdMaterialCost)
        Me.Controls.Add(Me.grdMaterialBuy)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxItem)
        Me.Controls.Add(Me.gbxMaterialBuy)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lnkTutorial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialBuy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Buying"
        Me.gbxMaterialBuy.ResumeLayout(False)
        Me.gbxMaterialBuy.PerformLayout()
        CType(Me.nudBuyGST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBuyTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBuyDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxItem.ResumeLayout(False)
        Me.gbxItem.PerformLayout()
        CType(Me.nudBuyCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterialCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterialBuy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
