<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSaleSheet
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
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents aynSalePrint As RalleTro.AllYesNoComboBox
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents lblSaleNo As System.Windows.Forms.Label
    Friend WithEvents lblSoldTo As System.Windows.Forms.Label
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCustomerWithSale As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbSaleNo As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents pncSendAttention As BusinessSuite2.PersonNameComboBox
    Friend WithEvents lblSendAttention As System.Windows.Forms.Label
    Friend WithEvents lblSaleAttention As System.Windows.Forms.Label
    Friend WithEvents pncSaleAttention As BusinessSuite2.PersonNameComboBox
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents lblSaleInstPrint As System.Windows.Forms.Label
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblProductDescription = New System.Windows.Forms.Label
        Me.lblSaleInstPrint = New System.Windows.Forms.Label
        Me.aynSalePrint = New RalleTro.AllYesNoComboBox
        Me.lblSaleNo = New System.Windows.Forms.Label
        Me.lblSoldTo = New System.Windows.Forms.Label
        Me.fcbCustomerWithSale = New BusinessSuite2.FieldComboBox
        Me.fcbSaleNo = New BusinessSuite2.FieldComboBox
        Me.lblSaleAttention = New System.Windows.Forms.Label
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.prtPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pncSaleAttention = New BusinessSuite2.PersonNameComboBox
        Me.pncSendAttention = New BusinessSuite2.PersonNameComboBox
        Me.lblSendAttention = New System.Windows.Forms.Label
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
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(848, 97)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 12
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(928, 97)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 13
        Me.btnExit.Text = "E&xit"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(768, 97)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 11
        Me.btnPreview.Text = "Pre&view"
        '
        'lblProductDescription
        '
        Me.lblProductDescription.Location = New System.Drawing.Point(904, 128)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(88, 16)
        Me.lblProductDescription.TabIndex = 126
        Me.lblProductDescription.Text = "Description"
        Me.lblProductDescription.Visible = False
        '
        'lblSaleInstPrint
        '
        Me.lblSaleInstPrint.Location = New System.Drawing.Point(488, 41)
        Me.lblSaleInstPrint.Name = "lblSaleInstPrint"
        Me.lblSaleInstPrint.Size = New System.Drawing.Size(72, 16)
        Me.lblSaleInstPrint.TabIndex = 119
        Me.lblSaleInstPrint.Text = "Printed"
        '
        'aynSalePrint
        '
        Me.aynSalePrint.AllowEdit = False
        Me.aynSalePrint.ForeColor = System.Drawing.Color.Blue
        Me.aynSalePrint.Location = New System.Drawing.Point(488, 57)
        Me.aynSalePrint.Name = "aynSalePrint"
        Me.aynSalePrint.Size = New System.Drawing.Size(72, 21)
        Me.aynSalePrint.TabIndex = 4
        '
        'lblSaleNo
        '
        Me.lblSaleNo.Location = New System.Drawing.Point(248, 41)
        Me.lblSaleNo.Name = "lblSaleNo"
        Me.lblSaleNo.Size = New System.Drawing.Size(232, 16)
        Me.lblSaleNo.TabIndex = 43
        Me.lblSaleNo.Text = "Sale No"
        '
        'lblSoldTo
        '
        Me.lblSoldTo.Location = New System.Drawing.Point(248, 1)
        Me.lblSoldTo.Name = "lblSoldTo"
        Me.lblSoldTo.Size = New System.Drawing.Size(304, 16)
        Me.lblSoldTo.TabIndex = 42
        Me.lblSoldTo.Text = "Sold To"
        '
        'fcbCustomerWithSale
        '
        Me.fcbCustomerWithSale.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.[Never]
        Me.fcbCustomerWithSale.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithSale.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithSale.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithSale.Location = New System.Drawing.Point(248, 17)
        Me.fcbCustomerWithSale.Mandatory = True
        Me.fcbCustomerWithSale.MaxDropDownItems = 20
        Me.fcbCustomerWithSale.MaxLength = 205
        Me.fcbCustomerWithSale.Name = "fcbCustomerWithSale"
        Me.fcbCustomerWithSale.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithSale.TabIndex = 2
        Me.fcbCustomerWithSale.ValueMember = "CustomerID"
        Me.fcbCustomerWithSale.Word = Nothing
        '
        'fcbSaleNo
        '
        Me.fcbSaleNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.[Never]
        Me.fcbSaleNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSaleNo.DisplayMember = "SaleNo"
        Me.fcbSaleNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbSaleNo.Location = New System.Drawing.Point(248, 57)
        Me.fcbSaleNo.Mandatory = True
        Me.fcbSaleNo.MaxDropDownItems = 20
        Me.fcbSaleNo.MaxLength = 30
        Me.fcbSaleNo.Name = "fcbSaleNo"
        Me.fcbSaleNo.Size = New System.Drawing.Size(232, 21)
        Me.fcbSaleNo.TabIndex = 3
        Me.fcbSaleNo.ValueMember = "SaleInstID"
        Me.fcbSaleNo.Word = Nothing
        '
        'lblSaleAttention
        '
        Me.lblSaleAttention.Location = New System.Drawing.Point(248, 81)
        Me.lblSaleAttention.Name = "lblSaleAttention"
        Me.lblSaleAttention.Size = New System.Drawing.Size(312, 16)
        Me.lblSaleAttention.TabIndex = 44
        Me.lblSaleAttention.Text = "Sold Attention"
        '
        'chkHideLetterhead
        '
        Me.chkHideLetterhead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHideLetterhead.Location = New System.Drawing.Point(888, 49)
        Me.chkHideLetterhead.Name = "chkHideLetterhead"
        Me.chkHideLetterhead.Size = New System.Drawing.Size(112, 17)
        Me.chkHideLetterhead.TabIndex = 9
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
        Me.txtReportTitle.Text = "Cash Sales"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPrinter.Location = New System.Drawing.Point(760, 17)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(240, 21)
        Me.cbxPrinter.TabIndex = 7
        '
        'lblPrinter
        '
        Me.lblPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrinter.Location = New System.Drawing.Point(760, 1)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(112, 16)
        Me.lblPrinter.TabIndex = 61
        Me.lblPrinter.Text = "Printer"
        '
        'chkExport
        '
        Me.chkExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExport.Location = New System.Drawing.Point(760, 49)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(112, 17)
        Me.chkExport.TabIndex = 8
        Me.chkExport.Text = "Export To File"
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
        'prtPrintDocument
        '
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(232, 16)
        Me.lblReportNote.TabIndex = 60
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
        'pncSaleAttention
        '
        Me.pncSaleAttention.AllowEdit = False
        Me.pncSaleAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncSaleAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncSaleAttention.Location = New System.Drawing.Point(248, 97)
        Me.pncSaleAttention.Mandatory = False
        Me.pncSaleAttention.MaxDropDownItems = 10
        Me.pncSaleAttention.MaxLength = 135
        Me.pncSaleAttention.Name = "pncSaleAttention"
        Me.pncSaleAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncSaleAttention.TabIndex = 5
        '
        'pncSendAttention
        '
        Me.pncSendAttention.AllowEdit = False
        Me.pncSendAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncSendAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncSendAttention.Location = New System.Drawing.Point(248, 137)
        Me.pncSendAttention.Mandatory = False
        Me.pncSendAttention.MaxDropDownItems = 10
        Me.pncSendAttention.MaxLength = 135
        Me.pncSendAttention.Name = "pncSendAttention"
        Me.pncSendAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncSendAttention.TabIndex = 6
        '
        'lblSendAttention
        '
        Me.lblSendAttention.Location = New System.Drawing.Point(248, 121)
        Me.lblSendAttention.Name = "lblSendAttention"
        Me.lblSendAttention.Size = New System.Drawing.Size(312, 16)
        Me.lblSendAttention.TabIndex = 132
        Me.lblSendAttention.Text = "Send Attention"
        '
        'chkShowSignature
        '
        Me.chkShowSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowSignature.Location = New System.Drawing.Point(888, 65)
        Me.chkShowSignature.Name = "chkShowSignature"
        Me.chkShowSignature.Size = New System.Drawing.Size(112, 17)
        Me.chkShowSignature.TabIndex = 10
        Me.chkShowSignature.Text = "Show Signature"
        '
        'frmProductSaleSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.pncSendAttention)
        Me.Controls.Add(Me.lblSendAttention)
        Me.Controls.Add(Me.pncSaleAttention)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.lblSaleAttention)
        Me.Controls.Add(Me.lblSoldTo)
        Me.Controls.Add(Me.aynSalePrint)
        Me.Controls.Add(Me.lblSaleInstPrint)
        Me.Controls.Add(Me.lblProductDescription)
        Me.Controls.Add(Me.fcbSaleNo)
        Me.Controls.Add(Me.fcbCustomerWithSale)
        Me.Controls.Add(Me.lblSaleNo)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1016, 656)
        Me.Name = "frmProductSaleSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Sale Sheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
