Imports NS = NebulaClassLibrary.clsCommon
Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnNext = New System.Windows.Forms.Button
        Me.colMaterialID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colLeadTime = New System.Windows.Forms.DataGridTextBoxColumn
        Me.colMaterialUnit = New System.Windows.Forms.DataGridTextBoxColumn
        Me.lblPurchaseDate = New System.Windows.Forms.Label
        Me.dtePurchaseDate = New System.Windows.Forms.DateTimePicker
        Me.grdMaterialCost = New BusinessSuite2.MaterialCostGrid
        Me.lblPurchaseETA = New System.Windows.Forms.Label
        Me.dtePurchaseETA = New System.Windows.Forms.DateTimePicker
        Me.numPurchaseQuantity = New RalleTro.NumberBox
        Me.lblPurchaseQuantity = New System.Windows.Forms.Label
        Me.lblPurchaseCost = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.grdPurchaseOrder = New BusinessSuite2.PurchaseOrderGrid
        Me.numPurchaseCost = New RalleTro.NumberBox
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.txtPurchaseRemark = New System.Windows.Forms.TextBox
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlMaterialNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlTax = New System.Windows.Forms.StatusBarPanel
        Me.pnlGST = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.gbxPurchaseItem = New System.Windows.Forms.GroupBox
        Me.lblPurchaseNote = New System.Windows.Forms.Label
        Me.txtPurchaseNote = New System.Windows.Forms.TextBox
        Me.lblPurchaseExtended = New System.Windows.Forms.Label
        Me.numPurchaseExtended = New RalleTro.NumberBox
        Me.nudPurchaseCharge = New RalleTro.NumberUpDown
        Me.lblPercent01 = New System.Windows.Forms.Label
        Me.numPurchaseDiscountSum = New RalleTro.NumberBox
        Me.lblPurchaseDiscountSum = New System.Windows.Forms.Label
        Me.numPurchaseFee = New RalleTro.NumberBox
        Me.lblPurchaseCharge = New System.Windows.Forms.Label
        Me.lblPurchaseFee = New System.Windows.Forms.Label
        Me.btnPurchaseDeposit = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.gbxPurchaseOrder = New System.Windows.Forms.GroupBox
        Me.tbcPurchaseOrder = New System.Windows.Forms.TabControl
        Me.tabParticular = New System.Windows.Forms.TabPage
        Me.chkLockShip = New System.Windows.Forms.CheckBox
        Me.chkLockPayment = New System.Windows.Forms.CheckBox
        Me.numPurchaseInstDeposit = New RalleTro.NumberBox
        Me.lblPurchaseInstDeposit = New System.Windows.Forms.Label
        Me.fcbSupplierWithQuotePurchase = New BusinessSuite2.FieldComboBox
        Me.lblPurchaseAttention = New System.Windows.Forms.Label
        Me.fcbPurchaseAttention = New BusinessSuite2.FieldComboBox
        Me.lblPurchaseNo = New System.Windows.Forms.Label
        Me.fcbPurchaseNo = New BusinessSuite2.FieldComboBox
        Me.lblPaymentMode = New System.Windows.Forms.Label
        Me.lblShipVia = New System.Windows.Forms.Label
        Me.fcbShipMethod = New BusinessSuite2.FieldComboBox
        Me.fcbPaymentMode = New BusinessSuite2.FieldComboBox
        Me.chkBillAfterInstClear = New System.Windows.Forms.CheckBox
        Me.lblPurchaseRemark = New System.Windows.Forms.Label
        Me.lblPercent = New System.Windows.Forms.Label
        Me.nudPurchaseDiscount = New RalleTro.NumberUpDown
        Me.lblPurchaseDiscount = New System.Windows.Forms.Label
        Me.lblPurchaseInstAmount = New System.Windows.Forms.Label
        Me.numPurchaseInstAmount = New RalleTro.NumberBox
        Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.txtBillTo = New System.Windows.Forms.TextBox
        Me.txtShipTo = New System.Windows.Forms.TextBox
        Me.lblBillTo = New System.Windows.Forms.Label
        Me.lblShipTo = New System.Windows.Forms.Label
        Me.lblBillAddress = New System.Windows.Forms.Label
        Me.txtBillAddress = New System.Windows.Forms.TextBox
        Me.lblShipAddress = New System.Windows.Forms.Label
        Me.txtShipAddress = New System.Windows.Forms.TextBox
        Me.lblBillAttention = New System.Windows.Forms.Label
        Me.fcbBillAttention = New BusinessSuite2.FieldComboBox
        Me.fcbShipAttention = New BusinessSuite2.FieldComboBox
        Me.lblShipAttention = New System.Windows.Forms.Label
        Me.fcbShipOrganization = New BusinessSuite2.FieldComboBox
        Me.fcbBillOrganization = New BusinessSuite2.FieldComboBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdMaterialCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPurchaseOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPurchaseItem.SuspendLayout()
        CType(Me.nudPurchaseCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPurchaseOrder.SuspendLayout()
        Me.tbcPurchaseOrder.SuspendLayout()
        Me.tabParticular.SuspendLayout()
        CType(Me.nudPurchaseDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 288)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "Nex&t"
        '
        'colMaterialID
        '
        Me.colMaterialID.Format = ""
        Me.colMaterialID.FormatInfo = Nothing
        Me.colMaterialID.Width = -1
        '
        'colMaterialName
        '
        Me.colMaterialName.Format = ""
        Me.colMaterialName.FormatInfo = Nothing
        Me.colMaterialName.Width = -1
        '
        'colMaterialNo
        '
        Me.colMaterialNo.Format = ""
        Me.colMaterialNo.FormatInfo = Nothing
        Me.colMaterialNo.Width = -1
        '
        'colLeadTime
        '
        Me.colLeadTime.Format = ""
        Me.colLeadTime.FormatInfo = Nothing
        Me.colLeadTime.Width = -1
        '
        'colMaterialUnit
        '
        Me.colMaterialUnit.Format = ""
        Me.colMaterialUnit.FormatInfo = Nothing
        Me.colMaterialUnit.Width = -1
        '
        'lblPurchaseDate
        '
        Me.lblPurchaseDate.Location = New System.Drawing.Point(168, 48)
        Me.lblPurchaseDate.Name = "lblPurchaseDate"
        Me.lblPurchaseDate.Size = New System.Drawing.Size(88, 16)
        Me.lblPurchaseDate.TabIndex = 6
        Me.lblPurchaseDate.Text = "PO Date"
        '
        'dtePurchaseDate
        '
        Me.dtePurchaseDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtePurchaseDate.Location = New System.Drawing.Point(168, 64)
        Me.dtePurchaseDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dtePurchaseDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dtePurchaseDate.Name = "dtePurchaseDate"
        Me.dtePurchaseDate.Size = New System.Drawing.Size(88, 20)
        Me.dtePurchaseDate.TabIndex = 3
        '
        'grdMaterialCost
        '
        Me.grdMaterialCost.CaptionText = "Material Cost"
        Me.grdMaterialCost.DataMember = ""
        Me.grdMaterialCost.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialCost.Location = New System.Drawing.Point(8, 40)
        Me.grdMaterialCost.Name = "grdMaterialCost"
        Me.grdMaterialCost.ReadOnly = True
        Me.grdMaterialCost.ShowColumn = BusinessSuite2.MaterialCostGrid.eGridStyle.MaterialCost_Auto
        Me.grdMaterialCost.Size = New System.Drawing.Size(496, 280)
        Me.grdMaterialCost.SortBy = BusinessSuite2.MaterialCostGrid.eSortOrder.MaterialNameNo
        Me.grdMaterialCost.TabIndex = 6
        Me.grdMaterialCost.TabStop = False
        '
        'lblPurchaseETA
        '
        Me.lblPurchaseETA.Location = New System.Drawing.Point(8, 56)
        Me.lblPurchaseETA.Name = "lblPurchaseETA"
        Me.lblPurchaseETA.Size = New System.Drawing.Size(88, 16)
        Me.lblPurchaseETA.TabIndex = 52
        Me.lblPurchaseETA.Text = "ETA"
        '
        'dtePurchaseETA
        '
        Me.dtePurchaseETA.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtePurchaseETA.Location = New System.Drawing.Point(8, 72)
        Me.dtePurchaseETA.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dtePurchaseETA.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dtePurchaseETA.Name = "dtePurchaseETA"
        Me.dtePurchaseETA.Size = New System.Drawing.Size(88, 20)
        Me.dtePurchaseETA.TabIndex = 4
        '
        'numPurchaseQuantity
        '
        Me.numPurchaseQuantity.AllowZero = False
        Me.numPurchaseQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numPurchaseQuantity.Digit = Nothing
        Me.numPurchaseQuantity.Location = New System.Drawing.Point(8, 32)
        Me.numPurchaseQuantity.Mandatory = True
        Me.numPurchaseQuantity.MaxLength = 21
        Me.numPurchaseQuantity.Name = "numPurchaseQuantity"
        Me.numPurchaseQuantity.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPurchaseQuantity.Size = New System.Drawing.Size(80, 20)
        Me.numPurchaseQuantity.TabIndex = 0
        Me.numPurchaseQuantity.Text = "1"
        Me.numPurchaseQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPurchaseQuantity
        '
        Me.lblPurchaseQuantity.Location = New System.Drawing.Point(8, 16)
        Me.lblPurchaseQuantity.Name = "lblPurchaseQuantity"
        Me.lblPurchaseQuantity.Size = New System.Drawing.Size(80, 16)
        Me.lblPurchaseQuantity.TabIndex = 35
        Me.lblPurchaseQuantity.Text = "Pur. Quantity"
        '
        'lblPurchaseCost
        '
        Me.lblPurchaseCost.Location = New System.Drawing.Point(96, 16)
        Me.lblPurchaseCost.Name = "lblPurchaseCost"
        Me.lblPurchaseCost.Size = New System.Drawing.Size(72, 16)
        Me.lblPurchaseCost.TabIndex = 14
        Me.lblPurchaseCost.Text = "Cost"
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
        '
        'grdPurchaseOrder
        '
        Me.grdPurchaseOrder.CaptionText = "Purchase Order"
        Me.grdPurchaseOrder.DataMember = ""
        Me.grdPurchaseOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPurchaseOrder.Location = New System.Drawing.Point(8, 320)
        Me.grdPurchaseOrder.Name = "grdPurchaseOrder"
        Me.grdPurchaseOrder.ReadOnly = True
        Me.grdPurchaseOrder.ShowColumn = BusinessSuite2.PurchaseOrderGrid.eGridStyle.PurchaseOrder_Auto
        Me.grdPurchaseOrder.Size = New System.Drawing.Size(656, 280)
        Me.grdPurchaseOrder.SortBy = BusinessSuite2.PurchaseOrderGrid.eSortOrder.PurchaseID
        Me.grdPurchaseOrder.TabIndex = 7
        Me.grdPurchaseOrder.TabStop = False
        '
        'numPurchaseCost
        '
        Me.numPurchaseCost.AllowZero = True
        Me.numPurchaseCost.BackColor = System.Drawing.Color.LightYellow
        Me.numPurchaseCost.Digit = Nothing
        Me.numPurchaseCost.Location = New System.Drawing.Point(96, 32)
        Me.numPurchaseCost.Mandatory = True
        Me.numPurchaseCost.MaxLength = 21
        Me.numPurchaseCost.Name = "numPurchaseCost"
        Me.numPurchaseCost.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseCost.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPurchaseCost.Size = New System.Drawing.Size(80, 20)
        Me.numPurchaseCost.TabIndex = 1
        Me.numPurchaseCost.Text = "0"
        Me.numPurchaseCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Gray
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 16)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 0
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 0)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(312, 16)
        Me.lblCategoryName.TabIndex = 96
        Me.lblCategoryName.Text = "Category"
        '
        'txtPurchaseRemark
        '
        Me.txtPurchaseRemark.Location = New System.Drawing.Point(168, 184)
        Me.txtPurchaseRemark.MaxLength = 1000
        Me.txtPurchaseRemark.Multiline = True
        Me.txtPurchaseRemark.Name = "txtPurchaseRemark"
        Me.txtPurchaseRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPurchaseRemark.Size = New System.Drawing.Size(304, 48)
        Me.txtPurchaseRemark.TabIndex = 11
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(8, 8)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(296, 16)
        Me.lblSupplierNameBranch.TabIndex = 99
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlMaterialNameNo, Me.pnlTax, Me.pnlGST, Me.pnlUnit, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 56
        Me.barInfo.Text = "Info"
        '
        'pnlMaterialNameNo
        '
        Me.pnlMaterialNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlMaterialNameNo.Name = "pnlMaterialNameNo"
        Me.pnlMaterialNameNo.Width = 863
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
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(328, 288)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 4
        Me.btnUpdate.Text = "&Update"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(248, 288)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 3
        Me.btnNew.Text = "&New"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(408, 288)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 5
        Me.btnRemove.Text = "Re&move"
        '
        'gbxPurchaseItem
        '
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseNote)
        Me.gbxPurchaseItem.Controls.Add(Me.txtPurchaseNote)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseExtended)
        Me.gbxPurchaseItem.Controls.Add(Me.numPurchaseExtended)
        Me.gbxPurchaseItem.Controls.Add(Me.nudPurchaseCharge)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPercent01)
        Me.gbxPurchaseItem.Controls.Add(Me.numPurchaseDiscountSum)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseDiscountSum)
        Me.gbxPurchaseItem.Controls.Add(Me.numPurchaseFee)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseCharge)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseFee)
        Me.gbxPurchaseItem.Controls.Add(Me.btnAdd)
        Me.gbxPurchaseItem.Controls.Add(Me.btnCorrect)
        Me.gbxPurchaseItem.Controls.Add(Me.btnDelete)
        Me.gbxPurchaseItem.Controls.Add(Me.numPurchaseCost)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseCost)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseQuantity)
        Me.gbxPurchaseItem.Controls.Add(Me.numPurchaseQuantity)
        Me.gbxPurchaseItem.Controls.Add(Me.dtePurchaseETA)
        Me.gbxPurchaseItem.Controls.Add(Me.lblPurchaseETA)
        Me.gbxPurchaseItem.Location = New System.Drawing.Point(672, 320)
        Me.gbxPurchaseItem.Name = "gbxPurchaseItem"
        Me.gbxPurchaseItem.Size = New System.Drawing.Size(328, 264)
        Me.gbxPurchaseItem.TabIndex = 3
        Me.gbxPurchaseItem.TabStop = False
        Me.gbxPurchaseItem.Text = "Purchase Item"
        '
        'lblPurchaseNote
        '
        Me.lblPurchaseNote.Location = New System.Drawing.Point(8, 96)
        Me.lblPurchaseNote.Name = "lblPurchaseNote"
        Me.lblPurchaseNote.Size = New System.Drawing.Size(312, 16)
        Me.lblPurchaseNote.TabIndex = 171
        Me.lblPurchaseNote.Text = "Note"
        '
        'txtPurchaseNote
        '
        Me.txtPurchaseNote.Location = New System.Drawing.Point(8, 112)
        Me.txtPurchaseNote.MaxLength = 1000
        Me.txtPurchaseNote.Multiline = True
        Me.txtPurchaseNote.Name = "txtPurchaseNote"
        Me.txtPurchaseNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPurchaseNote.Size = New System.Drawing.Size(312, 112)
        Me.txtPurchaseNote.TabIndex = 5
        '
        'lblPurchaseExtended
        '
        Me.lblPurchaseExtended.Location = New System.Drawing.Point(104, 56)
        Me.lblPurchaseExtended.Name = "lblPurchaseExtended"
        Me.lblPurchaseExtended.Size = New System.Drawing.Size(104, 16)
        Me.lblPurchaseExtended.TabIndex = 139
        Me.lblPurchaseExtended.Text = "Extended"
        '
        'numPurchaseExtended
        '
        Me.numPurchaseExtended.AllowZero = True
        Me.numPurchaseExtended.BackColor = System.Drawing.SystemColors.Control
        Me.numPurchaseExtended.Digit = Nothing
        Me.numPurchaseExtended.Location = New System.Drawing.Point(104, 72)
        Me.numPurchaseExtended.Mandatory = False
        Me.numPurchaseExtended.MaxLength = 21
        Me.numPurchaseExtended.Name = "numPurchaseExtended"
        Me.numPurchaseExtended.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseExtended.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPurchaseExtended.ReadOnly = True
        Me.numPurchaseExtended.Size = New System.Drawing.Size(104, 20)
        Me.numPurchaseExtended.TabIndex = 138
        Me.numPurchaseExtended.TabStop = False
        Me.numPurchaseExtended.Text = "0"
        Me.numPurchaseExtended.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudPurchaseCharge
        '
        Me.nudPurchaseCharge.AllowZero = True
        Me.nudPurchaseCharge.BackColor = System.Drawing.SystemColors.Window
        Me.nudPurchaseCharge.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPurchaseCharge.Location = New System.Drawing.Point(248, 32)
        Me.nudPurchaseCharge.Mandatory = False
        Me.nudPurchaseCharge.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseCharge.Minimum = New Decimal(New Integer() {100, 0, 0, Integer.MinValue})
        Me.nudPurchaseCharge.Name = "nudPurchaseCharge"
        Me.nudPurchaseCharge.Size = New System.Drawing.Size(56, 20)
        Me.nudPurchaseCharge.TabIndex = 3
        Me.nudPurchaseCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseCharge.ThousandsSeparator = True
        '
        'lblPercent01
        '
        Me.lblPercent01.Location = New System.Drawing.Point(304, 32)
        Me.lblPercent01.Name = "lblPercent01"
        Me.lblPercent01.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent01.TabIndex = 129
        Me.lblPercent01.Text = "%"
        '
        'numPurchaseDiscountSum
        '
        Me.numPurchaseDiscountSum.AllowZero = True
        Me.numPurchaseDiscountSum.BackColor = System.Drawing.SystemColors.Control
        Me.numPurchaseDiscountSum.Digit = Nothing
        Me.numPurchaseDiscountSum.Location = New System.Drawing.Point(216, 72)
        Me.numPurchaseDiscountSum.Mandatory = False
        Me.numPurchaseDiscountSum.MaxLength = 21
        Me.numPurchaseDiscountSum.Name = "numPurchaseDiscountSum"
        Me.numPurchaseDiscountSum.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseDiscountSum.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPurchaseDiscountSum.ReadOnly = True
        Me.numPurchaseDiscountSum.Size = New System.Drawing.Size(104, 20)
        Me.numPurchaseDiscountSum.TabIndex = 127
        Me.numPurchaseDiscountSum.TabStop = False
        Me.numPurchaseDiscountSum.Text = "0"
        Me.numPurchaseDiscountSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPurchaseDiscountSum
        '
        Me.lblPurchaseDiscountSum.Location = New System.Drawing.Point(216, 56)
        Me.lblPurchaseDiscountSum.Name = "lblPurchaseDiscountSum"
        Me.lblPurchaseDiscountSum.Size = New System.Drawing.Size(104, 16)
        Me.lblPurchaseDiscountSum.TabIndex = 128
        Me.lblPurchaseDiscountSum.Text = "Gross"
        '
        'numPurchaseFee
        '
        Me.numPurchaseFee.AllowZero = True
        Me.numPurchaseFee.BackColor = System.Drawing.SystemColors.Window
        Me.numPurchaseFee.Digit = Nothing
        Me.numPurchaseFee.Location = New System.Drawing.Point(184, 32)
        Me.numPurchaseFee.Mandatory = False
        Me.numPurchaseFee.MaxLength = 21
        Me.numPurchaseFee.Name = "numPurchaseFee"
        Me.numPurchaseFee.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseFee.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numPurchaseFee.Size = New System.Drawing.Size(56, 20)
        Me.numPurchaseFee.TabIndex = 2
        Me.numPurchaseFee.Text = "0"
        Me.numPurchaseFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPurchaseCharge
        '
        Me.lblPurchaseCharge.Location = New System.Drawing.Point(248, 16)
        Me.lblPurchaseCharge.Name = "lblPurchaseCharge"
        Me.lblPurchaseCharge.Size = New System.Drawing.Size(72, 16)
        Me.lblPurchaseCharge.TabIndex = 126
        Me.lblPurchaseCharge.Text = "Charge"
        '
        'lblPurchaseFee
        '
        Me.lblPurchaseFee.Location = New System.Drawing.Point(184, 16)
        Me.lblPurchaseFee.Name = "lblPurchaseFee"
        Me.lblPurchaseFee.Size = New System.Drawing.Size(64, 16)
        Me.lblPurchaseFee.TabIndex = 124
        Me.lblPurchaseFee.Text = "Fee"
        '
        'btnPurchaseDeposit
        '
        Me.btnPurchaseDeposit.Location = New System.Drawing.Point(88, 288)
        Me.btnPurchaseDeposit.Name = "btnPurchaseDeposit"
        Me.btnPurchaseDeposit.Size = New System.Drawing.Size(72, 24)
        Me.btnPurchaseDeposit.TabIndex = 1
        Me.btnPurchaseDeposit.Text = "Deposit"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(168, 288)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "&Print"
        '
        'gbxPurchaseOrder
        '
        Me.gbxPurchaseOrder.Controls.Add(Me.tbcPurchaseOrder)
        Me.gbxPurchaseOrder.Controls.Add(Me.btnUpdate)
        Me.gbxPurchaseOrder.Controls.Add(Me.btnNew)
        Me.gbxPurchaseOrder.Controls.Add(Me.btnRemove)
        Me.gbxPurchaseOrder.Controls.Add(Me.btnNext)
        Me.gbxPurchaseOrder.Controls.Add(Me.btnPurchaseDeposit)
        Me.gbxPurchaseOrder.Controls.Add(Me.btnPrint)
        Me.gbxPurchaseOrder.Location = New System.Drawing.Point(512, 0)
        Me.gbxPurchaseOrder.Name = "gbxPurchaseOrder"
        Me.gbxPurchaseOrder.Size = New System.Drawing.Size(488, 320)
        Me.gbxPurchaseOrder.TabIndex = 2
        Me.gbxPurchaseOrder.TabStop = False
        Me.gbxPurchaseOrder.Text = "Purchase Order"
        '
        'tbcPurchaseOrder
        '
        Me.tbcPurchaseOrder.Controls.Add(Me.tabParticular)
        Me.tbcPurchaseOrder.Controls.Add(Me.tabAddress)
        Me.tbcPurchaseOrder.Location = New System.Drawing.Point(0, 16)
        Me.tbcPurchaseOrder.Name = "tbcPurchaseOrder"
        Me.tbcPurchaseOrder.SelectedIndex = 0
        Me.tbcPurchaseOrder.Size = New System.Drawing.Size(488, 264)
        Me.tbcPurchaseOrder.TabIndex = 0
        '
        'tabParticular
        '
        Me.tabParticular.Controls.Add(Me.chkLockShip)
        Me.tabParticular.Controls.Add(Me.chkLockPayment)
        Me.tabParticular.Controls.Add(Me.numPurchaseInstDeposit)
        Me.tabParticular.Controls.Add(Me.lblPurchaseInstDeposit)
        Me.tabParticular.Controls.Add(Me.lblSupplierNameBranch)
        Me.tabParticular.Controls.Add(Me.fcbSupplierWithQuotePurchase)
        Me.tabParticular.Controls.Add(Me.lblPurchaseAttention)
        Me.tabParticular.Controls.Add(Me.fcbPurchaseAttention)
        Me.tabParticular.Controls.Add(Me.lblPurchaseNo)
        Me.tabParticular.Controls.Add(Me.fcbPurchaseNo)
        Me.tabParticular.Controls.Add(Me.lblPaymentMode)
        Me.tabParticular.Controls.Add(Me.lblShipVia)
        Me.tabParticular.Controls.Add(Me.fcbShipMethod)
        Me.tabParticular.Controls.Add(Me.fcbPaymentMode)
        Me.tabParticular.Controls.Add(Me.chkBillAfterInstClear)
        Me.tabParticular.Controls.Add(Me.txtPurchaseRemark)
        Me.tabParticular.Controls.Add(Me.lblPurchaseRemark)
        Me.tabParticular.Controls.Add(Me.lblPurchaseDate)
        Me.tabParticular.Controls.Add(Me.dtePurchaseDate)
        Me.tabParticular.Controls.Add(Me.lblPercent)
        Me.tabParticular.Controls.Add(Me.nudPurchaseDiscount)
        Me.tabParticular.Controls.Add(Me.lblPurchaseDiscount)
        Me.tabParticular.Controls.Add(Me.lblPurchaseInstAmount)
        Me.tabParticular.Controls.Add(Me.numPurchaseInstAmount)
        Me.tabParticular.Controls.Add(Me.fcbFieldWithSupplier)
        Me.tabParticular.Controls.Add(Me.lblFieldName)
        Me.tabParticular.Location = New System.Drawing.Point(4, 22)
        Me.tabParticular.Name = "tabParticular"
        Me.tabParticular.Size = New System.Drawing.Size(480, 238)
        Me.tabParticular.TabIndex = 0
        Me.tabParticular.Text = "Particular"
        '
        'chkLockShip
        '
        Me.chkLockShip.Location = New System.Drawing.Point(8, 128)
        Me.chkLockShip.Name = "chkLockShip"
        Me.chkLockShip.Size = New System.Drawing.Size(152, 17)
        Me.chkLockShip.TabIndex = 8
        Me.chkLockShip.TabStop = False
        Me.chkLockShip.Text = "Lock Ship Method"
        '
        'chkLockPayment
        '
        Me.chkLockPayment.Location = New System.Drawing.Point(8, 208)
        Me.chkLockPayment.Name = "chkLockPayment"
        Me.chkLockPayment.Size = New System.Drawing.Size(152, 17)
        Me.chkLockPayment.TabIndex = 10
        Me.chkLockPayment.TabStop = False
        Me.chkLockPayment.Text = "Lock Payment Mode"
        '
        'numPurchaseInstDeposit
        '
        Me.numPurchaseInstDeposit.AllowZero = True
        Me.numPurchaseInstDeposit.BackColor = System.Drawing.SystemColors.Control
        Me.numPurchaseInstDeposit.Digit = Nothing
        Me.numPurchaseInstDeposit.Location = New System.Drawing.Point(280, 144)
        Me.numPurchaseInstDeposit.Mandatory = False
        Me.numPurchaseInstDeposit.MaxLength = 21
        Me.numPurchaseInstDeposit.Name = "numPurchaseInstDeposit"
        Me.numPurchaseInstDeposit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseInstDeposit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPurchaseInstDeposit.ReadOnly = True
        Me.numPurchaseInstDeposit.Size = New System.Drawing.Size(104, 20)
        Me.numPurchaseInstDeposit.TabIndex = 185
        Me.numPurchaseInstDeposit.TabStop = False
        Me.numPurchaseInstDeposit.Text = "0"
        Me.numPurchaseInstDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPurchaseInstDeposit
        '
        Me.lblPurchaseInstDeposit.Location = New System.Drawing.Point(280, 128)
        Me.lblPurchaseInstDeposit.Name = "lblPurchaseInstDeposit"
        Me.lblPurchaseInstDeposit.Size = New System.Drawing.Size(104, 16)
        Me.lblPurchaseInstDeposit.TabIndex = 186
        Me.lblPurchaseInstDeposit.Text = "Deposit"
        '
        'fcbSupplierWithQuotePurchase
        '
        Me.fcbSupplierWithQuotePurchase.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithQuotePurchase.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithQuotePurchase.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithQuotePurchase.ForeColor = System.Drawing.Color.Gray
        Me.fcbSupplierWithQuotePurchase.Location = New System.Drawing.Point(8, 24)
        Me.fcbSupplierWithQuotePurchase.Mandatory = True
        Me.fcbSupplierWithQuotePurchase.MaxDropDownItems = 20
        Me.fcbSupplierWithQuotePurchase.MaxLength = 205
        Me.fcbSupplierWithQuotePurchase.Name = "fcbSupplierWithQuotePurchase"
        Me.fcbSupplierWithQuotePurchase.Size = New System.Drawing.Size(296, 21)
        Me.fcbSupplierWithQuotePurchase.TabIndex = 0
        Me.fcbSupplierWithQuotePurchase.ValueMember = "SupplierID"
        Me.fcbSupplierWithQuotePurchase.Word = Nothing
        '
        'lblPurchaseAttention
        '
        Me.lblPurchaseAttention.Location = New System.Drawing.Point(168, 88)
        Me.lblPurchaseAttention.Name = "lblPurchaseAttention"
        Me.lblPurchaseAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblPurchaseAttention.TabIndex = 120
        Me.lblPurchaseAttention.Text = "PO Attention"
        '
        'fcbPurchaseAttention
        '
        Me.fcbPurchaseAttention.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbPurchaseAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPurchaseAttention.DisplayMember = "FullName"
        Me.fcbPurchaseAttention.ForeColor = System.Drawing.Color.DimGray
        Me.fcbPurchaseAttention.Location = New System.Drawing.Point(168, 104)
        Me.fcbPurchaseAttention.Mandatory = False
        Me.fcbPurchaseAttention.MaxDropDownItems = 20
        Me.fcbPurchaseAttention.MaxLength = 100
        Me.fcbPurchaseAttention.Name = "fcbPurchaseAttention"
        Me.fcbPurchaseAttention.Size = New System.Drawing.Size(304, 21)
        Me.fcbPurchaseAttention.TabIndex = 7
        Me.fcbPurchaseAttention.ValueMember = "PersonID"
        Me.fcbPurchaseAttention.Word = Nothing
        '
        'lblPurchaseNo
        '
        Me.lblPurchaseNo.Location = New System.Drawing.Point(8, 48)
        Me.lblPurchaseNo.Name = "lblPurchaseNo"
        Me.lblPurchaseNo.Size = New System.Drawing.Size(152, 16)
        Me.lblPurchaseNo.TabIndex = 133
        Me.lblPurchaseNo.Text = "PO No"
        '
        'fcbPurchaseNo
        '
        Me.fcbPurchaseNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbPurchaseNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbPurchaseNo.DisplayMember = "PurchaseNo"
        Me.fcbPurchaseNo.ForeColor = System.Drawing.Color.Gray
        Me.fcbPurchaseNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbPurchaseNo.Mandatory = True
        Me.fcbPurchaseNo.MaxDropDownItems = 20
        Me.fcbPurchaseNo.MaxLength = 30
        Me.fcbPurchaseNo.Name = "fcbPurchaseNo"
        Me.fcbPurchaseNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbPurchaseNo.TabIndex = 2
        Me.fcbPurchaseNo.ValueMember = "PurchaseInstID"
        Me.fcbPurchaseNo.Word = Nothing
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Location = New System.Drawing.Point(8, 168)
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(152, 16)
        Me.lblPaymentMode.TabIndex = 137
        Me.lblPaymentMode.Text = "Payment Mode"
        '
        'lblShipVia
        '
        Me.lblShipVia.Location = New System.Drawing.Point(8, 88)
        Me.lblShipVia.Name = "lblShipVia"
        Me.lblShipVia.Size = New System.Drawing.Size(152, 16)
        Me.lblShipVia.TabIndex = 132
        Me.lblShipVia.Text = "Ship Via"
        '
        'fcbShipMethod
        '
        Me.fcbShipMethod.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbShipMethod.BackColor = System.Drawing.SystemColors.Window
        Me.fcbShipMethod.DisplayMember = "ShipMethod"
        Me.fcbShipMethod.ForeColor = System.Drawing.Color.Gray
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
        'fcbPaymentMode
        '
        Me.fcbPaymentMode.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbPaymentMode.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPaymentMode.DisplayMember = "PaymentMode"
        Me.fcbPaymentMode.ForeColor = System.Drawing.Color.Gray
        Me.fcbPaymentMode.Location = New System.Drawing.Point(8, 184)
        Me.fcbPaymentMode.Mandatory = False
        Me.fcbPaymentMode.MaxDropDownItems = 20
        Me.fcbPaymentMode.MaxLength = 50
        Me.fcbPaymentMode.Name = "fcbPaymentMode"
        Me.fcbPaymentMode.Size = New System.Drawing.Size(152, 21)
        Me.fcbPaymentMode.TabIndex = 9
        Me.fcbPaymentMode.ValueMember = "PaymentID"
        Me.fcbPaymentMode.Word = Nothing
        '
        'chkBillAfterInstClear
        '
        Me.chkBillAfterInstClear.Location = New System.Drawing.Point(344, 56)
        Me.chkBillAfterInstClear.Name = "chkBillAfterInstClear"
        Me.chkBillAfterInstClear.Size = New System.Drawing.Size(128, 32)
        Me.chkBillAfterInstClear.TabIndex = 5
        Me.chkBillAfterInstClear.Text = "Bill After PO Cleared"
        '
        'lblPurchaseRemark
        '
        Me.lblPurchaseRemark.Location = New System.Drawing.Point(168, 168)
        Me.lblPurchaseRemark.Name = "lblPurchaseRemark"
        Me.lblPurchaseRemark.Size = New System.Drawing.Size(304, 16)
        Me.lblPurchaseRemark.TabIndex = 101
        Me.lblPurchaseRemark.Text = "Remark"
        '
        'lblPercent
        '
        Me.lblPercent.Location = New System.Drawing.Point(320, 64)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(16, 16)
        Me.lblPercent.TabIndex = 129
        Me.lblPercent.Text = "%"
        '
        'nudPurchaseDiscount
        '
        Me.nudPurchaseDiscount.AllowZero = True
        Me.nudPurchaseDiscount.BackColor = System.Drawing.SystemColors.Window
        Me.nudPurchaseDiscount.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPurchaseDiscount.Location = New System.Drawing.Point(264, 64)
        Me.nudPurchaseDiscount.Mandatory = False
        Me.nudPurchaseDiscount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudPurchaseDiscount.Minimum = New Decimal(New Integer() {100, 0, 0, Integer.MinValue})
        Me.nudPurchaseDiscount.Name = "nudPurchaseDiscount"
        Me.nudPurchaseDiscount.Size = New System.Drawing.Size(56, 20)
        Me.nudPurchaseDiscount.TabIndex = 4
        Me.nudPurchaseDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseDiscount.ThousandsSeparator = True
        '
        'lblPurchaseDiscount
        '
        Me.lblPurchaseDiscount.Location = New System.Drawing.Point(264, 48)
        Me.lblPurchaseDiscount.Name = "lblPurchaseDiscount"
        Me.lblPurchaseDiscount.Size = New System.Drawing.Size(64, 16)
        Me.lblPurchaseDiscount.TabIndex = 173
        Me.lblPurchaseDiscount.Text = "Discount"
        '
        'lblPurchaseInstAmount
        '
        Me.lblPurchaseInstAmount.Location = New System.Drawing.Point(168, 128)
        Me.lblPurchaseInstAmount.Name = "lblPurchaseInstAmount"
        Me.lblPurchaseInstAmount.Size = New System.Drawing.Size(104, 16)
        Me.lblPurchaseInstAmount.TabIndex = 177
        Me.lblPurchaseInstAmount.Text = "Grand Total"
        '
        'numPurchaseInstAmount
        '
        Me.numPurchaseInstAmount.AllowZero = True
        Me.numPurchaseInstAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numPurchaseInstAmount.Digit = Nothing
        Me.numPurchaseInstAmount.Location = New System.Drawing.Point(168, 144)
        Me.numPurchaseInstAmount.Mandatory = False
        Me.numPurchaseInstAmount.MaxLength = 21
        Me.numPurchaseInstAmount.Name = "numPurchaseInstAmount"
        Me.numPurchaseInstAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPurchaseInstAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numPurchaseInstAmount.ReadOnly = True
        Me.numPurchaseInstAmount.Size = New System.Drawing.Size(104, 20)
        Me.numPurchaseInstAmount.TabIndex = 176
        Me.numPurchaseInstAmount.TabStop = False
        Me.numPurchaseInstAmount.Text = "0"
        Me.numPurchaseInstAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Gray
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(312, 24)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(160, 21)
        Me.fcbFieldWithSupplier.TabIndex = 1
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(312, 8)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(160, 16)
        Me.lblFieldName.TabIndex = 132
        Me.lblFieldName.Text = "Field"
        '
        'tabAddress
        '
        Me.tabAddress.Controls.Add(Me.txtBillTo)
        Me.tabAddress.Controls.Add(Me.txtShipTo)
        Me.tabAddress.Controls.Add(Me.lblBillTo)
        Me.tabAddress.Controls.Add(Me.lblShipTo)
        Me.tabAddress.Controls.Add(Me.lblBillAddress)
        Me.tabAddress.Controls.Add(Me.txtBillAddress)
        Me.tabAddress.Controls.Add(Me.lblShipAddress)
        Me.tabAddress.Controls.Add(Me.txtShipAddress)
        Me.tabAddress.Controls.Add(Me.lblBillAttention)
        Me.tabAddress.Controls.Add(Me.fcbBillAttention)
        Me.tabAddress.Controls.Add(Me.fcbShipAttention)
        Me.tabAddress.Controls.Add(Me.lblShipAttention)
        Me.tabAddress.Controls.Add(Me.fcbShipOrganization)
        Me.tabAddress.Controls.Add(Me.fcbBillOrganization)
        Me.tabAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(480, 238)
        Me.tabAddress.TabIndex = 1
        Me.tabAddress.Text = "Address"
        '
        'txtBillTo
        '
        Me.txtBillTo.Location = New System.Drawing.Point(248, 24)
        Me.txtBillTo.MaxLength = 100
        Me.txtBillTo.Name = "txtBillTo"
        Me.txtBillTo.Size = New System.Drawing.Size(224, 20)
        Me.txtBillTo.TabIndex = 3
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(8, 24)
        Me.txtShipTo.MaxLength = 100
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(224, 20)
        Me.txtShipTo.TabIndex = 0
        '
        'lblBillTo
        '
        Me.lblBillTo.Location = New System.Drawing.Point(248, 8)
        Me.lblBillTo.Name = "lblBillTo"
        Me.lblBillTo.Size = New System.Drawing.Size(176, 16)
        Me.lblBillTo.TabIndex = 200
        Me.lblBillTo.Text = "Bill To"
        '
        'lblShipTo
        '
        Me.lblShipTo.Location = New System.Drawing.Point(8, 8)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(176, 16)
        Me.lblShipTo.TabIndex = 199
        Me.lblShipTo.Text = "Ship To"
        '
        'lblBillAddress
        '
        Me.lblBillAddress.Location = New System.Drawing.Point(248, 88)
        Me.lblBillAddress.Name = "lblBillAddress"
        Me.lblBillAddress.Size = New System.Drawing.Size(224, 16)
        Me.lblBillAddress.TabIndex = 198
        Me.lblBillAddress.Text = "Bill Address"
        '
        'txtBillAddress
        '
        Me.txtBillAddress.Location = New System.Drawing.Point(248, 104)
        Me.txtBillAddress.MaxLength = 1000
        Me.txtBillAddress.Multiline = True
        Me.txtBillAddress.Name = "txtBillAddress"
        Me.txtBillAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBillAddress.Size = New System.Drawing.Size(224, 128)
        Me.txtBillAddress.TabIndex = 5
        '
        'lblShipAddress
        '
        Me.lblShipAddress.Location = New System.Drawing.Point(8, 88)
        Me.lblShipAddress.Name = "lblShipAddress"
        Me.lblShipAddress.Size = New System.Drawing.Size(224, 16)
        Me.lblShipAddress.TabIndex = 196
        Me.lblShipAddress.Text = "Ship Address"
        '
        'txtShipAddress
        '
        Me.txtShipAddress.Location = New System.Drawing.Point(8, 104)
        Me.txtShipAddress.MaxLength = 1000
        Me.txtShipAddress.Multiline = True
        Me.txtShipAddress.Name = "txtShipAddress"
        Me.txtShipAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtShipAddress.Size = New System.Drawing.Size(224, 128)
        Me.txtShipAddress.TabIndex = 2
        '
        'lblBillAttention
        '
        Me.lblBillAttention.Location = New System.Drawing.Point(248, 48)
        Me.lblBillAttention.Name = "lblBillAttention"
        Me.lblBillAttention.Size = New System.Drawing.Size(224, 16)
        Me.lblBillAttention.TabIndex = 193
        Me.lblBillAttention.Text = "Bill Attention"
        '
        'fcbBillAttention
        '
        Me.fcbBillAttention.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbBillAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbBillAttention.DisplayMember = "FullName"
        Me.fcbBillAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbBillAttention.Location = New System.Drawing.Point(248, 64)
        Me.fcbBillAttention.Mandatory = False
        Me.fcbBillAttention.MaxDropDownItems = 20
        Me.fcbBillAttention.MaxLength = 100
        Me.fcbBillAttention.Name = "fcbBillAttention"
        Me.fcbBillAttention.Size = New System.Drawing.Size(224, 21)
        Me.fcbBillAttention.TabIndex = 4
        Me.fcbBillAttention.ValueMember = "PersonID"
        Me.fcbBillAttention.Word = Nothing
        '
        'fcbShipAttention
        '
        Me.fcbShipAttention.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbShipAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbShipAttention.DisplayMember = "FullName"
        Me.fcbShipAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.fcbShipAttention.Location = New System.Drawing.Point(8, 64)
        Me.fcbShipAttention.Mandatory = False
        Me.fcbShipAttention.MaxDropDownItems = 20
        Me.fcbShipAttention.MaxLength = 100
        Me.fcbShipAttention.Name = "fcbShipAttention"
        Me.fcbShipAttention.Size = New System.Drawing.Size(224, 21)
        Me.fcbShipAttention.TabIndex = 1
        Me.fcbShipAttention.ValueMember = "PersonID"
        Me.fcbShipAttention.Word = Nothing
        '
        'lblShipAttention
        '
        Me.lblShipAttention.Location = New System.Drawing.Point(8, 48)
        Me.lblShipAttention.Name = "lblShipAttention"
        Me.lblShipAttention.Size = New System.Drawing.Size(224, 16)
        Me.lblShipAttention.TabIndex = 191
        Me.lblShipAttention.Text = "Ship Attention"
        '
        'fcbShipOrganization
        '
        Me.fcbShipOrganization.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbShipOrganization.BackColor = System.Drawing.SystemColors.Window
        Me.fcbShipOrganization.DisplayMember = "CompanyNameBranch"
        Me.fcbShipOrganization.ForeColor = System.Drawing.Color.Blue
        Me.fcbShipOrganization.Location = New System.Drawing.Point(192, 0)
        Me.fcbShipOrganization.Mandatory = False
        Me.fcbShipOrganization.MaxDropDownItems = 20
        Me.fcbShipOrganization.MaxLength = 205
        Me.fcbShipOrganization.Name = "fcbShipOrganization"
        Me.fcbShipOrganization.Size = New System.Drawing.Size(40, 21)
        Me.fcbShipOrganization.TabIndex = 0
        Me.fcbShipOrganization.TabStop = False
        Me.fcbShipOrganization.ValueMember = "OrganizationID"
        Me.fcbShipOrganization.Visible = False
        Me.fcbShipOrganization.Word = Nothing
        '
        'fcbBillOrganization
        '
        Me.fcbBillOrganization.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbBillOrganization.BackColor = System.Drawing.SystemColors.Window
        Me.fcbBillOrganization.DisplayMember = "CompanyNameBranch"
        Me.fcbBillOrganization.ForeColor = System.Drawing.Color.Blue
        Me.fcbBillOrganization.Location = New System.Drawing.Point(432, 0)
        Me.fcbBillOrganization.Mandatory = False
        Me.fcbBillOrganization.MaxDropDownItems = 20
        Me.fcbBillOrganization.MaxLength = 205
        Me.fcbBillOrganization.Name = "fcbBillOrganization"
        Me.fcbBillOrganization.Size = New System.Drawing.Size(40, 21)
        Me.fcbBillOrganization.TabIndex = 4
        Me.fcbBillOrganization.TabStop = False
        Me.fcbBillOrganization.ValueMember = "OrganizationID"
        Me.fcbBillOrganization.Visible = False
        Me.fcbBillOrganization.Word = Nothing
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
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(328, 0)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 179
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(328, 16)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 1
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
        'frmPurchaseOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxPurchaseOrder)
        Me.Controls.Add(Me.gbxPurchaseItem)
        Me.Controls.Add(Me.grdMaterialCost)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.grdPurchaseOrder)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPurchaseOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchase Order"
        CType(Me.grdMaterialCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPurchaseOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPurchaseItem.ResumeLayout(False)
        Me.gbxPurchaseItem.PerformLayout()
        CType(Me.nudPurchaseCharge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPurchaseOrder.ResumeLayout(False)
        Me.tbcPurchaseOrder.ResumeLayout(False)
        Me.tabParticular.ResumeLayout(False)
        Me.tabParticular.PerformLayout()
        CType(Me.nudPurchaseDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
