Partial Class frmCustomerOrderQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents fcbProductNameNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblProductNameNo As System.Windows.Forms.Label
    Friend WithEvents lblOrderPeriod As System.Windows.Forms.Label
    Friend WithEvents lblOrderDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblOrderDateTill As System.Windows.Forms.Label
    Friend WithEvents grdCustomerOrder As CustomerOrderGrid
    Friend WithEvents grdDeliveryOrder As DeliveryOrderGrid
    Friend WithEvents pcbOrderPeriod As RalleTro.PeriodComboBox
    Friend WithEvents dteOrderDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteOrderDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteETADateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteETADateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents pcbETAPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblOrderETADateTill As System.Windows.Forms.Label
    Friend WithEvents lblOrderETADateFrom As System.Windows.Forms.Label
    Friend WithEvents lblOrderETAPeriod As System.Windows.Forms.Label
    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCustomerWithOrder As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCustomerNameBranch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkAllCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrderClear As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCustomerWithOrder = New BusinessSuite2.FieldComboBox
        Me.fcbProductNameNo = New BusinessSuite2.FieldComboBox
        Me.lblProductNameNo = New System.Windows.Forms.Label
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.chkOrderClear = New System.Windows.Forms.CheckBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlCustomerNameBranch = New System.Windows.Forms.StatusBarPanel
        Me.pcbOrderPeriod = New RalleTro.PeriodComboBox
        Me.dteOrderDateFrom = New System.Windows.Forms.DateTimePicker
        Me.dteOrderDateTill = New System.Windows.Forms.DateTimePicker
        Me.lblOrderPeriod = New System.Windows.Forms.Label
        Me.lblOrderDateFrom = New System.Windows.Forms.Label
        Me.lblOrderDateTill = New System.Windows.Forms.Label
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.fcbCategoryWithProduct = New BusinessSuite2.FieldComboBox
        Me.grdCustomerOrder = New BusinessSuite2.CustomerOrderGrid
        Me.grdDeliveryOrder = New BusinessSuite2.DeliveryOrderGrid
        Me.lblOrderETADateTill = New System.Windows.Forms.Label
        Me.lblOrderETADateFrom = New System.Windows.Forms.Label
        Me.lblOrderETAPeriod = New System.Windows.Forms.Label
        Me.dteETADateTill = New System.Windows.Forms.DateTimePicker
        Me.dteETADateFrom = New System.Windows.Forms.DateTimePicker
        Me.pcbETAPeriod = New RalleTro.PeriodComboBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllCustomer = New System.Windows.Forms.CheckBox
        CType(Me.pnlCustomerNameBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCustomerOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbCustomerWithOrder
        '
        Me.fcbCustomerWithOrder.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithOrder.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCustomerWithOrder.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithOrder.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithOrder.Location = New System.Drawing.Point(512, 448)
        Me.fcbCustomerWithOrder.Mandatory = False
        Me.fcbCustomerWithOrder.MaxDropDownItems = 20
        Me.fcbCustomerWithOrder.MaxLength = 205
        Me.fcbCustomerWithOrder.Name = "fcbCustomerWithOrder"
        Me.fcbCustomerWithOrder.Size = New System.Drawing.Size(296, 21)
        Me.fcbCustomerWithOrder.TabIndex = 1
        Me.fcbCustomerWithOrder.ValueMember = "CustomerID"
        Me.fcbCustomerWithOrder.Word = Nothing
        '
        'fcbProductNameNo
        '
        Me.fcbProductNameNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbProductNameNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbProductNameNo.DisplayMember = "ItemNameNo"
        Me.fcbProductNameNo.ForeColor = System.Drawing.Color.Black
        Me.fcbProductNameNo.Location = New System.Drawing.Point(512, 528)
        Me.fcbProductNameNo.Mandatory = False
        Me.fcbProductNameNo.MaxDropDownItems = 20
        Me.fcbProductNameNo.MaxLength = 105
        Me.fcbProductNameNo.Name = "fcbProductNameNo"
        Me.fcbProductNameNo.Size = New System.Drawing.Size(296, 21)
        Me.fcbProductNameNo.TabIndex = 3
        Me.fcbProductNameNo.ValueMember = "ProductID"
        Me.fcbProductNameNo.Word = Nothing
        '
        'lblProductNameNo
        '
        Me.lblProductNameNo.Location = New System.Drawing.Point(512, 512)
        Me.lblProductNameNo.Name = "lblProductNameNo"
        Me.lblProductNameNo.Size = New System.Drawing.Size(296, 16)
        Me.lblProductNameNo.TabIndex = 81
        Me.lblProductNameNo.Text = "Product"
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(512, 432)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(296, 16)
        Me.lblCustomerNameBranch.TabIndex = 82
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'chkOrderClear
        '
        Me.chkOrderClear.Location = New System.Drawing.Point(512, 568)
        Me.chkOrderClear.Name = "chkOrderClear"
        Me.chkOrderClear.Size = New System.Drawing.Size(136, 17)
        Me.chkOrderClear.TabIndex = 4
        Me.chkOrderClear.Text = "Order Cleared"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "E&xit"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 568)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 11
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
        'pcbOrderPeriod
        '
        Me.pcbOrderPeriod.AllowEdit = False
        Me.pcbOrderPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbOrderPeriod.Location = New System.Drawing.Point(816, 408)
        Me.pcbOrderPeriod.Name = "pcbOrderPeriod"
        Me.pcbOrderPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbOrderPeriod.TabIndex = 5
        '
        'dteOrderDateFrom
        '
        Me.dteOrderDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteOrderDateFrom.Location = New System.Drawing.Point(816, 448)
        Me.dteOrderDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteOrderDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteOrderDateFrom.Name = "dteOrderDateFrom"
        Me.dteOrderDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteOrderDateFrom.TabIndex = 6
        '
        'dteOrderDateTill
        '
        Me.dteOrderDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteOrderDateTill.Location = New System.Drawing.Point(912, 448)
        Me.dteOrderDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteOrderDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteOrderDateTill.Name = "dteOrderDateTill"
        Me.dteOrderDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteOrderDateTill.TabIndex = 7
        '
        'lblOrderPeriod
        '
        Me.lblOrderPeriod.Location = New System.Drawing.Point(816, 392)
        Me.lblOrderPeriod.Name = "lblOrderPeriod"
        Me.lblOrderPeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblOrderPeriod.TabIndex = 92
        Me.lblOrderPeriod.Text = "Order Period"
        '
        'lblOrderDateFrom
        '
        Me.lblOrderDateFrom.Location = New System.Drawing.Point(816, 432)
        Me.lblOrderDateFrom.Name = "lblOrderDateFrom"
        Me.lblOrderDateFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblOrderDateFrom.TabIndex = 93
        Me.lblOrderDateFrom.Text = "Order Date From"
        '
        'lblOrderDateTill
        '
        Me.lblOrderDateTill.Location = New System.Drawing.Point(912, 432)
        Me.lblOrderDateTill.Name = "lblOrderDateTill"
        Me.lblOrderDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblOrderDateTill.TabIndex = 94
        Me.lblOrderDateTill.Text = "Order Date Till"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(512, 408)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(296, 21)
        Me.fcbFieldWithCustomer.TabIndex = 0
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(512, 392)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(296, 16)
        Me.lblFieldName.TabIndex = 136
        Me.lblFieldName.Text = "Field"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(512, 472)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(296, 16)
        Me.lblCategoryName.TabIndex = 134
        Me.lblCategoryName.Text = "Category"
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(512, 488)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.MaxLength = 50
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(296, 21)
        Me.fcbCategoryWithProduct.TabIndex = 2
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'grdCustomerOrder
        '
        Me.grdCustomerOrder.CaptionText = "Customer Order"
        Me.grdCustomerOrder.DataMember = ""
        Me.grdCustomerOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomerOrder.Location = New System.Drawing.Point(8, 8)
        Me.grdCustomerOrder.Name = "grdCustomerOrder"
        Me.grdCustomerOrder.ReadOnly = True
        Me.grdCustomerOrder.ShowColumn = BusinessSuite2.CustomerOrderGrid.eGridStyle.CustomerOrderQuery_Auto
        Me.grdCustomerOrder.Size = New System.Drawing.Size(992, 376)
        Me.grdCustomerOrder.SortBy = BusinessSuite2.CustomerOrderGrid.eSortOrder.ETA
        Me.grdCustomerOrder.TabIndex = 138
        Me.grdCustomerOrder.TabStop = False
        '
        'grdDeliveryOrder
        '
        Me.grdDeliveryOrder.CaptionText = "Delivery Order"
        Me.grdDeliveryOrder.DataMember = ""
        Me.grdDeliveryOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDeliveryOrder.Location = New System.Drawing.Point(8, 392)
        Me.grdDeliveryOrder.Name = "grdDeliveryOrder"
        Me.grdDeliveryOrder.ReadOnly = True
        Me.grdDeliveryOrder.ShowColumn = BusinessSuite2.DeliveryOrderGrid.eGridStyle.DeliveryRecord_Auto
        Me.grdDeliveryOrder.Size = New System.Drawing.Size(496, 200)
        Me.grdDeliveryOrder.SortBy = BusinessSuite2.DeliveryOrderGrid.eSortOrder.DeliveryID
        Me.grdDeliveryOrder.TabIndex = 139
        Me.grdDeliveryOrder.TabStop = False
        '
        'lblOrderETADateTill
        '
        Me.lblOrderETADateTill.Location = New System.Drawing.Point(912, 512)
        Me.lblOrderETADateTill.Name = "lblOrderETADateTill"
        Me.lblOrderETADateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblOrderETADateTill.TabIndex = 149
        Me.lblOrderETADateTill.Text = "ETA Date Till"
        '
        'lblOrderETADateFrom
        '
        Me.lblOrderETADateFrom.Location = New System.Drawing.Point(816, 512)
        Me.lblOrderETADateFrom.Name = "lblOrderETADateFrom"
        Me.lblOrderETADateFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblOrderETADateFrom.TabIndex = 148
        Me.lblOrderETADateFrom.Text = "ETA Date From"
        '
        'lblOrderETAPeriod
        '
        Me.lblOrderETAPeriod.Location = New System.Drawing.Point(816, 472)
        Me.lblOrderETAPeriod.Name = "lblOrderETAPeriod"
        Me.lblOrderETAPeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblOrderETAPeriod.TabIndex = 147
        Me.lblOrderETAPeriod.Text = "ETA Period"
        '
        'dteETADateTill
        '
        Me.dteETADateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteETADateTill.Location = New System.Drawing.Point(912, 528)
        Me.dteETADateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteETADateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteETADateTill.Name = "dteETADateTill"
        Me.dteETADateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteETADateTill.TabIndex = 10
        '
        'dteETADateFrom
        '
        Me.dteETADateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteETADateFrom.Location = New System.Drawing.Point(816, 528)
        Me.dteETADateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteETADateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteETADateFrom.Name = "dteETADateFrom"
        Me.dteETADateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteETADateFrom.TabIndex = 9
        '
        'pcbETAPeriod
        '
        Me.pcbETAPeriod.AllowEdit = False
        Me.pcbETAPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbETAPeriod.Location = New System.Drawing.Point(816, 488)
        Me.pcbETAPeriod.Name = "pcbETAPeriod"
        Me.pcbETAPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbETAPeriod.TabIndex = 8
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
        Me.chkAllCustomer.Location = New System.Drawing.Point(664, 568)
        Me.chkAllCustomer.Name = "chkAllCustomer"
        Me.chkAllCustomer.Size = New System.Drawing.Size(144, 17)
        Me.chkAllCustomer.TabIndex = 188
        Me.chkAllCustomer.Text = "All Customer"
        '
        'frmCustomerOrderQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkAllCustomer)
        Me.Controls.Add(Me.lblOrderETADateTill)
        Me.Controls.Add(Me.lblOrderETADateFrom)
        Me.Controls.Add(Me.lblOrderETAPeriod)
        Me.Controls.Add(Me.dteETADateTill)
        Me.Controls.Add(Me.dteETADateFrom)
        Me.Controls.Add(Me.pcbETAPeriod)
        Me.Controls.Add(Me.grdDeliveryOrder)
        Me.Controls.Add(Me.grdCustomerOrder)
        Me.Controls.Add(Me.fcbFieldWithCustomer)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.fcbCategoryWithProduct)
        Me.Controls.Add(Me.lblOrderDateTill)
        Me.Controls.Add(Me.lblOrderDateFrom)
        Me.Controls.Add(Me.lblOrderPeriod)
        Me.Controls.Add(Me.dteOrderDateTill)
        Me.Controls.Add(Me.dteOrderDateFrom)
        Me.Controls.Add(Me.pcbOrderPeriod)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.chkOrderClear)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.lblProductNameNo)
        Me.Controls.Add(Me.fcbProductNameNo)
        Me.Controls.Add(Me.fcbCustomerWithOrder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCustomerOrderQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Order Query"
        CType(Me.pnlCustomerNameBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCustomerOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeliveryOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
