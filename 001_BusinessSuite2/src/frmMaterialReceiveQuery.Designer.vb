<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialReceiveQuery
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents fcbMaterialNameNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents fcbReceiveNo As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbPurchaseNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblReceivePeriod As System.Windows.Forms.Label
    Friend WithEvents grdMaterialReceive As BusinessSuite2.MaterialReceiveGrid
    Friend WithEvents lblReceiveNo As System.Windows.Forms.Label
    Friend WithEvents lblReceiveDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblReceiveDateTill As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseNo As System.Windows.Forms.Label
    Friend WithEvents fcbFieldWithSupplier As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbSupplierWithReceive As BusinessSuite2.FieldComboBox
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fcbSupplierWithReceive = New BusinessSuite2.FieldComboBox()
        Me.fcbMaterialNameNo = New BusinessSuite2.FieldComboBox()
        Me.lblMaterialNameNo = New System.Windows.Forms.Label()
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label()
        Me.chkPurchaseClear = New System.Windows.Forms.CheckBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.barInfo = New System.Windows.Forms.StatusBar()
        Me.pnlSupplierNameBranch = New System.Windows.Forms.StatusBarPanel()
        Me.pcbPeriod = New RalleTro.PeriodComboBox()
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker()
        Me.lblReceivePeriod = New System.Windows.Forms.Label()
        Me.lblReceiveDateFrom = New System.Windows.Forms.Label()
        Me.lblReceiveDateTill = New System.Windows.Forms.Label()
        Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox()
        Me.fcbReceiveNo = New BusinessSuite2.FieldComboBox()
        Me.fcbPurchaseNo = New BusinessSuite2.FieldComboBox()
        Me.grdMaterialReceive = New BusinessSuite2.MaterialReceiveGrid()
        Me.lblReceiveNo = New System.Windows.Forms.Label()
        Me.lblPurchaseNo = New System.Windows.Forms.Label()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllSupplier = New System.Windows.Forms.CheckBox()
        CType(Me.pnlSupplierNameBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbSupplierWithReceive
        '
        Me.fcbSupplierWithReceive.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithReceive.BackColor = System.Drawing.SystemColors.Window
        Me.fcbSupplierWithReceive.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithReceive.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithReceive.Location = New System.Drawing.Point(192, 496)
        Me.fcbSupplierWithReceive.Mandatory = False
        Me.fcbSupplierWithReceive.MaxDropDownItems = 20
        Me.fcbSupplierWithReceive.MaxLength = 205
        Me.fcbSupplierWithReceive.Name = "fcbSupplierWithReceive"
        Me.fcbSupplierWithReceive.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithReceive.TabIndex = 1
        Me.fcbSupplierWithReceive.ValueMember = "SupplierID"
        Me.fcbSupplierWithReceive.Word = Nothing
        '
        'fcbMaterialNameNo
        '
        Me.fcbMaterialNameNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbMaterialNameNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbMaterialNameNo.DisplayMember = "ItemNameNo"
        Me.fcbMaterialNameNo.ForeColor = System.Drawing.Color.Black
        Me.fcbMaterialNameNo.Location = New System.Drawing.Point(192, 576)
        Me.fcbMaterialNameNo.Mandatory = False
        Me.fcbMaterialNameNo.MaxDropDownItems = 20
        Me.fcbMaterialNameNo.MaxLength = 105
        Me.fcbMaterialNameNo.Name = "fcbMaterialNameNo"
        Me.fcbMaterialNameNo.Size = New System.Drawing.Size(312, 21)
        Me.fcbMaterialNameNo.TabIndex = 6
        Me.fcbMaterialNameNo.ValueMember = "MaterialID"
        Me.fcbMaterialNameNo.Word = Nothing
        '
        'lblMaterialNameNo
        '
        Me.lblMaterialNameNo.Location = New System.Drawing.Point(192, 560)
        Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
        Me.lblMaterialNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialNameNo.TabIndex = 81
        Me.lblMaterialNameNo.Text = "Material"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(192, 480)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 82
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'chkPurchaseClear
        '
        Me.chkPurchaseClear.Location = New System.Drawing.Point(192, 536)
        Me.chkPurchaseClear.Name = "chkPurchaseClear"
        Me.chkPurchaseClear.Size = New System.Drawing.Size(128, 17)
        Me.chkPurchaseClear.TabIndex = 3
        Me.chkPurchaseClear.Text = "Purchase Cleared"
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
        'lblReceivePeriod
        '
        Me.lblReceivePeriod.Location = New System.Drawing.Point(512, 480)
        Me.lblReceivePeriod.Name = "lblReceivePeriod"
        Me.lblReceivePeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblReceivePeriod.TabIndex = 92
        Me.lblReceivePeriod.Text = "Supplier DO Period"
        '
        'lblReceiveDateFrom
        '
        Me.lblReceiveDateFrom.Location = New System.Drawing.Point(512, 520)
        Me.lblReceiveDateFrom.Name = "lblReceiveDateFrom"
        Me.lblReceiveDateFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblReceiveDateFrom.TabIndex = 93
        Me.lblReceiveDateFrom.Text = "DO Date From"
        '
        'lblReceiveDateTill
        '
        Me.lblReceiveDateTill.Location = New System.Drawing.Point(608, 520)
        Me.lblReceiveDateTill.Name = "lblReceiveDateTill"
        Me.lblReceiveDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblReceiveDateTill.TabIndex = 94
        Me.lblReceiveDateTill.Text = "DO Date Till"
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(8, 496)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithSupplier.TabIndex = 0
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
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
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 576)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(176, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 5
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'fcbReceiveNo
        '
        Me.fcbReceiveNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbReceiveNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbReceiveNo.DisplayMember = "ReceiveNo"
        Me.fcbReceiveNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbReceiveNo.Location = New System.Drawing.Point(328, 536)
        Me.fcbReceiveNo.Mandatory = False
        Me.fcbReceiveNo.MaxDropDownItems = 20
        Me.fcbReceiveNo.MaxLength = 30
        Me.fcbReceiveNo.Name = "fcbReceiveNo"
        Me.fcbReceiveNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbReceiveNo.TabIndex = 4
        Me.fcbReceiveNo.ValueMember = "ReceiveInstID"
        Me.fcbReceiveNo.Word = Nothing
        '
        'fcbPurchaseNo
        '
        Me.fcbPurchaseNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbPurchaseNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbPurchaseNo.DisplayMember = "PurchaseNo"
        Me.fcbPurchaseNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbPurchaseNo.Location = New System.Drawing.Point(8, 536)
        Me.fcbPurchaseNo.Mandatory = False
        Me.fcbPurchaseNo.MaxDropDownItems = 20
        Me.fcbPurchaseNo.MaxLength = 15
        Me.fcbPurchaseNo.Name = "fcbPurchaseNo"
        Me.fcbPurchaseNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbPurchaseNo.TabIndex = 2
        Me.fcbPurchaseNo.ValueMember = "PurchaseInstID"
        Me.fcbPurchaseNo.Word = Nothing
        '
        'grdMaterialReceive
        '
        Me.grdMaterialReceive.CaptionText = "Material Receive"
        Me.grdMaterialReceive.DataMember = ""
        Me.grdMaterialReceive.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialReceive.Location = New System.Drawing.Point(8, 8)
        Me.grdMaterialReceive.Name = "grdMaterialReceive"
        Me.grdMaterialReceive.ReadOnly = True
        Me.grdMaterialReceive.ShowColumn = BusinessSuite2.MaterialReceiveGrid.eGridStyle.MaterialReceiveQuery_Auto
        Me.grdMaterialReceive.Size = New System.Drawing.Size(992, 464)
        Me.grdMaterialReceive.SortBy = BusinessSuite2.MaterialReceiveGrid.eSortOrder.ReceiveID
        Me.grdMaterialReceive.TabIndex = 144
        Me.grdMaterialReceive.TabStop = False
        '
        'lblReceiveNo
        '
        Me.lblReceiveNo.Location = New System.Drawing.Point(328, 520)
        Me.lblReceiveNo.Name = "lblReceiveNo"
        Me.lblReceiveNo.Size = New System.Drawing.Size(176, 16)
        Me.lblReceiveNo.TabIndex = 145
        Me.lblReceiveNo.Text = "Supplier DO No"
        '
        'lblPurchaseNo
        '
        Me.lblPurchaseNo.Location = New System.Drawing.Point(8, 520)
        Me.lblPurchaseNo.Name = "lblPurchaseNo"
        Me.lblPurchaseNo.Size = New System.Drawing.Size(176, 16)
        Me.lblPurchaseNo.TabIndex = 146
        Me.lblPurchaseNo.Text = "PO No"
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
        Me.chkAllSupplier.Location = New System.Drawing.Point(512, 576)
        Me.chkAllSupplier.Name = "chkAllSupplier"
        Me.chkAllSupplier.Size = New System.Drawing.Size(144, 17)
        Me.chkAllSupplier.TabIndex = 188
        Me.chkAllSupplier.Text = "All Supplier"
        '
        'frmMaterialReceiveQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkAllSupplier)
        Me.Controls.Add(Me.lblPurchaseNo)
        Me.Controls.Add(Me.lblReceiveNo)
        Me.Controls.Add(Me.grdMaterialReceive)
        Me.Controls.Add(Me.fcbPurchaseNo)
        Me.Controls.Add(Me.fcbReceiveNo)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblReceiveDateTill)
        Me.Controls.Add(Me.lblReceiveDateFrom)
        Me.Controls.Add(Me.lblReceivePeriod)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.chkPurchaseClear)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.lblMaterialNameNo)
        Me.Controls.Add(Me.fcbMaterialNameNo)
        Me.Controls.Add(Me.fcbSupplierWithReceive)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialReceiveQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Receive Query"
        CType(Me.pnlSupplierNameBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
