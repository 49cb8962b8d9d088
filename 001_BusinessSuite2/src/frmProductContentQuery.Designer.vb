Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductContentQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grdMaterial As BusinessSuite2.MaterialGrid
    Friend WithEvents grdProduct As BusinessSuite2.ProductGrid
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdProductContent As BusinessSuite2.ProductContentGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents chkShowDiscontinuedProductMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents lblSelectProductCategory As System.Windows.Forms.Label
    Friend WithEvents lblSelectMaterialCategory As System.Windows.Forms.Label
    Friend WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchMaterialNameNo As System.Windows.Forms.TextBox
    Friend WithEvents txtItemFeature As System.Windows.Forms.TextBox
    Friend WithEvents infItemFeature As System.Windows.Forms.Label
    Friend WithEvents txtItemSpecification As System.Windows.Forms.TextBox
    Friend WithEvents infItemSpecification As System.Windows.Forms.Label
    Friend WithEvents pnlItemNameNo As System.Windows.Forms.StatusBarPanel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCategoryWithProduct = New BusinessSuite2.FieldComboBox
        Me.grdProduct = New BusinessSuite2.ProductGrid
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
        Me.grdMaterial = New BusinessSuite2.MaterialGrid
        Me.btnExit = New System.Windows.Forms.Button
        Me.grdProductContent = New BusinessSuite2.ProductContentGrid
        Me.lblSelectProductCategory = New System.Windows.Forms.Label
        Me.lblSelectMaterialCategory = New System.Windows.Forms.Label
        Me.chkShowDiscontinuedProductMaterial = New System.Windows.Forms.CheckBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlItemNameNo = New System.Windows.Forms.StatusBarPanel
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSearchProductNameNo = New System.Windows.Forms.Label
        Me.txtSearchProductNameNo = New System.Windows.Forms.TextBox
        Me.lblSearchMaterialNameNo = New System.Windows.Forms.Label
        Me.txtSearchMaterialNameNo = New System.Windows.Forms.TextBox
        Me.txtItemFeature = New System.Windows.Forms.TextBox
        Me.infItemFeature = New System.Windows.Forms.Label
        Me.txtItemSpecification = New System.Windows.Forms.TextBox
        Me.infItemSpecification = New System.Windows.Forms.Label
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdProductContent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlItemNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grdMaterial.ShowColumn = BusinessSuite2.MaterialGrid.eGridStyle.NameNo_Auto
        Me.grdMaterial.Size = New System.Drawing.Size(496, 280)
        Me.grdMaterial.SortBy = BusinessSuite2.MaterialGrid.eSortOrder.ItemNameNo
        Me.grdMaterial.TabIndex = 3
        Me.grdMaterial.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "E&xit"
        '
        'grdProductContent
        '
        Me.grdProductContent.CaptionText = "Product Content"
        Me.grdProductContent.DataMember = ""
        Me.grdProductContent.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdProductContent.Location = New System.Drawing.Point(8, 320)
        Me.grdProductContent.Name = "grdProductContent"
        Me.grdProductContent.ReadOnly = True
        Me.grdProductContent.ShowColumn = BusinessSuite2.ProductContentGrid.eGridStyle.ProductContent_Auto
        Me.grdProductContent.Size = New System.Drawing.Size(656, 272)
        Me.grdProductContent.SortBy = BusinessSuite2.ProductContentGrid.eSortOrder.MaterialNameNo
        Me.grdProductContent.TabIndex = 93
        Me.grdProductContent.TabStop = False
        '
        'lblSelectProductCategory
        '
        Me.lblSelectProductCategory.Location = New System.Drawing.Point(8, 0)
        Me.lblSelectProductCategory.Name = "lblSelectProductCategory"
        Me.lblSelectProductCategory.Size = New System.Drawing.Size(304, 16)
        Me.lblSelectProductCategory.TabIndex = 94
        Me.lblSelectProductCategory.Text = "Select Product Category"
        '
        'lblSelectMaterialCategory
        '
        Me.lblSelectMaterialCategory.Location = New System.Drawing.Point(504, 0)
        Me.lblSelectMaterialCategory.Name = "lblSelectMaterialCategory"
        Me.lblSelectMaterialCategory.Size = New System.Drawing.Size(312, 16)
        Me.lblSelectMaterialCategory.TabIndex = 95
        Me.lblSelectMaterialCategory.Text = "Select Material Category"
        '
        'chkShowDiscontinuedProductMaterial
        '
        Me.chkShowDiscontinuedProductMaterial.Location = New System.Drawing.Point(672, 560)
        Me.chkShowDiscontinuedProductMaterial.Name = "chkShowDiscontinuedProductMaterial"
        Me.chkShowDiscontinuedProductMaterial.Size = New System.Drawing.Size(168, 32)
        Me.chkShowDiscontinuedProductMaterial.TabIndex = 4
        Me.chkShowDiscontinuedProductMaterial.Text = "Show Discontinued Product and Material"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 568)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 5
        Me.btnReset.Text = "&Reset"
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlItemNameNo, Me.pnlUnit})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 99
        '
        'pnlItemNameNo
        '
        Me.pnlItemNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlItemNameNo.Width = 982
        '
        'pnlUnit
        '
        Me.pnlUnit.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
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
        Me.cmnHelp.Visible = False
        '
        'lblSearchProductNameNo
        '
        Me.lblSearchProductNameNo.Location = New System.Drawing.Point(320, 0)
        Me.lblSearchProductNameNo.Name = "lblSearchProductNameNo"
        Me.lblSearchProductNameNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSearchProductNameNo.TabIndex = 181
        Me.lblSearchProductNameNo.Text = "Search Product"
        '
        'txtSearchProductNameNo
        '
        Me.txtSearchProductNameNo.Location = New System.Drawing.Point(320, 16)
        Me.txtSearchProductNameNo.MaxLength = 100
        Me.txtSearchProductNameNo.Name = "txtSearchProductNameNo"
        Me.txtSearchProductNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchProductNameNo.TabIndex = 1
        Me.txtSearchProductNameNo.Text = ""
        '
        'lblSearchMaterialNameNo
        '
        Me.lblSearchMaterialNameNo.Location = New System.Drawing.Point(824, 0)
        Me.lblSearchMaterialNameNo.Name = "lblSearchMaterialNameNo"
        Me.lblSearchMaterialNameNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSearchMaterialNameNo.TabIndex = 179
        Me.lblSearchMaterialNameNo.Text = "Search Material"
        '
        'txtSearchMaterialNameNo
        '
        Me.txtSearchMaterialNameNo.Location = New System.Drawing.Point(824, 16)
        Me.txtSearchMaterialNameNo.MaxLength = 100
        Me.txtSearchMaterialNameNo.Name = "txtSearchMaterialNameNo"
        Me.txtSearchMaterialNameNo.Size = New System.Drawing.Size(176, 20)
        Me.txtSearchMaterialNameNo.TabIndex = 3
        Me.txtSearchMaterialNameNo.Text = ""
        '
        'txtItemFeature
        '
        Me.txtItemFeature.Location = New System.Drawing.Point(672, 344)
        Me.txtItemFeature.MaxLength = 1000
        Me.txtItemFeature.Multiline = True
        Me.txtItemFeature.Name = "txtItemFeature"
        Me.txtItemFeature.ReadOnly = True
        Me.txtItemFeature.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemFeature.Size = New System.Drawing.Size(328, 88)
        Me.txtItemFeature.TabIndex = 184
        Me.txtItemFeature.Text = ""
        '
        'infItemFeature
        '
        Me.infItemFeature.Location = New System.Drawing.Point(672, 328)
        Me.infItemFeature.Name = "infItemFeature"
        Me.infItemFeature.Size = New System.Drawing.Size(328, 16)
        Me.infItemFeature.TabIndex = 185
        Me.infItemFeature.Text = "Feature"
        '
        'txtItemSpecification
        '
        Me.txtItemSpecification.Location = New System.Drawing.Point(672, 456)
        Me.txtItemSpecification.MaxLength = 1000
        Me.txtItemSpecification.Multiline = True
        Me.txtItemSpecification.Name = "txtItemSpecification"
        Me.txtItemSpecification.ReadOnly = True
        Me.txtItemSpecification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtItemSpecification.Size = New System.Drawing.Size(328, 88)
        Me.txtItemSpecification.TabIndex = 182
        Me.txtItemSpecification.Text = ""
        '
        'infItemSpecification
        '
        Me.infItemSpecification.Location = New System.Drawing.Point(672, 440)
        Me.infItemSpecification.Name = "infItemSpecification"
        Me.infItemSpecification.Size = New System.Drawing.Size(328, 16)
        Me.infItemSpecification.TabIndex = 183
        Me.infItemSpecification.Text = "Specification"
        '
        'frmProductContentQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.txtItemFeature)
        Me.Controls.Add(Me.infItemFeature)
        Me.Controls.Add(Me.txtItemSpecification)
        Me.Controls.Add(Me.infItemSpecification)
        Me.Controls.Add(Me.lblSearchProductNameNo)
        Me.Controls.Add(Me.txtSearchProductNameNo)
        Me.Controls.Add(Me.lblSearchMaterialNameNo)
        Me.Controls.Add(Me.txtSearchMaterialNameNo)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.grdProductContent)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.chkShowDiscontinuedProductMaterial)
        Me.Controls.Add(Me.grdProduct)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblSelectMaterialCategory)
        Me.Controls.Add(Me.fcbCategoryWithProduct)
        Me.Controls.Add(Me.lblSelectProductCategory)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmProductContentQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill Of Material Query"
        CType(Me.grdProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdProductContent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlItemNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
