<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockTransfer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents numMaterialToTransfer As RalleTro.NumberBox
    Friend WithEvents lblMaterialToTransfer As System.Windows.Forms.Label
    Friend WithEvents lblProductToTransfer As System.Windows.Forms.Label
    Friend WithEvents numProductToTransfer As RalleTro.NumberBox
    Friend WithEvents btnTransferToProduct As System.Windows.Forms.Button
    Friend WithEvents btnTransferToMaterial As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label
    Friend WithEvents lblMaterialCategory As System.Windows.Forms.Label
    Friend WithEvents lblReferenceNo As System.Windows.Forms.Label
    Friend WithEvents txtReferenceNo As System.Windows.Forms.TextBox
    Friend WithEvents gbxProductTransfer As System.Windows.Forms.GroupBox
    Friend WithEvents gbxMaterialTransfer As System.Windows.Forms.GroupBox
    Friend WithEvents txtMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents txtProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents infMaterialUnitSign As System.Windows.Forms.Label
    Friend WithEvents infProductUnitSign As System.Windows.Forms.Label
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents lblProductNameNo As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblTransferDate As System.Windows.Forms.Label
    Friend WithEvents dteTransferDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblWarehouseNote As System.Windows.Forms.Label
    Friend WithEvents txtWarehouseNote As System.Windows.Forms.TextBox
    Friend WithEvents lblProductStoreNote As System.Windows.Forms.Label
    Friend WithEvents grdWarehouseStock As BusinessSuite2.WarehouseStockGrid
    Friend WithEvents grdProductStoreStock As BusinessSuite2.ProductStoreStockGrid
    Friend WithEvents chkDiscontinued As System.Windows.Forms.CheckBox
    Friend WithEvents txtProductStoreNote As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtMaterialNameNo = New System.Windows.Forms.TextBox
        Me.lblMaterialNameNo = New System.Windows.Forms.Label
        Me.txtProductNameNo = New System.Windows.Forms.TextBox
        Me.lblProductNameNo = New System.Windows.Forms.Label
        Me.infMaterialUnitSign = New System.Windows.Forms.Label
        Me.infProductUnitSign = New System.Windows.Forms.Label
        Me.numMaterialToTransfer = New RalleTro.NumberBox
        Me.lblMaterialToTransfer = New System.Windows.Forms.Label
        Me.lblProductToTransfer = New System.Windows.Forms.Label
        Me.numProductToTransfer = New RalleTro.NumberBox
        Me.btnTransferToProduct = New System.Windows.Forms.Button
        Me.btnTransferToMaterial = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblProductCategory = New System.Windows.Forms.Label
        Me.lblMaterialCategory = New System.Windows.Forms.Label
        Me.lblReferenceNo = New System.Windows.Forms.Label
        Me.txtReferenceNo = New System.Windows.Forms.TextBox
        Me.lblWarehouseNote = New System.Windows.Forms.Label
        Me.txtWarehouseNote = New System.Windows.Forms.TextBox
        Me.gbxProductTransfer = New System.Windows.Forms.GroupBox
        Me.grdProductStoreStock = New BusinessSuite2.ProductStoreStockGrid
        Me.lblProductStoreNote = New System.Windows.Forms.Label
        Me.txtProductStoreNote = New System.Windows.Forms.TextBox
        Me.lblSearchProductNameNo = New System.Windows.Forms.Label
        Me.txtSearchProductNameNo = New System.Windows.Forms.TextBox
        Me.fcbCategoryWithProduct = New BusinessSuite2.FieldComboBox
        Me.gbxMaterialTransfer = New System.Windows.Forms.GroupBox
        Me.grdWarehouseStock = New BusinessSuite2.WarehouseStockGrid
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTransferDate = New System.Windows.Forms.Label
        Me.dteTransferDate = New System.Windows.Forms.DateTimePicker
        Me.chkDiscontinued = New System.Windows.Forms.CheckBox
        Me.gbxProductTransfer.SuspendLayout()
        CType(Me.grdProductStoreStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxMaterialTransfer.SuspendLayout()
        CType(Me.grdWarehouseStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMaterialNameNo
        '
        Me.txtMaterialNameNo.Location = New System.Drawing.Point(8, 464)
        Me.txtMaterialNameNo.MaxLength = 105
        Me.txtMaterialNameNo.Name = "txtMaterialNameNo"
        Me.txtMaterialNameNo.ReadOnly = True
        Me.txtMaterialNameNo.Size = New System.Drawing.Size(312, 20)
        Me.txtMaterialNameNo.TabIndex = 16
        '
        'lblMaterialNameNo
        '
        Me.lblMaterialNameNo.Location = New System.Drawing.Point(8, 448)
        Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
        Me.lblMaterialNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialNameNo.TabIndex = 18
        Me.lblMaterialNameNo.Text = "Material"
        '
        'txtProductNameNo
        '
        Me.txtProductNameNo.Location = New System.Drawing.Point(8, 464)
        Me.txtProductNameNo.MaxLength = 105
        Me.txtProductNameNo.Name = "txtProductNameNo"
        Me.txtProductNameNo.ReadOnly = True
        Me.txtProductNameNo.Size = New System.Drawing.Size(312, 20)
        Me.txtProductNameNo.TabIndex = 73
        '
        'lblProductNameNo
        '
        Me.lblProductNameNo.Location = New System.Drawing.Point(8, 448)
        Me.lblProductNameNo.Name = "lblProductNameNo"
        Me.lblProductNameNo.Size = New System.Drawing.Size(304, 16)
        Me.lblProductNameNo.TabIndex = 75
        Me.lblProductNameNo.Text = "Product"
        '
        'infMaterialUnitSign
        '
        Me.infMaterialUnitSign.Location = New System.Drawing.Point(424, 464)
        Me.infMaterialUnitSign.Name = "infMaterialUnitSign"
        Me.infMaterialUnitSign.Size = New System.Drawing.Size(64, 16)
        Me.infMaterialUnitSign.TabIndex = 84
        Me.infMaterialUnitSign.Text = "pc"
        '
        'infProductUnitSign
        '
        Me.infProductUnitSign.Location = New System.Drawing.Point(424, 464)
        Me.infProductUnitSign.Name = "infProductUnitSign"
        Me.infProductUnitSign.Size = New System.Drawing.Size(64, 16)
        Me.infProductUnitSign.TabIndex = 85
        Me.infProductUnitSign.Text = "pc"
        '
        'numMaterialToTransfer
        '
        Me.numMaterialToTransfer.AllowZero = False
        Me.numMaterialToTransfer.BackColor = System.Drawing.Color.LightPink
        Me.numMaterialToTransfer.Digit = Nothing
        Me.numMaterialToTransfer.Location = New System.Drawing.Point(328, 464)
        Me.numMaterialToTransfer.Mandatory = True
        Me.numMaterialToTransfer.MaxLength = 21
        Me.numMaterialToTransfer.Name = "numMaterialToTransfer"
        Me.numMaterialToTransfer.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numMaterialToTransfer.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numMaterialToTransfer.Size = New System.Drawing.Size(96, 20)
        Me.numMaterialToTransfer.TabIndex = 2
        Me.numMaterialToTransfer.Text = "0"
        Me.numMaterialToTransfer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaterialToTransfer
        '
        Me.lblMaterialToTransfer.Location = New System.Drawing.Point(328, 448)
        Me.lblMaterialToTransfer.Name = "lblMaterialToTransfer"
        Me.lblMaterialToTransfer.Size = New System.Drawing.Size(96, 16)
        Me.lblMaterialToTransfer.TabIndex = 87
        Me.lblMaterialToTransfer.Text = "Quantity"
        '
        'lblProductToTransfer
        '
        Me.lblProductToTransfer.Location = New System.Drawing.Point(328, 448)
        Me.lblProductToTransfer.Name = "lblProductToTransfer"
        Me.lblProductToTransfer.Size = New System.Drawing.Size(96, 16)
        Me.lblProductToTransfer.TabIndex = 89
        Me.lblProductToTransfer.Text = "Quantity"
        '
        'numProductToTransfer
        '
        Me.numProductToTransfer.AllowZero = False
        Me.numProductToTransfer.BackColor = System.Drawing.Color.LightPink
        Me.numProductToTransfer.Digit = Nothing
        Me.numProductToTransfer.Location = New System.Drawing.Point(328, 464)
        Me.numProductToTransfer.Mandatory = True
        Me.numProductToTransfer.MaxLength = 21
        Me.numProductToTransfer.Name = "numProductToTransfer"
        Me.numProductToTransfer.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numProductToTransfer.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numProductToTransfer.Size = New System.Drawing.Size(96, 20)
        Me.numProductToTransfer.TabIndex = 2
        Me.numProductToTransfer.Text = "0"
        Me.numProductToTransfer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTransferToProduct
        '
        Me.btnTransferToProduct.Location = New System.Drawing.Point(360, 536)
        Me.btnTransferToProduct.Name = "btnTransferToProduct"
        Me.btnTransferToProduct.Size = New System.Drawing.Size(120, 24)
        Me.btnTransferToProduct.TabIndex = 4
        Me.btnTransferToProduct.Text = "Transfer To Product"
        '
        'btnTransferToMaterial
        '
        Me.btnTransferToMaterial.Location = New System.Drawing.Point(368, 536)
        Me.btnTransferToMaterial.Name = "btnTransferToMaterial"
        Me.btnTransferToMaterial.Size = New System.Drawing.Size(120, 24)
        Me.btnTransferToMaterial.TabIndex = 4
        Me.btnTransferToMaterial.Text = "Transfer To Material"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'lblProductCategory
        '
        Me.lblProductCategory.Location = New System.Drawing.Point(8, 16)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(312, 16)
        Me.lblProductCategory.TabIndex = 96
        Me.lblProductCategory.Text = "Product Category"
        '
        'lblMaterialCategory
        '
        Me.lblMaterialCategory.Location = New System.Drawing.Point(8, 16)
        Me.lblMaterialCategory.Name = "lblMaterialCategory"
        Me.lblMaterialCategory.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialCategory.TabIndex = 97
        Me.lblMaterialCategory.Text = "Material Category"
        '
        'lblReferenceNo
        '
        Me.lblReferenceNo.Location = New System.Drawing.Point(112, 568)
        Me.lblReferenceNo.Name = "lblReferenceNo"
        Me.lblReferenceNo.Size = New System.Drawing.Size(152, 16)
        Me.lblReferenceNo.TabIndex = 101
        Me.lblReferenceNo.Text = "Reference No"
        '
        'txtReferenceNo
        '
        Me.txtReferenceNo.Location = New System.Drawing.Point(112, 584)
        Me.txtReferenceNo.MaxLength = 30
        Me.txtReferenceNo.Name = "txtReferenceNo"
        Me.txtReferenceNo.Size = New System.Drawing.Size(152, 20)
        Me.txtReferenceNo.TabIndex = 2
        '
        'lblWarehouseNote
        '
        Me.lblWarehouseNote.Location = New System.Drawing.Point(8, 488)
        Me.lblWarehouseNote.Name = "lblWarehouseNote"
        Me.lblWarehouseNote.Size = New System.Drawing.Size(312, 16)
        Me.lblWarehouseNote.TabIndex = 103
        Me.lblWarehouseNote.Text = "Note"
        '
        'txtWarehouseNote
        '
        Me.txtWarehouseNote.Location = New System.Drawing.Point(8, 504)
        Me.txtWarehouseNote.MaxLength = 1000
        Me.txtWarehouseNote.Multiline = True
        Me.txtWarehouseNote.Name = "txtWarehouseNote"
        Me.txtWarehouseNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWarehouseNote.Size = New System.Drawing.Size(312, 56)
        Me.txtWarehouseNote.TabIndex = 3
        '
        'gbxProductTransfer
        '
        Me.gbxProductTransfer.Controls.Add(Me.grdProductStoreStock)
        Me.gbxProductTransfer.Controls.Add(Me.lblProductStoreNote)
        Me.gbxProductTransfer.Controls.Add(Me.txtProductStoreNote)
        Me.gbxProductTransfer.Controls.Add(Me.lblSearchProductNameNo)
        Me.gbxProductTransfer.Controls.Add(Me.txtSearchProductNameNo)
        Me.gbxProductTransfer.Controls.Add(Me.infProductUnitSign)
        Me.gbxProductTransfer.Controls.Add(Me.fcbCategoryWithProduct)
        Me.gbxProductTransfer.Controls.Add(Me.lblProductToTransfer)
        Me.gbxProductTransfer.Controls.Add(Me.numProductToTransfer)
        Me.gbxProductTransfer.Controls.Add(Me.txtProductNameNo)
        Me.gbxProductTransfer.Controls.Add(Me.btnTransferToMaterial)
        Me.gbxProductTransfer.Controls.Add(Me.lblProductNameNo)
        Me.gbxProductTransfer.Controls.Add(Me.lblProductCategory)
        Me.gbxProductTransfer.Location = New System.Drawing.Point(504, 0)
        Me.gbxProductTransfer.Name = "gbxProductTransfer"
        Me.gbxProductTransfer.Size = New System.Drawing.Size(496, 568)
        Me.gbxProductTransfer.TabIndex = 1
        Me.gbxProductTransfer.TabStop = False
        Me.gbxProductTransfer.Text = "Product Transfer"
        '
        'grdProductStoreStock
        '
        Me.grdProductStoreStock.CaptionText = "Product Store"
        Me.grdProductStoreStock.DataMember = ""
        Me.grdProductStoreStock.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductStoreStock.Location = New System.Drawing.Point(6, 58)
        Me.grdProductStoreStock.Name = "grdProductStoreStock"
        Me.grdProductStoreStock.ReadOnly = True
        Me.grdProductStoreStock.ShowColumn = BusinessSuite2.ProductStoreStockGrid.eGridStyle.ProductStock_Auto
        Me.grdProductStoreStock.Size = New System.Drawing.Size(482, 382)
        Me.grdProductStoreStock.SortBy = BusinessSuite2.ProductStoreStockGrid.eSortOrder.ProductNameNo
        Me.grdProductStoreStock.TabIndex = 165
        Me.grdProductStoreStock.TabStop = False
        '
        'lblProductStoreNote
        '
        Me.lblProductStoreNote.Location = New System.Drawing.Point(8, 488)
        Me.lblProductStoreNote.Name = "lblProductStoreNote"
        Me.lblProductStoreNote.Size = New System.Drawing.Size(304, 16)
        Me.lblProductStoreNote.TabIndex = 164
        Me.lblProductStoreNote.Text = "Note"
        '
        'txtProductStoreNote
        '
        Me.txtProductStoreNote.Location = New System.Drawing.Point(8, 504)
        Me.txtProductStoreNote.MaxLength = 1000
        Me.txtProductStoreNote.Multiline = True
        Me.txtProductStoreNote.Name = "txtProductStoreNote"
        Me.txtProductStoreNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProductStoreNote.Size = New System.Drawing.Size(312, 56)
        Me.txtProductStoreNote.TabIndex = 3
        '
        'lblSearchProductNameNo
        '
        Me.lblSearchProductNameNo.Location = New System.Drawing.Point(328, 16)
        Me.lblSearchProductNameNo.Name = "lblSearchProductNameNo"
        Me.lblSearchProductNameNo.Size = New System.Drawing.Size(160, 16)
        Me.lblSearchProductNameNo.TabIndex = 162
        Me.lblSearchProductNameNo.Text = "Search Product"
        '
        'txtSearchProductNameNo
        '
        Me.txtSearchProductNameNo.Location = New System.Drawing.Point(328, 32)
        Me.txtSearchProductNameNo.MaxLength = 100
        Me.txtSearchProductNameNo.Name = "txtSearchProductNameNo"
        Me.txtSearchProductNameNo.Size = New System.Drawing.Size(160, 20)
        Me.txtSearchProductNameNo.TabIndex = 1
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(8, 32)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.MaxLength = 50
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithProduct.TabIndex = 0
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'gbxMaterialTransfer
        '
        Me.gbxMaterialTransfer.Controls.Add(Me.grdWarehouseStock)
        Me.gbxMaterialTransfer.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.gbxMaterialTransfer.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.gbxMaterialTransfer.Controls.Add(Me.infMaterialUnitSign)
        Me.gbxMaterialTransfer.Controls.Add(Me.lblMaterialNameNo)
        Me.gbxMaterialTransfer.Controls.Add(Me.numMaterialToTransfer)
        Me.gbxMaterialTransfer.Controls.Add(Me.lblMaterialToTransfer)
        Me.gbxMaterialTransfer.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.gbxMaterialTransfer.Controls.Add(Me.btnTransferToProduct)
        Me.gbxMaterialTransfer.Controls.Add(Me.txtMaterialNameNo)
        Me.gbxMaterialTransfer.Controls.Add(Me.lblMaterialCategory)
        Me.gbxMaterialTransfer.Controls.Add(Me.lblWarehouseNote)
        Me.gbxMaterialTransfer.Controls.Add(Me.txtWarehouseNote)
        Me.gbxMaterialTransfer.Location = New System.Drawing.Point(8, 0)
        Me.gbxMaterialTransfer.Name = "gbxMaterialTransfer"
        Me.gbxMaterialTransfer.Size = New System.Drawing.Size(496, 568)
        Me.gbxMaterialTransfer.TabIndex = 0
        Me.gbxMaterialTransfer.TabStop = False
        Me.gbxMaterialTransfer.Text = "Material Transfer"
        '
        'grdWarehouseStock
        '
        Me.grdWarehouseStock.CaptionText = "Warehouse"
        Me.grdWarehouseStock.DataMember = ""
        Me.grdWarehouseStock.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdWarehouseStock.Location = New System.Drawing.Point(8, 59)
        Me.grdWarehouseStock.Name = "grdWarehouseStock"
        Me.grdWarehouseStock.ReadOnly = True
        Me.grdWarehouseStock.ShowColumn = BusinessSuite2.WarehouseStockGrid.eGridStyle.MaterialStock_Auto
        Me.grdWarehouseStock.Size = New System.Drawing.Size(482, 381)
        Me.grdWarehouseStock.SortBy = BusinessSuite2.WarehouseStockGrid.eSortOrder.MaterialNameNo
        Me.grdWarehouseStock.TabIndex = 163
        Me.grdWarehouseStock.TabStop = False
        '
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(328, 16)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(160, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 162
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(328, 32)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(160, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 1
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 32)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 0
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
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
        'lblTransferDate
        '
        Me.lblTransferDate.Location = New System.Drawing.Point(8, 568)
        Me.lblTransferDate.Name = "lblTransferDate"
        Me.lblTransferDate.Size = New System.Drawing.Size(96, 16)
        Me.lblTransferDate.TabIndex = 125
        Me.lblTransferDate.Text = "Transfer Date"
        '
        'dteTransferDate
        '
        Me.dteTransferDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteTransferDate.Location = New System.Drawing.Point(8, 584)
        Me.dteTransferDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteTransferDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteTransferDate.Name = "dteTransferDate"
        Me.dteTransferDate.Size = New System.Drawing.Size(96, 20)
        Me.dteTransferDate.TabIndex = 1
        '
        'chkDiscontinued
        '
        Me.chkDiscontinued.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDiscontinued.AutoSize = True
        Me.chkDiscontinued.Location = New System.Drawing.Point(336, 589)
        Me.chkDiscontinued.Name = "chkDiscontinued"
        Me.chkDiscontinued.Size = New System.Drawing.Size(88, 17)
        Me.chkDiscontinued.TabIndex = 3
        Me.chkDiscontinued.Text = "Discontinued"
        Me.chkDiscontinued.UseVisualStyleBackColor = True
        '
        'frmStockTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkDiscontinued)
        Me.Controls.Add(Me.lblTransferDate)
        Me.Controls.Add(Me.dteTransferDate)
        Me.Controls.Add(Me.gbxMaterialTransfer)
        Me.Controls.Add(Me.txtReferenceNo)
        Me.Controls.Add(Me.lblReferenceNo)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbxProductTransfer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmStockTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Transfer"
        Me.gbxProductTransfer.ResumeLayout(False)
        Me.gbxProductTransfer.PerformLayout()
        CType(Me.grdProductStoreStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxMaterialTransfer.ResumeLayout(False)
        Me.gbxMaterialTransfer.PerformLayout()
        CType(Me.grdWarehouseStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
