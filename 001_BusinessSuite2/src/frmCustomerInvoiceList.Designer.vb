<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerInvoiceList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblTill As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dteDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents pcbPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents aynCollectionDone As RalleTro.AllYesNoComboBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents fcbFieldWithCustomer As FieldComboBox
    Friend WithEvents fcbCustomerWithInvoice As FieldComboBox
    Friend WithEvents chkHideDetail As System.Windows.Forms.CheckBox
    Friend WithEvents lblCollectionPeriod As System.Windows.Forms.Label
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents lblCollectionDone As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents gbxList As System.Windows.Forms.GroupBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents radInvoiceByCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents radInvoiceCustom As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.btnExit = New System.Windows.Forms.Button
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.lblTill = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.dteDateTill = New System.Windows.Forms.DateTimePicker
        Me.dteDateFrom = New System.Windows.Forms.DateTimePicker
        Me.lblCollectionPeriod = New System.Windows.Forms.Label
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.fcbCustomerWithInvoice = New BusinessSuite2.FieldComboBox
        Me.pcbPeriod = New RalleTro.PeriodComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.aynCollectionDone = New RalleTro.AllYesNoComboBox
        Me.lblCollectionDone = New System.Windows.Forms.Label
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.chkHideDetail = New System.Windows.Forms.CheckBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxList = New System.Windows.Forms.GroupBox
        Me.radInvoiceCustom = New System.Windows.Forms.RadioButton
        Me.btnPreview = New System.Windows.Forms.Button
        Me.radInvoiceByCustomer = New System.Windows.Forms.RadioButton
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
        Me.crvReportViewer.TabIndex = 6
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(120, 48)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(232, 17)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithCustomer.TabIndex = 2
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'lblTill
        '
        Me.lblTill.Location = New System.Drawing.Point(512, 41)
        Me.lblTill.Name = "lblTill"
        Me.lblTill.Size = New System.Drawing.Size(80, 16)
        Me.lblTill.TabIndex = 99
        Me.lblTill.Text = "Till"
        '
        'lblFrom
        '
        Me.lblFrom.Location = New System.Drawing.Point(416, 41)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(80, 16)
        Me.lblFrom.TabIndex = 98
        Me.lblFrom.Text = "From"
        '
        'dteDateTill
        '
        Me.dteDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateTill.Location = New System.Drawing.Point(512, 57)
        Me.dteDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateTill.Name = "dteDateTill"
        Me.dteDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteDateTill.TabIndex = 6
        '
        'dteDateFrom
        '
        Me.dteDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDateFrom.Location = New System.Drawing.Point(416, 57)
        Me.dteDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDateFrom.Name = "dteDateFrom"
        Me.dteDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteDateFrom.TabIndex = 5
        '
        'lblCollectionPeriod
        '
        Me.lblCollectionPeriod.Location = New System.Drawing.Point(232, 41)
        Me.lblCollectionPeriod.Name = "lblCollectionPeriod"
        Me.lblCollectionPeriod.Size = New System.Drawing.Size(176, 16)
        Me.lblCollectionPeriod.TabIndex = 95
        Me.lblCollectionPeriod.Text = "Collection Period"
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(416, 1)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(304, 16)
        Me.lblCustomerNameBranch.TabIndex = 93
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'fcbCustomerWithInvoice
        '
        Me.fcbCustomerWithInvoice.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithInvoice.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCustomerWithInvoice.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithInvoice.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithInvoice.Location = New System.Drawing.Point(416, 17)
        Me.fcbCustomerWithInvoice.Mandatory = False
        Me.fcbCustomerWithInvoice.MaxDropDownItems = 20
        Me.fcbCustomerWithInvoice.MaxLength = 205
        Me.fcbCustomerWithInvoice.Name = "fcbCustomerWithInvoice"
        Me.fcbCustomerWithInvoice.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithInvoice.TabIndex = 3
        Me.fcbCustomerWithInvoice.ValueMember = "CustomerID"
        Me.fcbCustomerWithInvoice.Word = Nothing
        '
        'pcbPeriod
        '
        Me.pcbPeriod.AllowEdit = False
        Me.pcbPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbPeriod.Location = New System.Drawing.Point(232, 57)
        Me.pcbPeriod.Name = "pcbPeriod"
        Me.pcbPeriod.Size = New System.Drawing.Size(176, 21)
        Me.pcbPeriod.TabIndex = 4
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
        Me.lblReportTitle.Size = New System.Drawing.Size(96, 16)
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
        Me.txtReportTitle.Text = "Customer Invoice List"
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
        'aynCollectionDone
        '
        Me.aynCollectionDone.AllowEdit = False
        Me.aynCollectionDone.ForeColor = System.Drawing.Color.Blue
        Me.aynCollectionDone.Location = New System.Drawing.Point(608, 57)
        Me.aynCollectionDone.Name = "aynCollectionDone"
        Me.aynCollectionDone.Size = New System.Drawing.Size(64, 21)
        Me.aynCollectionDone.TabIndex = 7
        '
        'lblCollectionDone
        '
        Me.lblCollectionDone.Location = New System.Drawing.Point(608, 41)
        Me.lblCollectionDone.Name = "lblCollectionDone"
        Me.lblCollectionDone.Size = New System.Drawing.Size(56, 16)
        Me.lblCollectionDone.TabIndex = 113
        Me.lblCollectionDone.Text = "Collected"
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(96, 16)
        Me.lblReportNote.TabIndex = 114
        Me.lblReportNote.Text = "Report Note"
        '
        'chkHideDetail
        '
        Me.chkHideDetail.Location = New System.Drawing.Point(680, 64)
        Me.chkHideDetail.Name = "chkHideDetail"
        Me.chkHideDetail.Size = New System.Drawing.Size(104, 17)
        Me.chkHideDetail.TabIndex = 8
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
        Me.gbxList.Controls.Add(Me.radInvoiceCustom)
        Me.gbxList.Controls.Add(Me.btnPreview)
        Me.gbxList.Controls.Add(Me.radInvoiceByCustomer)
        Me.gbxList.Controls.Add(Me.btnExit)
        Me.gbxList.Location = New System.Drawing.Point(804, 1)
        Me.gbxList.Name = "gbxList"
        Me.gbxList.Size = New System.Drawing.Size(200, 80)
        Me.gbxList.TabIndex = 9
        Me.gbxList.TabStop = False
        Me.gbxList.Text = "List"
        '
        'radInvoiceCustom
        '
        Me.radInvoiceCustom.Location = New System.Drawing.Point(8, 32)
        Me.radInvoiceCustom.Name = "radInvoiceCustom"
        Me.radInvoiceCustom.Size = New System.Drawing.Size(104, 17)
        Me.radInvoiceCustom.TabIndex = 1
        Me.radInvoiceCustom.Text = "Custom"
        Me.radInvoiceCustom.Visible = False
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(120, 16)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Pre&view"
        '
        'radInvoiceByCustomer
        '
        Me.radInvoiceByCustomer.Checked = True
        Me.radInvoiceByCustomer.Location = New System.Drawing.Point(8, 16)
        Me.radInvoiceByCustomer.Name = "radInvoiceByCustomer"
        Me.radInvoiceByCustomer.Size = New System.Drawing.Size(104, 17)
        Me.radInvoiceByCustomer.TabIndex = 0
        Me.radInvoiceByCustomer.TabStop = True
        Me.radInvoiceByCustomer.Text = "By Customer"
        '
        'frmCustomerInvoiceList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxList)
        Me.Controls.Add(Me.chkHideDetail)
        Me.Controls.Add(Me.fcbCustomerWithInvoice)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.dteDateFrom)
        Me.Controls.Add(Me.dteDateTill)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.lblTill)
        Me.Controls.Add(Me.fcbFieldWithCustomer)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.pcbPeriod)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.lblCollectionPeriod)
        Me.Controls.Add(Me.lblCollectionDone)
        Me.Controls.Add(Me.aynCollectionDone)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmCustomerInvoiceList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Invoice List"
        Me.gbxList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
