<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvelopePrinter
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
    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents gbxGroup As System.Windows.Forms.GroupBox
    Friend WithEvents radAllCompany As System.Windows.Forms.RadioButton
    Friend WithEvents radBank As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplier As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents radPerson As System.Windows.Forms.RadioButton
    Friend WithEvents lblAddressee As System.Windows.Forms.Label
    Friend WithEvents fcbAddressee As FieldComboBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblAttention As System.Windows.Forms.Label
    Friend WithEvents txtAttention As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents txtDestination As System.Windows.Forms.TextBox
    Friend WithEvents gbxEnvelope As System.Windows.Forms.GroupBox
    Friend WithEvents radEnvelope10 As System.Windows.Forms.RadioButton
    Friend WithEvents radEnvelopeC4 As System.Windows.Forms.RadioButton
    Friend WithEvents radEnvelopeC5 As System.Windows.Forms.RadioButton
    Friend WithEvents radEnvelopeC6 As System.Windows.Forms.RadioButton
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents cbxPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.crvReportViewer = New RalleTro.ReportViewer
        Me.gbxGroup = New System.Windows.Forms.GroupBox
        Me.radAllCompany = New System.Windows.Forms.RadioButton
        Me.radBank = New System.Windows.Forms.RadioButton
        Me.radSupplier = New System.Windows.Forms.RadioButton
        Me.radCustomer = New System.Windows.Forms.RadioButton
        Me.radPerson = New System.Windows.Forms.RadioButton
        Me.lblAddressee = New System.Windows.Forms.Label
        Me.fcbAddressee = New FieldComboBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.lblAttention = New System.Windows.Forms.Label
        Me.txtAttention = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblDestination = New System.Windows.Forms.Label
        Me.txtDestination = New System.Windows.Forms.TextBox
        Me.gbxEnvelope = New System.Windows.Forms.GroupBox
        Me.radEnvelope10 = New System.Windows.Forms.RadioButton
        Me.radEnvelopeC4 = New System.Windows.Forms.RadioButton
        Me.radEnvelopeC5 = New System.Windows.Forms.RadioButton
        Me.radEnvelopeC6 = New System.Windows.Forms.RadioButton
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.cbxPrinter = New System.Windows.Forms.ComboBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxGroup.SuspendLayout()
        Me.gbxEnvelope.SuspendLayout()
        Me.SuspendLayout()
        '
        'crvReportViewer
        '
        Me.crvReportViewer.ActiveViewIndex = -1
        Me.crvReportViewer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crvReportViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crvReportViewer.Location = New System.Drawing.Point(0, 0)
        Me.crvReportViewer.Name = "crvReportViewer"
        Me.crvReportViewer.Padding = New System.Windows.Forms.Padding(0, 180, 0, 0)
        Me.crvReportViewer.ShowCloseButton = False
        Me.crvReportViewer.ShowExportButton = False
        Me.crvReportViewer.ShowGroupTreeButton = False
        Me.crvReportViewer.ShowParameterPanelButton = False
        Me.crvReportViewer.ShowPrintButton = False
        Me.crvReportViewer.ShowRefreshButton = False
        Me.crvReportViewer.Size = New System.Drawing.Size(1008, 622)
        Me.crvReportViewer.TabIndex = 30
        Me.crvReportViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'gbxGroup
        '
        Me.gbxGroup.Controls.Add(Me.radAllCompany)
        Me.gbxGroup.Controls.Add(Me.radBank)
        Me.gbxGroup.Controls.Add(Me.radSupplier)
        Me.gbxGroup.Controls.Add(Me.radCustomer)
        Me.gbxGroup.Controls.Add(Me.radPerson)
        Me.gbxGroup.Location = New System.Drawing.Point(8, 8)
        Me.gbxGroup.Name = "gbxGroup"
        Me.gbxGroup.Size = New System.Drawing.Size(232, 136)
        Me.gbxGroup.TabIndex = 0
        Me.gbxGroup.Text = "Addressee From"
        '
        'radAllCompany
        '
        Me.radAllCompany.Checked = True
        Me.radAllCompany.Location = New System.Drawing.Point(8, 18)
        Me.radAllCompany.Name = "radAllCompany"
        Me.radAllCompany.Size = New System.Drawing.Size(216, 20)
        Me.radAllCompany.TabIndex = 1
        Me.radAllCompany.Text = "Company"
        '
        'radBank
        '
        Me.radBank.Location = New System.Drawing.Point(8, 41)
        Me.radBank.Name = "radBank"
        Me.radBank.Size = New System.Drawing.Size(216, 20)
        Me.radBank.TabIndex = 2
        Me.radBank.Text = "Bank"
        '
        'radSupplier
        '
        Me.radSupplier.Location = New System.Drawing.Point(8, 64)
        Me.radSupplier.Name = "radSupplier"
        Me.radSupplier.Size = New System.Drawing.Size(216, 20)
        Me.radSupplier.TabIndex = 3
        Me.radSupplier.Text = "Supplier"
        '
        'radCustomer
        '
        Me.radCustomer.Location = New System.Drawing.Point(8, 87)
        Me.radCustomer.Name = "radCustomer"
        Me.radCustomer.Size = New System.Drawing.Size(216, 20)
        Me.radCustomer.TabIndex = 4
        Me.radCustomer.Text = "Customer"
        '
        'radPerson
        '
        Me.radPerson.Location = New System.Drawing.Point(8, 110)
        Me.radPerson.Name = "radPerson"
        Me.radPerson.Size = New System.Drawing.Size(216, 20)
        Me.radPerson.TabIndex = 5
        Me.radPerson.Text = "Person"
        '
        'lblAddressee
        '
        Me.lblAddressee.Location = New System.Drawing.Point(248, 8)
        Me.lblAddressee.Name = "lblAddressee"
        Me.lblAddressee.Size = New System.Drawing.Size(368, 16)
        Me.lblAddressee.Text = "Addressee"
        '
        'fcbAddressee
        '
        Me.fcbAddressee.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbAddressee.Mandatory = False
        Me.fcbAddressee.MaxDropDownItems = 20
        Me.fcbAddressee.Word = Nothing
        Me.fcbAddressee.Location = New System.Drawing.Point(248, 24)
        Me.fcbAddressee.Name = "fcbAddressee"
        Me.fcbAddressee.Size = New System.Drawing.Size(368, 21)
        Me.fcbAddressee.TabIndex = 7
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(248, 48)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(368, 16)
        Me.lblCompany.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(248, 64)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(368, 20)
        Me.txtCompany.TabIndex = 9
        '
        'lblAttention
        '
        Me.lblAttention.Location = New System.Drawing.Point(248, 88)
        Me.lblAttention.Name = "lblAttention"
        Me.lblAttention.Size = New System.Drawing.Size(368, 16)
        Me.lblAttention.Text = "Attention"
        '
        'txtAttention
        '
        Me.txtAttention.Location = New System.Drawing.Point(248, 104)
        Me.txtAttention.Name = "txtAttention"
        Me.txtAttention.Size = New System.Drawing.Size(368, 20)
        Me.txtAttention.TabIndex = 11
        '
        'lblAddress
        '
        Me.lblAddress.Location = New System.Drawing.Point(624, 8)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(240, 16)
        Me.lblAddress.Text = "Address"
        '
        'txtAddress
        '
        Me.txtAddress.Multiline = True
        Me.txtAddress.Location = New System.Drawing.Point(624, 24)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(240, 72)
        Me.txtAddress.TabIndex = 13
        '
        'lblDestination
        '
        Me.lblDestination.Location = New System.Drawing.Point(624, 100)
        Me.lblDestination.Name = "lblDestination"
        Me.lblDestination.Size = New System.Drawing.Size(240, 16)
        Me.lblDestination.Text = "Destination"
        '
        'txtDestination
        '
        Me.txtDestination.Location = New System.Drawing.Point(624, 116)
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.Size = New System.Drawing.Size(240, 20)
        Me.txtDestination.TabIndex = 15
        '
        'gbxEnvelope
        '
        Me.gbxEnvelope.Controls.Add(Me.radEnvelope10)
        Me.gbxEnvelope.Controls.Add(Me.radEnvelopeC4)
        Me.gbxEnvelope.Controls.Add(Me.radEnvelopeC5)
        Me.gbxEnvelope.Controls.Add(Me.radEnvelopeC6)
        Me.gbxEnvelope.Location = New System.Drawing.Point(872, 8)
        Me.gbxEnvelope.Name = "gbxEnvelope"
        Me.gbxEnvelope.Size = New System.Drawing.Size(128, 112)
        Me.gbxEnvelope.TabIndex = 16
        Me.gbxEnvelope.Text = "Envelope"
        '
        'radEnvelope10
        '
        Me.radEnvelope10.Checked = True
        Me.radEnvelope10.Location = New System.Drawing.Point(8, 18)
        Me.radEnvelope10.Name = "radEnvelope10"
        Me.radEnvelope10.Size = New System.Drawing.Size(112, 20)
        Me.radEnvelope10.TabIndex = 17
        Me.radEnvelope10.Text = "No. 10"
        '
        'radEnvelopeC4
        '
        Me.radEnvelopeC4.Location = New System.Drawing.Point(8, 40)
        Me.radEnvelopeC4.Name = "radEnvelopeC4"
        Me.radEnvelopeC4.Size = New System.Drawing.Size(112, 20)
        Me.radEnvelopeC4.TabIndex = 18
        Me.radEnvelopeC4.Text = "C4"
        '
        'radEnvelopeC5
        '
        Me.radEnvelopeC5.Location = New System.Drawing.Point(8, 62)
        Me.radEnvelopeC5.Name = "radEnvelopeC5"
        Me.radEnvelopeC5.Size = New System.Drawing.Size(112, 20)
        Me.radEnvelopeC5.TabIndex = 19
        Me.radEnvelopeC5.Text = "C5"
        '
        'radEnvelopeC6
        '
        Me.radEnvelopeC6.Location = New System.Drawing.Point(8, 84)
        Me.radEnvelopeC6.Name = "radEnvelopeC6"
        Me.radEnvelopeC6.Size = New System.Drawing.Size(112, 20)
        Me.radEnvelopeC6.TabIndex = 20
        Me.radEnvelopeC6.Text = "C6"
        '
        'lblPrinter
        '
        Me.lblPrinter.Location = New System.Drawing.Point(248, 128)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(80, 16)
        Me.lblPrinter.Text = "Printer"
        '
        'cbxPrinter
        '
        Me.cbxPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPrinter.Location = New System.Drawing.Point(328, 126)
        Me.cbxPrinter.Name = "cbxPrinter"
        Me.cbxPrinter.Size = New System.Drawing.Size(288, 21)
        Me.cbxPrinter.TabIndex = 22
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(624, 148)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 23
        Me.btnNext.Text = "Nex&t"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(704, 148)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(72, 24)
        Me.btnPreview.TabIndex = 24
        Me.btnPreview.Text = "Pre&view"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(784, 148)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 25
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 148)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 26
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
        'frmEnvelopePrinter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.gbxGroup)
        Me.Controls.Add(Me.lblAddressee)
        Me.Controls.Add(Me.fcbAddressee)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblAttention)
        Me.Controls.Add(Me.txtAttention)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblDestination)
        Me.Controls.Add(Me.txtDestination)
        Me.Controls.Add(Me.gbxEnvelope)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.cbxPrinter)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.crvReportViewer)
        Me.Name = "frmEnvelopePrinter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Envelope Printer"
        Me.gbxGroup.ResumeLayout(False)
        Me.gbxEnvelope.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
