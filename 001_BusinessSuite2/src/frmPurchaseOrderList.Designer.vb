<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseOrderList
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.fcbCategoryWithMaterial = New FieldComboBox
        Me.lblCategoryName = New System.Windows.Forms.Label
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.lblTill = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithPurchase = New FieldComboBox
        Me.pcbPeriod = New RalleTro.PeriodComboBox
        Me.fcbFieldWithSupplier = New FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.aynPurchaseClear = New RalleTro.AllYesNoComboBox
        Me.lblPurchaseInstClear = New System.Windows.Forms.Label
        Me.fcbMaterialNameNo = New FieldComboBox
        Me.lblMaterialNameNo = New System.Windows.Forms.Label
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.chkHideDetail = New System.Windows.Forms.CheckBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxList = New System.Windows.Forms.GroupBox
        Me.radPurchaseCustom = New System.Windows.Forms.RadioButton
        Me.radPurchaseSummary = New System.Windows.Forms.RadioButton
        Me.radPurchaseByCategory = New System.Windows.Forms.RadioButton
        Me.btnPreview = New System.Windows.Forms.Button
        Me.radPurchaseBySupplier = New System.Windows.Forms.RadioButton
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
        Me.crvReportViewer.TabIndex = 0
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = FieldComboBox.eEditable.Never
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
        Me.lblCategoryName.TabIndex = 115
        Me.lblCategoryName.Text = "Category"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Location = New System.Drawing.Point(8, 1)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(216, 16)
        Me.lblReportTitle.TabIndex = 114
        Me.lblReportTitle.Text = "Report Title"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Location = New System.Drawing.Point(8, 17)
        Me.txtReportTitle.MaxLength = 100
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(216, 20)
        Me.txtReportTitle.TabIndex = 0
        Me.txtReportTitle.Text = "Purchase Order List"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(8, 57)
        Me.txtReportNote.MaxLength = 1000
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReportNote.Size = New System.Drawing.Size(216, 61)
        Me.txtReportNote.TabIndex = 1
        Me.txtReportNote.Text = "Content subject to change without prior notice"
        '
        'lblTill
        '
        Me.lblTill.Location = New System.Drawing.Point(512, 81)
        Me.lblTill.Name = "lblTill"
        Me.lblTill.Size = New System.Drawing.Size(80, 16)
        Me.lblTill.TabIndex = 124
        Me.lblTill.Text = "Till"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(416, 81)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(80, 16)
        Me.lblFrom.TabIndex = 123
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
        Me.lblPeriod.TabIndex = 120
        Me.lblPeriod.Text = "Period"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(416, 1)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 118
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithPurchase
        '
        Me.fcbSupplierWithPurchase.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbSupplierWithPurchase.BackColor = System.Drawing.SystemColors.Window
        Me.fcbSupplierWithPurchase.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithPurchase.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithPurchase.Location = New System.Drawing.Point(416, 17)
        Me.fcbSupplierWithPurchase.Mandatory = False
        Me.fcbSupplierWithPurchase.MaxDropDownItems = 20
        Me.fcbSupplierWithPurchase.MaxLength = 205
        Me.fcbSupplierWithPurchase.Name = "fcbSupplierWithPurchase"
        Me.fcbSupplierWithPurchase.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithPurchase.TabIndex = 3
        Me.fcbSupplierWithPurchase.ValueMember = "SupplierID"
        Me.fcbSupplierWithPurchase.Word = Nothing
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
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = FieldComboBox.eEditable.Never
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
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(232, 1)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 125
        Me.lblFieldName.Text = "Field"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(120, 48)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        '
        'aynPurchaseClear
        '
        Me.aynPurchaseClear.AllowEdit = False
        Me.aynPurchaseClear.ForeColor = System.Drawing.Color.Blue
        Me.aynPurchaseClear.Location = New System.Drawing.Point(608, 97)
        Me.aynPurchaseClear.Name = "aynPurchaseClear"
        Me.aynPurchaseClear.Size = New System.Drawing.Size(64, 21)
        Me.aynPurchaseClear.TabIndex = 9
        '
        'lblPurchaseInstClear
        '
        Me.lblPurchaseInstClear.Location = New System.Drawing.Point(608, 81)
        Me.lblPurchaseInstClear.Name = "lblPurchaseInstClear"
        Me.lblPurchaseInstClear.Size = New System.Drawing.Size(64, 16)
        Me.lblPurchaseInstClear.TabIndex = 131
        Me.lblPurchaseInstClear.Text = "PO Cleared"
        '
        'fcbMaterialNameNo
        '
        Me.fcbMaterialNameNo.AllowEdit = FieldComboBox.eEditable.Never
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
        'lblMaterialNameNo
        '
        Me.lblMaterialNameNo.Location = New System.Drawing.Point(416, 41)
        Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
        Me.lblMaterialNameNo.Size = New System.Drawing.Size(312, 16)
        Me.lblMaterialNameNo.TabIndex = 133
        Me.lblMaterialNameNo.Text = "Material"
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(216, 16)
        Me.lblReportNote.TabIndex = 135
        Me.lblReportNote.Text = "Report Note"
        '
        'chkHideDetail
        '
        Me.chkHideDetail.Location = New System.Drawing.Point(696, 96)
        Me.chkHideDetail.Name = "chkHideDetail"
        Me.chkHideDetail.Size = New System.Drawing.Size(88, 17)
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
        Me.gbxList.Controls.Add(Me.radPurchaseCustom)
        Me.gbxList.Controls.Add(Me.radPurchaseSummary)
        Me.gbxList.Controls.Add(Me.radPurchaseByCategory)
        Me.gbxList.Controls.Add(Me.btnPreview)
        Me.gbxList.Controls.Add(Me.radPurchaseBySupplier)
        Me.gbxList.Controls.Add(Me.btnExit)
        Me.gbxList.Location = New System.Drawing.Point(804, 1)
        Me.gbxList.Name = "gbxList"
        Me.gbxList.Size = New System.Drawing.Size(200, 88)
        Me.gbxList.TabIndex = 11
        Me.gbxList.TabStop = False
        Me.gbxList.Text = "List"
        '
        'radPurchaseCustom
        '
        Me.radPurchaseCustom.Location = New System.Drawing.Point(8, 64)
        Me.radPurchaseCustom.Name = "radPurchaseCustom"
        Me.radPurchaseCustom.Size = New System.Drawing.Size(104, 17)
        Me.radPurchaseCustom.TabIndex = 3
        Me.radPurchaseCustom.Text = "Custom"
        Me.radPurchaseCustom.Visible = False
        '
        'radPurchaseSummary
        '
        Me.radPurchaseSummary.Location = New System.Drawing.Point(8, 48)
        Me.radPurchaseSummary.Name = "radPurchaseSummary"
        Me.radPurchaseSummary.Size = New System.Drawing.Size(104, 17)
        Me.radPurchaseSummary.TabIndex = 2
        Me.radPurchaseSummary.Text = "Summary"
        '
        'radPurchaseByCategory
        '
        Me.radPurchaseByCategory.Location = New System.Drawing.Point(8, 32)
        Me.radPurchaseByCategory.Name = "radPurchaseByCategory"
        Me.radPurchaseByCategory.Size = New System.Drawing.Size(104, 17)
        Me.radPurchaseByCategory.TabIndex = 1
        Me.radPurchaseByCategory.Text = "By Category"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(120, 16)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "Pre&view"
        '
        'radPurchaseBySupplier
        '
        Me.radPurchaseBySupplier.Checked = True
        Me.radPurchaseBySupplier.Location = New System.Drawing.Point(8, 16)
        Me.radPurchaseBySupplier.Name = "radPurchaseBySupplier"
        Me.radPurchaseBySupplier.Size = New System.Drawing.Size(104, 17)
        Me.radPurchaseBySupplier.TabIndex = 0
        Me.radPurchaseBySupplier.TabStop = True
        Me.radPurchaseBySupplier.Text = "By Supplier"
        '
        'frmPurchaseOrderList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxList)
        Me.Controls.Add(Me.chkHideDetail)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.lblMaterialNameNo)
        Me.Controls.Add(Me.fcbMaterialNameNo)
        Me.Controls.Add(Me.lblPurchaseInstClear)
        Me.Controls.Add(Me.aynPurchaseClear)
        Me.Controls.Add(Me.lblTill)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithPurchase)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmPurchaseOrderList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchase Order List"
        Me.gbxList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTill As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents fcbMaterialNameNo As FieldComboBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents fcbCategoryWithMaterial As FieldComboBox
    Friend WithEvents fcbFieldWithSupplier As FieldComboBox
    Friend WithEvents fcbSupplierWithPurchase As FieldComboBox
    Friend WithEvents aynPurchaseClear As RalleTro.AllYesNoComboBox
    Friend WithEvents chkHideDetail As System.Windows.Forms.CheckBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseInstClear As System.Windows.Forms.Label
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents gbxList As System.Windows.Forms.GroupBox
    Friend WithEvents radPurchaseSummary As System.Windows.Forms.RadioButton
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents radPurchaseBySupplier As System.Windows.Forms.RadioButton
    Friend WithEvents radPurchaseByCategory As System.Windows.Forms.RadioButton
    Friend WithEvents radPurchaseCustom As System.Windows.Forms.RadioButton
End Class
