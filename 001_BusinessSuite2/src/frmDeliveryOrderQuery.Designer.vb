<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDeliveryOrderQuery
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents fcbProductNameNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblProductNameNo As System.Windows.Forms.Label
    Friend WithEvents grdDeliveryOrder As BusinessSuite2.DeliveryOrderGrid
    Friend WithEvents fcbDeliveryNo As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbOrderNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryNo As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryPeriod As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryDateTill As System.Windows.Forms.Label
    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCustomerWithDelivery As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCustomerNameBranch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkAllCustomer As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCustomerWithDelivery = New BusinessSuite2.FieldComboBox
        Me.fcbProductNameNo = New BusinessSuite2.FieldComboBox
        Me.lblProductNameNo = New System.Windows.Forms.Label
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlCustomerNameBranch = New System.Windows.Forms.StatusBarPanel
        Me.pcbPeriod = New RalleTro.PeriodComboBox
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker
        Me.lblDeliveryPeriod = New System.Windows.Forms.Label
        Me.lblDeliveryDateFrom = New System.Windows.Forms.Label
        Me.lblDeliveryDateTill = New System.Windows.Forms.Label
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.fcbCategoryWithProduct = New BusinessSuite2.FieldComboBox
        Me.grdDeliveryOrder = New BusinessSuite2.DeliveryOrderGrid
        Me.fcbDeliveryNo = New BusinessSuite2.FieldComboBox
        Me.fcbOrderNo = New BusinessSuite2.FieldComboBox
        Me.lblDeliveryNo = New System.Windows.Forms.Label
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllCustomer = New System.Windows.Forms.CheckBox
        CType(Me.pnlCustomerNameBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbCustomerWithDelivery
        '
        Me.fcbCustomerWithDelivery.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithDelivery.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCustomerWithDelivery.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithDelivery.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithDelivery.Location = New System.Drawing.Point(192, 496)
        Me.fcbCustomerWithDelivery.Mandatory = False
        Me.fcbCustomerWithDelivery.MaxDropDownItems = 20
        Me.fcbCustomerWithDelivery.MaxLength = 205
        Me.fcbCustomerWithDelivery.Name = "fcbCustomerWithDelivery"
        Me.fcbCustomerWithDelivery.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithDelivery.TabIndex = 1
        Me.fcbCustomerWithDelivery.ValueMember = "CustomerID"
        Me.fcbCustomerWithDelivery.Word = Nothing
        '
        'fcbProductNameNo
        '
        Me.fcbProductNameNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbProductNameNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbProductNameNo.DisplayMember = "ItemNameNo"
        Me.fcbProductNameNo.ForeColor = System.Drawing.Color.Black
        Me.fcbProductNameNo.Location = New System.Drawing.Point(192, 576)
        Me.fcbProductNameNo.Mandatory = False
        Me.fcbProductNameNo.MaxDropDownItems = 20
        Me.fcbProductNameNo.MaxLength = 105
        Me.fcbProductNameNo.Name = "fcbProductNameNo"
        Me.fcbProductNameNo.Size = New System.Drawing.Size(312, 21)
        Me.fcbProductNameNo.TabIndex = 6
        Me.fcbProductNameNo.ValueMember = "ProductID"
        Me.fcbProductNameNo.Word = Nothing
        '
        'lblProductNameNo
        '
        Me.lblProductNameNo.Location = New System.Drawing.Point(192, 560)
        Me.lblProductNameNo.Name = "lblProductNameNo"
        Me.lblProductNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblProductNameNo.TabIndex = 81
        Me.lblProductNameNo.Text = "Product"
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(192, 480)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblCustomerNameBranch.TabIndex = 82
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "E&xit"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 568)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 10
        Me.btnReset.Text = "&Reset"
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlCustomerNameBranch})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 88
        '
        'pnlCustomerNameBranch
        '
        Me.pnlCustomerNameBranch.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCustomerNameBranch.Name = "pnlCustomerNameBranch"
        Me.pnlCustomerNameBranch.Width = 991
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(512, 496)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbPeriod.TabIndex = 7
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(512, 536)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 8
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(608, 536)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 9
        '
        'lblDeliveryPeriod
        '
        Me.lblDeliveryPeriod.Location = New System.Drawing.Point(512, 480)
        Me.lblDeliveryPeriod.Name = "lblDeliveryPeriod"
        Me.lblDeliveryPeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblDeliveryPeriod.TabIndex = 92
        Me.lblDeliveryPeriod.Text = "DO Period"
        '
        'lblDeliveryDateFrom
        '
        Me.lblDeliveryDateFrom.Location = New System.Drawing.Point(512, 520)
        Me.lblDeliveryDateFrom.Name = "lblDeliveryDateFrom"
        Me.lblDeliveryDateFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblDeliveryDateFrom.TabIndex = 93
        Me.lblDeliveryDateFrom.Text = "DO Date From"
        '
        'lblDeliveryDateTill
        '
        Me.lblDeliveryDateTill.Location = New System.Drawing.Point(608, 520)
        Me.lblDeliveryDateTill.Name = "lblDeliveryDateTill"
        Me.lblDeliveryDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblDeliveryDateTill.TabIndex = 94
        Me.lblDeliveryDateTill.Text = "DO Date Till"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(8, 496)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithCustomer.TabIndex = 0
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 480)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 136
        Me.lblFieldName.Text = "Field"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 560)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(176, 16)
        Me.lblCategoryName.TabIndex = 134
        Me.lblCategoryName.Text = "Category"
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(8, 576)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.MaxLength = 50
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(176, 21)
        Me.fcbCategoryWithProduct.TabIndex = 5
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'grdDeliveryOrder
        '
        Me.grdDeliveryOrder.CaptionText = "Delivery Order"
        Me.grdDeliveryOrder.DataMember = ""
        Me.grdDeliveryOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDeliveryOrder.Location = New System.Drawing.Point(8, 8)
        Me.grdDeliveryOrder.Name = "grdDeliveryOrder"
        Me.grdDeliveryOrder.ReadOnly = True
        Me.grdDeliveryOrder.ShowColumn = BusinessSuite2.DeliveryOrderGrid.eGridStyle.DeliveryOrderQuery_Auto
        Me.grdDeliveryOrder.Size = New System.Drawing.Size(992, 464)
        Me.grdDeliveryOrder.SortBy = BusinessSuite2.DeliveryOrderGrid.eSortOrder.DeliveryID
        Me.grdDeliveryOrder.TabIndex = 139
        Me.grdDeliveryOrder.TabStop = False
        '
        'fcbDeliveryNo
        '
        Me.fcbDeliveryNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDeliveryNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryNo.DisplayMember = "DeliveryNo"
        Me.fcbDeliveryNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDeliveryNo.Location = New System.Drawing.Point(192, 536)
        Me.fcbDeliveryNo.Mandatory = False
        Me.fcbDeliveryNo.MaxDropDownItems = 20
        Me.fcbDeliveryNo.MaxLength = 30
        Me.fcbDeliveryNo.Name = "fcbDeliveryNo"
        Me.fcbDeliveryNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbDeliveryNo.TabIndex = 4
        Me.fcbDeliveryNo.ValueMember = "DeliveryInstID"
        Me.fcbDeliveryNo.Word = Nothing
        '
        'fcbOrderNo
        '
        Me.fcbOrderNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbOrderNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbOrderNo.DisplayMember = "OrderNo"
        Me.fcbOrderNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbOrderNo.Location = New System.Drawing.Point(8, 536)
        Me.fcbOrderNo.Mandatory = False
        Me.fcbOrderNo.MaxDropDownItems = 20
        Me.fcbOrderNo.MaxLength = 30
        Me.fcbOrderNo.Name = "fcbOrderNo"
        Me.fcbOrderNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbOrderNo.TabIndex = 2
        Me.fcbOrderNo.ValueMember = "OrderInstID"
        Me.fcbOrderNo.Word = Nothing
        '
        'lblDeliveryNo
        '
        Me.lblDeliveryNo.Location = New System.Drawing.Point(192, 520)
        Me.lblDeliveryNo.Name = "lblDeliveryNo"
        Me.lblDeliveryNo.Size = New System.Drawing.Size(176, 16)
        Me.lblDeliveryNo.TabIndex = 142
        Me.lblDeliveryNo.Text = "DO No"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(8, 520)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(176, 16)
        Me.lblOrderNo.TabIndex = 143
        Me.lblOrderNo.Text = "Order No"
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
        Me.cmnHelp.Visible = False
        '
        'chkAllCustomer
        '
        Me.chkAllCustomer.Location = New System.Drawing.Point(512, 576)
        Me.chkAllCustomer.Name = "chkAllCustomer"
        Me.chkAllCustomer.Size = New System.Drawing.Size(144, 17)
        Me.chkAllCustomer.TabIndex = 188
        Me.chkAllCustomer.Text = "All Customer"
        '
        'frmDeliveryOrderQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkAllCustomer)
        Me.Controls.Add(Me.fcbOrderNo)
        Me.Controls.Add(Me.fcbDeliveryNo)
        Me.Controls.Add(Me.fcbFieldWithCustomer)
        Me.Controls.Add(Me.fcbCategoryWithProduct)
        Me.Controls.Add(Me.lblOrderNo)
        Me.Controls.Add(Me.lblDeliveryNo)
        Me.Controls.Add(Me.grdDeliveryOrder)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblDeliveryDateTill)
        Me.Controls.Add(Me.lblDeliveryDateFrom)
        Me.Controls.Add(Me.lblDeliveryPeriod)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.lblProductNameNo)
        Me.Controls.Add(Me.fcbProductNameNo)
        Me.Controls.Add(Me.fcbCustomerWithDelivery)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDeliveryOrderQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Delivery Order Query"
        CType(Me.pnlCustomerNameBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
