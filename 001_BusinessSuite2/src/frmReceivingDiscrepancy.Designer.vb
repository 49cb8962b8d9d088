Partial Class frmReceivingDiscrepancy
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents fcbReceiveNoToBill As FieldComboBox
    Friend WithEvents lblReceiveNo As System.Windows.Forms.Label
    Friend WithEvents grdMaterialReceive As MaterialReceiveGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlMaterialNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlPONo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents gbxDiscrepancyItem As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents lblDiscrepancyRemark As System.Windows.Forms.Label
    Friend WithEvents txtDiscrepancyRemark As System.Windows.Forms.TextBox
    Friend WithEvents dteDiscrepancyDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDiscrepancyNo As System.Windows.Forms.Label
    Friend WithEvents lblDiscrepancyDate As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents fcbDiscrepancyNo As FieldComboBox
    Friend WithEvents grdReceiveDiscrepancy As ReceiveDiscrepancyGrid
    Friend WithEvents lblDiscrepancyAttention As System.Windows.Forms.Label
    Friend WithEvents lblShortage As System.Windows.Forms.Label
    Friend WithEvents lblExcess As System.Windows.Forms.Label
    Friend WithEvents numShortage As RalleTro.NumberBox
    Friend WithEvents numExcess As RalleTro.NumberBox
    Friend WithEvents gbxRecovery As System.Windows.Forms.GroupBox
    Friend WithEvents lblDiscrepancyReason As System.Windows.Forms.Label
    Friend WithEvents txtDiscrepancyReason As System.Windows.Forms.TextBox
    Friend WithEvents fcbFieldWithSupplier As FieldComboBox
    Friend WithEvents fcbSupplierWithReceiveUnPaid As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents radToDispose As System.Windows.Forms.RadioButton
    Friend WithEvents radToReturn As System.Windows.Forms.RadioButton
    Friend WithEvents radToReplace As System.Windows.Forms.RadioButton
    Friend WithEvents radToDebit As System.Windows.Forms.RadioButton
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents gbxAction As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents fcbDiscrepancyAttention As FieldComboBox
    Friend WithEvents gbxReceiveDiscrepancy As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fcbSupplierWithReceiveUnPaid = New BusinessSuite2.FieldComboBox()
        Me.fcbReceiveNoToBill = New BusinessSuite2.FieldComboBox()
        Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label()
        Me.lblReceiveNo = New System.Windows.Forms.Label()
        Me.grdMaterialReceive = New BusinessSuite2.MaterialReceiveGrid()
        Me.barInfo = New System.Windows.Forms.StatusBar()
        Me.pnlMaterialNameNo = New System.Windows.Forms.StatusBarPanel()
        Me.pnlPONo = New System.Windows.Forms.StatusBarPanel()
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel()
        Me.pnlUnit = New System.Windows.Forms.StatusBarPanel()
        Me.gbxReceiveDiscrepancy = New System.Windows.Forms.GroupBox()
        Me.fcbDiscrepancyAttention = New BusinessSuite2.FieldComboBox()
        Me.lblDiscrepancyAttention = New System.Windows.Forms.Label()
        Me.fcbDiscrepancyNo = New BusinessSuite2.FieldComboBox()
        Me.lblDiscrepancyDate = New System.Windows.Forms.Label()
        Me.lblDiscrepancyNo = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.lblDiscrepancyRemark = New System.Windows.Forms.Label()
        Me.txtDiscrepancyRemark = New System.Windows.Forms.TextBox()
        Me.dteDiscrepancyDate = New System.Windows.Forms.DateTimePicker()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.gbxDiscrepancyItem = New System.Windows.Forms.GroupBox()
        Me.lblShortage = New System.Windows.Forms.Label()
        Me.lblExcess = New System.Windows.Forms.Label()
        Me.numShortage = New RalleTro.NumberBox()
        Me.numExcess = New RalleTro.NumberBox()
        Me.lblDiscrepancyReason = New System.Windows.Forms.Label()
        Me.txtDiscrepancyReason = New System.Windows.Forms.TextBox()
        Me.btnCorrect = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.gbxAction = New System.Windows.Forms.GroupBox()
        Me.radToDispose = New System.Windows.Forms.RadioButton()
        Me.radToReturn = New System.Windows.Forms.RadioButton()
        Me.gbxRecovery = New System.Windows.Forms.GroupBox()
        Me.radToReplace = New System.Windows.Forms.RadioButton()
        Me.radToDebit = New System.Windows.Forms.RadioButton()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdReceiveDiscrepancy = New BusinessSuite2.ReceiveDiscrepancyGrid()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlPONo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxReceiveDiscrepancy.SuspendLayout()
        Me.gbxDiscrepancyItem.SuspendLayout()
        Me.gbxAction.SuspendLayout()
        Me.gbxRecovery.SuspendLayout()
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbSupplierWithReceiveUnPaid
        '
        Me.fcbSupplierWithReceiveUnPaid.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.[Never]
        Me.fcbSupplierWithReceiveUnPaid.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithReceiveUnPaid.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithReceiveUnPaid.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithReceiveUnPaid.Location = New System.Drawing.Point(8, 32)
        Me.fcbSupplierWithReceiveUnPaid.Mandatory = True
        Me.fcbSupplierWithReceiveUnPaid.MaxDropDownItems = 20
        Me.fcbSupplierWithReceiveUnPaid.MaxLength = 205
        Me.fcbSupplierWithReceiveUnPaid.Name = "fcbSupplierWithReceiveUnPaid"
        Me.fcbSupplierWithReceiveUnPaid.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithReceiveUnPaid.TabIndex = 0
        Me.fcbSupplierWithReceiveUnPaid.ValueMember = "SupplierID"
        Me.fcbSupplierWithReceiveUnPaid.Word = Nothing
        '
        'fcbReceiveNoToBill
        '
        Me.fcbReceiveNoToBill.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.[Never]
        Me.fcbReceiveNoToBill.BackColor = System.Drawing.SystemColors.Window
        Me.fcbReceiveNoToBill.DisplayMember = "ReceiveNo"
        Me.fcbReceiveNoToBill.ForeColor = System.Drawing.Color.Gray
        Me.fcbReceiveNoToBill.Location = New System.Drawing.Point(192, 16)
        Me.fcbReceiveNoToBill.Mandatory = False
        Me.fcbReceiveNoToBill.MaxDropDownItems = 20
        Me.fcbReceiveNoToBill.MaxLength = 30
        Me.fcbReceiveNoToBill.Name = "fcbReceiveNoToBill"
        Me.fcbReceiveNoToBill.Size = New System.Drawing.Size(176, 21)
        Me.fcbReceiveNoToBill.TabIndex = 1
        Me.fcbReceiveNoToBill.ValueMember = "ReceiveInstID"
        Me.fcbReceiveNoToBill.Word = Nothing
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.[Never]
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Gray
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(8, 16)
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
        Me.lblFieldName.Location = New System.Drawing.Point(8, 0)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 177
        Me.lblFieldName.Text = "Field"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(8, 16)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 178
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'lblReceiveNo
        '
        Me.lblReceiveNo.Location = New System.Drawing.Point(192, 0)
        Me.lblReceiveNo.Name = "lblReceiveNo"
        Me.lblReceiveNo.Size = New System.Drawing.Size(176, 16)
        Me.lblReceiveNo.TabIndex = 179
        Me.lblReceiveNo.Text = "Supplier DO No"
        '
        'grdMaterialReceive
        '
        Me.grdMaterialReceive.CaptionText = "Material Receive"
        Me.grdMaterialReceive.DataMember = ""
        Me.grdMaterialReceive.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdMaterialReceive.Location = New System.Drawing.Point(8, 40)
        Me.grdMaterialReceive.Name = "grdMaterialReceive"
        Me.grdMaterialReceive.ReadOnly = True
        Me.grdMaterialReceive.ShowColumn = BusinessSuite2.MaterialReceiveGrid.eGridStyle.ReceiveDiscrepancy_Auto
        Me.grdMaterialReceive.Size = New System.Drawing.Size(656, 280)
        Me.grdMaterialReceive.SortBy = BusinessSuite2.MaterialReceiveGrid.eSortOrder.ReceiveDate
        Me.grdMaterialReceive.TabIndex = 181
        Me.grdMaterialReceive.TabStop = False
        '
        'barInfo
        '
        Me.barInfo.Dock = System.Windows.Forms.DockStyle.None
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlMaterialNameNo, Me.pnlPONo, Me.pnlCurrency, Me.pnlUnit})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(920, 22)
        Me.barInfo.TabIndex = 182
        Me.barInfo.Text = "Info"
        '
        'pnlMaterialNameNo
        '
        Me.pnlMaterialNameNo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlMaterialNameNo.Name = "pnlMaterialNameNo"
        Me.pnlMaterialNameNo.Width = 873
        '
        'pnlPONo
        '
        Me.pnlPONo.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlPONo.Name = "pnlPONo"
        Me.pnlPONo.Width = 10
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Width = 10
        '
        'pnlUnit
        '
        Me.pnlUnit.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlUnit.Name = "pnlUnit"
        Me.pnlUnit.Width = 10
        '
        'gbxReceiveDiscrepancy
        '
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.fcbDiscrepancyAttention)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.lblDiscrepancyAttention)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.fcbDiscrepancyNo)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.lblDiscrepancyDate)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.lblDiscrepancyNo)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.btnUpdate)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.btnNew)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.btnRemove)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.lblDiscrepancyRemark)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.txtDiscrepancyRemark)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.dteDiscrepancyDate)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.btnNext)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.btnPrint)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.lblSupplierNameBranch)
        Me.gbxReceiveDiscrepancy.Controls.Add(Me.fcbSupplierWithReceiveUnPaid)
        Me.gbxReceiveDiscrepancy.Location = New System.Drawing.Point(672, 0)
        Me.gbxReceiveDiscrepancy.Name = "gbxReceiveDiscrepancy"
        Me.gbxReceiveDiscrepancy.Size = New System.Drawing.Size(328, 304)
        Me.gbxReceiveDiscrepancy.TabIndex = 2
        Me.gbxReceiveDiscrepancy.TabStop = False
        Me.gbxReceiveDiscrepancy.Text = "Receive Discrepancy"
        '
        'fcbDiscrepancyAttention
        '
        Me.fcbDiscrepancyAttention.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbDiscrepancyAttention.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDiscrepancyAttention.DisplayMember = "FullName"
        Me.fcbDiscrepancyAttention.ForeColor = System.Drawing.Color.DimGray
        Me.fcbDiscrepancyAttention.Location = New System.Drawing.Point(8, 112)
        Me.fcbDiscrepancyAttention.Mandatory = False
        Me.fcbDiscrepancyAttention.MaxDropDownItems = 20
        Me.fcbDiscrepancyAttention.MaxLength = 100
        Me.fcbDiscrepancyAttention.Name = "fcbDiscrepancyAttention"
        Me.fcbDiscrepancyAttention.Size = New System.Drawing.Size(232, 21)
        Me.fcbDiscrepancyAttention.TabIndex = 3
        Me.fcbDiscrepancyAttention.ValueMember = "PersonID"
        Me.fcbDiscrepancyAttention.Word = Nothing
        '
        'lblDiscrepancyAttention
        '
        Me.lblDiscrepancyAttention.Location = New System.Drawing.Point(8, 96)
        Me.lblDiscrepancyAttention.Name = "lblDiscrepancyAttention"
        Me.lblDiscrepancyAttention.Size = New System.Drawing.Size(232, 16)
        Me.lblDiscrepancyAttention.TabIndex = 212
        Me.lblDiscrepancyAttention.Text = "Attention"
        '
        'fcbDiscrepancyNo
        '
        Me.fcbDiscrepancyNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.[Never]
        Me.fcbDiscrepancyNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbDiscrepancyNo.DisplayMember = "DiscrepancyNo"
        Me.fcbDiscrepancyNo.ForeColor = System.Drawing.Color.Gray
        Me.fcbDiscrepancyNo.Location = New System.Drawing.Point(8, 72)
        Me.fcbDiscrepancyNo.Mandatory = True
        Me.fcbDiscrepancyNo.MaxDropDownItems = 20
        Me.fcbDiscrepancyNo.MaxLength = 30
        Me.fcbDiscrepancyNo.Name = "fcbDiscrepancyNo"
        Me.fcbDiscrepancyNo.Size = New System.Drawing.Size(144, 21)
        Me.fcbDiscrepancyNo.TabIndex = 1
        Me.fcbDiscrepancyNo.ValueMember = "DiscrepancyInstID"
        Me.fcbDiscrepancyNo.Word = Nothing
        '
        'lblDiscrepancyDate
        '
        Me.lblDiscrepancyDate.Location = New System.Drawing.Point(152, 56)
        Me.lblDiscrepancyDate.Name = "lblDiscrepancyDate"
        Me.lblDiscrepancyDate.Size = New System.Drawing.Size(94, 16)
        Me.lblDiscrepancyDate.TabIndex = 181
        Me.lblDiscrepancyDate.Text = "Discrepancy Date"
        '
        'lblDiscrepancyNo
        '
        Me.lblDiscrepancyNo.Location = New System.Drawing.Point(8, 56)
        Me.lblDiscrepancyNo.Name = "lblDiscrepancyNo"
        Me.lblDiscrepancyNo.Size = New System.Drawing.Size(144, 16)
        Me.lblDiscrepancyNo.TabIndex = 180
        Me.lblDiscrepancyNo.Text = "Discrepancy No"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(88, 272)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 7
        Me.btnUpdate.Text = "&Update"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(8, 272)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 6
        Me.btnNew.Text = "&New"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(168, 272)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 8
        Me.btnRemove.Text = "Re&move"
        '
        'lblDiscrepancyRemark
        '
        Me.lblDiscrepancyRemark.Location = New System.Drawing.Point(88, 160)
        Me.lblDiscrepancyRemark.Name = "lblDiscrepancyRemark"
        Me.lblDiscrepancyRemark.Size = New System.Drawing.Size(232, 16)
        Me.lblDiscrepancyRemark.TabIndex = 136
        Me.lblDiscrepancyRemark.Text = "Remark"
        '
        'txtDiscrepancyRemark
        '
        Me.txtDiscrepancyRemark.Location = New System.Drawing.Point(88, 176)
        Me.txtDiscrepancyRemark.MaxLength = 1000
        Me.txtDiscrepancyRemark.Multiline = True
        Me.txtDiscrepancyRemark.Name = "txtDiscrepancyRemark"
        Me.txtDiscrepancyRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDiscrepancyRemark.Size = New System.Drawing.Size(232, 88)
        Me.txtDiscrepancyRemark.TabIndex = 4
        '
        'dteDiscrepancyDate
        '
        Me.dteDiscrepancyDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDiscrepancyDate.Location = New System.Drawing.Point(152, 72)
        Me.dteDiscrepancyDate.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDiscrepancyDate.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDiscrepancyDate.Name = "dteDiscrepancyDate"
        Me.dteDiscrepancyDate.Size = New System.Drawing.Size(88, 20)
        Me.dteDiscrepancyDate.TabIndex = 2
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 240)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Nex&t"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(248, 272)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 23)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "&Print"
        '
        'gbxDiscrepancyItem
        '
        Me.gbxDiscrepancyItem.Controls.Add(Me.lblShortage)
        Me.gbxDiscrepancyItem.Controls.Add(Me.lblExcess)
        Me.gbxDiscrepancyItem.Controls.Add(Me.numShortage)
        Me.gbxDiscrepancyItem.Controls.Add(Me.numExcess)
        Me.gbxDiscrepancyItem.Controls.Add(Me.lblDiscrepancyReason)
        Me.gbxDiscrepancyItem.Controls.Add(Me.txtDiscrepancyReason)
        Me.gbxDiscrepancyItem.Controls.Add(Me.btnCorrect)
        Me.gbxDiscrepancyItem.Controls.Add(Me.btnDelete)
        Me.gbxDiscrepancyItem.Controls.Add(Me.btnAdd)
        Me.gbxDiscrepancyItem.Controls.Add(Me.gbxAction)
        Me.gbxDiscrepancyItem.Controls.Add(Me.gbxRecovery)
        Me.gbxDiscrepancyItem.Location = New System.Drawing.Point(672, 312)
        Me.gbxDiscrepancyItem.Name = "gbxDiscrepancyItem"
        Me.gbxDiscrepancyItem.Size = New System.Drawing.Size(328, 272)
        Me.gbxDiscrepancyItem.TabIndex = 3
        Me.gbxDiscrepancyItem.TabStop = False
        Me.gbxDiscrepancyItem.Text = "Discrepancy Item"
        '
        'lblShortage
        '
        Me.lblShortage.Location = New System.Drawing.Point(8, 16)
        Me.lblShortage.Name = "lblShortage"
        Me.lblShortage.Size = New System.Drawing.Size(152, 16)
        Me.lblShortage.TabIndex = 176
        Me.lblShortage.Text = "Shortage"
        '
        'lblExcess
        '
        Me.lblExcess.Location = New System.Drawing.Point(168, 16)
        Me.lblExcess.Name = "lblExcess"
        Me.lblExcess.Size = New System.Drawing.Size(152, 16)
        Me.lblExcess.TabIndex = 175
        Me.lblExcess.Text = "Excess"
        '
        'numShortage
        '
        Me.numShortage.AllowZero = True
        Me.numShortage.BackColor = System.Drawing.Color.LightYellow
        Me.numShortage.Digit = Nothing
        Me.numShortage.Location = New System.Drawing.Point(8, 32)
        Me.numShortage.Mandatory = True
        Me.numShortage.MaxLength = 21
        Me.numShortage.Name = "numShortage"
        Me.numShortage.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numShortage.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numShortage.Size = New System.Drawing.Size(152, 20)
        Me.numShortage.TabIndex = 0
        Me.numShortage.Text = "0"
        Me.numShortage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numExcess
        '
        Me.numExcess.AllowZero = True
        Me.numExcess.BackColor = System.Drawing.Color.LightYellow
        Me.numExcess.Digit = Nothing
        Me.numExcess.Location = New System.Drawing.Point(168, 32)
        Me.numExcess.Mandatory = True
        Me.numExcess.MaxLength = 21
        Me.numExcess.Name = "numExcess"
        Me.numExcess.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numExcess.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numExcess.Size = New System.Drawing.Size(152, 20)
        Me.numExcess.TabIndex = 1
        Me.numExcess.Text = "0"
        Me.numExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDiscrepancyReason
        '
        Me.lblDiscrepancyReason.Location = New System.Drawing.Point(8, 56)
        Me.lblDiscrepancyReason.Name = "lblDiscrepancyReason"
        Me.lblDiscrepancyReason.Size = New System.Drawing.Size(312, 16)
        Me.lblDiscrepancyReason.TabIndex = 171
        Me.lblDiscrepancyReason.Text = "Reason"
        '
        'txtDiscrepancyReason
        '
        Me.txtDiscrepancyReason.Location = New System.Drawing.Point(8, 72)
        Me.txtDiscrepancyReason.MaxLength = 1000
        Me.txtDiscrepancyReason.Multiline = True
        Me.txtDiscrepancyReason.Name = "txtDiscrepancyReason"
        Me.txtDiscrepancyReason.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDiscrepancyReason.Size = New System.Drawing.Size(312, 56)
        Me.txtDiscrepancyReason.TabIndex = 2
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(168, 240)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 6
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 240)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "&Delete"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 240)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "&Add"
        '
        'gbxAction
        '
        Me.gbxAction.Controls.Add(Me.radToDispose)
        Me.gbxAction.Controls.Add(Me.radToReturn)
        Me.gbxAction.Location = New System.Drawing.Point(8, 128)
        Me.gbxAction.Name = "gbxAction"
        Me.gbxAction.Size = New System.Drawing.Size(152, 56)
        Me.gbxAction.TabIndex = 3
        Me.gbxAction.TabStop = False
        Me.gbxAction.Text = "Action"
        '
        'radToDispose
        '
        Me.radToDispose.Location = New System.Drawing.Point(8, 32)
        Me.radToDispose.Name = "radToDispose"
        Me.radToDispose.Size = New System.Drawing.Size(96, 17)
        Me.radToDispose.TabIndex = 1
        Me.radToDispose.Text = "Dispose"
        '
        'radToReturn
        '
        Me.radToReturn.Location = New System.Drawing.Point(8, 16)
        Me.radToReturn.Name = "radToReturn"
        Me.radToReturn.Size = New System.Drawing.Size(96, 17)
        Me.radToReturn.TabIndex = 0
        Me.radToReturn.Text = "Return"
        '
        'gbxRecovery
        '
        Me.gbxRecovery.Controls.Add(Me.radToReplace)
        Me.gbxRecovery.Controls.Add(Me.radToDebit)
        Me.gbxRecovery.Location = New System.Drawing.Point(168, 128)
        Me.gbxRecovery.Name = "gbxRecovery"
        Me.gbxRecovery.Size = New System.Drawing.Size(152, 56)
        Me.gbxRecovery.TabIndex = 4
        Me.gbxRecovery.TabStop = False
        Me.gbxRecovery.Text = "Recovery"
        '
        'radToReplace
        '
        Me.radToReplace.Location = New System.Drawing.Point(8, 32)
        Me.radToReplace.Name = "radToReplace"
        Me.radToReplace.Size = New System.Drawing.Size(96, 17)
        Me.radToReplace.TabIndex = 1
        Me.radToReplace.Text = "Replace"
        '
        'radToDebit
        '
        Me.radToDebit.Location = New System.Drawing.Point(8, 16)
        Me.radToDebit.Name = "radToDebit"
        Me.radToDebit.Size = New System.Drawing.Size(96, 17)
        Me.radToDebit.TabIndex = 0
        Me.radToDebit.Text = "Debit"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(920, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'grdReceiveDiscrepancy
        '
        Me.grdReceiveDiscrepancy.CaptionText = "Receive Discrepancy"
        Me.grdReceiveDiscrepancy.DataMember = ""
        Me.grdReceiveDiscrepancy.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdReceiveDiscrepancy.Location = New System.Drawing.Point(8, 320)
        Me.grdReceiveDiscrepancy.Name = "grdReceiveDiscrepancy"
        Me.grdReceiveDiscrepancy.ReadOnly = True
        Me.grdReceiveDiscrepancy.ShowColumn = BusinessSuite2.ReceiveDiscrepancyGrid.eGridStyle.ReceiveDiscrepancy_Auto
        Me.grdReceiveDiscrepancy.Size = New System.Drawing.Size(656, 280)
        Me.grdReceiveDiscrepancy.SortBy = BusinessSuite2.ReceiveDiscrepancyGrid.eSortOrder.ReceiveID
        Me.grdReceiveDiscrepancy.TabIndex = 187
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
        'frmReceivingDiscrepancy
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.grdReceiveDiscrepancy)
        Me.Controls.Add(Me.gbxDiscrepancyItem)
        Me.Controls.Add(Me.gbxReceiveDiscrepancy)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.grdMaterialReceive)
        Me.Controls.Add(Me.fcbReceiveNoToBill)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblReceiveNo)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReceivingDiscrepancy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receiving Discrepancy"
        CType(Me.grdMaterialReceive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMaterialNameNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlPONo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxReceiveDiscrepancy.ResumeLayout(False)
        Me.gbxReceiveDiscrepancy.PerformLayout()
        Me.gbxDiscrepancyItem.ResumeLayout(False)
        Me.gbxDiscrepancyItem.PerformLayout()
        Me.gbxAction.ResumeLayout(False)
        Me.gbxRecovery.ResumeLayout(False)
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
