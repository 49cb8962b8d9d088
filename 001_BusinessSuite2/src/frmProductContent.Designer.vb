<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductContent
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

    Friend WithEvents grdMaterial As BusinessSuite2.MaterialGrid
    Friend WithEvents grdProduct As BusinessSuite2.ProductGrid
    Friend WithEvents numMaterialVolume As RalleTro.NumberBox
    Friend WithEvents lblMaterialVolume As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdProductContent As BusinessSuite2.ProductContentGrid
    Friend WithEvents gbxProductContent As System.Windows.Forms.GroupBox
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlMaterialNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label
    Friend WithEvents lblMaterialCategory As System.Windows.Forms.Label
    Friend WithEvents txtItemSpecification As System.Windows.Forms.TextBox
    Friend WithEvents infItemSpecification As System.Windows.Forms.Label
    Friend WithEvents txtItemFeature As System.Windows.Forms.TextBox
    Friend WithEvents infItemFeature As System.Windows.Forms.Label
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCategoryWithProduct = New BusinessSuite2.FieldComboBox
        Me.grdProduct = New BusinessSuite2.ProductGrid
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
        Me.grdMaterial = New BusinessSuite2.MaterialGrid
        Me.numMaterialVolume = New RalleTro.NumberBox
        Me.lblMaterialVolume = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.grdProductContent = New BusinessSuite2.ProductContentGrid
        Me.lblProductCategory = New System.Windows.Forms.Label
        Me.lblMaterialCategory = New System.Windows.Forms.Label
        Me.gbxProductContent = New System.Windows.Forms.GroupBox
        Me.btnDeleteAll = New System.Windows.Forms.Button
        Me.txtItemFeature = New System.Windows.Forms.TextBox
        Me.infItemFeature = New System.Windows.Forms.Label
        Me.txtItemSpecification = New System.Windows.Forms.TextBox
        Me.infItemSpecification = New System.Windows.Forms.Label
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlMaterialNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox
        Me.lblSearchProductNameNo = New System.Windows.Forms.Label
        Me.txtSearchProductNameNo = New System.Windows.Forms.TextBox
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProductContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxProductContent.SuspendLayout()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbCategoryWithProduct
        '
        Me.fcbCategoryWithProduct.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithProduct.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithProduct.DisplayMember = "CategoryName"
        Me.fcbCategoryWithProduct.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithProduct.Location = New System.Drawing.Point(8, 16)
        Me.fcbCategoryWithProduct.Mandatory = False
        Me.fcbCategoryWithProduct.MaxDropDownItems = 20
        Me.fcbCategoryWithProduct.MaxLength = 50
        Me.fcbCategoryWithProduct.Name = "fcbCategoryWithProduct"
        Me.fcbCategoryWithProduct.Size = New System.Drawing.Size(304, 21)
        Me.fcbCategoryWithProduct.TabIndex = 0
        Me.fcbCategoryWithProduct.ValueMember = "CategoryID"
        Me.fcbCategoryWithProduct.Word = Nothing
        '
        'grdProduct
        '
        Me.grdProduct.CaptionText = "Product"
        Me.grdProduct.DataMember = ""
        Me.grdProduct.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProduct.Location = New System.Drawing.Point(8, 40)
        Me.grdProduct.Name = "grdProduct"
        Me.grdProduct.ReadOnly = True
        Me.grdProduct.ShowColumn = BusinessSuite2.ProductGrid.eGridStyle.FullList_Auto
        Me.grdProduct.Size = New System.Drawing.Size(496, 280)
        Me.grdProduct.SortBy = BusinessSuite2.ProductGrid.eSortOrder.ItemNameNo
        Me.grdProduct.TabIndex = 1
        Me.grdProduct.TabStop = False
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(504, 16)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(312, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 2
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'grdMaterial
        '
        Me.grdMaterial.CaptionText = "Material"
        Me.grdMaterial.DataMember = ""
        Me.grdMaterial.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterial.Location = New System.Drawing.Point(504, 40)
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.ReadOnly = True
        Me.grdMaterial.ShowColumn = BusinessSuite2.MaterialGrid.eGridStyle.FullList_Auto
        Me.grdMaterial.Size = New System.Drawing.Size(496, 280)
        Me.grdMaterial.SortBy = BusinessSuite2.MaterialGrid.eSortOrder.ItemNameNo
        Me.grdMaterial.TabIndex = 3
        Me.grdMaterial.TabStop = False
        '
        'numMaterialVolume
        '
        Me.numMaterialVolume.AllowZero = False
        Me.numMaterialVolume.BackColor = System.Drawing.Color.LightYellow
        Me.numMaterialVolume.Digit = Nothing
        Me.numMaterialVolume.Location = New System.Drawing.Point(8, 32)
        Me.numMaterialVolume.Mandatory = True
        Me.numMaterialVolume.MaxLength = 21
        Me.numMaterialVolume.Name = "numMaterialVolume"
        Me.numMaterialVolume.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numMaterialVolume.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numMaterialVolume.Size = New System.Drawing.Size(112, 20)
        Me.numMaterialVolume.TabIndex = 0
        Me.numMaterialVolume.Text = "1"
        Me.numMaterialVolume.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaterialVolume
        '
        Me.lblMaterialVolume.Location = New System.Drawing.Point(8, 16)
        Me.lblMaterialVolume.Name = "lblMaterialVolume"
        Me.lblMaterialVolume.Size = New System.Drawing.Size(112, 16)
        Me.lblMaterialVolume.TabIndex = 37
        Me.lblMaterialVolume.Text = "Material Volume"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(8, 232)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(88, 232)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 2
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(168, 232)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "&Delete"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        '
        'grdProductContent
        '
        Me.grdProductContent.CaptionText = "Product BOM"
        Me.grdProductContent.DataMember = ""
        Me.grdProductContent.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductContent.Location = New System.Drawing.Point(8, 328)
        Me.grdProductContent.Name = "grdProductContent"
        Me.grdProductContent.ReadOnly = True
        Me.grdProductContent.ShowColumn = BusinessSuite2.ProductContentGrid.eGridStyle.ProductContent_Auto
        Me.grdProductContent.Size = New System.Drawing.Size(656, 264)
        Me.grdProductContent.SortBy = BusinessSuite2.ProductContentGrid.eSortOrder.MaterialNameNo
        Me.grdProductContent.TabIndex = 93
        Me.grdProductContent.TabStop = False
        '
        'lblProductCategory
        '
        Me.lblProductCategory.Location = New System.Drawing.Point(8, 0)
        Me.lblProductCategory.Name = "lblProductCategory"
        Me.lblProductCategory.Size = New System.Drawing.Size(312, 16)
        Me.lblProductCategory.TabIndex = 94
        Me.lblProductCategory.Text = "Product Category"
        '
        'lblMaterialCategory
        '
        Me.lblMaterialCategory.Location = New System.Drawing.Point(504, 0)
        Me.lblMaterialCategory.Name = "lblMaterialCategory"
        Me.lblMaterialCategory.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialCategory.TabIndex = 95
        Me.lblMaterialCategory.Text = "Material Category"
        '
        'gbxProductContent
        '
        Me.gbxProductContent.Controls.Add(Me.btnDeleteAll)
        Me.gbxProductContent.Controls.Add(Me.txtItemFeature)
        Me.gbxProductContent.Controls.Add(Me.infItemFeature)
        Me.gbxProductContent.Controls.Add(Me.txtItemSpecification)
        Me.gbxProductContent.Controls.Add(Me.infItemSpecification)
        Me.gbxProductContent.Controls.Add(Me.numMaterialVolume)
        Me.gbxProductContent.Controls.Add(Me.lblMaterialVolume)
        Me.gbxProductContent.Controls.Add(Me.btnDelete)
        Me.gbxProductContent.Controls.Add(Me.btnCorrect)
        Me.gbxProductContent.Controls.Add(Me.btnAdd)
        Me.gbxProductContent.Location = New System.Drawing.Point(672, 320)
        Me.gbxProductContent.Name = "gbxProductContent"
        Me.gbxProductContent.Size = New System.Drawing.Size(328, 264)
        Me.gbxProductContent.TabIndex = 4
        Me.gbxProductContent.TabStop = False
        Me.gbxProductContent.Text = "Product BOM"
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Location = New System.Drawing.Point(248, 232)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(72, 24)
        Me.btnDeleteAll.TabIndex = 4
        Me.btnDeleteAll.Text = "Delete All"
        '
        'txtItemFeature
        '
        Me.txtItemFeature.Location = New System.Drawing.Point(8, 72)
        Me.txtItemFeature.MaxLength = 1000
        Me.txtItemFeature.Multiline = True
        Me.txtItemFeature.Name = "txtItemFeature"
        Me.txtItemFeature.ReadOnly = True
        Me.txtItemFeature.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemFeature.Size = New System.Drawing.Size(312, 64)
        Me.txtItemFeature.TabIndex = 95
        '
        'infItemFeature
        '
        Me.infItemFeature.Location = New System.Drawing.Point(8, 56)
        Me.infItemFeature.Name = "infItemFeature"
        Me.infItemFeature.Size = New System.Drawing.Size(304, 16)
        Me.infItemFeature.TabIndex = 96
        Me.infItemFeature.Text = "Feature"
        '
        'txtItemSpecification
        '
        Me.txtItemSpecification.Location = New System.Drawing.Point(8, 160)
        Me.txtItemSpecification.MaxLength = 1000
        Me.txtItemSpecification.Multiline = True
        Me.txtItemSpecification.Name = "txtItemSpecification"
        Me.txtItemSpecification.ReadOnly = True
        Me.txtItemSpecification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemSpecification.Size = New System.Drawing.Size(312, 64)
        Me.txtItemSpecification.TabIndex = 0
        '
        'infItemSpecification
        '
        Me.infItemSpecification.Location = New System.Drawing.Point(8, 144)
        Me.infItemSpecification.Name = "infItemSpecification"
        Me.infItemSpecification.Size = New System.Drawing.Size(304, 16)
        Me.infItemSpecification.TabIndex = 94
        Me.infItemSpecification.Text = "Specification"
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlMaterialNameNo, Me.pnlUnit})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 99
        '
        'pnlMaterialNameNo
        '
        Me.pnlMaterialNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlMaterialNameNo.Name = "pnlMaterialNameNo"
        Me.pnlMaterialNameNo.Width = 893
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
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(824, 0)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 175
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(824, 16)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 3
        '
        'lblSearchProductNameNo
        '
        Me.lblSearchProductNameNo.Location = New System.Drawing.Point(320, 0)
        Me.lblSearchProductNameNo.Name = "lblSearchProductNameNo"
        Me.lblSearchProductNameNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSearchProductNameNo.TabIndex = 177
        Me.lblSearchProductNameNo.Text = "Search Product"
        '
        'txtSearchProductNameNo
        '
        Me.txtSearchProductNameNo.Location = New System.Drawing.Point(320, 16)
        Me.txtSearchProductNameNo.MaxLength = 100
        Me.txtSearchProductNameNo.Name = "txtSearchProductNameNo"
        Me.txtSearchProductNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchProductNameNo.TabIndex = 1
        '
        'frmProductContent
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblSearchProductNameNo)
        Me.Controls.Add(Me.txtSearchProductNameNo)
        Me.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.gbxProductContent)
        Me.Controls.Add(Me.grdProductContent)
        Me.Controls.Add(Me.grdProduct)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.fcbCategoryWithProduct)
        Me.Controls.Add(Me.lblProductCategory)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblMaterialCategory)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmProductContent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill Of Material"
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProductContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxProductContent.ResumeLayout(False)
        Me.gbxProductContent.PerformLayout()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
