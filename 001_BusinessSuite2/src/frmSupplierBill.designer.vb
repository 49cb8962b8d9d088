<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierBill
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdMaterialReceive As MaterialReceiveGrid
    Friend WithEvents lblReceiveNo As System.Windows.Forms.Label
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlMaterialNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grdSupplierBill As SupplierBillGrid
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblSupplierBillNo As System.Windows.Forms.Label
    Friend WithEvents dteBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtePaymentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPaymentDate As System.Windows.Forms.Label
    Friend WithEvents txtBillRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents fcbPaymentMode As FieldComboBox
    Friend WithEvents lblPaymentMode As System.Windows.Forms.Label
    Friend WithEvents btnDeductFromDeposit As System.Windows.Forms.Button
    Friend WithEvents numTotalDeposit As RalleTro.NumberBox
    Friend WithEvents lblBillDate As System.Windows.Forms.Label
    Friend WithEvents lblBillRemark As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseNo As System.Windows.Forms.Label
    Friend WithEvents btnAddByReceive As System.Windows.Forms.Button
    Friend WithEvents fcbPurchaseNoToBill As FieldComboBox
    Friend WithEvents fcbReceiveNoToBill As FieldComboBox
    Friend WithEvents btnDeleteByPurchase As System.Windows.Forms.Button
    Friend WithEvents btnAddByPurchase As System.Windows.Forms.Button
    Friend WithEvents numBillDiscountSum As RalleTro.NumberBox
    Friend WithEvents pnlTax As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlGST As System.Windows.Forms.StatusBarPanel
    Friend WithEvents numBillInstAmount As RalleTro.NumberBox
    Friend WithEvents gbxSupplierBill As System.Windows.Forms.GroupBox
    Friend WithEvents gbxBillItem As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPurchaseNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fcbFieldWithSupplier As FieldComboBox
    Friend WithEvents fcbSupplierWithReceiveUnPaid As FieldComboBox
    Friend WithEvents fcbBillNo As FieldComboBox
    Friend WithEvents lblBillInstAmount As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblBillDiscountSum As System.Windows.Forms.Label
    Friend WithEvents lblTotalPurchaseDeposit As System.Windows.Forms.Label
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents numBillExtended As RalleTro.NumberBox
    Friend WithEvents lblBillExtended As System.Windows.Forms.Label
    Friend WithEvents lblBillInstPaid As System.Windows.Forms.Label
    Friend WithEvents numBillInstPaid As RalleTro.NumberBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents btnDeleteByReceive As System.Windows.Forms.Button
    Friend WithEvents lblBillNote As System.Windows.Forms.Label
    Friend WithEvents txtBillNote As System.Windows.Forms.TextBox
    Friend WithEvents chkShowBillPaymentDone As System.Windows.Forms.CheckBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents chkLockPayment As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbxSupplierBill = New System.Windows.Forms.GroupBox()
        Me.chkLockPayment = New System.Windows.Forms.CheckBox()
        Me.chkShowBillPaymentDone = New System.Windows.Forms.CheckBox()
        Me.lblBillInstPaid = New System.Windows.Forms.Label()
        Me.numBillInstPaid = New RalleTro.NumberBox()
        Me.lblTotalPurchaseDeposit = New System.Windows.Forms.Label()
        Me.numTotalDeposit = New RalleTro.NumberBox()
        Me.lblPaymentMode = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lblBillRemark = New System.Windows.Forms.Label()
        Me.txtBillRemark = New System.Windows.Forms.TextBox()
        Me.lblPaymentDate = New System.Windows.Forms.Label()
        Me.dtePaymentDate = New System.Windows.Forms.DateTimePicker()
        Me.lblSupplierBillNo = New System.Windows.Forms.Label()
        Me.lblBillDate = New System.Windows.Forms.Label()
        Me.dteBillDate = New System.Windows.Forms.DateTimePicker()
        Me.lblBillInstAmount = New System.Windows.Forms.Label()
        Me.numBillInstAmount = New RalleTro.NumberBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.fcbPaymentMode = New FieldComboBox()
        Me.fcbBillNo = New FieldComboBox()
        Me.btnDeductFromDeposit = New System.Windows.Forms.Button()
        Me.fcbSupplierWithReceiveUnPaid = New FieldComboBox()
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label()
        Me.fcbFieldWithSupplier = New FieldComboBox()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.lblPurchaseNo = New System.Windows.Forms.Label()
        Me.fcbPurchaseNoToBill = New FieldComboBox()
        Me.lblReceiveNo = New System.Windows.Forms.Label()
        Me.grdMaterialReceive = New MaterialReceiveGrid()
        Me.gbxBillItem = New System.Windows.Forms.GroupBox()
        Me.lblBillNote = New System.Windows.Forms.Label()
        Me.txtBillNote = New System.Windows.Forms.TextBox()
        Me.btnDeleteByReceive = New System.Windows.Forms.Button()
        Me.lblBillExtended = New System.Windows.Forms.Label()
        Me.numBillExtended = New RalleTro.NumberBox()
        Me.btnDeleteByPurchase = New System.Windows.Forms.Button()
        Me.btnAddByPurchase = New System.Windows.Forms.Button()
        Me.lblBillDiscountSum = New System.Windows.Forms.Label()
        Me.numBillDiscountSum = New RalleTro.NumberBox()
        Me.btnAddByReceive = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.fcbReceiveNoToBill = New FieldComboBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdSupplierBill = New SupplierBillGrid()
        Me.barInfo = New System.Windows.Forms.StatusBar()
        Me.pnlMaterialNameNo = New System.Windows.Forms.StatusBarPanel()
        Me.pnlPurchaseNo = New System.Windows.Forms.StatusBarPanel()
        Me.pnlTax = New System.Windows.Forms.StatusBarPanel()
        Me.pnlGST = New System.Windows.Forms.StatusBarPanel()
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel()
        Me.gbxSupplierBill.SuspendLayout()
        CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxBillItem.SuspendLayout()
        CType(Me.grdSupplierBill, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlPurchaseNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxSupplierBill
        '
        Me.gbxSupplierBill.Controls.Add(Me.chkLockPayment)
        Me.gbxSupplierBill.Controls.Add(Me.chkShowBillPaymentDone)
        Me.gbxSupplierBill.Controls.Add(Me.lblBillInstPaid)
        Me.gbxSupplierBill.Controls.Add(Me.numBillInstPaid)
        Me.gbxSupplierBill.Controls.Add(Me.lblTotalPurchaseDeposit)
        Me.gbxSupplierBill.Controls.Add(Me.numTotalDeposit)
        Me.gbxSupplierBill.Controls.Add(Me.lblPaymentMode)
        Me.gbxSupplierBill.Controls.Add(Me.btnUpdate)
        Me.gbxSupplierBill.Controls.Add(Me.btnNew)
        Me.gbxSupplierBill.Controls.Add(Me.btnRemove)
        Me.gbxSupplierBill.Controls.Add(Me.lblBillRemark)
        Me.gbxSupplierBill.Controls.Add(Me.txtBillRemark)
        Me.gbxSupplierBill.Controls.Add(Me.lblPaymentDate)
        Me.gbxSupplierBill.Controls.Add(Me.dtePaymentDate)
        Me.gbxSupplierBill.Controls.Add(Me.lblSupplierBillNo)
        Me.gbxSupplierBill.Controls.Add(Me.lblBillDate)
        Me.gbxSupplierBill.Controls.Add(Me.dteBillDate)
        Me.gbxSupplierBill.Controls.Add(Me.lblBillInstAmount)
        Me.gbxSupplierBill.Controls.Add(Me.numBillInstAmount)
        Me.gbxSupplierBill.Controls.Add(Me.btnNext)
        Me.gbxSupplierBill.Controls.Add(Me.fcbPaymentMode)
        Me.gbxSupplierBill.Controls.Add(Me.fcbBillNo)
        Me.gbxSupplierBill.Controls.Add(Me.btnDeductFromDeposit)
        Me.gbxSupplierBill.Controls.Add(Me.fcbSupplierWithReceiveUnPaid)
        Me.gbxSupplierBill.Controls.Add(Me.lblSupplierNameBranch)
        Me.gbxSupplierBill.Controls.Add(Me.fcbFieldWithSupplier)
        Me.gbxSupplierBill.Controls.Add(Me.lblFieldName)
        Me.gbxSupplierBill.Location = New System.Drawing.Point(672, 0)
        Me.gbxSupplierBill.Name = "gbxSupplierBill"
        Me.gbxSupplierBill.Size = New System.Drawing.Size(328, 376)
        Me.gbxSupplierBill.TabIndex = 2
        Me.gbxSupplierBill.TabStop = False
        Me.gbxSupplierBill.Text = "Supplier Bill"
        '
        'chkLockPayment
        '
        Me.chkLockPayment.Location = New System.Drawing.Point(8, 184)
        Me.chkLockPayment.Name = "chkLockPayment"
        Me.chkLockPayment.Size = New System.Drawing.Size(200, 17)
        Me.chkLockPayment.TabIndex = 7
        Me.chkLockPayment.TabStop = False
        Me.chkLockPayment.Text = "Lock Payment Mode"
        '
        'chkShowBillPaymentDone
        '
        Me.chkShowBillPaymentDone.Location = New System.Drawing.Point(232, 16)
        Me.chkShowBillPaymentDone.Name = "chkShowBillPaymentDone"
        Me.chkShowBillPaymentDone.Size = New System.Drawing.Size(88, 32)
        Me.chkShowBillPaymentDone.TabIndex = 1
        Me.chkShowBillPaymentDone.Text = "Show Fully Paid"
        '
        'lblBillInstPaid
        '
        Me.lblBillInstPaid.Location = New System.Drawing.Point(224, 216)
        Me.lblBillInstPaid.Name = "lblBillInstPaid"
        Me.lblBillInstPaid.Size = New System.Drawing.Size(96, 16)
        Me.lblBillInstPaid.TabIndex = 173
        Me.lblBillInstPaid.Text = "Total Paid"
        '
        'numBillInstPaid
        '
        Me.numBillInstPaid.AllowZero = True
        Me.numBillInstPaid.BackColor = System.Drawing.SystemColors.Control
        Me.numBillInstPaid.Digit = Nothing
        Me.numBillInstPaid.Location = New System.Drawing.Point(224, 232)
        Me.numBillInstPaid.Mandatory = False
        Me.numBillInstPaid.MaxLength = 21
        Me.numBillInstPaid.Name = "numBillInstPaid"
        Me.numBillInstPaid.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBillInstPaid.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBillInstPaid.ReadOnly = True
        Me.numBillInstPaid.Size = New System.Drawing.Size(96, 20)
        Me.numBillInstPaid.TabIndex = 174
        Me.numBillInstPaid.TabStop = False
        Me.numBillInstPaid.Text = "0"
        Me.numBillInstPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalPurchaseDeposit
        '
        Me.lblTotalPurchaseDeposit.Location = New System.Drawing.Point(120, 216)
        Me.lblTotalPurchaseDeposit.Name = "lblTotalPurchaseDeposit"
        Me.lblTotalPurchaseDeposit.Size = New System.Drawing.Size(96, 16)
        Me.lblTotalPurchaseDeposit.TabIndex = 171
        Me.lblTotalPurchaseDeposit.Text = "Total Deposit"
        '
        'numTotalDeposit
        '
        Me.numTotalDeposit.AllowZero = True
        Me.numTotalDeposit.BackColor = System.Drawing.SystemColors.Control
        Me.numTotalDeposit.Digit = Nothing
        Me.numTotalDeposit.Location = New System.Drawing.Point(120, 232)
        Me.numTotalDeposit.Mandatory = False
        Me.numTotalDeposit.MaxLength = 21
        Me.numTotalDeposit.Name = "numTotalDeposit"
        Me.numTotalDeposit.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numTotalDeposit.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numTotalDeposit.ReadOnly = True
        Me.numTotalDeposit.Size = New System.Drawing.Size(96, 20)
        Me.numTotalDeposit.TabIndex = 172
        Me.numTotalDeposit.TabStop = False
        Me.numTotalDeposit.Text = "0"
        Me.numTotalDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Location = New System.Drawing.Point(8, 136)
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(216, 16)
        Me.lblPaymentMode.TabIndex = 170
        Me.lblPaymentMode.Text = "Payment Mode"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 344)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 12
        Me.btnUpdate.Text = "&Update"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(88, 344)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 11
        Me.btnNew.Text = "&New"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(248, 344)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.Text = "Re&move"
        '
        'lblBillRemark
        '
        Me.lblBillRemark.Location = New System.Drawing.Point(88, 256)
        Me.lblBillRemark.Name = "lblBillRemark"
        Me.lblBillRemark.Size = New System.Drawing.Size(232, 16)
        Me.lblBillRemark.TabIndex = 136
        Me.lblBillRemark.Text = "Remark"
        '
        'txtBillRemark
        '
        Me.txtBillRemark.Location = New System.Drawing.Point(88, 272)
        Me.txtBillRemark.MaxLength = 1000
        Me.txtBillRemark.Multiline = True
        Me.txtBillRemark.Name = "txtBillRemark"
        Me.txtBillRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBillRemark.Size = New System.Drawing.Size(232, 64)
        Me.txtBillRemark.TabIndex = 8
        '
        'lblPaymentDate
        '
        Me.lblPaymentDate.Location = New System.Drawing.Point(232, 136)
        Me.lblPaymentDate.Name = "lblPaymentDate"
        Me.lblPaymentDate.Size = New System.Drawing.Size(88, 16)
        Me.lblPaymentDate.TabIndex = 164
        Me.lblPaymentDate.Text = "Payment Date"
        '
        'dtePaymentDate
        '
        Me.dtePaymentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtePaymentDate.Location = New System.Drawing.Point(232, 152)
        Me.dtePaymentDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dtePaymentDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dtePaymentDate.Name = "dtePaymentDate"
        Me.dtePaymentDate.Size = New System.Drawing.Size(88, 20)
        Me.dtePaymentDate.TabIndex = 6
        '
        'lblSupplierBillNo
        '
        Me.lblSupplierBillNo.Location = New System.Drawing.Point(8, 96)
        Me.lblSupplierBillNo.Name = "lblSupplierBillNo"
        Me.lblSupplierBillNo.Size = New System.Drawing.Size(216, 16)
        Me.lblSupplierBillNo.TabIndex = 159
        Me.lblSupplierBillNo.Text = "Supplier Bill No"
        '
        'lblBillDate
        '
        Me.lblBillDate.Location = New System.Drawing.Point(232, 96)
        Me.lblBillDate.Name = "lblBillDate"
        Me.lblBillDate.Size = New System.Drawing.Size(88, 16)
        Me.lblBillDate.TabIndex = 155
        Me.lblBillDate.Text = "Billing Date"
        '
        'dteBillDate
        '
        Me.dteBillDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteBillDate.Location = New System.Drawing.Point(232, 112)
        Me.dteBillDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteBillDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteBillDate.Name = "dteBillDate"
        Me.dteBillDate.Size = New System.Drawing.Size(88, 20)
        Me.dteBillDate.TabIndex = 4
        '
        'lblBillInstAmount
        '
        Me.lblBillInstAmount.Location = New System.Drawing.Point(8, 216)
        Me.lblBillInstAmount.Name = "lblBillInstAmount"
        Me.lblBillInstAmount.Size = New System.Drawing.Size(104, 16)
        Me.lblBillInstAmount.TabIndex = 165
        Me.lblBillInstAmount.Text = "Grand Total"
        '
        'numBillInstAmount
        '
        Me.numBillInstAmount.AllowZero = True
        Me.numBillInstAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numBillInstAmount.Digit = Nothing
        Me.numBillInstAmount.Location = New System.Drawing.Point(8, 232)
        Me.numBillInstAmount.Mandatory = False
        Me.numBillInstAmount.MaxLength = 21
        Me.numBillInstAmount.Name = "numBillInstAmount"
        Me.numBillInstAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBillInstAmount.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBillInstAmount.ReadOnly = True
        Me.numBillInstAmount.Size = New System.Drawing.Size(104, 20)
        Me.numBillInstAmount.TabIndex = 166
        Me.numBillInstAmount.TabStop = False
        Me.numBillInstAmount.Text = "0"
        Me.numBillInstAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 344)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Text = "Nex&t"
        '
        'fcbPaymentMode
        '
        Me.fcbPaymentMode.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPaymentMode.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPaymentMode.DisplayMember = "PaymentMode"
        Me.fcbPaymentMode.ForeColor = System.Drawing.Color.Blue
        Me.fcbPaymentMode.Location = New System.Drawing.Point(8, 152)
        Me.fcbPaymentMode.Mandatory = False
        Me.fcbPaymentMode.MaxDropDownItems = 20
        Me.fcbPaymentMode.MaxLength = 50
        Me.fcbPaymentMode.Name = "fcbPaymentMode"
        Me.fcbPaymentMode.Size = New System.Drawing.Size(216, 21)
        Me.fcbPaymentMode.TabIndex = 5
        Me.fcbPaymentMode.ValueMember = "PaymentID"
        Me.fcbPaymentMode.Word = Nothing
        '
        'fcbBillNo
        '
        Me.fcbBillNo.AllowEdit = FieldComboBox.eEditable.Always
        Me.fcbBillNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbBillNo.DisplayMember = "BillNo"
        Me.fcbBillNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbBillNo.Location = New System.Drawing.Point(8, 112)
        Me.fcbBillNo.Mandatory = True
        Me.fcbBillNo.MaxDropDownItems = 20
        Me.fcbBillNo.MaxLength = 30
        Me.fcbBillNo.Name = "fcbBillNo"
        Me.fcbBillNo.Size = New System.Drawing.Size(216, 21)
        Me.fcbBillNo.TabIndex = 3
        Me.fcbBillNo.ValueMember = "BillInstID"
        Me.fcbBillNo.Word = Nothing
        '
        'btnDeductFromDeposit
        '
        Me.btnDeductFromDeposit.Location = New System.Drawing.Point(8, 312)
        Me.btnDeductFromDeposit.Name = "btnDeductFromDeposit"
        Me.btnDeductFromDeposit.Size = New System.Drawing.Size(72, 24)
        Me.btnDeductFromDeposit.TabIndex = 9
        Me.btnDeductFromDeposit.Text = "Use deposit"
        '
        'fcbSupplierWithReceiveUnPaid
        '
        Me.fcbSupplierWithReceiveUnPaid.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbSupplierWithReceiveUnPaid.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithReceiveUnPaid.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithReceiveUnPaid.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithReceiveUnPaid.Location = New System.Drawing.Point(8, 72)
        Me.fcbSupplierWithReceiveUnPaid.Mandatory = True
        Me.fcbSupplierWithReceiveUnPaid.MaxDropDownItems = 20
        Me.fcbSupplierWithReceiveUnPaid.MaxLength = 205
        Me.fcbSupplierWithReceiveUnPaid.Name = "fcbSupplierWithReceiveUnPaid"
        Me.fcbSupplierWithReceiveUnPaid.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithReceiveUnPaid.TabIndex = 2
        Me.fcbSupplierWithReceiveUnPaid.ValueMember = "SupplierID"
        Me.fcbSupplierWithReceiveUnPaid.Word = Nothing
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(8, 56)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 130
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(8, 32)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(216, 21)
        Me.fcbFieldWithSupplier.TabIndex = 0
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 16)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(216, 16)
        Me.lblFieldName.TabIndex = 129
        Me.lblFieldName.Text = "Field"
        '
        'lblPurchaseNo
        '
        Me.lblPurchaseNo.Location = New System.Drawing.Point(168, 16)
        Me.lblPurchaseNo.Name = "lblPurchaseNo"
        Me.lblPurchaseNo.Size = New System.Drawing.Size(152, 16)
        Me.lblPurchaseNo.TabIndex = 173
        Me.lblPurchaseNo.Text = "PO No"
        '
        'fcbPurchaseNoToBill
        '
        Me.fcbPurchaseNoToBill.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPurchaseNoToBill.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPurchaseNoToBill.DisplayMember = "PurchaseNo"
        Me.fcbPurchaseNoToBill.ForeColor = System.Drawing.Color.Blue
        Me.fcbPurchaseNoToBill.Location = New System.Drawing.Point(168, 32)
        Me.fcbPurchaseNoToBill.Mandatory = False
        Me.fcbPurchaseNoToBill.MaxDropDownItems = 20
        Me.fcbPurchaseNoToBill.MaxLength = 30
        Me.fcbPurchaseNoToBill.Name = "fcbPurchaseNoToBill"
        Me.fcbPurchaseNoToBill.Size = New System.Drawing.Size(152, 21)
        Me.fcbPurchaseNoToBill.TabIndex = 1
        Me.fcbPurchaseNoToBill.ValueMember = "PurchaseInstID"
        Me.fcbPurchaseNoToBill.Word = Nothing
        '
        'lblReceiveNo
        '
        Me.lblReceiveNo.Location = New System.Drawing.Point(8, 16)
        Me.lblReceiveNo.Name = "lblReceiveNo"
        Me.lblReceiveNo.Size = New System.Drawing.Size(152, 16)
        Me.lblReceiveNo.TabIndex = 134
        Me.lblReceiveNo.Text = "Supplier DO No"
        '
        'grdMaterialReceive
        '
        Me.grdMaterialReceive.CaptionText = "Material Receive"
        Me.grdMaterialReceive.DataMember = ""
        Me.grdMaterialReceive.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialReceive.Location = New System.Drawing.Point(8, 8)
        Me.grdMaterialReceive.Name = "grdMaterialReceive"
        Me.grdMaterialReceive.ReadOnly = True
        Me.grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.SupplierBill_Auto
        Me.grdMaterialReceive.Size = New System.Drawing.Size(656, 296)
        Me.grdMaterialReceive.SortBy = MaterialReceiveGrid.eSortOrder.ReceiveDate
        Me.grdMaterialReceive.TabIndex = 0
        Me.grdMaterialReceive.TabStop = False
        '
        'gbxBillItem
        '
        Me.gbxBillItem.Controls.Add(Me.lblBillNote)
        Me.gbxBillItem.Controls.Add(Me.txtBillNote)
        Me.gbxBillItem.Controls.Add(Me.btnDeleteByReceive)
        Me.gbxBillItem.Controls.Add(Me.lblBillExtended)
        Me.gbxBillItem.Controls.Add(Me.numBillExtended)
        Me.gbxBillItem.Controls.Add(Me.btnDeleteByPurchase)
        Me.gbxBillItem.Controls.Add(Me.btnAddByPurchase)
        Me.gbxBillItem.Controls.Add(Me.lblBillDiscountSum)
        Me.gbxBillItem.Controls.Add(Me.numBillDiscountSum)
        Me.gbxBillItem.Controls.Add(Me.btnAddByReceive)
        Me.gbxBillItem.Controls.Add(Me.btnAdd)
        Me.gbxBillItem.Controls.Add(Me.btnDelete)
        Me.gbxBillItem.Controls.Add(Me.fcbPurchaseNoToBill)
        Me.gbxBillItem.Controls.Add(Me.lblPurchaseNo)
        Me.gbxBillItem.Controls.Add(Me.fcbReceiveNoToBill)
        Me.gbxBillItem.Controls.Add(Me.lblReceiveNo)
        Me.gbxBillItem.Location = New System.Drawing.Point(672, 376)
        Me.gbxBillItem.Name = "gbxBillItem"
        Me.gbxBillItem.Size = New System.Drawing.Size(328, 208)
        Me.gbxBillItem.TabIndex = 3
        Me.gbxBillItem.TabStop = False
        Me.gbxBillItem.Text = "Bill Item"
        '
        'lblBillNote
        '
        Me.lblBillNote.Location = New System.Drawing.Point(128, 56)
        Me.lblBillNote.Name = "lblBillNote"
        Me.lblBillNote.Size = New System.Drawing.Size(192, 16)
        Me.lblBillNote.TabIndex = 180
        Me.lblBillNote.Text = "Note"
        '
        'txtBillNote
        '
        Me.txtBillNote.Location = New System.Drawing.Point(128, 72)
        Me.txtBillNote.MaxLength = 1000
        Me.txtBillNote.Multiline = True
        Me.txtBillNote.Name = "txtBillNote"
        Me.txtBillNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBillNote.Size = New System.Drawing.Size(192, 64)
        Me.txtBillNote.TabIndex = 2
        '
        'btnDeleteByReceive
        '
        Me.btnDeleteByReceive.Location = New System.Drawing.Point(168, 176)
        Me.btnDeleteByReceive.Name = "btnDeleteByReceive"
        Me.btnDeleteByReceive.Size = New System.Drawing.Size(72, 24)
        Me.btnDeleteByReceive.TabIndex = 7
        Me.btnDeleteByReceive.Text = "Del By DO"
        '
        'lblBillExtended
        '
        Me.lblBillExtended.Location = New System.Drawing.Point(8, 56)
        Me.lblBillExtended.Name = "lblBillExtended"
        Me.lblBillExtended.Size = New System.Drawing.Size(112, 16)
        Me.lblBillExtended.TabIndex = 174
        Me.lblBillExtended.Text = "Extended"
        '
        'numBillExtended
        '
        Me.numBillExtended.AllowZero = True
        Me.numBillExtended.BackColor = System.Drawing.SystemColors.Control
        Me.numBillExtended.Digit = Nothing
        Me.numBillExtended.Location = New System.Drawing.Point(8, 72)
        Me.numBillExtended.Mandatory = False
        Me.numBillExtended.MaxLength = 21
        Me.numBillExtended.Name = "numBillExtended"
        Me.numBillExtended.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBillExtended.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBillExtended.ReadOnly = True
        Me.numBillExtended.Size = New System.Drawing.Size(112, 20)
        Me.numBillExtended.TabIndex = 173
        Me.numBillExtended.TabStop = False
        Me.numBillExtended.Text = "0"
        Me.numBillExtended.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnDeleteByPurchase
        '
        Me.btnDeleteByPurchase.Location = New System.Drawing.Point(248, 176)
        Me.btnDeleteByPurchase.Name = "btnDeleteByPurchase"
        Me.btnDeleteByPurchase.Size = New System.Drawing.Size(72, 24)
        Me.btnDeleteByPurchase.TabIndex = 8
        Me.btnDeleteByPurchase.Text = "Del By PO"
        '
        'btnAddByPurchase
        '
        Me.btnAddByPurchase.Location = New System.Drawing.Point(248, 144)
        Me.btnAddByPurchase.Name = "btnAddByPurchase"
        Me.btnAddByPurchase.Size = New System.Drawing.Size(72, 24)
        Me.btnAddByPurchase.TabIndex = 5
        Me.btnAddByPurchase.Text = "Add By PO"
        '
        'lblBillDiscountSum
        '
        Me.lblBillDiscountSum.Location = New System.Drawing.Point(8, 96)
        Me.lblBillDiscountSum.Name = "lblBillDiscountSum"
        Me.lblBillDiscountSum.Size = New System.Drawing.Size(112, 16)
        Me.lblBillDiscountSum.TabIndex = 167
        Me.lblBillDiscountSum.Text = "Gross"
        '
        'numBillDiscountSum
        '
        Me.numBillDiscountSum.AllowZero = True
        Me.numBillDiscountSum.BackColor = System.Drawing.SystemColors.Control
        Me.numBillDiscountSum.Digit = Nothing
        Me.numBillDiscountSum.Location = New System.Drawing.Point(8, 112)
        Me.numBillDiscountSum.Mandatory = False
        Me.numBillDiscountSum.MaxLength = 21
        Me.numBillDiscountSum.Name = "numBillDiscountSum"
        Me.numBillDiscountSum.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numBillDiscountSum.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numBillDiscountSum.ReadOnly = True
        Me.numBillDiscountSum.Size = New System.Drawing.Size(112, 20)
        Me.numBillDiscountSum.TabIndex = 168
        Me.numBillDiscountSum.TabStop = False
        Me.numBillDiscountSum.Text = "0"
        Me.numBillDiscountSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnAddByReceive
        '
        Me.btnAddByReceive.Location = New System.Drawing.Point(168, 144)
        Me.btnAddByReceive.Name = "btnAddByReceive"
        Me.btnAddByReceive.Size = New System.Drawing.Size(72, 24)
        Me.btnAddByReceive.TabIndex = 4
        Me.btnAddByReceive.Text = "Add By DO"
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
        'fcbReceiveNoToBill
        '
        Me.fcbReceiveNoToBill.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbReceiveNoToBill.BackColor = System.Drawing.SystemColors.Window
        Me.fcbReceiveNoToBill.DisplayMember = "ReceiveNo"
        Me.fcbReceiveNoToBill.ForeColor = System.Drawing.Color.Blue
        Me.fcbReceiveNoToBill.Location = New System.Drawing.Point(8, 32)
        Me.fcbReceiveNoToBill.Mandatory = False
        Me.fcbReceiveNoToBill.MaxDropDownItems = 20
        Me.fcbReceiveNoToBill.MaxLength = 30
        Me.fcbReceiveNoToBill.Name = "fcbReceiveNoToBill"
        Me.fcbReceiveNoToBill.Size = New System.Drawing.Size(152, 21)
        Me.fcbReceiveNoToBill.TabIndex = 0
        Me.fcbReceiveNoToBill.ValueMember = "ReceiveInstID"
        Me.fcbReceiveNoToBill.Word = Nothing
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(920, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'grdSupplierBill
        '
        Me.grdSupplierBill.CaptionText = "Supplier Bill"
        Me.grdSupplierBill.DataMember = ""
        Me.grdSupplierBill.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSupplierBill.Location = New System.Drawing.Point(8, 304)
        Me.grdSupplierBill.Name = "grdSupplierBill"
        Me.grdSupplierBill.ReadOnly = True
        Me.grdSupplierBill.ShowColumn = SupplierBillGrid.eGridStyle.SupplierBill_Auto
        Me.grdSupplierBill.Size = New System.Drawing.Size(656, 296)
        Me.grdSupplierBill.SortBy = SupplierBillGrid.eSortOrder.BillID
        Me.grdSupplierBill.TabIndex = 1
        Me.grdSupplierBill.TabStop = False
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlMaterialNameNo, Me.pnlPurchaseNo, Me.pnlTax, Me.pnlGST, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 4
        Me.barInfo.Text = "Info"
        '
        'pnlMaterialNameNo
        '
        Me.pnlMaterialNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlMaterialNameNo.Name = "pnlMaterialNameNo"
        Me.pnlMaterialNameNo.Width = 863
        '
        'pnlPurchaseNo
        '
        Me.pnlPurchaseNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlPurchaseNo.Name = "pnlPurchaseNo"
        Me.pnlPurchaseNo.Width = 10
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
        Me.lnkTutorial.Size = New System.Drawing.Size(64, 16)
        Me.lnkTutorial.TabIndex = 7
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmSupplierBill
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxBillItem)
        Me.Controls.Add(Me.gbxSupplierBill)
        Me.Controls.Add(Me.grdSupplierBill)
        Me.Controls.Add(Me.grdMaterialReceive)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSupplierBill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Supplier Bill"
        Me.gbxSupplierBill.ResumeLayout(False)
        Me.gbxSupplierBill.PerformLayout()
        CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxBillItem.ResumeLayout(False)
        Me.gbxBillItem.PerformLayout()
        CType(Me.grdSupplierBill, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlPurchaseNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlGST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
