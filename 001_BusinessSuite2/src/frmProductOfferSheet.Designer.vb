<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductOfferSheet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fcbCustomerWithOffer = New BusinessSuite2.FieldComboBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.crvReportViewer = New RalleTro.ReportViewer()
        Me.lblOfferTo = New System.Windows.Forms.Label()
        Me.lblOfferNo = New System.Windows.Forms.Label()
        Me.lblProductDescription = New System.Windows.Forms.Label()
        Me.fcbOfferNo = New BusinessSuite2.FieldComboBox()
        Me.chkExport = New System.Windows.Forms.CheckBox()
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox()
        Me.cbxPrinter = New System.Windows.Forms.ComboBox()
        Me.lblPrinter = New System.Windows.Forms.Label()
        Me.lblReportTitle = New System.Windows.Forms.Label()
        Me.txtReportTitle = New System.Windows.Forms.TextBox()
        Me.txtReportNote = New System.Windows.Forms.TextBox()
        Me.prtPrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblReportNote = New System.Windows.Forms.Label()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pncOfferAttention = New BusinessSuite2.PersonNameComboBox()
        Me.lblOfferAttention = New System.Windows.Forms.Label()
        Me.chkShowAllCustomer = New System.Windows.Forms.CheckBox()
        Me.chkShowSignature = New System.Windows.Forms.CheckBox()
        Me.chkShowPhoto = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'fcbCustomerWithOffer
        '
        Me.fcbCustomerWithOffer.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.OnlyIDZero
        Me.fcbCustomerWithOffer.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithOffer.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithOffer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbCustomerWithOffer.Location = New System.Drawing.Point(248, 17)
        Me.fcbCustomerWithOffer.Mandatory = True
        Me.fcbCustomerWithOffer.MaxDropDownItems = 20
        Me.fcbCustomerWithOffer.MaxLength = 205
        Me.fcbCustomerWithOffer.Name = "fcbCustomerWithOffer"
        Me.fcbCustomerWithOffer.Size = New System.Drawing.Size(312, 21)
        Me.fcbCustomerWithOffer.TabIndex = 2
        Me.fcbCustomerWithOffer.ValueMember = "CustomerID"
        Me.fcbCustomerWithOffer.Word = Nothing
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
        Me.crvReportViewer.TabIndex = 14
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'lblOfferTo
        '
        Me.lblOfferTo.Location = New System.Drawing.Point(248, 1)
        Me.lblOfferTo.Name = "lblOfferTo"
        Me.lblOfferTo.Size = New System.Drawing.Size(104, 16)
        Me.lblOfferTo.TabIndex = 42
        Me.lblOfferTo.Text = "Offer To"
        '
        'lblOfferNo
        '
        Me.lblOfferNo.Location = New System.Drawing.Point(248, 41)
        Me.lblOfferNo.Name = "lblOfferNo"
        Me.lblOfferNo.Size = New System.Drawing.Size(176, 16)
        Me.lblOfferNo.TabIndex = 43
        Me.lblOfferNo.Text = "Offer No"
        '
        'lblProductDescription
        '
        Me.lblProductDescription.Location = New System.Drawing.Point(634, 105)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(88, 16)
        Me.lblProductDescription.TabIndex = 126
        Me.lblProductDescription.Text = "Description"
        Me.lblProductDescription.Visible = False
        '
        'fcbOfferNo
        '
        Me.fcbOfferNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbOfferNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbOfferNo.DisplayMember = "OfferNo"
        Me.fcbOfferNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbOfferNo.Location = New System.Drawing.Point(248, 57)
        Me.fcbOfferNo.Mandatory = True
        Me.fcbOfferNo.MaxDropDownItems = 20
        Me.fcbOfferNo.MaxLength = 30
        Me.fcbOfferNo.Name = "fcbOfferNo"
        Me.fcbOfferNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbOfferNo.TabIndex = 3
        Me.fcbOfferNo.ValueMember = "OfferID"
        Me.fcbOfferNo.Word = Nothing
        '
        'chkExport
        '
        Me.chkExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExport.Location = New System.Drawing.Point(768, 49)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(112, 17)
        Me.chkExport.TabIndex = 8
        Me.chkExport.Text = "Export To File"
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
        'cbxPrinter
        '
        Me.cbxPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPrinter.Location = New System.Drawing.Point(768, 17)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(232, 21)
        Me.cbxPrinter.TabIndex = 7
        '
        'lblPrinter
        '
        Me.lblPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrinter.Location = New System.Drawing.Point(768, 1)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(224, 16)
        Me.lblPrinter.TabIndex = 53
        Me.lblPrinter.Text = "Printer"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Location = New System.Drawing.Point(8, 1)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(232, 16)
        Me.lblReportTitle.TabIndex = 46
        Me.lblReportTitle.Text = "Report Title"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Location = New System.Drawing.Point(8, 17)
        Me.txtReportTitle.MaxLength = 100
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(232, 20)
        Me.txtReportTitle.TabIndex = 0
        Me.txtReportTitle.Text = "Offer"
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
        'pncOfferAttention
        '
        Me.pncOfferAttention.AllowEdit = False
        Me.pncOfferAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncOfferAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncOfferAttention.Location = New System.Drawing.Point(248, 97)
        Me.pncOfferAttention.Mandatory = False
        Me.pncOfferAttention.MaxDropDownItems = 10
        Me.pncOfferAttention.MaxLength = 135
        Me.pncOfferAttention.Name = "pncOfferAttention"
        Me.pncOfferAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncOfferAttention.TabIndex = 4
        '
        'lblOfferAttention
        '
        Me.lblOfferAttention.Location = New System.Drawing.Point(248, 81)
        Me.lblOfferAttention.Name = "lblOfferAttention"
        Me.lblOfferAttention.Size = New System.Drawing.Size(312, 16)
        Me.lblOfferAttention.TabIndex = 139
        Me.lblOfferAttention.Text = "Offer Attention"
        '
        'chkShowAllCustomer
        '
        Me.chkShowAllCustomer.Location = New System.Drawing.Point(576, 16)
        Me.chkShowAllCustomer.Name = "chkShowAllCustomer"
        Me.chkShowAllCustomer.Size = New System.Drawing.Size(128, 17)
        Me.chkShowAllCustomer.TabIndex = 5
        Me.chkShowAllCustomer.Text = "Show All Customer"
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
        'chkShowPhoto
        '
        Me.chkShowPhoto.Location = New System.Drawing.Point(576, 56)
        Me.chkShowPhoto.Name = "chkShowPhoto"
        Me.chkShowPhoto.Size = New System.Drawing.Size(96, 17)
        Me.chkShowPhoto.TabIndex = 6
        Me.chkShowPhoto.Text = "Show Photo"
        '
        'frmProductOfferSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkShowPhoto)
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.chkShowAllCustomer)
        Me.Controls.Add(Me.lblOfferAttention)
        Me.Controls.Add(Me.pncOfferAttention)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.lblProductDescription)
        Me.Controls.Add(Me.lblOfferNo)
        Me.Controls.Add(Me.fcbOfferNo)
        Me.Controls.Add(Me.fcbCustomerWithOffer)
        Me.Controls.Add(Me.lblOfferTo)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1024, 527)
        Me.Name = "frmProductOfferSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Product Offer Sheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents lblOfferNo As System.Windows.Forms.Label
    Friend WithEvents fcbOfferNo As BusinessSuite2.FieldComboBox
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents fcbCustomerWithOffer As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblOfferTo As System.Windows.Forms.Label
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblOfferAttention As System.Windows.Forms.Label
    Friend WithEvents pncOfferAttention As BusinessSuite2.PersonNameComboBox
    Friend WithEvents chkShowAllCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowPhoto As System.Windows.Forms.CheckBox
End Class
