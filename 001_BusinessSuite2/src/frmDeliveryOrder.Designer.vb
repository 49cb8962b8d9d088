<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryOrder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents grdCustomerOrder As BusinessSuite2.CustomerOrderGrid
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblDeliveryQuantity As System.Windows.Forms.Label
    Friend WithEvents chkShipFromStock As System.Windows.Forms.CheckBox
    Friend WithEvents lblDeliveryNo As System.Windows.Forms.Label
    Friend WithEvents grdDeliveryOrder As BusinessSuite2.DeliveryOrderGrid
    Friend WithEvents dteDeliveryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlProductNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents gbxDeliveryOrder As System.Windows.Forms.GroupBox
    Friend WithEvents gbxDeliveryItem As System.Windows.Forms.GroupBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents fcbShipMethod As FieldComboBox
    Friend WithEvents fcbDeliveryNo As FieldComboBox
    Friend WithEvents txtDeliveryRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents pnlStock As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblDeliveryDate As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryRemark As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryVia As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryTo As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryAttention As System.Windows.Forms.Label
    Friend WithEvents btnAddByOrder As System.Windows.Forms.Button
    Friend WithEvents fcbCustomerWithOrderUnPrint As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents fcbDeliveryAttention As FieldComboBox
    Friend WithEvents txtDeliveryAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblDeliveryAddress As System.Windows.Forms.Label
    Friend WithEvents numDeliveryQuantity As RalleTro.NumberBox
    Friend WithEvents fcbOrderNo As FieldComboBox
    Friend WithEvents lblProductStoreDate As System.Windows.Forms.Label
    Friend WithEvents dteProductStoreDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDeliveryNote As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryNote As System.Windows.Forms.TextBox
    Friend WithEvents lblDeliveryCustomer As System.Windows.Forms.Label
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents txtDeliveryTo As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.grdCustomerOrder = New BusinessSuite2.CustomerOrderGrid
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.lblDeliveryQuantity = New System.Windows.Forms.Label
        Me.numDeliveryQuantity = New RalleTro.NumberBox
        Me.lblDeliveryNo = New System.Windows.Forms.Label
        Me.lblDeliveryDate = New System.Windows.Forms.Label
        Me.dteDeliveryDate = New System.Windows.Forms.DateTimePicker
        Me.chkShipFromStock = New System.Windows.Forms.CheckBox
        Me.grdDeliveryOrder = New BusinessSuite2.DeliveryOrderGrid
        Me.gbxDeliveryOrder = New System.Windows.Forms.GroupBox
        Me.txtDeliveryTo = New System.Windows.Forms.TextBox
        Me.lblDeliveryCustomer = New System.Windows.Forms.Label
        Me.lblDeliveryAddress = New System.Windows.Forms.Label
        Me.txtDeliveryAddress = New System.Windows.Forms.TextBox
        Me.fcbDeliveryAttention = New BusinessSuite2.FieldComboBox
        Me.lblDeliveryVia = New System.Windows.Forms.Label
        Me.fcbShipMethod = New BusinessSuite2.FieldComboBox
        Me.lblDeliveryAttention = New System.Windows.Forms.Label
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lblDeliveryRemark = New System.Windows.Forms.Label
        Me.txtDeliveryRemark = New System.Windows.Forms.TextBox
        Me.fcbDeliveryNo = New BusinessSuite2.FieldComboBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblDeliveryTo = New System.Windows.Forms.Label
        Me.fcbCustomerWithOrderUnPrint = New BusinessSuite2.FieldComboBox
        Me.fcbOrderNo = New BusinessSuite2.FieldComboBox
        Me.gbxDeliveryItem = New System.Windows.Forms.GroupBox
        Me.lblDeliveryNote = New System.Windows.Forms.Label
        Me.txtDeliveryNote = New System.Windows.Forms.TextBox
        Me.lblProductStoreDate = New System.Windows.Forms.Label
        Me.dteProductStoreDate = New System.Windows.Forms.DateTimePicker
        Me.btnAddByOrder = New System.Windows.Forms.Button
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlProductNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlStock = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdCustomerOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxDeliveryOrder.SuspendLayout()
        Me.gbxDeliveryItem.SuspendLayout()
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlStock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'grdCustomerOrder
        '
        Me.grdCustomerOrder.CaptionText = "Customer Order"
        Me.grdCustomerOrder.DataMember = ""
        Me.grdCustomerOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomerOrder.Location = New System.Drawing.Point(8, 8)
        Me.grdCustomerOrder.Name = "grdCustomerOrder"
        Me.grdCustomerOrder.ReadOnly = True
        Me.grdCustomerOrder.ShowColumn = BusinessSuite2.CustomerOrderGrid.eGridStyle.DeliveryOrder_Auto
        Me.grdCustomerOrder.Size = New System.Drawing.Size(656, 296)
        Me.grdCustomerOrder.SortBy = BusinessSuite2.CustomerOrderGrid.eSortOrder.ETA
        Me.grdCustomerOrder.TabIndex = 3
        Me.grdCustomerOrder.TabStop = False
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(216, 16)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(104, 16)
        Me.lblFieldName.TabIndex = 97
        Me.lblFieldName.Text = "Field"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(8, 16)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(152, 16)
        Me.lblOrderNo.TabIndex = 105
        Me.lblOrderNo.Text = "Order No"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(8, 176)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 176)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 7
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 176)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 8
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
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 312)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 9
        Me.btnNext.Text = "Nex&t"
        '
        'lblDeliveryQuantity
        '
        Me.lblDeliveryQuantity.Location = New System.Drawing.Point(8, 56)
        Me.lblDeliveryQuantity.Name = "lblDeliveryQuantity"
        Me.lblDeliveryQuantity.Size = New System.Drawing.Size(96, 16)
        Me.lblDeliveryQuantity.TabIndex = 120
        Me.lblDeliveryQuantity.Text = "Delivery Quantity"
        '
        'numDeliveryQuantity
        '
        Me.numDeliveryQuantity.AllowZero = False
        Me.numDeliveryQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numDeliveryQuantity.Digit = Nothing
        Me.numDeliveryQuantity.Location = New System.Drawing.Point(8, 72)
        Me.numDeliveryQuantity.Mandatory = True
        Me.numDeliveryQuantity.MaxLength = 21
        Me.numDeliveryQuantity.Name = "numDeliveryQuantity"
        Me.numDeliveryQuantity.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numDeliveryQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numDeliveryQuantity.Size = New System.Drawing.Size(88, 20)
        Me.numDeliveryQuantity.TabIndex = 2
        Me.numDeliveryQuantity.Text = "1"
        Me.numDeliveryQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDeliveryNo
        '
        Me.lblDeliveryNo.Location = New System.Drawing.Point(8, 56)
        Me.lblDeliveryNo.Name = "lblDeliveryNo"
        Me.lblDeliveryNo.Size = New System.Drawing.Size(152, 16)
        Me.lblDeliveryNo.TabIndex = 121
        Me.lblDeliveryNo.Text = "DO No"
        '
        'lblDeliveryDate
        '
        Me.lblDeliveryDate.Location = New System.Drawing.Point(232, 96)
        Me.lblDeliveryDate.Name = "lblDeliveryDate"
        Me.lblDeliveryDate.Size = New System.Drawing.Size(88, 16)
        Me.lblDeliveryDate.TabIndex = 122
        Me.lblDeliveryDate.Text = "DO Date"
        '
        'dteDeliveryDate
        '
        Me.dteDeliveryDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDeliveryDate.Location = New System.Drawing.Point(232, 112)
        Me.dteDeliveryDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDeliveryDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDeliveryDate.Name = "dteDeliveryDate"
        Me.dteDeliveryDate.Size = New System.Drawing.Size(88, 20)
        Me.dteDeliveryDate.TabIndex = 5
        '
        'chkShipFromStock
        '
        Me.chkShipFromStock.Location = New System.Drawing.Point(200, 32)
        Me.chkShipFromStock.Name = "chkShipFromStock"
        Me.chkShipFromStock.Size = New System.Drawing.Size(112, 17)
        Me.chkShipFromStock.TabIndex = 1
        Me.chkShipFromStock.Text = "Ship From Stock"
        '
        'grdDeliveryOrder
        '
        Me.grdDeliveryOrder.CaptionText = "Delivery Order"
        Me.grdDeliveryOrder.DataMember = ""
        Me.grdDeliveryOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDeliveryOrder.Location = New System.Drawing.Point(8, 304)
        Me.grdDeliveryOrder.Name = "grdDeliveryOrder"
        Me.grdDeliveryOrder.ReadOnly = True
        Me.grdDeliveryOrder.ShowColumn = BusinessSuite2.DeliveryOrderGrid.eGridStyle.DeliveryOrder_Auto
        Me.grdDeliveryOrder.Size = New System.Drawing.Size(656, 296)
        Me.grdDeliveryOrder.SortBy = BusinessSuite2.DeliveryOrderGrid.eSortOrder.DeliveryID
        Me.grdDeliveryOrder.TabIndex = 4
        Me.grdDeliveryOrder.TabStop = False
        '
        'gbxDeliveryOrder
        '
        Me.gbxDeliveryOrder.Controls.Add(Me.txtDeliveryTo)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryCustomer)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryAddress)
        Me.gbxDeliveryOrder.Controls.Add(Me.txtDeliveryAddress)
        Me.gbxDeliveryOrder.Controls.Add(Me.fcbDeliveryAttention)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryVia)
        Me.gbxDeliveryOrder.Controls.Add(Me.fcbShipMethod)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryAttention)
        Me.gbxDeliveryOrder.Controls.Add(Me.btnUpdate)
        Me.gbxDeliveryOrder.Controls.Add(Me.btnNew)
        Me.gbxDeliveryOrder.Controls.Add(Me.btnRemove)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryRemark)
        Me.gbxDeliveryOrder.Controls.Add(Me.txtDeliveryRemark)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryDate)
        Me.gbxDeliveryOrder.Controls.Add(Me.dteDeliveryDate)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryNo)
        Me.gbxDeliveryOrder.Controls.Add(Me.btnNext)
        Me.gbxDeliveryOrder.Controls.Add(Me.fcbDeliveryNo)
        Me.gbxDeliveryOrder.Controls.Add(Me.btnPrint)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblDeliveryTo)
        Me.gbxDeliveryOrder.Controls.Add(Me.fcbCustomerWithOrderUnPrint)
        Me.gbxDeliveryOrder.Controls.Add(Me.lblFieldName)
        Me.gbxDeliveryOrder.Controls.Add(Me.fcbFieldWithCustomer)
        Me.gbxDeliveryOrder.Location = New System.Drawing.Point(672, 0)
        Me.gbxDeliveryOrder.Name = "gbxDeliveryOrder"
        Me.gbxDeliveryOrder.Size = New System.Drawing.Size(328, 376)
        Me.gbxDeliveryOrder.TabIndex = 0
        Me.gbxDeliveryOrder.TabStop = False
        Me.gbxDeliveryOrder.Text = "Delivery Order"
        '
        'txtDeliveryTo
        '
        Me.txtDeliveryTo.Location = New System.Drawing.Point(8, 112)
        Me.txtDeliveryTo.MaxLength = 100
        Me.txtDeliveryTo.Name = "txtDeliveryTo"
        Me.txtDeliveryTo.Size = New System.Drawing.Size(216, 20)
        Me.txtDeliveryTo.TabIndex = 4
        '
        'lblDeliveryCustomer
        '
        Me.lblDeliveryCustomer.Location = New System.Drawing.Point(8, 16)
        Me.lblDeliveryCustomer.Name = "lblDeliveryCustomer"
        Me.lblDeliveryCustomer.Size = New System.Drawing.Size(200, 16)
        Me.lblDeliveryCustomer.TabIndex = 186
        Me.lblDeliveryCustomer.Text = "Delivery Customer"
        '
        'lblDeliveryAddress
        '
        Me.lblDeliveryAddress.Location = New System.Drawing.Point(8, 176)
        Me.lblDeliveryAddress.Name = "lblDeliveryAddress"
        Me.lblDeliveryAddress.Size = New System.Drawing.Size(312, 16)
        Me.lblDeliveryAddress.TabIndex = 185
        Me.lblDeliveryAddress.Text = "Delivery Address"
        '
        'txtDeliveryAddress
        '
        Me.txtDeliveryAddress.Location = New System.Drawing.Point(8, 192)
        Me.txtDeliveryAddress.MaxLength = 1000
        Me.txtDeliveryAddress.Multiline = True
        Me.txtDeliveryAddress.Name = "txtDeliveryAddress"
        Me.txtDeliveryAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeliveryAddress.Size = New System.Drawing.Size(312, 64)
        Me.txtDeliveryAddress.TabIndex = 7
        '
        'fcbDeliveryAttention
        '
        Me.fcbDeliveryAttention.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbDeliveryAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryAttention.DisplayMember = "FullName"
        Me.fcbDeliveryAttention.ForeColor = System.Drawing.Color.DimGray
        Me.fcbDeliveryAttention.Location = New System.Drawing.Point(8, 152)
        Me.fcbDeliveryAttention.Mandatory = False
        Me.fcbDeliveryAttention.MaxDropDownItems = 20
        Me.fcbDeliveryAttention.MaxLength = 100
        Me.fcbDeliveryAttention.Name = "fcbDeliveryAttention"
        Me.fcbDeliveryAttention.Size = New System.Drawing.Size(312, 21)
        Me.fcbDeliveryAttention.TabIndex = 6
        Me.fcbDeliveryAttention.ValueMember = "PersonID"
        Me.fcbDeliveryAttention.Word = Nothing
        '
        'lblDeliveryVia
        '
        Me.lblDeliveryVia.Location = New System.Drawing.Point(168, 56)
        Me.lblDeliveryVia.Name = "lblDeliveryVia"
        Me.lblDeliveryVia.Size = New System.Drawing.Size(152, 16)
        Me.lblDeliveryVia.TabIndex = 167
        Me.lblDeliveryVia.Text = "Delivery Via"
        '
        'fcbShipMethod
        '
        Me.fcbShipMethod.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbShipMethod.BackColor = System.Drawing.SystemColors.Window
        Me.fcbShipMethod.DisplayMember = "ShipMethod"
        Me.fcbShipMethod.ForeColor = System.Drawing.Color.Gray
        Me.fcbShipMethod.Location = New System.Drawing.Point(168, 72)
        Me.fcbShipMethod.Mandatory = False
        Me.fcbShipMethod.MaxDropDownItems = 20
        Me.fcbShipMethod.MaxLength = 50
        Me.fcbShipMethod.Name = "fcbShipMethod"
        Me.fcbShipMethod.Size = New System.Drawing.Size(152, 21)
        Me.fcbShipMethod.TabIndex = 3
        Me.fcbShipMethod.ValueMember = "ShipID"
        Me.fcbShipMethod.Word = Nothing
        '
        'lblDeliveryAttention
        '
        Me.lblDeliveryAttention.Location = New System.Drawing.Point(8, 136)
        Me.lblDeliveryAttention.Name = "lblDeliveryAttention"
        Me.lblDeliveryAttention.Size = New System.Drawing.Size(312, 16)
        Me.lblDeliveryAttention.TabIndex = 164
        Me.lblDeliveryAttention.Text = "Delivery Attention"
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
        'lblDeliveryRemark
        '
        Me.lblDeliveryRemark.Location = New System.Drawing.Point(88, 256)
        Me.lblDeliveryRemark.Name = "lblDeliveryRemark"
        Me.lblDeliveryRemark.Size = New System.Drawing.Size(232, 16)
        Me.lblDeliveryRemark.TabIndex = 160
        Me.lblDeliveryRemark.Text = "Remark"
        '
        'txtDeliveryRemark
        '
        Me.txtDeliveryRemark.Location = New System.Drawing.Point(88, 272)
        Me.txtDeliveryRemark.MaxLength = 1000
        Me.txtDeliveryRemark.Multiline = True
        Me.txtDeliveryRemark.Name = "txtDeliveryRemark"
        Me.txtDeliveryRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeliveryRemark.Size = New System.Drawing.Size(232, 64)
        Me.txtDeliveryRemark.TabIndex = 8
        '
        'fcbDeliveryNo
        '
        Me.fcbDeliveryNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDeliveryNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbDeliveryNo.DisplayMember = "DeliveryNo"
        Me.fcbDeliveryNo.ForeColor = System.Drawing.Color.Gray
        Me.fcbDeliveryNo.Location = New System.Drawing.Point(8, 72)
        Me.fcbDeliveryNo.Mandatory = True
        Me.fcbDeliveryNo.MaxDropDownItems = 20
        Me.fcbDeliveryNo.MaxLength = 30
        Me.fcbDeliveryNo.Name = "fcbDeliveryNo"
        Me.fcbDeliveryNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbDeliveryNo.TabIndex = 2
        Me.fcbDeliveryNo.ValueMember = "DeliveryInstID"
        Me.fcbDeliveryNo.Word = Nothing
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(8, 344)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "&Print"
        '
        'lblDeliveryTo
        '
        Me.lblDeliveryTo.Location = New System.Drawing.Point(8, 96)
        Me.lblDeliveryTo.Name = "lblDeliveryTo"
        Me.lblDeliveryTo.Size = New System.Drawing.Size(216, 16)
        Me.lblDeliveryTo.TabIndex = 169
        Me.lblDeliveryTo.Text = "Delivery To"
        '
        'fcbCustomerWithOrderUnPrint
        '
        Me.fcbCustomerWithOrderUnPrint.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithOrderUnPrint.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithOrderUnPrint.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithOrderUnPrint.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithOrderUnPrint.Location = New System.Drawing.Point(8, 32)
        Me.fcbCustomerWithOrderUnPrint.Mandatory = True
        Me.fcbCustomerWithOrderUnPrint.MaxDropDownItems = 20
        Me.fcbCustomerWithOrderUnPrint.MaxLength = 205
        Me.fcbCustomerWithOrderUnPrint.Name = "fcbCustomerWithOrderUnPrint"
        Me.fcbCustomerWithOrderUnPrint.Size = New System.Drawing.Size(200, 21)
        Me.fcbCustomerWithOrderUnPrint.TabIndex = 0
        Me.fcbCustomerWithOrderUnPrint.ValueMember = "CustomerID"
        Me.fcbCustomerWithOrderUnPrint.Word = Nothing
        '
        'fcbOrderNo
        '
        Me.fcbOrderNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbOrderNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbOrderNo.DisplayMember = "OrderNo"
        Me.fcbOrderNo.ForeColor = System.Drawing.Color.Gray
        Me.fcbOrderNo.Location = New System.Drawing.Point(8, 32)
        Me.fcbOrderNo.Mandatory = False
        Me.fcbOrderNo.MaxDropDownItems = 20
        Me.fcbOrderNo.MaxLength = 30
        Me.fcbOrderNo.Name = "fcbOrderNo"
        Me.fcbOrderNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbOrderNo.TabIndex = 0
        Me.fcbOrderNo.ValueMember = "OrderInstID"
        Me.fcbOrderNo.Word = Nothing
        '
        'gbxDeliveryItem
        '
        Me.gbxDeliveryItem.Controls.Add(Me.lblDeliveryNote)
        Me.gbxDeliveryItem.Controls.Add(Me.txtDeliveryNote)
        Me.gbxDeliveryItem.Controls.Add(Me.lblProductStoreDate)
        Me.gbxDeliveryItem.Controls.Add(Me.dteProductStoreDate)
        Me.gbxDeliveryItem.Controls.Add(Me.btnAddByOrder)
        Me.gbxDeliveryItem.Controls.Add(Me.btnAdd)
        Me.gbxDeliveryItem.Controls.Add(Me.btnCorrect)
        Me.gbxDeliveryItem.Controls.Add(Me.btnDelete)
        Me.gbxDeliveryItem.Controls.Add(Me.lblDeliveryQuantity)
        Me.gbxDeliveryItem.Controls.Add(Me.numDeliveryQuantity)
        Me.gbxDeliveryItem.Controls.Add(Me.chkShipFromStock)
        Me.gbxDeliveryItem.Controls.Add(Me.lblOrderNo)
        Me.gbxDeliveryItem.Controls.Add(Me.fcbOrderNo)
        Me.gbxDeliveryItem.Location = New System.Drawing.Point(672, 376)
        Me.gbxDeliveryItem.Name = "gbxDeliveryItem"
        Me.gbxDeliveryItem.Size = New System.Drawing.Size(328, 208)
        Me.gbxDeliveryItem.TabIndex = 1
        Me.gbxDeliveryItem.TabStop = False
        Me.gbxDeliveryItem.Text = "Delivery Item"
        '
        'lblDeliveryNote
        '
        Me.lblDeliveryNote.Location = New System.Drawing.Point(8, 96)
        Me.lblDeliveryNote.Name = "lblDeliveryNote"
        Me.lblDeliveryNote.Size = New System.Drawing.Size(304, 16)
        Me.lblDeliveryNote.TabIndex = 162
        Me.lblDeliveryNote.Text = "Note"
        '
        'txtDeliveryNote
        '
        Me.txtDeliveryNote.Location = New System.Drawing.Point(8, 112)
        Me.txtDeliveryNote.MaxLength = 1000
        Me.txtDeliveryNote.Multiline = True
        Me.txtDeliveryNote.Name = "txtDeliveryNote"
        Me.txtDeliveryNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDeliveryNote.Size = New System.Drawing.Size(304, 56)
        Me.txtDeliveryNote.TabIndex = 4
        '
        'lblProductStoreDate
        '
        Me.lblProductStoreDate.Location = New System.Drawing.Point(104, 56)
        Me.lblProductStoreDate.Name = "lblProductStoreDate"
        Me.lblProductStoreDate.Size = New System.Drawing.Size(96, 16)
        Me.lblProductStoreDate.TabIndex = 123
        Me.lblProductStoreDate.Text = "Store Date"
        '
        'dteProductStoreDate
        '
        Me.dteProductStoreDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteProductStoreDate.Location = New System.Drawing.Point(104, 72)
        Me.dteProductStoreDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteProductStoreDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteProductStoreDate.Name = "dteProductStoreDate"
        Me.dteProductStoreDate.Size = New System.Drawing.Size(96, 20)
        Me.dteProductStoreDate.TabIndex = 3
        '
        'btnAddByOrder
        '
        Me.btnAddByOrder.Location = New System.Drawing.Point(88, 176)
        Me.btnAddByOrder.Name = "btnAddByOrder"
        Me.btnAddByOrder.Size = New System.Drawing.Size(72, 24)
        Me.btnAddByOrder.TabIndex = 6
        Me.btnAddByOrder.Text = "Add By CO"
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlProductNameNo, Me.pnlStock, Me.pnlUnit})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 24)
        Me.barInfo.TabIndex = 5
        Me.barInfo.Text = "Info"
        '
        'pnlProductNameNo
        '
        Me.pnlProductNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlProductNameNo.Name = "pnlProductNameNo"
        Me.pnlProductNameNo.Width = 883
        '
        'pnlStock
        '
        Me.pnlStock.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlStock.Name = "pnlStock"
        Me.pnlStock.Width = 10
        '
        'pnlUnit
        '
        Me.pnlUnit.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlUnit.Name = "pnlUnit"
        Me.pnlUnit.Width = 10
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
        Me.lnkTutorial.TabIndex = 6
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmDeliveryOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxDeliveryItem)
        Me.Controls.Add(Me.gbxDeliveryOrder)
        Me.Controls.Add(Me.grdDeliveryOrder)
        Me.Controls.Add(Me.grdCustomerOrder)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDeliveryOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delivery Order"
        CType(Me.grdCustomerOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxDeliveryOrder.ResumeLayout(False)
        Me.gbxDeliveryOrder.PerformLayout()
        Me.gbxDeliveryItem.ResumeLayout(False)
        Me.gbxDeliveryItem.PerformLayout()
        CType(Me.pnlProductNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlStock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
