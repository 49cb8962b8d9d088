<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialBuyList
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents crvReportViewer As RalleTro.ReportViewer

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    Friend WithEvents btnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.btnExit = New System.Windows.Forms.Button
        Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox
        Me.lblTill = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithBuy = New BusinessSuite2.FieldComboBox
        Me.pcbPeriod = New RalleTro.PeriodComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.fcbCategoryWithMaterial = New BusinessSuite2.FieldComboBox
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.aynFullPayment = New RalleTro.AllYesNoComboBox
        Me.lblSaleCollectionDone = New System.Windows.Forms.Label
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.chkHideDetail = New System.Windows.Forms.CheckBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxList = New System.Windows.Forms.GroupBox
        Me.radBuyCustom = New System.Windows.Forms.RadioButton
        Me.radBuySummary = New System.Windows.Forms.RadioButton
        Me.radBuyByEmployee = New System.Windows.Forms.RadioButton
        Me.radBuyBySupplier = New System.Windows.Forms.RadioButton
        Me.btnPreview = New System.Windows.Forms.Button
        Me.radBuyByCategory = New System.Windows.Forms.RadioButton
        Me.lblMaterialNameNo = New System.Windows.Forms.Label
        Me.fcbMaterialNameNo = New BusinessSuite2.FieldComboBox
        Me.gbxList.SuspendLayout()
        Me.SuspendLayout()
        '
        'crvReportViewer
        '
        Me.crvReportViewer.ActiveViewIndex = -1
        Me.crvReportViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvReportViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.crvReportViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crvReportViewer.Location = New System.Drawing.Point(0, 0)
        Me.crvReportViewer.Name = "crvReportViewer"
        Me.crvReportViewer.Padding = New System.Windows.Forms.Padding(0, 120, 0, 0)
        Me.crvReportViewer.ShowCloseButton = False
        Me.crvReportViewer.ShowGroupTreeButton = False
        Me.crvReportViewer.ShowParameterPanelButton = False
        Me.crvReportViewer.ShowRefreshButton = False
        Me.crvReportViewer.Size = New System.Drawing.Size(1008, 622)
        Me.crvReportViewer.TabIndex = 4
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(120, 56)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "E&xit"
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(232, 17)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithSupplier.TabIndex = 2
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'lblTill
        '
        Me.lblTill.Location = New System.Drawing.Point(512, 81)
        Me.lblTill.Name = "lblTill"
        Me.lblTill.Size = New System.Drawing.Size(80, 16)
        Me.lblTill.TabIndex = 99
        Me.lblTill.Text = "Till"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(416, 81)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(80, 16)
        Me.lblFrom.TabIndex = 98
        Me.lblFrom.Text = "From"
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(512, 97)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 8
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(416, 97)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 7
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(232, 81)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(176, 16)
        Me.lblPeriod.TabIndex = 95
        Me.lblPeriod.Text = "Period"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(416, 1)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 93
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithBuy
        '
        Me.fcbSupplierWithBuy.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithBuy.BackColor = System.Drawing.SystemColors.Window
        Me.fcbSupplierWithBuy.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithBuy.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithBuy.Location = New System.Drawing.Point(416, 17)
        Me.fcbSupplierWithBuy.Mandatory = False
        Me.fcbSupplierWithBuy.MaxDropDownItems = 20
        Me.fcbSupplierWithBuy.MaxLength = 205
        Me.fcbSupplierWithBuy.Name = "fcbSupplierWithBuy"
        Me.fcbSupplierWithBuy.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithBuy.TabIndex = 3
        Me.fcbSupplierWithBuy.ValueMember = "SupplierID"
        Me.fcbSupplierWithBuy.Word = Nothing
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(232, 97)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(176, 21)
        Me.pcbPeriod.TabIndex = 6
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(232, 1)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 107
        Me.lblFieldName.Text = "Field"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Location = New System.Drawing.Point(8, 1)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(208, 16)
        Me.lblReportTitle.TabIndex = 106
        Me.lblReportTitle.Text = "Report Title"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Location = New System.Drawing.Point(8, 17)
        Me.txtReportTitle.MaxLength = 100
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(216, 20)
        Me.txtReportTitle.TabIndex = 0
        Me.txtReportTitle.Text = "Material Buying List"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(8, 57)
        Me.txtReportNote.MaxLength = 1000
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReportNote.Size = New System.Drawing.Size(216, 60)
        Me.txtReportNote.TabIndex = 1
        Me.txtReportNote.Text = "Content subject to change without prior notice"
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(232, 57)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(176, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 4
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(232, 41)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(176, 16)
        Me.lblCategoryName.TabIndex = 109
        Me.lblCategoryName.Text = "Category"
        '
        'aynFullPayment
        '
        Me.aynFullPayment.AllowEdit = False
        Me.aynFullPayment.ForeColor = System.Drawing.Color.Blue
        Me.aynFullPayment.Location = New System.Drawing.Point(608, 97)
        Me.aynFullPayment.Name = "aynFullPayment"
        Me.aynFullPayment.Size = New System.Drawing.Size(72, 21)
        Me.aynFullPayment.TabIndex = 9
        '
        'lblSaleCollectionDone
        '
        Me.lblSaleCollectionDone.Location = New System.Drawing.Point(608, 81)
        Me.lblSaleCollectionDone.Name = "lblSaleCollectionDone"
        Me.lblSaleCollectionDone.Size = New System.Drawing.Size(64, 16)
        Me.lblSaleCollectionDone.TabIndex = 113
        Me.lblSaleCollectionDone.Text = "Fully Paid"
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(208, 16)
        Me.lblReportNote.TabIndex = 114
        Me.lblReportNote.Text = "Report Note"
        '
        'chkHideDetail
        '
        Me.chkHideDetail.Location = New System.Drawing.Point(696, 96)
        Me.chkHideDetail.Name = "chkHideDetail"
        Me.chkHideDetail.Size = New System.Drawing.Size(104, 17)
        Me.chkHideDetail.TabIndex = 10
        Me.chkHideDetail.Text = "Hide Detail"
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
        'gbxList
        '
        Me.gbxList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxList.Controls.Add(Me.radBuyCustom)
        Me.gbxList.Controls.Add(Me.radBuySummary)
        Me.gbxList.Controls.Add(Me.radBuyByEmployee)
        Me.gbxList.Controls.Add(Me.radBuyBySupplier)
        Me.gbxList.Controls.Add(Me.btnPreview)
        Me.gbxList.Controls.Add(Me.radBuyByCategory)
        Me.gbxList.Controls.Add(Me.btnExit)
        Me.gbxList.Location = New System.Drawing.Point(804, 1)
        Me.gbxList.Name = "gbxList"
        Me.gbxList.Size = New System.Drawing.Size(200, 104)
        Me.gbxList.TabIndex = 11
        Me.gbxList.TabStop = False
        Me.gbxList.Text = "List"
        '
        'radBuyCustom
        '
        Me.radBuyCustom.Location = New System.Drawing.Point(8, 80)
        Me.radBuyCustom.Name = "radBuyCustom"
        Me.radBuyCustom.Size = New System.Drawing.Size(104, 17)
        Me.radBuyCustom.TabIndex = 4
        Me.radBuyCustom.Text = "Custom"
        Me.radBuyCustom.Visible = False
        '
        'radBuySummary
        '
        Me.radBuySummary.Location = New System.Drawing.Point(8, 64)
        Me.radBuySummary.Name = "radBuySummary"
        Me.radBuySummary.Size = New System.Drawing.Size(104, 17)
        Me.radBuySummary.TabIndex = 3
        Me.radBuySummary.Text = "Summary"
        '
        'radBuyByEmployee
        '
        Me.radBuyByEmployee.Location = New System.Drawing.Point(8, 48)
        Me.radBuyByEmployee.Name = "radBuyByEmployee"
        Me.radBuyByEmployee.Size = New System.Drawing.Size(104, 17)
        Me.radBuyByEmployee.TabIndex = 2
        Me.radBuyByEmployee.Text = "By Employee"
        '
        'radBuyBySupplier
        '
        Me.radBuyBySupplier.Location = New System.Drawing.Point(8, 32)
        Me.radBuyBySupplier.Name = "radBuyBySupplier"
        Me.radBuyBySupplier.Size = New System.Drawing.Size(104, 17)
        Me.radBuyBySupplier.TabIndex = 1
        Me.radBuyBySupplier.Text = "By Supplier"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(120, 16)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 5
        Me.btnPreview.Text = "Pre&view"
        '
        'radBuyByCategory
        '
        Me.radBuyByCategory.Checked = True
        Me.radBuyByCategory.Location = New System.Drawing.Point(8, 16)
        Me.radBuyByCategory.Name = "radBuyByCategory"
        Me.radBuyByCategory.Size = New System.Drawing.Size(104, 17)
        Me.radBuyByCategory.TabIndex = 0
        Me.radBuyByCategory.TabStop = True
        Me.radBuyByCategory.Text = "By Category"
        '
        'lblMaterialNameNo
        '
        Me.lblMaterialNameNo.Location = New System.Drawing.Point(416, 41)
        Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
        Me.lblMaterialNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialNameNo.TabIndex = 135
        Me.lblMaterialNameNo.Text = "Material"
        '
        'fcbMaterialNameNo
        '
        Me.fcbMaterialNameNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbMaterialNameNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbMaterialNameNo.DisplayMember = "ItemNameNo"
        Me.fcbMaterialNameNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbMaterialNameNo.Location = New System.Drawing.Point(416, 57)
        Me.fcbMaterialNameNo.Mandatory = False
        Me.fcbMaterialNameNo.MaxDropDownItems = 20
        Me.fcbMaterialNameNo.MaxLength = 105
        Me.fcbMaterialNameNo.Name = "fcbMaterialNameNo"
        Me.fcbMaterialNameNo.Size = New System.Drawing.Size(312, 21)
        Me.fcbMaterialNameNo.TabIndex = 5
        Me.fcbMaterialNameNo.ValueMember = "MaterialID"
        Me.fcbMaterialNameNo.Word = Nothing
        '
        'frmMaterialBuyList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblMaterialNameNo)
        Me.Controls.Add(Me.fcbMaterialNameNo)
        Me.Controls.Add(Me.gbxList)
        Me.Controls.Add(Me.chkHideDetail)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.lblTill)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.fcbSupplierWithBuy)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblSaleCollectionDone)
        Me.Controls.Add(Me.aynFullPayment)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmMaterialBuyList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Buying List"
        Me.gbxList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTill As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents aynFullPayment As RalleTro.AllYesNoComboBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents chkHideDetail As System.Windows.Forms.CheckBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblSaleCollectionDone As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbFieldWithSupplier As BusinessSuite2.FieldComboBox
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents fcbSupplierWithBuy As BusinessSuite2.FieldComboBox
    Friend WithEvents gbxList As System.Windows.Forms.GroupBox
    Friend WithEvents radBuySummary As System.Windows.Forms.RadioButton
    Friend WithEvents radBuyByEmployee As System.Windows.Forms.RadioButton
    Friend WithEvents radBuyBySupplier As System.Windows.Forms.RadioButton
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents radBuyByCategory As System.Windows.Forms.RadioButton
    Friend WithEvents radBuyCustom As System.Windows.Forms.RadioButton
    Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents fcbMaterialNameNo As FieldComboBox
End Class
