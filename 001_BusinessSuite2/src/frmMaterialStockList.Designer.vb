<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaterialStockList
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.crvReportViewer = New RalleTro.ReportViewer()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblCategoryName = New System.Windows.Forms.Label()
        Me.lblReportTitle = New System.Windows.Forms.Label()
        Me.txtReportTitle = New System.Windows.Forms.TextBox()
        Me.txtReportNote = New System.Windows.Forms.TextBox()
        Me.lblMaterialNameNo = New System.Windows.Forms.Label()
        Me.pcbPeriod = New RalleTro.PeriodComboBox()
        Me.gbxMaterialInOut = New System.Windows.Forms.GroupBox()
        Me.lblTill = New System.Windows.Forms.Label()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker()
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.fcbMaterialNameNo = New FieldComboBox()
        Me.lblReportNote = New System.Windows.Forms.Label()
        Me.lblDisconMaterial = New System.Windows.Forms.Label()
        Me.aynDisconMaterial = New RalleTro.AllYesNoComboBox()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxList = New System.Windows.Forms.GroupBox()
        Me.radWarehouseCustom = New System.Windows.Forms.RadioButton()
        Me.radMaterialInOut = New System.Windows.Forms.RadioButton()
        Me.radWarehouseStock = New System.Windows.Forms.RadioButton()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.radStockValue = New System.Windows.Forms.RadioButton()
        Me.fcbCategoryWithMaterial = New FieldComboBox()
        Me.gbxMaterialInOut.SuspendLayout()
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
        Me.crvReportViewer.Padding = New System.Windows.Forms.Padding(0, 104, 0, 0)
        Me.crvReportViewer.ShowCloseButton = False
        Me.crvReportViewer.ShowGroupTreeButton = False
        Me.crvReportViewer.ShowParameterPanelButton = False
        Me.crvReportViewer.ShowRefreshButton = False
        Me.crvReportViewer.Size = New System.Drawing.Size(1008, 622)
        Me.crvReportViewer.TabIndex = 3
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(120, 56)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        '
        'lblCategoryName
        '
        Me.lblCategoryName.Location = New System.Drawing.Point(624, 1)
        Me.lblCategoryName.Name = "lblCategoryName"
        Me.lblCategoryName.Size = New System.Drawing.Size(176, 16)
        Me.lblCategoryName.TabIndex = 91
        Me.lblCategoryName.Text = "Category"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Location = New System.Drawing.Point(8, 1)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(208, 16)
        Me.lblReportTitle.TabIndex = 89
        Me.lblReportTitle.Text = "Report Title"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Location = New System.Drawing.Point(8, 17)
        Me.txtReportTitle.MaxLength = 100
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(216, 20)
        Me.txtReportTitle.TabIndex = 0
        Me.txtReportTitle.Text = "Material Stock List"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(8, 57)
        Me.txtReportNote.MaxLength = 1000
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReportNote.Size = New System.Drawing.Size(216, 44)
        Me.txtReportNote.TabIndex = 1
        Me.txtReportNote.Text = "Content subject to change without prior notice"
        '
        'lblMaterialNameNo
        '
        Me.lblMaterialNameNo.Location = New System.Drawing.Point(8, 16)
        Me.lblMaterialNameNo.Name = "lblMaterialNameNo"
        Me.lblMaterialNameNo.Size = New System.Drawing.Size(360, 16)
        Me.lblMaterialNameNo.TabIndex = 93
        Me.lblMaterialNameNo.Text = "Material"
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(8, 72)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(176, 21)
        Me.pcbPeriod.TabIndex = 1
        '
        'gbxMaterialInOut
        '
        Me.gbxMaterialInOut.Controls.Add(Me.lblTill)
        Me.gbxMaterialInOut.Controls.Add(Me.lblFrom)
        Me.gbxMaterialInOut.Controls.Add(Me.dteDateTill)
        Me.gbxMaterialInOut.Controls.Add(Me.dteDateFrom)
        Me.gbxMaterialInOut.Controls.Add(Me.lblPeriod)
        Me.gbxMaterialInOut.Controls.Add(Me.lblMaterialNameNo)
        Me.gbxMaterialInOut.Controls.Add(Me.fcbMaterialNameNo)
        Me.gbxMaterialInOut.Controls.Add(Me.pcbPeriod)
        Me.gbxMaterialInOut.Location = New System.Drawing.Point(232, 1)
        Me.gbxMaterialInOut.Name = "gbxMaterialInOut"
        Me.gbxMaterialInOut.Size = New System.Drawing.Size(384, 104)
        Me.gbxMaterialInOut.TabIndex = 2
        Me.gbxMaterialInOut.TabStop = False
        Me.gbxMaterialInOut.Text = "Material In-Out"
        '
        'lblTill
        '
        Me.lblTill.Location = New System.Drawing.Point(288, 56)
        Me.lblTill.Name = "lblTill"
        Me.lblTill.Size = New System.Drawing.Size(88, 16)
        Me.lblTill.TabIndex = 103
        Me.lblTill.Text = "Till"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(192, 56)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(96, 16)
        Me.lblFrom.TabIndex = 102
        Me.lblFrom.Text = "From"
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(288, 72)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 3
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(192, 72)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 2
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(8, 56)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(176, 16)
        Me.lblPeriod.TabIndex = 95
        Me.lblPeriod.Text = "Period"
        '
        'fcbMaterialNameNo
        '
        Me.fcbMaterialNameNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbMaterialNameNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbMaterialNameNo.DisplayMember = "ItemNameNo"
        Me.fcbMaterialNameNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbMaterialNameNo.Location = New System.Drawing.Point(8, 32)
        Me.fcbMaterialNameNo.Mandatory = False
        Me.fcbMaterialNameNo.MaxDropDownItems = 20
        Me.fcbMaterialNameNo.MaxLength = 105
        Me.fcbMaterialNameNo.Name = "fcbMaterialNameNo"
        Me.fcbMaterialNameNo.Size = New System.Drawing.Size(360, 21)
        Me.fcbMaterialNameNo.TabIndex = 0
        Me.fcbMaterialNameNo.ValueMember = "MaterialID"
        Me.fcbMaterialNameNo.Word = Nothing
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(208, 16)
        Me.lblReportNote.TabIndex = 96
        Me.lblReportNote.Text = "Report Note"
        '
        'lblDisconMaterial
        '
        Me.lblDisconMaterial.Location = New System.Drawing.Point(624, 41)
        Me.lblDisconMaterial.Name = "lblDisconMaterial"
        Me.lblDisconMaterial.Size = New System.Drawing.Size(64, 16)
        Me.lblDisconMaterial.TabIndex = 106
        Me.lblDisconMaterial.Text = "Discon"
        '
        'aynDisconMaterial
        '
        Me.aynDisconMaterial.AllowEdit = False
        Me.aynDisconMaterial.ForeColor = System.Drawing.Color.Blue
        Me.aynDisconMaterial.Location = New System.Drawing.Point(624, 57)
        Me.aynDisconMaterial.Name = "aynDisconMaterial"
        Me.aynDisconMaterial.Size = New System.Drawing.Size(64, 21)
        Me.aynDisconMaterial.TabIndex = 4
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
        Me.gbxList.Controls.Add(Me.radWarehouseCustom)
        Me.gbxList.Controls.Add(Me.radMaterialInOut)
        Me.gbxList.Controls.Add(Me.radWarehouseStock)
        Me.gbxList.Controls.Add(Me.btnPreview)
        Me.gbxList.Controls.Add(Me.radStockValue)
        Me.gbxList.Controls.Add(Me.btnExit)
        Me.gbxList.Location = New System.Drawing.Point(804, 1)
        Me.gbxList.Name = "gbxList"
        Me.gbxList.Size = New System.Drawing.Size(200, 104)
        Me.gbxList.TabIndex = 5
        Me.gbxList.TabStop = False
        Me.gbxList.Text = "List"
        '
        'radWarehouseCustom
        '
        Me.radWarehouseCustom.Location = New System.Drawing.Point(8, 69)
        Me.radWarehouseCustom.Name = "radWarehouseCustom"
        Me.radWarehouseCustom.Size = New System.Drawing.Size(104, 17)
        Me.radWarehouseCustom.TabIndex = 3
        Me.radWarehouseCustom.Text = "Custom"
        Me.radWarehouseCustom.Visible = False
        '
        'radMaterialInOut
        '
        Me.radMaterialInOut.Location = New System.Drawing.Point(8, 50)
        Me.radMaterialInOut.Name = "radMaterialInOut"
        Me.radMaterialInOut.Size = New System.Drawing.Size(104, 17)
        Me.radMaterialInOut.TabIndex = 2
        Me.radMaterialInOut.Text = "Material In-Out"
        '
        'radWarehouseStock
        '
        Me.radWarehouseStock.Location = New System.Drawing.Point(8, 32)
        Me.radWarehouseStock.Name = "radWarehouseStock"
        Me.radWarehouseStock.Size = New System.Drawing.Size(104, 17)
        Me.radWarehouseStock.TabIndex = 1
        Me.radWarehouseStock.Text = "Stock Quantity"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(120, 16)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 4
        Me.btnPreview.Text = "Pre&view"
        '
        'radStockValue
        '
        Me.radStockValue.Checked = True
        Me.radStockValue.Location = New System.Drawing.Point(8, 16)
        Me.radStockValue.Name = "radStockValue"
        Me.radStockValue.Size = New System.Drawing.Size(104, 17)
        Me.radStockValue.TabIndex = 0
        Me.radStockValue.TabStop = True
        Me.radStockValue.Text = "Stock Value"
        '
        'fcbCategoryWithMaterial
        '
        Me.fcbCategoryWithMaterial.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCategoryWithMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCategoryWithMaterial.DisplayMember = "CategoryName"
        Me.fcbCategoryWithMaterial.ForeColor = System.Drawing.Color.Blue
        Me.fcbCategoryWithMaterial.Location = New System.Drawing.Point(624, 17)
        Me.fcbCategoryWithMaterial.Mandatory = False
        Me.fcbCategoryWithMaterial.MaxDropDownItems = 20
        Me.fcbCategoryWithMaterial.MaxLength = 50
        Me.fcbCategoryWithMaterial.Name = "fcbCategoryWithMaterial"
        Me.fcbCategoryWithMaterial.Size = New System.Drawing.Size(176, 21)
        Me.fcbCategoryWithMaterial.TabIndex = 3
        Me.fcbCategoryWithMaterial.ValueMember = "CategoryID"
        Me.fcbCategoryWithMaterial.Word = Nothing
        '
        'frmMaterialStockList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxList)
        Me.Controls.Add(Me.lblDisconMaterial)
        Me.Controls.Add(Me.aynDisconMaterial)
        Me.Controls.Add(Me.fcbCategoryWithMaterial)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.gbxMaterialInOut)
        Me.Controls.Add(Me.lblCategoryName)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmMaterialStockList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Material Stock List"
        Me.gbxMaterialInOut.ResumeLayout(False)
        Me.gbxList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents fcbMaterialNameNo As FieldComboBox
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents lblTill As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents fcbCategoryWithMaterial As FieldComboBox
    Friend WithEvents lblDisconMaterial As System.Windows.Forms.Label
    Friend WithEvents aynDisconMaterial As RalleTro.AllYesNoComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblMaterialNameNo As System.Windows.Forms.Label
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents gbxMaterialInOut As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents gbxList As System.Windows.Forms.GroupBox
    Friend WithEvents radWarehouseStock As System.Windows.Forms.RadioButton
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents radStockValue As System.Windows.Forms.RadioButton
    Friend WithEvents radMaterialInOut As System.Windows.Forms.RadioButton
    Friend WithEvents radWarehouseCustom As System.Windows.Forms.RadioButton
#End Region
End Class
