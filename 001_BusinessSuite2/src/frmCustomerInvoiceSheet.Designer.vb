Partial Class frmCustomerInvoiceSheet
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

    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents fcbInvoiceNo As FieldComboBox
    Friend WithEvents aynInvoicePrint As RalleTro.AllYesNoComboBox
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCustomerWithInvoice As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblInvoiceAttention As System.Windows.Forms.Label
    Friend WithEvents pncInvoiceAttention As PersonNameComboBox
    Friend WithEvents lblInvoiceInstPrint As System.Windows.Forms.Label
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.prtPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.lblInvoiceNo = New System.Windows.Forms.Label
        Me.lblInvoiceInstPrint = New System.Windows.Forms.Label
        Me.aynInvoicePrint = New RalleTro.AllYesNoComboBox
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.fcbCustomerWithInvoice = New FieldComboBox
        Me.fcbInvoiceNo = New FieldComboBox
        Me.lblProductDescription = New System.Windows.Forms.Label
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pncInvoiceAttention = New PersonNameComboBox
        Me.lblInvoiceAttention = New System.Windows.Forms.Label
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
        Me.crvReportViewer.Padding = New System.Windows.Forms.Padding(0, 128, 0, 0)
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
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Location = New System.Drawing.Point(248, 41)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(232, 16)
        Me.lblInvoiceNo.TabIndex = 124
        Me.lblInvoiceNo.Text = "Invoice No"
        '
        'lblInvoiceInstPrint
        '
        Me.lblInvoiceInstPrint.Location = New System.Drawing.Point(488, 41)
        Me.lblInvoiceInstPrint.Name = "lblInvoiceInstPrint"
        Me.lblInvoiceInstPrint.Size = New System.Drawing.Size(64, 16)
        Me.lblInvoiceInstPrint.TabIndex = 114
        Me.lblInvoiceInstPrint.Text = "Printed"
        '
        'aynInvoicePrint
        '
        Me.aynInvoicePrint.AllowEdit = False
        Me.aynInvoicePrint.ForeColor = System.Drawing.Color.Blue
        Me.aynInvoicePrint.Location = New System.Drawing.Point(488, 57)
        Me.aynInvoicePrint.Name = "aynInvoicePrint"
        Me.aynInvoicePrint.Size = New System.Drawing.Size(72, 21)
        Me.aynInvoicePrint.TabIndex = 4
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(248, 1)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(304, 16)
        Me.lblCustomerNameBranch.TabIndex = 42
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'fcbCustomerWithInvoice
        '
        Me.fcbCustomerWithInvoice.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCustomerWithInvoice.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithInvoice.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithInvoice.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithInvoice.Location = New System.Drawing.Point(248, 17)
        Me.fcbCustomerWithInvoice.Mandatory = True
        Me.fcbCustomerWithInvoice.MaxDropDownItems = 20
        Me.fcbCustomerWithInvoice.MaxLength = 205
        Me.fcbCustomerWithInvoice.Name = "fcbCustomerWithInvoice"
        Me.fcbCustomerWithInvoice.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithInvoice.TabIndex = 2
        Me.fcbCustomerWithInvoice.ValueMember = "CustomerID"
        Me.fcbCustomerWithInvoice.Word = Nothing
        '
        'fcbInvoiceNo
        '
        Me.fcbInvoiceNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbInvoiceNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbInvoiceNo.DisplayMember = "InvoiceNo"
        Me.fcbInvoiceNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbInvoiceNo.Location = New System.Drawing.Point(248, 57)
        Me.fcbInvoiceNo.Mandatory = True
        Me.fcbInvoiceNo.MaxDropDownItems = 20
        Me.fcbInvoiceNo.MaxLength = 30
        Me.fcbInvoiceNo.Name = "fcbInvoiceNo"
        Me.fcbInvoiceNo.Size = New System.Drawing.Size(232, 21)
        Me.fcbInvoiceNo.TabIndex = 3
        Me.fcbInvoiceNo.ValueMember = "InvoiceInstID"
        Me.fcbInvoiceNo.Word = Nothing
        '
        'lblProductDescription
        '
        Me.lblProductDescription.Location = New System.Drawing.Point(639, 96)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(88, 16)
        Me.lblProductDescription.TabIndex = 125
        Me.lblProductDescription.Text = "Description"
        Me.lblProductDescription.Visible = False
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
        Me.txtReportTitle.Text = "Invoice"
        '
        'lblPrinter
        '
        Me.lblPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrinter.Location = New System.Drawing.Point(768, 1)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(224, 16)
        Me.lblPrinter.TabIndex = 61
        Me.lblPrinter.Text = "Printer"
        '
        'chkHideLetterhead
        '
        Me.chkHideLetterhead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHideLetterhead.Location = New System.Drawing.Point(888, 49)
        Me.chkHideLetterhead.Name = "chkHideLetterhead"
        Me.chkHideLetterhead.Size = New System.Drawing.Size(112, 17)
        Me.chkHideLetterhead.TabIndex = 8
        Me.chkHideLetterhead.Text = "Hide letterhead"
        '
        'chkExport
        '
        Me.chkExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExport.Location = New System.Drawing.Point(768, 49)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(112, 17)
        Me.chkExport.TabIndex = 7
        Me.chkExport.Text = "Export To File"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPrinter.Location = New System.Drawing.Point(768, 17)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(232, 21)
        Me.cbxPrinter.TabIndex = 6
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(232, 16)
        Me.lblReportNote.TabIndex = 57
        Me.lblReportNote.Text = "Report Note"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(8, 57)
        Me.txtReportNote.MaxLength = 1000
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReportNote.Size = New System.Drawing.Size(232, 64)
        Me.txtReportNote.TabIndex = 1
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(848, 97)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(928, 97)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "E&xit"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(768, 97)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 10
        Me.btnPreview.Text = "Pre&view"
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
        'pncInvoiceAttention
        '
        Me.pncInvoiceAttention.AllowEdit = False
        Me.pncInvoiceAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncInvoiceAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncInvoiceAttention.Location = New System.Drawing.Point(248, 97)
        Me.pncInvoiceAttention.Mandatory = False
        Me.pncInvoiceAttention.MaxDropDownItems = 10
        Me.pncInvoiceAttention.MaxLength = 135
        Me.pncInvoiceAttention.Name = "pncInvoiceAttention"
        Me.pncInvoiceAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncInvoiceAttention.TabIndex = 5
        '
        'lblInvoiceAttention
        '
        Me.lblInvoiceAttention.Location = New System.Drawing.Point(248, 81)
        Me.lblInvoiceAttention.Name = "lblInvoiceAttention"
        Me.lblInvoiceAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblInvoiceAttention.TabIndex = 131
        Me.lblInvoiceAttention.Text = "Invoice Attention"
        '
        'chkShowSignature
        '
        Me.chkShowSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowSignature.Location = New System.Drawing.Point(888, 65)
        Me.chkShowSignature.Name = "chkShowSignature"
        Me.chkShowSignature.Size = New System.Drawing.Size(112, 17)
        Me.chkShowSignature.TabIndex = 9
        Me.chkShowSignature.Text = "Show Signature"
        '
        'frmCustomerInvoiceSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.lblInvoiceAttention)
        Me.Controls.Add(Me.pncInvoiceAttention)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.lblInvoiceInstPrint)
        Me.Controls.Add(Me.lblInvoiceNo)
        Me.Controls.Add(Me.lblProductDescription)
        Me.Controls.Add(Me.fcbInvoiceNo)
        Me.Controls.Add(Me.fcbCustomerWithInvoice)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.aynInvoicePrint)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmCustomerInvoiceSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Invoice Sheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
