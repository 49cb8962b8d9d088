<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialBuyQuery
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents chkBuyPaymentDone As System.Windows.Forms.CheckBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblBuyPeriod As System.Windows.Forms.Label
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents fcbBuyNo As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbFieldWithSupplier As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents lblBuyNo As System.Windows.Forms.Label
    Friend WithEvents lblBuyDateTill As System.Windows.Forms.Label
    Friend WithEvents lblBuyDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents fcbMaterialNameNo As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbSupplierWithBuy As BusinessSuite2.FieldComboBox
    Friend WithEvents grdMaterialBuy As BusinessSuite2.MaterialBuyGrid
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAllSupplier As System.Windows.Forms.CheckBox

    'Windows Form 設計工具所需的
    Private components As System.ComponentModel.IContainer

    '注意：以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.chkBuyPaymentDone = New System.Windows.Forms.CheckBox
        Me.fcbBuyNo = New BusinessSuite2.FieldComboBox
        Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
        Me.lblBuyNo = New System.Windows.Forms.Label
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.lblBuyDateTill = New System.Windows.Forms.Label
        Me.lblBuyDateFrom = New System.Windows.Forms.Label
        Me.lblBuyPeriod = New System.Windows.Forms.Label
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker
        Me.pcbPeriod = New RalleTro.PeriodComboBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.lblMaterialNameNo = New System.Windows.Forms.Label
        Me.fcbMaterialNameNo = New BusinessSuite2.FieldComboBox
        Me.fcbSupplierWithBuy = New BusinessSuite2.FieldComboBox
        Me.grdMaterialBuy = New BusinessSuite2.MaterialBuyGrid
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllSupplier = New System.Windows.Forms.CheckBox
        CType(Me.grdMaterialBuy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkBuyPaymentDone
        '
        Me.chkBuyPaymentDone.Location = New System.Drawing.Point(512, 592)
        Me.chkBuyPaymentDone.Name = "chkBuyPaymentDone"
        Me.chkBuyPaymentDone.Size = New System.Drawing.Size(80, 17)
        Me.chkBuyPaymentDone.TabIndex = 5
        Me.chkBuyPaymentDone.Text = "Fully Paid"
        '
        'fcbBuyNo
        '
        Me.fcbBuyNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbBuyNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbBuyNo.DisplayMember = "BuyNo"
        Me.fcbBuyNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbBuyNo.Location = New System.Drawing.Point(512, 552)
        Me.fcbBuyNo.Mandatory = False
        Me.fcbBuyNo.MaxDropDownItems = 20
        Me.fcbBuyNo.MaxLength = 30
        Me.fcbBuyNo.Name = "fcbBuyNo"
        Me.fcbBuyNo.Size = New System.Drawing.Size(136, 21)
        Me.fcbBuyNo.TabIndex = 2
        Me.fcbBuyNo.ValueMember = "BuyInstID"
        Me.fcbBuyNo.Word = Nothing
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(8, 552)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithSupplier.TabIndex = 0
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(8, 592)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(176, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 3
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'lblBuyNo
        '
        Me.lblBuyNo.Location = New System.Drawing.Point(512, 536)
        Me.lblBuyNo.Name = "lblBuyNo"
        Me.lblBuyNo.Size = New System.Drawing.Size(136, 16)
        Me.lblBuyNo.TabIndex = 183
        Me.lblBuyNo.Text = "Supplier Sale No"
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 536)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 182
        Me.lblFieldName.Text = "Field"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(8, 576)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(176, 16)
        Me.lblCategoryName.TabIndex = 181
        Me.lblCategoryName.Text = "Category"
        '
        'lblBuyDateTill
        '
        Me.lblBuyDateTill.Location = New System.Drawing.Point(752, 576)
        Me.lblBuyDateTill.Name = "lblBuyDateTill"
        Me.lblBuyDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblBuyDateTill.TabIndex = 180
        Me.lblBuyDateTill.Text = "Date Till"
        '
        'lblBuyDateFrom
        '
        Me.lblBuyDateFrom.Location = New System.Drawing.Point(656, 576)
        Me.lblBuyDateFrom.Name = "lblBuyDateFrom"
        Me.lblBuyDateFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblBuyDateFrom.TabIndex = 179
        Me.lblBuyDateFrom.Text = "Date From"
        '
        'lblBuyPeriod
        '
        Me.lblBuyPeriod.Location = New System.Drawing.Point(656, 536)
        Me.lblBuyPeriod.Name = "lblBuyPeriod"
        Me.lblBuyPeriod.Size = New System.Drawing.Size(184, 16)
        Me.lblBuyPeriod.TabIndex = 178
        Me.lblBuyPeriod.Text = "Buying Period"
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(752, 592)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 8
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(656, 592)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 7
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(656, 552)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(184, 21)
        Me.pcbPeriod.TabIndex = 6
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 9
        Me.btnReset.Text = "&Reset"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "E&xit"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(192, 536)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 177
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'lblMaterialNameNo
        '
        Me.lblMaterialNameNo.Location = New System.Drawing.Point(192, 576)
        Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
        Me.lblMaterialNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialNameNo.TabIndex = 176
        Me.lblMaterialNameNo.Text = "Material"
        '
        'fcbMaterialNameNo
        '
        Me.fcbMaterialNameNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbMaterialNameNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbMaterialNameNo.DisplayMember = "ItemNameNo"
        Me.fcbMaterialNameNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbMaterialNameNo.Location = New System.Drawing.Point(192, 592)
        Me.fcbMaterialNameNo.Mandatory = False
        Me.fcbMaterialNameNo.MaxDropDownItems = 20
        Me.fcbMaterialNameNo.MaxLength = 105
        Me.fcbMaterialNameNo.Name = "fcbMaterialNameNo"
        Me.fcbMaterialNameNo.Size = New System.Drawing.Size(312, 21)
        Me.fcbMaterialNameNo.TabIndex = 4
        Me.fcbMaterialNameNo.ValueMember = "MaterialID"
        Me.fcbMaterialNameNo.Word = Nothing
        '
        'fcbSupplierWithBuy
        '
        Me.fcbSupplierWithBuy.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithBuy.BackColor = System.Drawing.SystemColors.Window
        Me.fcbSupplierWithBuy.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithBuy.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithBuy.Location = New System.Drawing.Point(192, 552)
        Me.fcbSupplierWithBuy.Mandatory = False
        Me.fcbSupplierWithBuy.MaxDropDownItems = 20
        Me.fcbSupplierWithBuy.MaxLength = 205
        Me.fcbSupplierWithBuy.Name = "fcbSupplierWithBuy"
        Me.fcbSupplierWithBuy.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithBuy.TabIndex = 1
        Me.fcbSupplierWithBuy.ValueMember = "SupplierID"
        Me.fcbSupplierWithBuy.Word = Nothing
        '
        'grdMaterialBuy
        '
        Me.grdMaterialBuy.DataMember = ""
        Me.grdMaterialBuy.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialBuy.Location = New System.Drawing.Point(8, 8)
        Me.grdMaterialBuy.Name = "grdMaterialBuy"
        Me.grdMaterialBuy.ReadOnly = True
        Me.grdMaterialBuy.ShowColumn = BusinessSuite2.MaterialBuyGrid.eGridStyle.MaterialBuyQuery_Auto
        Me.grdMaterialBuy.Size = New System.Drawing.Size(992, 520)
        Me.grdMaterialBuy.SortBy = BusinessSuite2.MaterialBuyGrid.eSortOrder.BuyID
        Me.grdMaterialBuy.TabIndex = 185
        Me.grdMaterialBuy.TabStop = False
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
        Me.chkAllSupplier.Location = New System.Drawing.Point(856, 552)
        Me.chkAllSupplier.Name = "chkAllSupplier"
        Me.chkAllSupplier.Size = New System.Drawing.Size(144, 17)
        Me.chkAllSupplier.TabIndex = 186
        Me.chkAllSupplier.Text = "All Supplier"
        '
        'frmMaterialBuyQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkAllSupplier)
        Me.Controls.Add(Me.grdMaterialBuy)
        Me.Controls.Add(Me.chkBuyPaymentDone)
        Me.Controls.Add(Me.fcbBuyNo)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblBuyNo)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblBuyDateTill)
        Me.Controls.Add(Me.lblBuyDateFrom)
        Me.Controls.Add(Me.lblBuyPeriod)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.lblMaterialNameNo)
        Me.Controls.Add(Me.fcbMaterialNameNo)
        Me.Controls.Add(Me.fcbSupplierWithBuy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmMaterialBuyQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Buying Query"
        CType(Me.grdMaterialBuy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
