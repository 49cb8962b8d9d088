<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerInvoiceQuery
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents fcbDeliveryNo As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbInvoiceNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents grdCustomerInvoice As BusinessSuite2.CustomerInvoiceGrid
    Friend WithEvents lblInvoicePeriod As System.Windows.Forms.Label
    Friend WithEvents pcbInvoicePeriod As RalleTro.PeriodComboBox
    Friend WithEvents dteInvoiceDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteInvoiceDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCollectionDateTill As System.Windows.Forms.Label
    Friend WithEvents lblCollectionDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblCollectionPeriod As System.Windows.Forms.Label
    Friend WithEvents dteCollectionDateTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents dteCollectionDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents pcbCollectionPeriod As RalleTro.PeriodComboBox
    Friend WithEvents lblInvoiceDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceDateTill As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryNo As System.Windows.Forms.Label
    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCustomerWithInvoice As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkCollectionDone As System.Windows.Forms.CheckBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCustomerNameBranch As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkAllCustomer As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCustomerWithInvoice = New BusinessSuite2.FieldComboBox
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.chkCollectionDone = New System.Windows.Forms.CheckBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlCustomerNameBranch = New System.Windows.Forms.StatusBarPanel
        Me.pcbInvoicePeriod = New RalleTro.PeriodComboBox
        Me.dteInvoiceDateFrom = New System.Windows.Forms.DateTimePicker
        Me.dteInvoiceDateTill = New System.Windows.Forms.DateTimePicker
        Me.lblInvoicePeriod = New System.Windows.Forms.Label
        Me.lblInvoiceDateFrom = New System.Windows.Forms.Label
        Me.lblInvoiceDateTill = New System.Windows.Forms.Label
        Me.fcbFieldWithCustomer = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.fcbDeliveryNo = New BusinessSuite2.FieldComboBox
        Me.fcbInvoiceNo = New BusinessSuite2.FieldComboBox
        Me.lblDeliveryNo = New System.Windows.Forms.Label
        Me.lblInvoiceNo = New System.Windows.Forms.Label
        Me.grdCustomerInvoice = New BusinessSuite2.CustomerInvoiceGrid
        Me.lblCollectionDateTill = New System.Windows.Forms.Label
        Me.lblCollectionDateFrom = New System.Windows.Forms.Label
        Me.lblCollectionPeriod = New System.Windows.Forms.Label
        Me.dteCollectionDateTill = New System.Windows.Forms.DateTimePicker
        Me.dteCollectionDateFrom = New System.Windows.Forms.DateTimePicker
        Me.pcbCollectionPeriod = New RalleTro.PeriodComboBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllCustomer = New System.Windows.Forms.CheckBox
        CType(Me.pnlCustomerNameBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCustomerInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbCustomerWithInvoice
        '
        Me.fcbCustomerWithInvoice.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithInvoice.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCustomerWithInvoice.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithInvoice.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithInvoice.Location = New System.Drawing.Point(168, 536)
        Me.fcbCustomerWithInvoice.Mandatory = False
        Me.fcbCustomerWithInvoice.MaxDropDownItems = 20
        Me.fcbCustomerWithInvoice.MaxLength = 205
        Me.fcbCustomerWithInvoice.Name = "fcbCustomerWithInvoice"
        Me.fcbCustomerWithInvoice.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithInvoice.TabIndex = 1
        Me.fcbCustomerWithInvoice.ValueMember = "CustomerID"
        Me.fcbCustomerWithInvoice.Word = Nothing
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(168, 520)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblCustomerNameBranch.TabIndex = 82
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'chkCollectionDone
        '
        Me.chkCollectionDone.Location = New System.Drawing.Point(320, 576)
        Me.chkCollectionDone.Name = "chkCollectionDone"
        Me.chkCollectionDone.Size = New System.Drawing.Size(104, 17)
        Me.chkCollectionDone.TabIndex = 4
        Me.chkCollectionDone.Text = "Collected"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "E&xit"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 568)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "&Reset"
        '
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlCustomerNameBranch})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 88
        '
        'pnlCustomerNameBranch
        '
        Me.pnlCustomerNameBranch.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCustomerNameBranch.Name = "pnlCustomerNameBranch"
        Me.pnlCustomerNameBranch.Width = 991
        '
        'pcbInvoicePeriod
        '
        Me.pcbInvoicePeriod.AllowEdit = False
        Me.pcbInvoicePeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbInvoicePeriod.Location = New System.Drawing.Point(488, 536)
        Me.pcbInvoicePeriod.Name = "pcbInvoicePeriod"
        Me.pcbInvoicePeriod.Size = New System.Drawing.Size(160, 21)
        Me.pcbInvoicePeriod.TabIndex = 5
        '
        'dteInvoiceDateFrom
        '
        Me.dteInvoiceDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteInvoiceDateFrom.Location = New System.Drawing.Point(656, 536)
        Me.dteInvoiceDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteInvoiceDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteInvoiceDateFrom.Name = "dteInvoiceDateFrom"
        Me.dteInvoiceDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteInvoiceDateFrom.TabIndex = 6
        '
        'dteInvoiceDateTill
        '
        Me.dteInvoiceDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteInvoiceDateTill.Location = New System.Drawing.Point(752, 536)
        Me.dteInvoiceDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteInvoiceDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteInvoiceDateTill.Name = "dteInvoiceDateTill"
        Me.dteInvoiceDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteInvoiceDateTill.TabIndex = 7
        '
        'lblInvoicePeriod
        '
        Me.lblInvoicePeriod.Location = New System.Drawing.Point(488, 520)
        Me.lblInvoicePeriod.Name = "lblInvoicePeriod"
        Me.lblInvoicePeriod.Size = New System.Drawing.Size(160, 16)
        Me.lblInvoicePeriod.TabIndex = 92
        Me.lblInvoicePeriod.Text = "Invoice Period"
        '
        'lblInvoiceDateFrom
        '
        Me.lblInvoiceDateFrom.Location = New System.Drawing.Point(656, 520)
        Me.lblInvoiceDateFrom.Name = "lblInvoiceDateFrom"
        Me.lblInvoiceDateFrom.Size = New System.Drawing.Size(104, 16)
        Me.lblInvoiceDateFrom.TabIndex = 93
        Me.lblInvoiceDateFrom.Text = "Invoice Date From"
        '
        'lblInvoiceDateTill
        '
        Me.lblInvoiceDateTill.Location = New System.Drawing.Point(752, 520)
        Me.lblInvoiceDateTill.Name = "lblInvoiceDateTill"
        Me.lblInvoiceDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblInvoiceDateTill.TabIndex = 94
        Me.lblInvoiceDateTill.Text = "Invoice Date Till"
        '
        'fcbFieldWithCustomer
        '
        Me.fcbFieldWithCustomer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithCustomer.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCustomer.DisplayMember = "FieldName"
        Me.fcbFieldWithCustomer.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithCustomer.Location = New System.Drawing.Point(8, 536)
        Me.fcbFieldWithCustomer.Mandatory = False
        Me.fcbFieldWithCustomer.MaxDropDownItems = 20
        Me.fcbFieldWithCustomer.MaxLength = 50
        Me.fcbFieldWithCustomer.Name = "fcbFieldWithCustomer"
        Me.fcbFieldWithCustomer.Size = New System.Drawing.Size(152, 21)
        Me.fcbFieldWithCustomer.TabIndex = 0
        Me.fcbFieldWithCustomer.ValueMember = "FieldID"
        Me.fcbFieldWithCustomer.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 520)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(152, 16)
        Me.lblFieldName.TabIndex = 136
        Me.lblFieldName.Text = "Field"
        '
        'fcbDeliveryNo
        '
        Me.fcbDeliveryNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDeliveryNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDeliveryNo.DisplayMember = "DeliveryNo"
        Me.fcbDeliveryNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDeliveryNo.Location = New System.Drawing.Point(8, 576)
        Me.fcbDeliveryNo.Mandatory = False
        Me.fcbDeliveryNo.MaxDropDownItems = 20
        Me.fcbDeliveryNo.MaxLength = 30
        Me.fcbDeliveryNo.Name = "fcbDeliveryNo"
        Me.fcbDeliveryNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbDeliveryNo.TabIndex = 2
        Me.fcbDeliveryNo.ValueMember = "DeliveryInstID"
        Me.fcbDeliveryNo.Word = Nothing
        '
        'fcbInvoiceNo
        '
        Me.fcbInvoiceNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbInvoiceNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbInvoiceNo.DisplayMember = "InvoiceNo"
        Me.fcbInvoiceNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbInvoiceNo.Location = New System.Drawing.Point(168, 576)
        Me.fcbInvoiceNo.Mandatory = False
        Me.fcbInvoiceNo.MaxDropDownItems = 20
        Me.fcbInvoiceNo.MaxLength = 30
        Me.fcbInvoiceNo.Name = "fcbInvoiceNo"
        Me.fcbInvoiceNo.Size = New System.Drawing.Size(144, 21)
        Me.fcbInvoiceNo.TabIndex = 3
        Me.fcbInvoiceNo.ValueMember = "InvoiceInstID"
        Me.fcbInvoiceNo.Word = Nothing
        '
        'lblDeliveryNo
        '
        Me.lblDeliveryNo.Location = New System.Drawing.Point(8, 560)
        Me.lblDeliveryNo.Name = "lblDeliveryNo"
        Me.lblDeliveryNo.Size = New System.Drawing.Size(152, 16)
        Me.lblDeliveryNo.TabIndex = 142
        Me.lblDeliveryNo.Text = "DO No"
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Location = New System.Drawing.Point(168, 560)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(144, 16)
        Me.lblInvoiceNo.TabIndex = 143
        Me.lblInvoiceNo.Text = "Invoice No"
        '
        'grdCustomerInvoice
        '
        Me.grdCustomerInvoice.CaptionText = "Customer Invoice"
        Me.grdCustomerInvoice.DataMember = ""
        Me.grdCustomerInvoice.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCustomerInvoice.Location = New System.Drawing.Point(8, 8)
        Me.grdCustomerInvoice.Name = "grdCustomerInvoice"
        Me.grdCustomerInvoice.ReadOnly = True
        Me.grdCustomerInvoice.ShowColumn = BusinessSuite2.CustomerInvoiceGrid.eGridStyle.CustomerInvoice_Auto
        Me.grdCustomerInvoice.Size = New System.Drawing.Size(992, 504)
        Me.grdCustomerInvoice.SortBy = BusinessSuite2.CustomerInvoiceGrid.eSortOrder.InvoiceID
        Me.grdCustomerInvoice.TabIndex = 144
        Me.grdCustomerInvoice.TabStop = False
        '
        'lblCollectionDateTill
        '
        Me.lblCollectionDateTill.Location = New System.Drawing.Point(752, 560)
        Me.lblCollectionDateTill.Name = "lblCollectionDateTill"
        Me.lblCollectionDateTill.Size = New System.Drawing.Size(88, 16)
        Me.lblCollectionDateTill.TabIndex = 156
        Me.lblCollectionDateTill.Text = "Col. Date Till"
        '
        'lblCollectionDateFrom
        '
        Me.lblCollectionDateFrom.Location = New System.Drawing.Point(656, 560)
        Me.lblCollectionDateFrom.Name = "lblCollectionDateFrom"
        Me.lblCollectionDateFrom.Size = New System.Drawing.Size(88, 16)
        Me.lblCollectionDateFrom.TabIndex = 155
        Me.lblCollectionDateFrom.Text = "Col. Date From"
        '
        'lblCollectionPeriod
        '
        Me.lblCollectionPeriod.Location = New System.Drawing.Point(488, 560)
        Me.lblCollectionPeriod.Name = "lblCollectionPeriod"
        Me.lblCollectionPeriod.Size = New System.Drawing.Size(160, 16)
        Me.lblCollectionPeriod.TabIndex = 154
        Me.lblCollectionPeriod.Text = "Collection Period"
        '
        'dteCollectionDateTill
        '
        Me.dteCollectionDateTill.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteCollectionDateTill.Location = New System.Drawing.Point(752, 576)
        Me.dteCollectionDateTill.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteCollectionDateTill.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteCollectionDateTill.Name = "dteCollectionDateTill"
        Me.dteCollectionDateTill.Size = New System.Drawing.Size(88, 20)
        Me.dteCollectionDateTill.TabIndex = 10
        '
        'dteCollectionDateFrom
        '
        Me.dteCollectionDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteCollectionDateFrom.Location = New System.Drawing.Point(656, 576)
        Me.dteCollectionDateFrom.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteCollectionDateFrom.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteCollectionDateFrom.Name = "dteCollectionDateFrom"
        Me.dteCollectionDateFrom.Size = New System.Drawing.Size(88, 20)
        Me.dteCollectionDateFrom.TabIndex = 9
        '
        'pcbCollectionPeriod
        '
        Me.pcbCollectionPeriod.AllowEdit = False
        Me.pcbCollectionPeriod.ForeColor = System.Drawing.Color.Blue
        Me.pcbCollectionPeriod.Location = New System.Drawing.Point(488, 576)
        Me.pcbCollectionPeriod.Name = "pcbCollectionPeriod"
        Me.pcbCollectionPeriod.Size = New System.Drawing.Size(160, 21)
        Me.pcbCollectionPeriod.TabIndex = 8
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
        'chkAllCustomer
        '
        Me.chkAllCustomer.Location = New System.Drawing.Point(848, 536)
        Me.chkAllCustomer.Name = "chkAllCustomer"
        Me.chkAllCustomer.Size = New System.Drawing.Size(144, 17)
        Me.chkAllCustomer.TabIndex = 188
        Me.chkAllCustomer.Text = "All Customer"
        '
        'frmCustomerInvoiceQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkAllCustomer)
        Me.Controls.Add(Me.lblCollectionDateTill)
        Me.Controls.Add(Me.lblCollectionDateFrom)
        Me.Controls.Add(Me.lblCollectionPeriod)
        Me.Controls.Add(Me.dteCollectionDateTill)
        Me.Controls.Add(Me.dteCollectionDateFrom)
        Me.Controls.Add(Me.pcbCollectionPeriod)
        Me.Controls.Add(Me.grdCustomerInvoice)
        Me.Controls.Add(Me.lblInvoiceNo)
        Me.Controls.Add(Me.lblDeliveryNo)
        Me.Controls.Add(Me.fcbInvoiceNo)
        Me.Controls.Add(Me.fcbDeliveryNo)
        Me.Controls.Add(Me.fcbFieldWithCustomer)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblInvoiceDateTill)
        Me.Controls.Add(Me.lblInvoiceDateFrom)
        Me.Controls.Add(Me.lblInvoicePeriod)
        Me.Controls.Add(Me.dteInvoiceDateTill)
        Me.Controls.Add(Me.dteInvoiceDateFrom)
        Me.Controls.Add(Me.pcbInvoicePeriod)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.chkCollectionDone)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.fcbCustomerWithInvoice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCustomerInvoiceQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Invoice Query"
        CType(Me.pnlCustomerNameBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCustomerInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
