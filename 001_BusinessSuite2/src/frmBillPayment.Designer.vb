<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillPayment
#Region " Windows Form Designer generated code "
	Inherits System.Windows.Forms.Form
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dteDueBy As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDueBy As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdBillPayment As BusinessSuite2.BillPaymentGrid
    Friend WithEvents lblPayAmount As System.Windows.Forms.Label
    Friend WithEvents numPayAmount As RalleTro.NumberBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents fcbFieldWithSupplier As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbSupplierWithBillDebit As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkBillPaymentDone As System.Windows.Forms.CheckBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlBillInstAmount As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBillInstBalance As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBillInstPaid As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnPay As System.Windows.Forms.Button
    Friend WithEvents btnBillSettled As System.Windows.Forms.Button
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlBillInstDepositUsed As System.Windows.Forms.StatusBarPanel
#End Region

#Region "Ever changed code"
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbFieldWithSupplier = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.dteDueBy = New System.Windows.Forms.DateTimePicker
        Me.lblDueBy = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPay = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.grdBillPayment = New BusinessSuite2.BillPaymentGrid
        Me.fcbSupplierWithBillDebit = New BusinessSuite2.FieldComboBox
        Me.chkBillPaymentDone = New System.Windows.Forms.CheckBox
        Me.lblPayAmount = New System.Windows.Forms.Label
        Me.numPayAmount = New RalleTro.NumberBox
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.barInfo = New System.Windows.Forms.StatusBar
        Me.pnlBillInstAmount = New System.Windows.Forms.StatusBarPanel
        Me.pnlBillInstDepositUsed = New System.Windows.Forms.StatusBarPanel
        Me.pnlBillInstPaid = New System.Windows.Forms.StatusBarPanel
        Me.pnlBillInstBalance = New System.Windows.Forms.StatusBarPanel
        Me.pnlCurrency = New System.Windows.Forms.StatusBarPanel
        Me.btnBillSettled = New System.Windows.Forms.Button
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdBillPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBillInstAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBillInstDepositUsed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBillInstPaid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBillInstBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(192, 520)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(320, 16)
        Me.lblSupplierNameBranch.TabIndex = 163
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbFieldWithSupplier
        '
        Me.fcbFieldWithSupplier.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbFieldWithSupplier.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithSupplier.DisplayMember = "FieldName"
        Me.fcbFieldWithSupplier.ForeColor = System.Drawing.Color.Blue
        Me.fcbFieldWithSupplier.Location = New System.Drawing.Point(8, 536)
        Me.fcbFieldWithSupplier.Mandatory = False
        Me.fcbFieldWithSupplier.MaxDropDownItems = 20
        Me.fcbFieldWithSupplier.MaxLength = 50
        Me.fcbFieldWithSupplier.Name = "fcbFieldWithSupplier"
        Me.fcbFieldWithSupplier.Size = New System.Drawing.Size(176, 21)
        Me.fcbFieldWithSupplier.TabIndex = 1
        Me.fcbFieldWithSupplier.ValueMember = "FieldID"
        Me.fcbFieldWithSupplier.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 520)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(176, 16)
        Me.lblFieldName.TabIndex = 165
        Me.lblFieldName.Text = "Field"
        '
        'dteDueBy
        '
        Me.dteDueBy.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDueBy.Location = New System.Drawing.Point(616, 536)
        Me.dteDueBy.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dteDueBy.MinDate = New Date(1920, 1, 1, 0, 0, 0, 0)
        Me.dteDueBy.Name = "dteDueBy"
        Me.dteDueBy.Size = New System.Drawing.Size(88, 20)
        Me.dteDueBy.TabIndex = 4
        '
        'lblDueBy
        '
        Me.lblDueBy.Location = New System.Drawing.Point(616, 520)
        Me.lblDueBy.Name = "lblDueBy"
        Me.lblDueBy.Size = New System.Drawing.Size(80, 16)
        Me.lblDueBy.TabIndex = 169
        Me.lblDueBy.Text = "Due By"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 568)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "E&xit"
        '
        'btnPay
        '
        Me.btnPay.Location = New System.Drawing.Point(848, 568)
        Me.btnPay.Name = "btnPay"
        Me.btnPay.Size = New System.Drawing.Size(72, 24)
        Me.btnPay.TabIndex = 6
        Me.btnPay.Text = "Pay"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(760, 568)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 24)
        Me.btnNext.TabIndex = 5
        Me.btnNext.Text = "Nex&t"
        '
        'grdBillPayment
        '
        Me.grdBillPayment.CaptionText = "Bill Payment"
        Me.grdBillPayment.DataMember = ""
        Me.grdBillPayment.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdBillPayment.Location = New System.Drawing.Point(8, 8)
        Me.grdBillPayment.Name = "grdBillPayment"
        Me.grdBillPayment.ReadOnly = True
        Me.grdBillPayment.ShowColumn = BusinessSuite2.BillPaymentGrid.eGridStyle.BillPayment_Auto
        Me.grdBillPayment.Size = New System.Drawing.Size(992, 504)
        Me.grdBillPayment.SortBy = BusinessSuite2.BillPaymentGrid.eSortOrder.PaymentDate
        Me.grdBillPayment.TabIndex = 0
        Me.grdBillPayment.TabStop = False
        '
        'fcbSupplierWithBillDebit
        '
        Me.fcbSupplierWithBillDebit.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithBillDebit.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithBillDebit.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithBillDebit.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithBillDebit.Location = New System.Drawing.Point(192, 536)
        Me.fcbSupplierWithBillDebit.Mandatory = True
        Me.fcbSupplierWithBillDebit.MaxDropDownItems = 20
        Me.fcbSupplierWithBillDebit.MaxLength = 205
        Me.fcbSupplierWithBillDebit.Name = "fcbSupplierWithBillDebit"
        Me.fcbSupplierWithBillDebit.Size = New System.Drawing.Size(320, 21)
        Me.fcbSupplierWithBillDebit.TabIndex = 2
        Me.fcbSupplierWithBillDebit.ValueMember = "SupplierID"
        Me.fcbSupplierWithBillDebit.Word = Nothing
        '
        'chkBillPaymentDone
        '
        Me.chkBillPaymentDone.Location = New System.Drawing.Point(520, 536)
        Me.chkBillPaymentDone.Name = "chkBillPaymentDone"
        Me.chkBillPaymentDone.Size = New System.Drawing.Size(88, 17)
        Me.chkBillPaymentDone.TabIndex = 3
        Me.chkBillPaymentDone.Text = "Paid"
        '
        'lblPayAmount
        '
        Me.lblPayAmount.Location = New System.Drawing.Point(712, 520)
        Me.lblPayAmount.Name = "lblPayAmount"
        Me.lblPayAmount.Size = New System.Drawing.Size(120, 16)
        Me.lblPayAmount.TabIndex = 187
        Me.lblPayAmount.Text = "Pay Amount"
        '
        'numPayAmount
        '
        Me.numPayAmount.AllowZero = True
        Me.numPayAmount.BackColor = System.Drawing.SystemColors.Control
        Me.numPayAmount.Digit = Nothing
        Me.numPayAmount.Location = New System.Drawing.Point(712, 536)
        Me.numPayAmount.Mandatory = False
        Me.numPayAmount.MaxLength = 21
        Me.numPayAmount.Name = "numPayAmount"
        Me.numPayAmount.NumberMax = New Decimal(New Integer() {-1530494977, 232830, 0, 131072})
        Me.numPayAmount.NumberMin = New Decimal(New Integer() {-1530494977, 232830, 0, -2147352576})
        Me.numPayAmount.ReadOnly = True
        Me.numPayAmount.Size = New System.Drawing.Size(120, 20)
        Me.numPayAmount.TabIndex = 4
        Me.numPayAmount.TabStop = False
        Me.numPayAmount.Text = "0"
        Me.numPayAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'barInfo
        '
        Me.barInfo.Location = New System.Drawing.Point(0, 600)
        Me.barInfo.Name = "barInfo"
        Me.barInfo.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlBillInstAmount, Me.pnlBillInstDepositUsed, Me.pnlBillInstPaid, Me.pnlBillInstBalance, Me.pnlCurrency})
        Me.barInfo.ShowPanels = True
        Me.barInfo.Size = New System.Drawing.Size(1008, 22)
        Me.barInfo.TabIndex = 206
        Me.barInfo.Text = "Info"
        '
        'pnlBillInstAmount
        '
        Me.pnlBillInstAmount.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBillInstAmount.MinWidth = 200
        Me.pnlBillInstAmount.Name = "pnlBillInstAmount"
        Me.pnlBillInstAmount.Width = 200
        '
        'pnlBillInstDepositUsed
        '
        Me.pnlBillInstDepositUsed.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBillInstDepositUsed.MinWidth = 200
        Me.pnlBillInstDepositUsed.Name = "pnlBillInstDepositUsed"
        Me.pnlBillInstDepositUsed.Width = 200
        '
        'pnlBillInstPaid
        '
        Me.pnlBillInstPaid.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBillInstPaid.MinWidth = 200
        Me.pnlBillInstPaid.Name = "pnlBillInstPaid"
        Me.pnlBillInstPaid.Width = 200
        '
        'pnlBillInstBalance
        '
        Me.pnlBillInstBalance.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBillInstBalance.MinWidth = 200
        Me.pnlBillInstBalance.Name = "pnlBillInstBalance"
        Me.pnlBillInstBalance.Width = 200
        '
        'pnlCurrency
        '
        Me.pnlCurrency.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Width = 191
        '
        'btnBillSettled
        '
        Me.btnBillSettled.Location = New System.Drawing.Point(928, 536)
        Me.btnBillSettled.Name = "btnBillSettled"
        Me.btnBillSettled.Size = New System.Drawing.Size(72, 24)
        Me.btnBillSettled.TabIndex = 8
        Me.btnBillSettled.Text = "Settled"
        Me.btnBillSettled.Visible = False
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(8, 581)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(80, 16)
        Me.lnkTutorial.TabIndex = 207
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmBillPayment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.btnBillSettled)
        Me.Controls.Add(Me.barInfo)
        Me.Controls.Add(Me.lblPayAmount)
        Me.Controls.Add(Me.numPayAmount)
        Me.Controls.Add(Me.chkBillPaymentDone)
        Me.Controls.Add(Me.fcbSupplierWithBillDebit)
        Me.Controls.Add(Me.grdBillPayment)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPay)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblDueBy)
        Me.Controls.Add(Me.dteDueBy)
        Me.Controls.Add(Me.fcbFieldWithSupplier)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBillPayment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill Payment"
        CType(Me.grdBillPayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBillInstAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBillInstDepositUsed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBillInstPaid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBillInstBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlCurrency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
