Partial Class frmReceivingDiscrepancySheet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents prtPrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents fcbSupplierWithDiscrepancy As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbDiscrepancyNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblDiscrepancyNo As System.Windows.Forms.Label
    Friend WithEvents aynDiscrepancyPrint As RalleTro.AllYesNoComboBox
    Friend WithEvents aynDiscrepancyClear As RalleTro.AllYesNoComboBox
    Friend WithEvents fcbReturnNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblReturnNo As System.Windows.Forms.Label
    Friend WithEvents fcbDebitNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblDebitNoteNo As System.Windows.Forms.Label
    Friend WithEvents lblDisposeNo As System.Windows.Forms.Label
    Friend WithEvents fcbDisposeNo As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblMaterialDescription As System.Windows.Forms.Label
    Friend WithEvents lblDiscrepancyAttention As System.Windows.Forms.Label
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents pncAttention As BusinessSuite2.PersonNameComboBox
    Friend WithEvents lblDiscrepancyInstPrint As System.Windows.Forms.Label
    Friend WithEvents lblDiscrepancyInstClear As System.Windows.Forms.Label
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.lblMaterialDescription = New System.Windows.Forms.Label
        Me.lblReturnNo = New System.Windows.Forms.Label
        Me.fcbReturnNo = New BusinessSuite2.FieldComboBox
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithDiscrepancy = New BusinessSuite2.FieldComboBox
        Me.fcbDiscrepancyNo = New BusinessSuite2.FieldComboBox
        Me.lblDiscrepancyNo = New System.Windows.Forms.Label
        Me.lblDebitNoteNo = New System.Windows.Forms.Label
        Me.fcbDebitNo = New BusinessSuite2.FieldComboBox
        Me.lblDisposeNo = New System.Windows.Forms.Label
        Me.fcbDisposeNo = New BusinessSuite2.FieldComboBox
        Me.lblDiscrepancyInstPrint = New System.Windows.Forms.Label
        Me.aynDiscrepancyPrint = New RalleTro.AllYesNoComboBox
        Me.lblDiscrepancyInstClear = New System.Windows.Forms.Label
        Me.aynDiscrepancyClear = New RalleTro.AllYesNoComboBox
        Me.lblDiscrepancyAttention = New System.Windows.Forms.Label
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.prtPrintDocument = New System.Drawing.Printing.PrintDocument
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pncAttention = New BusinessSuite2.PersonNameComboBox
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
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(848, 97)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 15
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(928, 97)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 16
        Me.btnExit.Text = "E&xit"
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(768, 97)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 14
        Me.btnPreview.Text = "Pre&view"
        '
        'lblMaterialDescription
        '
        Me.lblMaterialDescription.Location = New System.Drawing.Point(752, 68)
        Me.lblMaterialDescription.Name = "lblMaterialDescription"
        Me.lblMaterialDescription.Size = New System.Drawing.Size(88, 16)
        Me.lblMaterialDescription.TabIndex = 232
        Me.lblMaterialDescription.Text = "Description"
        Me.lblMaterialDescription.Visible = False
        '
        'lblReturnNo
        '
        Me.lblReturnNo.Location = New System.Drawing.Point(408, 41)
        Me.lblReturnNo.Name = "lblReturnNo"
        Me.lblReturnNo.Size = New System.Drawing.Size(152, 16)
        Me.lblReturnNo.TabIndex = 207
        Me.lblReturnNo.Text = "Return DO No"
        '
        'fcbReturnNo
        '
        Me.fcbReturnNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbReturnNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbReturnNo.DisplayMember = "ReturnNo"
        Me.fcbReturnNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbReturnNo.Location = New System.Drawing.Point(408, 57)
        Me.fcbReturnNo.Mandatory = False
        Me.fcbReturnNo.MaxDropDownItems = 20
        Me.fcbReturnNo.MaxLength = 30
        Me.fcbReturnNo.Name = "fcbReturnNo"
        Me.fcbReturnNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbReturnNo.TabIndex = 5
        Me.fcbReturnNo.ValueMember = "ReturnInstID"
        Me.fcbReturnNo.Word = Nothing
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(248, 1)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(104, 16)
        Me.lblSupplierNameBranch.TabIndex = 199
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithDiscrepancy
        '
        Me.fcbSupplierWithDiscrepancy.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithDiscrepancy.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithDiscrepancy.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithDiscrepancy.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithDiscrepancy.Location = New System.Drawing.Point(248, 17)
        Me.fcbSupplierWithDiscrepancy.Mandatory = True
        Me.fcbSupplierWithDiscrepancy.MaxDropDownItems = 20
        Me.fcbSupplierWithDiscrepancy.MaxLength = 205
        Me.fcbSupplierWithDiscrepancy.Name = "fcbSupplierWithDiscrepancy"
        Me.fcbSupplierWithDiscrepancy.Size = New System.Drawing.Size(312, 21)
        Me.fcbSupplierWithDiscrepancy.TabIndex = 2
        Me.fcbSupplierWithDiscrepancy.ValueMember = "SupplierID"
        Me.fcbSupplierWithDiscrepancy.Word = Nothing
        '
        'fcbDiscrepancyNo
        '
        Me.fcbDiscrepancyNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDiscrepancyNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDiscrepancyNo.DisplayMember = "DiscrepancyNo"
        Me.fcbDiscrepancyNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDiscrepancyNo.ItemHeight = 13
        Me.fcbDiscrepancyNo.Location = New System.Drawing.Point(248, 57)
        Me.fcbDiscrepancyNo.Mandatory = False
        Me.fcbDiscrepancyNo.MaxDropDownItems = 20
        Me.fcbDiscrepancyNo.MaxLength = 30
        Me.fcbDiscrepancyNo.Name = "fcbDiscrepancyNo"
        Me.fcbDiscrepancyNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbDiscrepancyNo.TabIndex = 4
        Me.fcbDiscrepancyNo.ValueMember = "DiscrepancyInstID"
        Me.fcbDiscrepancyNo.Word = Nothing
        '
        'lblDiscrepancyNo
        '
        Me.lblDiscrepancyNo.Location = New System.Drawing.Point(248, 41)
        Me.lblDiscrepancyNo.Name = "lblDiscrepancyNo"
        Me.lblDiscrepancyNo.Size = New System.Drawing.Size(152, 16)
        Me.lblDiscrepancyNo.TabIndex = 197
        Me.lblDiscrepancyNo.Text = "Discrepancy No"
        '
        'lblDebitNoteNo
        '
        Me.lblDebitNoteNo.Location = New System.Drawing.Point(568, 41)
        Me.lblDebitNoteNo.Name = "lblDebitNoteNo"
        Me.lblDebitNoteNo.Size = New System.Drawing.Size(152, 16)
        Me.lblDebitNoteNo.TabIndex = 228
        Me.lblDebitNoteNo.Text = "Debit Note No"
        '
        'fcbDebitNo
        '
        Me.fcbDebitNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDebitNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDebitNo.DisplayMember = "DebitNo"
        Me.fcbDebitNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDebitNo.Location = New System.Drawing.Point(568, 57)
        Me.fcbDebitNo.Mandatory = False
        Me.fcbDebitNo.MaxDropDownItems = 20
        Me.fcbDebitNo.MaxLength = 30
        Me.fcbDebitNo.Name = "fcbDebitNo"
        Me.fcbDebitNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbDebitNo.TabIndex = 6
        Me.fcbDebitNo.ValueMember = "BillInstID"
        Me.fcbDebitNo.Word = Nothing
        '
        'lblDisposeNo
        '
        Me.lblDisposeNo.Location = New System.Drawing.Point(568, 1)
        Me.lblDisposeNo.Name = "lblDisposeNo"
        Me.lblDisposeNo.Size = New System.Drawing.Size(152, 16)
        Me.lblDisposeNo.TabIndex = 231
        Me.lblDisposeNo.Text = "Dispose No"
        '
        'fcbDisposeNo
        '
        Me.fcbDisposeNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDisposeNo.BackColor = System.Drawing.SystemColors.Window
        Me.fcbDisposeNo.DisplayMember = "DisposeNo"
        Me.fcbDisposeNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDisposeNo.Location = New System.Drawing.Point(568, 17)
        Me.fcbDisposeNo.Mandatory = False
        Me.fcbDisposeNo.MaxDropDownItems = 20
        Me.fcbDisposeNo.MaxLength = 30
        Me.fcbDisposeNo.Name = "fcbDisposeNo"
        Me.fcbDisposeNo.Size = New System.Drawing.Size(152, 21)
        Me.fcbDisposeNo.TabIndex = 3
        Me.fcbDisposeNo.ValueMember = "DisposeInstID"
        Me.fcbDisposeNo.Word = Nothing
        '
        'lblDiscrepancyInstPrint
        '
        Me.lblDiscrepancyInstPrint.Location = New System.Drawing.Point(568, 81)
        Me.lblDiscrepancyInstPrint.Name = "lblDiscrepancyInstPrint"
        Me.lblDiscrepancyInstPrint.Size = New System.Drawing.Size(64, 16)
        Me.lblDiscrepancyInstPrint.TabIndex = 119
        Me.lblDiscrepancyInstPrint.Text = "Printed"
        '
        'aynDiscrepancyPrint
        '
        Me.aynDiscrepancyPrint.AllowEdit = False
        Me.aynDiscrepancyPrint.ForeColor = System.Drawing.Color.Blue
        Me.aynDiscrepancyPrint.ItemHeight = 13
        Me.aynDiscrepancyPrint.Location = New System.Drawing.Point(568, 97)
        Me.aynDiscrepancyPrint.Name = "aynDiscrepancyPrint"
        Me.aynDiscrepancyPrint.Size = New System.Drawing.Size(72, 21)
        Me.aynDiscrepancyPrint.TabIndex = 8
        '
        'lblDiscrepancyInstClear
        '
        Me.lblDiscrepancyInstClear.Location = New System.Drawing.Point(648, 81)
        Me.lblDiscrepancyInstClear.Name = "lblDiscrepancyInstClear"
        Me.lblDiscrepancyInstClear.Size = New System.Drawing.Size(64, 16)
        Me.lblDiscrepancyInstClear.TabIndex = 114
        Me.lblDiscrepancyInstClear.Text = "Cleared"
        '
        'aynDiscrepancyClear
        '
        Me.aynDiscrepancyClear.AllowEdit = False
        Me.aynDiscrepancyClear.ForeColor = System.Drawing.Color.Blue
        Me.aynDiscrepancyClear.ItemHeight = 13
        Me.aynDiscrepancyClear.Location = New System.Drawing.Point(648, 97)
        Me.aynDiscrepancyClear.Name = "aynDiscrepancyClear"
        Me.aynDiscrepancyClear.Size = New System.Drawing.Size(72, 21)
        Me.aynDiscrepancyClear.TabIndex = 9
        '
        'lblDiscrepancyAttention
        '
        Me.lblDiscrepancyAttention.Location = New System.Drawing.Point(248, 81)
        Me.lblDiscrepancyAttention.Name = "lblDiscrepancyAttention"
        Me.lblDiscrepancyAttention.Size = New System.Drawing.Size(304, 16)
        Me.lblDiscrepancyAttention.TabIndex = 123
        Me.lblDiscrepancyAttention.Text = "Attention"
        '
        'chkExport
        '
        Me.chkExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkExport.Location = New System.Drawing.Point(768, 49)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(112, 17)
        Me.chkExport.TabIndex = 11
        Me.chkExport.Text = "Export To File"
        '
        'chkHideLetterhead
        '
        Me.chkHideLetterhead.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHideLetterhead.Location = New System.Drawing.Point(888, 49)
        Me.chkHideLetterhead.Name = "chkHideLetterhead"
        Me.chkHideLetterhead.Size = New System.Drawing.Size(112, 17)
        Me.chkHideLetterhead.TabIndex = 12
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
        Me.txtReportTitle.Text = "Receive Discrepancy"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbxPrinter.ItemHeight = 13
        Me.cbxPrinter.Location = New System.Drawing.Point(768, 17)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(232, 21)
        Me.cbxPrinter.TabIndex = 10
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
        Me.txtReportNote.Size = New System.Drawing.Size(232, 64)
        Me.txtReportNote.TabIndex = 1
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(8, 41)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(232, 16)
        Me.lblReportNote.TabIndex = 58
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
        'pncAttention
        '
        Me.pncAttention.AllowEdit = False
        Me.pncAttention.BackColor = System.Drawing.SystemColors.Window
        Me.pncAttention.ForeColor = System.Drawing.Color.Blue
        Me.pncAttention.Location = New System.Drawing.Point(248, 97)
        Me.pncAttention.Mandatory = False
        Me.pncAttention.MaxDropDownItems = 10
        Me.pncAttention.MaxLength = 135
        Me.pncAttention.Name = "pncAttention"
        Me.pncAttention.Size = New System.Drawing.Size(312, 21)
        Me.pncAttention.TabIndex = 7
        '
        'chkShowSignature
        '
        Me.chkShowSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowSignature.Location = New System.Drawing.Point(888, 65)
        Me.chkShowSignature.Name = "chkShowSignature"
        Me.chkShowSignature.Size = New System.Drawing.Size(112, 17)
        Me.chkShowSignature.TabIndex = 13
        Me.chkShowSignature.Text = "Show Signature"
        '
        'frmReceivingDiscrepancySheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.pncAttention)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDiscrepancy)
        Me.Controls.Add(Me.fcbDiscrepancyNo)
        Me.Controls.Add(Me.lblDiscrepancyNo)
        Me.Controls.Add(Me.lblDebitNoteNo)
        Me.Controls.Add(Me.fcbDebitNo)
        Me.Controls.Add(Me.lblDisposeNo)
        Me.Controls.Add(Me.fcbDisposeNo)
        Me.Controls.Add(Me.lblDiscrepancyInstPrint)
        Me.Controls.Add(Me.aynDiscrepancyPrint)
        Me.Controls.Add(Me.lblDiscrepancyInstClear)
        Me.Controls.Add(Me.aynDiscrepancyClear)
        Me.Controls.Add(Me.lblMaterialDescription)
        Me.Controls.Add(Me.lblReturnNo)
        Me.Controls.Add(Me.fcbReturnNo)
        Me.Controls.Add(Me.lblDiscrepancyAttention)
        Me.Controls.Add(Me.crvReportViewer)
        Me.MinimumSize = New System.Drawing.Size(1016, 656)
        Me.Name = "frmReceivingDiscrepancySheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receiving Discrepancy Sheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
