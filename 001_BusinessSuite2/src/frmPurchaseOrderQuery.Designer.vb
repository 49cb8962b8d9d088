Partial Class frmPurchaseOrderQuery
	Inherits System.Windows.Forms.Form

	Public Sub New()
		InitializeComponent()
	End Sub

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.grdPurchaseOrder = New BusinessSuite2.PurchaseOrderGrid
		Me.fcbSupplierWithPurchase = New BusinessSuite2.FieldComboBox
		Me.fcbMaterialNameNo = New BusinessSuite2.FieldComboBox
		Me.lblMaterialNameNo = New System.Windows.Forms.Label
		Me.lblSupplierNameBranch = New System.Windows.Forms.Label
		Me.chkPurchaseClear = New System.Windows.Forms.CheckBox
		Me.grdMaterialReceive = New BusinessSuite2.MaterialReceiveGrid
		Me.btnExit = New System.Windows.Forms.Button
		Me.btnReset = New System.Windows.Forms.Button
		Me.barInfo = New System.Windows.Forms.StatusBar
		Me.pnlSupplierNameBranch = New System.Windows.Forms.StatusBarPanel
		Me.pcbPOPeriod = New RalleTro.PeriodComboBox
		Me.dtePODateFrom = New System.Windows.Forms.DateTimePicker
		Me.dtePODateTill = New System.Windows.Forms.DateTimePicker
		Me.lblPurchasePeriod = New System.Windows.Forms.Label
		Me.lblPurchaseDateFrom = New System.Windows.Forms.Label
		Me.lblPurchaseDateTill = New System.Windows.Forms.Label
		Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox
		Me.lblFieldName = New System.Windows.Forms.Label
		Me.lblCategoryName = New System.Windows.Forms.Label
		Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
		Me.lblPurchaseETADateTill = New System.Windows.Forms.Label
		Me.lblPurchaseETADateFrom = New System.Windows.Forms.Label
		Me.lblPurchaseETAPeriod = New System.Windows.Forms.Label
		Me.dteETADateTill = New System.Windows.Forms.DateTimePicker
		Me.dteETADateFrom = New System.Windows.Forms.DateTimePicker
		Me.pcbETAPeriod = New RalleTro.PeriodComboBox
		Me.FormContextMenu = New System.Windows.Forms.ContextMenu
		Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
		Me.cmnHelp = New System.Windows.Forms.MenuItem
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkAllSupplier = New System.Windows.Forms.CheckBox
		CType(Me.grdPurchaseOrder, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnlSupplierNameBranch, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grdPurchaseOrder
		'
		Me.grdPurchaseOrder.CaptionText = "Purchase Order"
		Me.grdPurchaseOrder.DataMember = ""
		Me.grdPurchaseOrder.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdPurchaseOrder.Location = New System.Drawing.Point(8, 8)
		Me.grdPurchaseOrder.Name = "grdPurchaseOrder"
		Me.grdPurchaseOrder.ReadOnly = True
		Me.grdPurchaseOrder.ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrderQuery_Auto
		Me.grdPurchaseOrder.Size = New System.Drawing.Size(992, 376)
		Me.grdPurchaseOrder.SortBy = PurchaseOrderGrid.eSortOrder.ETA
		Me.grdPurchaseOrder.TabIndex = 0
		Me.grdPurchaseOrder.TabStop = False
		'
		'fcbSupplierWithPurchase
		'
		Me.fcbSupplierWithPurchase.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
		Me.fcbSupplierWithPurchase.BackColor = System.Drawing.SystemColors.Window
		Me.fcbSupplierWithPurchase.DisplayMember = "CompanyNameBranch"
		Me.fcbSupplierWithPurchase.ForeColor = System.Drawing.Color.Blue
		Me.fcbSupplierWithPurchase.Location = New System.Drawing.Point(512, 448)
		Me.fcbSupplierWithPurchase.Mandatory = False
		Me.fcbSupplierWithPurchase.MaxDropDownItems = 20
		Me.fcbSupplierWithPurchase.MaxLength = 205
		Me.fcbSupplierWithPurchase.Name = "fcbSupplierWithPurchase"
		Me.fcbSupplierWithPurchase.Size = New System.Drawing.Size(296, 21)
		Me.fcbSupplierWithPurchase.TabIndex = 1
		Me.fcbSupplierWithPurchase.ValueMember = "SupplierID"
		Me.fcbSupplierWithPurchase.Word = Nothing
		'
		'fcbMaterialNameNo
		'
		Me.fcbMaterialNameNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
		Me.fcbMaterialNameNo.BackColor = System.Drawing.SystemColors.Window
		Me.fcbMaterialNameNo.DisplayMember = "ItemNameNo"
		Me.fcbMaterialNameNo.ForeColor = System.Drawing.Color.Black
		Me.fcbMaterialNameNo.Location = New System.Drawing.Point(512, 528)
		Me.fcbMaterialNameNo.Mandatory = False
		Me.fcbMaterialNameNo.MaxDropDownItems = 20
		Me.fcbMaterialNameNo.MaxLength = 105
		Me.fcbMaterialNameNo.Name = "fcbMaterialNameNo"
		Me.fcbMaterialNameNo.Size = New System.Drawing.Size(296, 21)
		Me.fcbMaterialNameNo.TabIndex = 3
		Me.fcbMaterialNameNo.ValueMember = "MaterialID"
		Me.fcbMaterialNameNo.Word = Nothing
		'
		'lblMaterialNameNo
		'
		Me.lblMaterialNameNo.Location = New System.Drawing.Point(512, 512)
		Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
		Me.lblMaterialNameNo.Size = New System.Drawing.Size(296, 16)
		Me.lblMaterialNameNo.TabIndex = 81
		Me.lblMaterialNameNo.Text = "Material"
		'
		'lblSupplierNameBranch
		'
		Me.lblSupplierNameBranch.Location = New System.Drawing.Point(512, 432)
		Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
		Me.lblSupplierNameBranch.Size = New System.Drawing.Size(296, 16)
		Me.lblSupplierNameBranch.TabIndex = 82
		Me.lblSupplierNameBranch.Text = "Supplier"
		'
		'chkPurchaseClear
		'
		Me.chkPurchaseClear.Location = New System.Drawing.Point(520, 568)
		Me.chkPurchaseClear.Name = "chkPurchaseClear"
		Me.chkPurchaseClear.Size = New System.Drawing.Size(128, 17)
		Me.chkPurchaseClear.TabIndex = 4
		Me.chkPurchaseClear.Text = "Purchase Cleared"
		'
		'grdMaterialReceive
		'
		Me.grdMaterialReceive.CaptionText = "Material Receive"
		Me.grdMaterialReceive.DataMember = ""
		Me.grdMaterialReceive.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdMaterialReceive.Location = New System.Drawing.Point(8, 392)
		Me.grdMaterialReceive.Name = "grdMaterialReceive"
		Me.grdMaterialReceive.ReadOnly = True
		Me.grdMaterialReceive.ShowColumn = MaterialReceiveGrid.eGridStyle.ReceiveRecord_Auto
		Me.grdMaterialReceive.Size = New System.Drawing.Size(496, 208)
		Me.grdMaterialReceive.SortBy = MaterialReceiveGrid.eSortOrder.ReceiveID
		Me.grdMaterialReceive.TabIndex = 84
		Me.grdMaterialReceive.TabStop = False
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
		Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlSupplierNameBranch})
		Me.barInfo.ShowPanels = True
		Me.barInfo.Size = New System.Drawing.Size(1008, 22)
		Me.barInfo.TabIndex = 88
		'
		'pnlSupplierNameBranch
		'
		Me.pnlSupplierNameBranch.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.pnlSupplierNameBranch.Name = "pnlSupplierNameBranch"
		Me.pnlSupplierNameBranch.Width = 991
		'
		'pcbPOPeriod
		'
		Me.pcbPOPeriod.AllowEdit = False
		Me.pcbPOPeriod.ForeColor = System.Drawing.Color.Blue
		Me.pcbPOPeriod.Location = New System.Drawing.Point(816, 408)
		Me.pcbPOPeriod.Name = "pcbPOPeriod"
		Me.pcbPOPeriod.Size = New System.Drawing.Size(184, 21)
		Me.pcbPOPeriod.TabIndex = 5
		'
		'dtePODateFrom
		'
		Me.dtePODateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtePODateFrom.Location = New System.Drawing.Point(816, 448)
		Me.dtePODateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
		Me.dtePODateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
		Me.dtePODateFrom.Name = "dtePODateFrom"
		Me.dtePODateFrom.Size = New System.Drawing.Size(88, 20)
		Me.dtePODateFrom.TabIndex = 6
		'
		'dtePODateTill
		'
		Me.dtePODateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtePODateTill.Location = New System.Drawing.Point(912, 448)
		Me.dtePODateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
		Me.dtePODateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
		Me.dtePODateTill.Name = "dtePODateTill"
		Me.dtePODateTill.Size = New System.Drawing.Size(88, 20)
		Me.dtePODateTill.TabIndex = 7
		'
		'lblPurchasePeriod
		'
		Me.lblPurchasePeriod.Location = New System.Drawing.Point(816, 392)
		Me.lblPurchasePeriod.Name = "lblPurchasePeriod"
		Me.lblPurchasePeriod.Size = New System.Drawing.Size(184, 16)
		Me.lblPurchasePeriod.TabIndex = 92
		Me.lblPurchasePeriod.Text = "PO Period"
		'
		'lblPurchaseDateFrom
		'
		Me.lblPurchaseDateFrom.Location = New System.Drawing.Point(816, 432)
		Me.lblPurchaseDateFrom.Name = "lblPurchaseDateFrom"
		Me.lblPurchaseDateFrom.Size = New System.Drawing.Size(88, 16)
		Me.lblPurchaseDateFrom.TabIndex = 93
		Me.lblPurchaseDateFrom.Text = "PO Date From"
		'
		'lblPurchaseDateTill
		'
		Me.lblPurchaseDateTill.Location = New System.Drawing.Point(912, 432)
		Me.lblPurchaseDateTill.Name = "lblPurchaseDateTill"
		Me.lblPurchaseDateTill.Size = New System.Drawing.Size(88, 16)
		Me.lblPurchaseDateTill.TabIndex = 94
		Me.lblPurchaseDateTill.Text = "PO Date Till"
		'
		'fcbFieldWithSupplier
		'
		Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
		Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
		Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
		Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Blue
		Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(512, 408)
		Me.fcbFieldWithSupplier.Mandatory = False
		Me.fcbFieldWithSupplier.MaxDropDownItems = 20
		Me.fcbFieldWithSupplier.MaxLength = 50
		Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
		Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(296, 21)
		Me.fcbFieldWithSupplier.TabIndex = 0
		Me.fcbFieldWithSupplier.ValueMember = "FieldID"
		Me.fcbFieldWithSupplier.Word = Nothing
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
		'fcbCategoryWithMaterial
		'
		Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
		Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
		Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
		Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
		Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(512, 488)
		Me.fcbCategoryWithMaterial.Mandatory = False
		Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
		Me.fcbCategoryWithMaterial.MaxLength = 50
		Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
		Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(296, 21)
		Me.fcbCategoryWithMaterial.TabIndex = 2
		Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
		Me.fcbCategoryWithMaterial.Word = Nothing
		'
		'lblPurchaseETADateTill
		'
		Me.lblPurchaseETADateTill.Location = New System.Drawing.Point(912, 512)
		Me.lblPurchaseETADateTill.Name = "lblPurchaseETADateTill"
		Me.lblPurchaseETADateTill.Size = New System.Drawing.Size(88, 16)
		Me.lblPurchaseETADateTill.TabIndex = 143
		Me.lblPurchaseETADateTill.Text = "ETA Date Till"
		'
		'lblPurchaseETADateFrom
		'
		Me.lblPurchaseETADateFrom.Location = New System.Drawing.Point(816, 512)
		Me.lblPurchaseETADateFrom.Name = "lblPurchaseETADateFrom"
		Me.lblPurchaseETADateFrom.Size = New System.Drawing.Size(96, 16)
		Me.lblPurchaseETADateFrom.TabIndex = 142
		Me.lblPurchaseETADateFrom.Text = "ETA Date From"
		'
		'lblPurchaseETAPeriod
		'
		Me.lblPurchaseETAPeriod.Location = New System.Drawing.Point(816, 472)
		Me.lblPurchaseETAPeriod.Name = "lblPurchaseETAPeriod"
		Me.lblPurchaseETAPeriod.Size = New System.Drawing.Size(184, 16)
		Me.lblPurchaseETAPeriod.TabIndex = 141
		Me.lblPurchaseETAPeriod.Text = "ETA Period"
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
		'chkAllSupplier
		'
		Me.chkAllSupplier.Location = New System.Drawing.Point(664, 568)
		Me.chkAllSupplier.Name = "chkAllSupplier"
		Me.chkAllSupplier.Size = New System.Drawing.Size(144, 17)
		Me.chkAllSupplier.TabIndex = 188
		Me.chkAllSupplier.Text = "All Supplier"
		'
		'frmPurchaseOrderQuery
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(1008, 622)
		Me.ContextMenu = Me.FormContextMenu
		Me.Controls.Add(Me.chkAllSupplier)
		Me.Controls.Add(Me.lblPurchaseETADateTill)
		Me.Controls.Add(Me.lblPurchaseETADateFrom)
		Me.Controls.Add(Me.lblPurchaseETAPeriod)
		Me.Controls.Add(Me.dteETADateTill)
		Me.Controls.Add(Me.dteETADateFrom)
		Me.Controls.Add(Me.pcbETAPeriod)
		Me.Controls.Add(Me.fcbFieldWithSupplier)
		Me.Controls.Add(Me.lblFieldName)
		Me.Controls.Add(Me.lblCategoryName)
		Me.Controls.Add(Me.fcbCategoryWithMaterial)
		Me.Controls.Add(Me.lblPurchaseDateTill)
		Me.Controls.Add(Me.lblPurchaseDateFrom)
		Me.Controls.Add(Me.lblPurchasePeriod)
		Me.Controls.Add(Me.dtePODateTill)
		Me.Controls.Add(Me.dtePODateFrom)
		Me.Controls.Add(Me.pcbPOPeriod)
		Me.Controls.Add(Me.barInfo)
		Me.Controls.Add(Me.btnReset)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.grdMaterialReceive)
		Me.Controls.Add(Me.chkPurchaseClear)
		Me.Controls.Add(Me.lblSupplierNameBranch)
		Me.Controls.Add(Me.lblMaterialNameNo)
		Me.Controls.Add(Me.fcbMaterialNameNo)
		Me.Controls.Add(Me.fcbSupplierWithPurchase)
		Me.Controls.Add(Me.grdPurchaseOrder)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmPurchaseOrderQuery"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Purchase Order Query"
		CType(Me.grdPurchaseOrder, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.pnlSupplierNameBranch, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents grdPurchaseOrder As PurchaseOrderGrid
	Friend WithEvents fcbMaterialNameNo As FieldComboBox
	Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
	Friend WithEvents grdMaterialReceive As MaterialReceiveGrid
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents btnReset As System.Windows.Forms.Button
	Friend WithEvents barInfo As System.Windows.Forms.StatusBar
	Friend WithEvents pcbPOPeriod As RalleTro.PeriodComboBox
	Friend WithEvents dtePODateFrom As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtePODateTill As System.Windows.Forms.DateTimePicker
	Friend WithEvents dteETADateTill As System.Windows.Forms.DateTimePicker
	Friend WithEvents dteETADateFrom As System.Windows.Forms.DateTimePicker
	Friend WithEvents pcbETAPeriod As RalleTro.PeriodComboBox
	Friend WithEvents lblPurchasePeriod As System.Windows.Forms.Label
	Friend WithEvents lblPurchaseDateFrom As System.Windows.Forms.Label
	Friend WithEvents lblPurchaseDateTill As System.Windows.Forms.Label
	Friend WithEvents lblPurchaseETADateTill As System.Windows.Forms.Label
	Friend WithEvents lblPurchaseETADateFrom As System.Windows.Forms.Label
	Friend WithEvents lblPurchaseETAPeriod As System.Windows.Forms.Label
	Friend WithEvents fcbFieldWithSupplier As BusinessSuite2.FieldComboBox
	Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
	Friend WithEvents fcbSupplierWithPurchase As BusinessSuite2.FieldComboBox
	Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
	Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
	Friend WithEvents lblFieldName As System.Windows.Forms.Label
	Friend WithEvents lblCategoryName As System.Windows.Forms.Label
	Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
	Friend WithEvents pnlSupplierNameBranch As System.Windows.Forms.StatusBarPanel
	Friend WithEvents chkAllSupplier As System.Windows.Forms.CheckBox
	Friend WithEvents chkPurchaseClear As System.Windows.Forms.CheckBox
#End Region
End Class
