<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerOrderSheet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents crvReportViewer As RalleTro.ReportViewer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents fcbOrderNo As FieldComboBox
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents lblOrderAttention As System.Windows.Forms.Label
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCustomerWithOfferOrder As FieldComboBox
    Friend WithEvents aynOrderInstPrint As RalleTro.AllYesNoComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents pncOrderAttention As PersonNameComboBox
    Friend WithEvents pncInvoiceAttention As PersonNameComboBox
    Friend WithEvents lblInvoiceAttention As System.Windows.Forms.Label
    Friend WithEvents pncDeliveryAttention As PersonNameComboBox
    Friend WithEvents lblDeliveryAttention As System.Windows.Forms.Label
    Friend WithEvents lblOrderInstPrint As System.Windows.Forms.Label
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.prtPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.lblProductDescription = New System.Windows.Forms.Label
        Me.lblOrderAttention = New System.Windows.Forms.Label
        Me.fcbOrderNo = New FieldComboBox
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.fcbCustomerWithOfferOrder = New FieldComboBox
        Me.lblOrderInstPrint = New System.Windows.Forms.Label
        Me.aynOrderInstPrint = New RalleTro.AllYesNoComboBox
        Me.lblOrderNo = New System.Windows.Forms.Label
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pncOrderAttention = New PersonNameComboBox
        Me.pncInvoiceAttention = New PersonNameComboBox
        Me.lblInvoiceAttention = New System.Windows.Forms.Label
        Me.pncDeliveryAttention = New PersonNameComboBox
        Me.lblDeliveryAttention = New System.Windows.Forms.Label
        Me.chkShowSignature = New System.Windows.Forms.CheckBox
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
        Me.crvReportViewer.Padding = New System.Windows.Forms.Padding(0, 160, 0, 0)
        Me.crvReportViewer.ShowCloseButton = False
        Me.crvReportViewer.ShowExportButton = False
        Me.crvReportViewer.ShowGroupTreeButton = False
        Me.crvReportViewer.ShowParameterPanelButton = False
        Me.crvReportViewer.ShowPrintButton = False
        Me.crvReportViewer.ShowRefreshButton = False
        Me.crvReportViewer.Size = New System.Drawing.Size(1008, 622)
        Me.crvReportViewer.TabIndex = 0
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'lblProductDescription
        '
        Me.lblProductDescription.Location = New System.Drawing.Point(674, 102)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(88, 16)
        Me.lblProductDescription.TabIndex = 126
        Me.lblProductDescription.Text = "Description"
        Me.lblProductDescription.Visible = False
        '
        'lblOrderAttention
        '
        Me.lblOrderAttention.Location = New System.Drawing.Point(248, 41)
        Me.lblOrderAttention.Name = "lblOrderAttention"
        Me.lblOrderAttention.Size = New System.Drawing.Size(312, 16)
        Me.lblOrderAttention.TabIndex = 121
        Me.lblOrderAttention.Text = "Order Attention"
        '
        'fcbOrderNo
        '
        Me.fcbOrderNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbOrderNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbOrderNo.DisplayMember = "OrderNo"
        Me.fcbOrderNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbOrderNo.Location = New System.Drawing.Point(568, 17)
        Me.fcbOrderNo.Mandatory = True
        Me.fcbOrderNo.MaxDropDownItems = 20
        Me.fcbOrderNo.MaxLength = 30
        Me.fcbOrderNo.Name = "fcbOrderNo"
        Me.fcbOrderNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbOrderNo.TabIndex = 3
        Me.fcbOrderNo.ValueMember = "OrderInstID"
        Me.fcbOrderNo.Word = Nothing
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(248, 1)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(304, 16)
        Me.lblCustomerNameBranch.TabIndex = 116
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'fcbCustomerWithOfferOrder
        '
        Me.fcbCustomerWithOfferOrder.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCustomerWithOfferOrder.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithOfferOrder.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithOfferOrder.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithOfferOrder.Location = New System.Drawing.Point(248, 17)
        Me.fcbCustomerWithOfferOrder.Mandatory = True
        Me.fcbCustomerWithOfferOrder.MaxDropDownItems = 20
        Me.fcbCustomerWithOfferOrder.MaxLength = 205
        Me.fcbCustomerWithOfferOrder.Name = "fcbCustomerWithOfferOrder"
        Me.fcbCustomerWithOfferOrder.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithOfferOrder.TabIndex = 2
        Me.fcbCustomerWithOfferOrder.ValueMember = "CustomerID"
        Me.fcbCustomerWithOfferOrder.Word = Nothing
        '
        'lblOrderInstPrint
        '
        Me.lblOrderInstPrint.Location = New System.Drawing.Point(568, 41)
        Me.lblOrderInstPrint.Name = "lblOrderInstPrint"
        Me.lblOrderInstPrint.Size = New System.Drawing.Size(72, 16)
        Me.lblOrderInstPrint.TabIndex = 114
        Me.lblOrderInstPrint.Text = "Printed"
        '
        'aynOrderInstPrint
        '
        Me.aynOrderInstPrint.AllowEdit = False
        Me.aynOrderInstPrint.ForeColor = System.Drawing.Color.Blue
        Me.aynOrderInstPrint.Location = New System.Drawing.Point(568, 57)
        Me.aynOrderInstPrint.Name = "aynOrderInstPrint"
        Me.aynOrderInstPrint.Size = New System.Drawing.Size(72, 21)
        Me.aynOrderInstPrint.TabIndex = 5
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(568, 1)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(152, 16)
        Me.lblOrderNo.TabIndex = 43
        Me.lblOrderNo.Text = "Order No"
        '
        'chkExport
        '
        Me.chkExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExport.Location = New System.Drawing.Point(768, 49)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(112, 17)
        Me.chkExport.TabIndex = 9
        Me.chkExport.Text = "Export To File"
        '
        'chkHideLetterhead
        '
        Me.chkHideLetterhead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHideLetterhead.Location = New System.Drawing.Point(888, 49)
        Me.chkHideLetterhead.Name = "chkHideLetterhead"
        Me.chkHideLetterhead.Size = New System.Drawing.Size(112, 17)
        Me.chkHideLetterhead.TabIndex = 10
        Me.chkHideLetterhead.Text = "Hide letterhead"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Location = New System.Drawing.Point(8, 1)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(232, 16)
        Me.lblReportTitle.TabIndex = 65
        Me.lblReportTitle.Text = "Report Title"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Location = New System.Drawing.Point(8, 17)
        Me.txtReportTitle.MaxLength = 100
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(232, 20)
        Me.txtReportTitle.TabIndex = 0
        Me.txtReportTitle.Text = "Customer Order"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPrinter.Location = New System.Drawing.Point(768, 17)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(232, 21)
        Me.cbxPrinter.TabIndex = 8
        '
        'lblPrinter
        '
        Me.lblPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrinter.Location = New System.Drawing.Point(768, 1)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(104, 16)
        Me.lblPrinter.TabIndex = 61
        Me.lblPrinter.Text = "Printer"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(8, 57)
        Me.txtReportNote.MaxLength = 1000
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReportNote.Size = New System.Drawing.Size(232, 101)
        Me.txtReportNote.TabIndex = 1
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(848, 97)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 13
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(928, 97)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 14
        Me.btnExit.Text = "E&xit"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(768, 97)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 12
        Me.btnPreview.Text = "Pre&view"
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(232, 16)
        Me.lblReportNote.TabIndex = 57
        Me.lblReportNote.Text = "Report Note"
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
        'pncOrderAttention
        '
        Me.pncOrderAttention.AllowEdit = False
        Me.pncOrderAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncOrderAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncOrderAttention.Location = New System.Drawing.Point(248, 57)
        Me.pncOrderAttention.Mandatory = False
        Me.pncOrderAttention.MaxDropDownItems = 10
        Me.pncOrderAttention.MaxLength = 135
        Me.pncOrderAttention.Name = "pncOrderAttention"
        Me.pncOrderAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncOrderAttention.TabIndex = 4
        '
        'pncInvoiceAttention
        '
        Me.pncInvoiceAttention.AllowEdit = False
        Me.pncInvoiceAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncInvoiceAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncInvoiceAttention.Location = New System.Drawing.Point(248, 137)
        Me.pncInvoiceAttention.Mandatory = False
        Me.pncInvoiceAttention.MaxDropDownItems = 10
        Me.pncInvoiceAttention.MaxLength = 135
        Me.pncInvoiceAttention.Name = "pncInvoiceAttention"
        Me.pncInvoiceAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncInvoiceAttention.TabIndex = 7
        '
        'lblInvoiceAttention
        '
        Me.lblInvoiceAttention.Location = New System.Drawing.Point(248, 121)
        Me.lblInvoiceAttention.Name = "lblInvoiceAttention"
        Me.lblInvoiceAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblInvoiceAttention.TabIndex = 140
        Me.lblInvoiceAttention.Text = "Invoice Attention"
        '
        'pncDeliveryAttention
        '
        Me.pncDeliveryAttention.AllowEdit = False
        Me.pncDeliveryAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncDeliveryAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncDeliveryAttention.Location = New System.Drawing.Point(248, 97)
        Me.pncDeliveryAttention.Mandatory = False
        Me.pncDeliveryAttention.MaxDropDownItems = 10
        Me.pncDeliveryAttention.MaxLength = 135
        Me.pncDeliveryAttention.Name = "pncDeliveryAttention"
        Me.pncDeliveryAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncDeliveryAttention.TabIndex = 6
        '
        'lblDeliveryAttention
        '
        Me.lblDeliveryAttention.Location = New System.Drawing.Point(248, 81)
        Me.lblDeliveryAttention.Name = "lblDeliveryAttention"
        Me.lblDeliveryAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblDeliveryAttention.TabIndex = 138
        Me.lblDeliveryAttention.Text = "Delivery Attention"
        '
        'chkShowSignature
        '
        Me.chkShowSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowSignature.Location = New System.Drawing.Point(888, 65)
        Me.chkShowSignature.Name = "chkShowSignature"
        Me.chkShowSignature.Size = New System.Drawing.Size(112, 17)
        Me.chkShowSignature.TabIndex = 11
        Me.chkShowSignature.Text = "Show Signature"
        '
        'frmCustomerOrderSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.pncInvoiceAttention)
        Me.Controls.Add(Me.lblInvoiceAttention)
        Me.Controls.Add(Me.pncDeliveryAttention)
        Me.Controls.Add(Me.lblDeliveryAttention)
        Me.Controls.Add(Me.pncOrderAttention)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.lblProductDescription)
        Me.Controls.Add(Me.lblOrderAttention)
        Me.Controls.Add(Me.fcbOrderNo)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.fcbCustomerWithOfferOrder)
        Me.Controls.Add(Me.lblOrderInstPrint)
        Me.Controls.Add(Me.aynOrderInstPrint)
        Me.Controls.Add(Me.lblOrderNo)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmCustomerOrderSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Order Sheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
