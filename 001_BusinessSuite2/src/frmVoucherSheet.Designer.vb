<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVoucherSheet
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
    Friend WithEvents gbxVoucherType As System.Windows.Forms.GroupBox
    Friend WithEvents radReceipt As System.Windows.Forms.RadioButton
    Friend WithEvents radPaymentVoucher As System.Windows.Forms.RadioButton
    Friend WithEvents lblReportTitle As System.Windows.Forms.Label
    Friend WithEvents txtReportTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblReportNote As System.Windows.Forms.Label
    Friend WithEvents txtReportNote As System.Windows.Forms.TextBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents chkHideLetterhead As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSignature As System.Windows.Forms.CheckBox
    Friend WithEvents chkExport As System.Windows.Forms.CheckBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.gbxVoucherType = New System.Windows.Forms.GroupBox
        Me.radReceipt = New System.Windows.Forms.RadioButton
        Me.radPaymentVoucher = New System.Windows.Forms.RadioButton
        Me.lblReportTitle = New System.Windows.Forms.Label
        Me.txtReportTitle = New System.Windows.Forms.TextBox
        Me.lblReportNote = New System.Windows.Forms.Label
        Me.txtReportNote = New System.Windows.Forms.TextBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.chkHideLetterhead = New System.Windows.Forms.CheckBox
        Me.chkShowSignature = New System.Windows.Forms.CheckBox
        Me.chkExport = New System.Windows.Forms.CheckBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxVoucherType.SuspendLayout()
        Me.SuspendLayout()
        '
        'crvReportViewer
        '
        Me.crvReportViewer.ActiveViewIndex = -1
        Me.crvReportViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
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
        'gbxVoucherType
        '
        Me.gbxVoucherType.Controls.Add(Me.radReceipt)
        Me.gbxVoucherType.Controls.Add(Me.radPaymentVoucher)
        Me.gbxVoucherType.Location = New System.Drawing.Point(8, 8)
        Me.gbxVoucherType.Name = "gbxVoucherType"
        Me.gbxVoucherType.Size = New System.Drawing.Size(232, 72)
        Me.gbxVoucherType.TabIndex = 1
        Me.gbxVoucherType.TabStop = False
        Me.gbxVoucherType.Text = "Voucher Type"
        '
        'radReceipt
        '
        Me.radReceipt.Location = New System.Drawing.Point(8, 20)
        Me.radReceipt.Name = "radReceipt"
        Me.radReceipt.Size = New System.Drawing.Size(216, 20)
        Me.radReceipt.TabIndex = 0
        Me.radReceipt.Text = "Receipt"
        '
        'radPaymentVoucher
        '
        Me.radPaymentVoucher.Location = New System.Drawing.Point(8, 44)
        Me.radPaymentVoucher.Name = "radPaymentVoucher"
        Me.radPaymentVoucher.Size = New System.Drawing.Size(216, 20)
        Me.radPaymentVoucher.TabIndex = 1
        Me.radPaymentVoucher.Text = "Payment Voucher"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Location = New System.Drawing.Point(248, 8)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(232, 16)
        Me.lblReportTitle.TabIndex = 10
        Me.lblReportTitle.Text = "Report Title"
        '
        'txtReportTitle
        '
        Me.txtReportTitle.Location = New System.Drawing.Point(248, 24)
        Me.txtReportTitle.Name = "txtReportTitle"
        Me.txtReportTitle.Size = New System.Drawing.Size(232, 20)
        Me.txtReportTitle.TabIndex = 2
        '
        'lblReportNote
        '
        Me.lblReportNote.Location = New System.Drawing.Point(248, 48)
        Me.lblReportNote.Name = "lblReportNote"
        Me.lblReportNote.Size = New System.Drawing.Size(232, 16)
        Me.lblReportNote.TabIndex = 11
        Me.lblReportNote.Text = "Report Note"
        '
        'txtReportNote
        '
        Me.txtReportNote.Location = New System.Drawing.Point(248, 64)
        Me.txtReportNote.Multiline = True
        Me.txtReportNote.Name = "txtReportNote"
        Me.txtReportNote.Size = New System.Drawing.Size(232, 56)
        Me.txtReportNote.TabIndex = 3
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(488, 8)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(232, 16)
        Me.lblPrinter.TabIndex = 12
        Me.lblPrinter.Text = "Printer"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPrinter.Location = New System.Drawing.Point(488, 24)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(232, 21)
        Me.cbxPrinter.TabIndex = 4
        '
        'chkHideLetterhead
        '
        Me.chkHideLetterhead.Location = New System.Drawing.Point(488, 52)
        Me.chkHideLetterhead.Name = "chkHideLetterhead"
        Me.chkHideLetterhead.Size = New System.Drawing.Size(232, 20)
        Me.chkHideLetterhead.TabIndex = 5
        Me.chkHideLetterhead.Text = "Hide Letterhead"
        '
        'chkShowSignature
        '
        Me.chkShowSignature.Location = New System.Drawing.Point(488, 74)
        Me.chkShowSignature.Name = "chkShowSignature"
        Me.chkShowSignature.Size = New System.Drawing.Size(232, 20)
        Me.chkShowSignature.TabIndex = 6
        Me.chkShowSignature.Text = "Show Signature"
        '
        'chkExport
        '
        Me.chkExport.Location = New System.Drawing.Point(488, 96)
        Me.chkExport.Name = "chkExport"
        Me.chkExport.Size = New System.Drawing.Size(232, 20)
        Me.chkExport.TabIndex = 7
        Me.chkExport.Text = "Export to PDF"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(768, 96)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 8
        Me.btnPreview.Text = "Pre&view"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(848, 96)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 96)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "E&xit"
        '
        'FormContextMenu
        '
        Me.FormContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnChangeLabel, Me.cmnHelp})
        Me.cmnChangeLabel.Index = 0
        Me.cmnChangeLabel.Text = "Change Label"
        Me.cmnHelp.Index = 1
        Me.cmnHelp.Text = "Help"
        '
        'frmVoucherSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxVoucherType)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.txtReportTitle)
        Me.Controls.Add(Me.lblReportNote)
        Me.Controls.Add(Me.txtReportNote)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.chkHideLetterhead)
        Me.Controls.Add(Me.chkShowSignature)
        Me.Controls.Add(Me.chkExport)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.crvReportViewer)
        Me.Name = "frmVoucherSheet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Voucher Sheet"
        Me.gbxVoucherType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
