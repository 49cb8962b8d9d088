<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseOrderSheet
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
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.lblPurchaseNo = New System.Windows.Forms.Label
        Me.lblPurchaseAttention = New System.Windows.Forms.Label
        Me.lblPurchaseInstPrint = New System.Windows.Forms.Label
        Me.aynPurchaseInstPrint = New RalleTro.AllYesNoComboBox
        Me.fcbPurchaseNo = New FieldComboBox
        Me.lblPurchaseInstClear = New System.Windows.Forms.Label
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithQuotePurchase = New FieldComboBox
        Me.aynPurchaseInstClear = New RalleTro.AllYesNoComboBox
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.prtPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pncPurchaseAttention = New PersonNameComboBox
        Me.lblProductDescription = New System.Windows.Forms.Label
        Me.pncShipAttention = New PersonNameComboBox
        Me.lblShipAttention = New System.Windows.Forms.Label
        Me.pncBillAttention = New PersonNameComboBox
        Me.lblBillAttention = New System.Windows.Forms.Label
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
        Me.crvReportViewer.TabIndex = 8
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'lblPurchaseNo
        '
        Me.lblPurchaseNo.Location = New System.Drawing.Point(568, 1)
        Me.lblPurchaseNo.Name = "lblPurchaseNo"
        Me.lblPurchaseNo.Size = New System.Drawing.Size(152, 16)
        Me.lblPurchaseNo.TabIndex = 120
        Me.lblPurchaseNo.Text = "PO No"
        '
        'lblPurchaseAttention
        '
        Me.lblPurchaseAttention.Location = New System.Drawing.Point(248, 41)
        Me.lblPurchaseAttention.Name = "lblPurchaseAttention"
        Me.lblPurchaseAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblPurchaseAttention.TabIndex = 119
        Me.lblPurchaseAttention.Text = "PO Attention"
        '
        'lblPurchaseInstPrint
        '
        Me.lblPurchaseInstPrint.Location = New System.Drawing.Point(568, 41)
        Me.lblPurchaseInstPrint.Name = "lblPurchaseInstPrint"
        Me.lblPurchaseInstPrint.Size = New System.Drawing.Size(72, 16)
        Me.lblPurchaseInstPrint.TabIndex = 117
        Me.lblPurchaseInstPrint.Text = "Printed"
        '
        'aynPurchaseInstPrint
        '
        Me.aynPurchaseInstPrint.AllowEdit = False
        Me.aynPurchaseInstPrint.ForeColor = System.Drawing.Color.Blue
        Me.aynPurchaseInstPrint.Location = New System.Drawing.Point(568, 57)
        Me.aynPurchaseInstPrint.Name = "aynPurchaseInstPrint"
        Me.aynPurchaseInstPrint.Size = New System.Drawing.Size(72, 21)
        Me.aynPurchaseInstPrint.TabIndex = 5
        '
        'fcbPurchaseNo
        '
        Me.fcbPurchaseNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPurchaseNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbPurchaseNo.DisplayMember = "PurchaseNo"
        Me.fcbPurchaseNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbPurchaseNo.Location = New System.Drawing.Point(568, 17)
        Me.fcbPurchaseNo.Mandatory = True
        Me.fcbPurchaseNo.MaxDropDownItems = 20
        Me.fcbPurchaseNo.MaxLength = 30
        Me.fcbPurchaseNo.Name = "fcbPurchaseNo"
        Me.fcbPurchaseNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbPurchaseNo.TabIndex = 3
        Me.fcbPurchaseNo.ValueMember = "PurchaseInstID"
        Me.fcbPurchaseNo.Word = Nothing
        '
        'lblPurchaseInstClear
        '
        Me.lblPurchaseInstClear.Location = New System.Drawing.Point(648, 41)
        Me.lblPurchaseInstClear.Name = "lblPurchaseInstClear"
        Me.lblPurchaseInstClear.Size = New System.Drawing.Size(64, 16)
        Me.lblPurchaseInstClear.TabIndex = 114
        Me.lblPurchaseInstClear.Text = "PO Cleared"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(248, 1)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(312, 16)
        Me.lblSupplierNameBranch.TabIndex = 42
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithQuotePurchase
        '
        Me.fcbSupplierWithQuotePurchase.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbSupplierWithQuotePurchase.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithQuotePurchase.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithQuotePurchase.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithQuotePurchase.Location = New System.Drawing.Point(248, 17)
        Me.fcbSupplierWithQuotePurchase.Mandatory = True
        Me.fcbSupplierWithQuotePurchase.MaxDropDownItems = 20
        Me.fcbSupplierWithQuotePurchase.MaxLength = 205
        Me.fcbSupplierWithQuotePurchase.Name = "fcbSupplierWithQuotePurchase"
        Me.fcbSupplierWithQuotePurchase.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithQuotePurchase.TabIndex = 2
        Me.fcbSupplierWithQuotePurchase.ValueMember = "SupplierID"
        Me.fcbSupplierWithQuotePurchase.Word = Nothing
        '
        'aynPurchaseInstClear
        '
        Me.aynPurchaseInstClear.AllowEdit = False
        Me.aynPurchaseInstClear.ForeColor = System.Drawing.Color.Blue
        Me.aynPurchaseInstClear.ItemHeight = 13
        Me.aynPurchaseInstClear.Location = New System.Drawing.Point(648, 57)
        Me.aynPurchaseInstClear.Name = "aynPurchaseInstClear"
        Me.aynPurchaseInstClear.Size = New System.Drawing.Size(72, 21)
        Me.aynPurchaseInstClear.TabIndex = 6
        '
        'chkExport
        '
        Me.chkExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExport.Location = New System.Drawing.Point(768, 49)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(112, 17)
        Me.chkExport.TabIndex = 10
        Me.chkExport.Text = "Export To File"
        '
        'chkHideLetterhead
        '
        Me.chkHideLetterhead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHideLetterhead.Location = New System.Drawing.Point(888, 49)
        Me.chkHideLetterhead.Name = "chkHideLetterhead"
        Me.chkHideLetterhead.Size = New System.Drawing.Size(112, 17)
        Me.chkHideLetterhead.TabIndex = 11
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
        Me.txtReportTitle.Text = "Purchase Order"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPrinter.Location = New System.Drawing.Point(768, 17)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(232, 21)
        Me.cbxPrinter.TabIndex = 9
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
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(848, 97)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 14
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(928, 97)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "E&xit"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(768, 97)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 13
        Me.btnPreview.Text = "Pre&view"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(8, 57)
        Me.txtReportNote.MaxLength = 1000
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReportNote.Size = New System.Drawing.Size(232, 72)
        Me.txtReportNote.TabIndex = 1
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(232, 16)
        Me.lblReportNote.TabIndex = 56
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
        'pncPurchaseAttention
        '
        Me.pncPurchaseAttention.AllowEdit = False
        Me.pncPurchaseAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncPurchaseAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncPurchaseAttention.Location = New System.Drawing.Point(248, 57)
        Me.pncPurchaseAttention.Mandatory = False
        Me.pncPurchaseAttention.MaxDropDownItems = 10
        Me.pncPurchaseAttention.MaxLength = 135
        Me.pncPurchaseAttention.Name = "pncPurchaseAttention"
        Me.pncPurchaseAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncPurchaseAttention.TabIndex = 4
        '
        'lblProductDescription
        '
        Me.lblProductDescription.Location = New System.Drawing.Point(904, 136)
        Me.lblProductDescription.Name = "lblProductDescription"
        Me.lblProductDescription.Size = New System.Drawing.Size(88, 16)
        Me.lblProductDescription.TabIndex = 133
        Me.lblProductDescription.Text = "Description"
        Me.lblProductDescription.Visible = False
        '
        'pncShipAttention
        '
        Me.pncShipAttention.AllowEdit = False
        Me.pncShipAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncShipAttention.ForeColor = System.Drawing.SystemColors.GrayText
        Me.pncShipAttention.Location = New System.Drawing.Point(248, 97)
        Me.pncShipAttention.Mandatory = False
        Me.pncShipAttention.MaxDropDownItems = 10
        Me.pncShipAttention.MaxLength = 135
        Me.pncShipAttention.Name = "pncShipAttention"
        Me.pncShipAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncShipAttention.TabIndex = 7
        '
        'lblShipAttention
        '
        Me.lblShipAttention.Location = New System.Drawing.Point(248, 81)
        Me.lblShipAttention.Name = "lblShipAttention"
        Me.lblShipAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblShipAttention.TabIndex = 134
        Me.lblShipAttention.Text = "Ship Attention"
        '
        'pncBillAttention
        '
        Me.pncBillAttention.AllowEdit = False
        Me.pncBillAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncBillAttention.ForeColor = System.Drawing.Color.Blue
        Me.pncBillAttention.Location = New System.Drawing.Point(248, 137)
        Me.pncBillAttention.Mandatory = False
        Me.pncBillAttention.MaxDropDownItems = 10
        Me.pncBillAttention.MaxLength = 135
        Me.pncBillAttention.Name = "pncBillAttention"
        Me.pncBillAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncBillAttention.TabIndex = 8
        '
        'lblBillAttention
        '
        Me.lblBillAttention.Location = New System.Drawing.Point(248, 121)
        Me.lblBillAttention.Name = "lblBillAttention"
        Me.lblBillAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblBillAttention.TabIndex = 136
        Me.lblBillAttention.Text = "Bill Attention"
        '
        'chkShowSignature
        '
        Me.chkShowSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowSignature.Location = New System.Drawing.Point(888, 65)
        Me.chkShowSignature.Name = "chkShowSignature"
        Me.chkShowSignature.Size = New System.Drawing.Size(112, 17)
        Me.chkShowSignature.TabIndex = 12
        Me.chkShowSignature.Text = "Show Signature"
        '
        'frmPurchaseOrderSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.pncBillAttention)
        Me.Controls.Add(Me.lblBillAttention)
        Me.Controls.Add(Me.pncShipAttention)
        Me.Controls.Add(Me.lblShipAttention)
        Me.Controls.Add(Me.lblProductDescription)
        Me.Controls.Add(Me.pncPurchaseAttention)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.lblPurchaseInstClear)
        Me.Controls.Add(Me.lblPurchaseInstPrint)
        Me.Controls.Add(Me.aynPurchaseInstPrint)
        Me.Controls.Add(Me.fcbPurchaseNo)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithQuotePurchase)
        Me.Controls.Add(Me.aynPurchaseInstClear)
        Me.Controls.Add(Me.lblPurchaseNo)
        Me.Controls.Add(Me.lblPurchaseAttention)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1016, 656)
        Me.Name = "frmPurchaseOrderSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchase Order Sheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents fcbPurchaseNo As FieldComboBox
    Friend WithEvents aynPurchaseInstPrint As RalleTro.AllYesNoComboBox
    Friend WithEvents aynPurchaseInstClear As RalleTro.AllYesNoComboBox
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseNo As System.Windows.Forms.Label
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents fcbSupplierWithQuotePurchase As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblPurchaseInstClear As System.Windows.Forms.Label
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblPurchaseAttention As System.Windows.Forms.Label
    Friend WithEvents lblProductDescription As System.Windows.Forms.Label
    Friend WithEvents pncPurchaseAttention As PersonNameComboBox
    Friend WithEvents pncShipAttention As PersonNameComboBox
    Friend WithEvents lblShipAttention As System.Windows.Forms.Label
    Friend WithEvents pncBillAttention As PersonNameComboBox
    Friend WithEvents lblBillAttention As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseInstPrint As System.Windows.Forms.Label
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox
End Class
