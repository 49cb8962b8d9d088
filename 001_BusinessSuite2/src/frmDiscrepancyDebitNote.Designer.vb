<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiscrepancyDebitNote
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
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents fcbSupplierWithDiscrepancy As FieldComboBox
    Friend WithEvents lblDebitNo As System.Windows.Forms.Label
    Friend WithEvents fcbDebitNo As FieldComboBox
    Friend WithEvents lblDebitDate As System.Windows.Forms.Label
    Friend WithEvents dteDebitDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPaymentDate As System.Windows.Forms.Label
    Friend WithEvents dtePaymentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPaymentMode As System.Windows.Forms.Label
    Friend WithEvents fcbPaymentMode As FieldComboBox
    Friend WithEvents lblDebitAttention As System.Windows.Forms.Label
    Friend WithEvents txtDebitAttention As System.Windows.Forms.TextBox
    Friend WithEvents lblDebitAddress As System.Windows.Forms.Label
    Friend WithEvents txtDebitAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblDebitRemark As System.Windows.Forms.Label
    Friend WithEvents txtDebitRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents grdReceiveDiscrepancy As ReceiveDiscrepancyGrid
    Friend WithEvents grdDebitItem As SupplierBillGrid
    Friend WithEvents lblDebitNote As System.Windows.Forms.Label
    Friend WithEvents txtDebitNote As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithDiscrepancy = New FieldComboBox
        Me.lblDebitNo = New System.Windows.Forms.Label
        Me.fcbDebitNo = New FieldComboBox
        Me.lblDebitDate = New System.Windows.Forms.Label
        Me.dteDebitDate = New System.Windows.Forms.DateTimePicker
        Me.lblPaymentDate = New System.Windows.Forms.Label
        Me.dtePaymentDate = New System.Windows.Forms.DateTimePicker
        Me.lblPaymentMode = New System.Windows.Forms.Label
        Me.fcbPaymentMode = New FieldComboBox
        Me.lblDebitAttention = New System.Windows.Forms.Label
        Me.txtDebitAttention = New System.Windows.Forms.TextBox
        Me.lblDebitAddress = New System.Windows.Forms.Label
        Me.txtDebitAddress = New System.Windows.Forms.TextBox
        Me.lblDebitRemark = New System.Windows.Forms.Label
        Me.txtDebitRemark = New System.Windows.Forms.TextBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.grdReceiveDiscrepancy = New ReceiveDiscrepancyGrid
        Me.grdDebitItem = New SupplierBillGrid
        Me.lblDebitNote = New System.Windows.Forms.Label
        Me.txtDebitNote = New System.Windows.Forms.TextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDebitItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(8, 8)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(488, 16)
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithDiscrepancy
        '
        Me.fcbSupplierWithDiscrepancy.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbSupplierWithDiscrepancy.Mandatory = False
        Me.fcbSupplierWithDiscrepancy.MaxDropDownItems = 20
        Me.fcbSupplierWithDiscrepancy.Word = Nothing
        Me.fcbSupplierWithDiscrepancy.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithDiscrepancy.ValueMember = "SupplierID"
        Me.fcbSupplierWithDiscrepancy.Location = New System.Drawing.Point(8, 24)
        Me.fcbSupplierWithDiscrepancy.Name = "fcbSupplierWithDiscrepancy"
        Me.fcbSupplierWithDiscrepancy.Size = New System.Drawing.Size(488, 21)
        Me.fcbSupplierWithDiscrepancy.TabIndex = 1
        '
        'lblDebitNo
        '
        Me.lblDebitNo.Location = New System.Drawing.Point(8, 48)
        Me.lblDebitNo.Name = "lblDebitNo"
        Me.lblDebitNo.Size = New System.Drawing.Size(240, 16)
        Me.lblDebitNo.Text = "Debit No"
        '
        'fcbDebitNo
        '
        Me.fcbDebitNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbDebitNo.Mandatory = False
        Me.fcbDebitNo.MaxDropDownItems = 20
        Me.fcbDebitNo.Word = Nothing
        Me.fcbDebitNo.DisplayMember = "DebitNo"
        Me.fcbDebitNo.ValueMember = "BillInstID"
        Me.fcbDebitNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbDebitNo.Name = "fcbDebitNo"
        Me.fcbDebitNo.Size = New System.Drawing.Size(240, 21)
        Me.fcbDebitNo.TabIndex = 3
        '
        'lblDebitDate
        '
        Me.lblDebitDate.Location = New System.Drawing.Point(256, 48)
        Me.lblDebitDate.Name = "lblDebitDate"
        Me.lblDebitDate.Size = New System.Drawing.Size(112, 16)
        Me.lblDebitDate.Text = "Debit Date"
        '
        'dteDebitDate
        '
        Me.dteDebitDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDebitDate.Location = New System.Drawing.Point(256, 64)
        Me.dteDebitDate.Name = "dteDebitDate"
        Me.dteDebitDate.Size = New System.Drawing.Size(112, 20)
        Me.dteDebitDate.TabIndex = 5
        '
        'lblPaymentDate
        '
        Me.lblPaymentDate.Location = New System.Drawing.Point(376, 48)
        Me.lblPaymentDate.Name = "lblPaymentDate"
        Me.lblPaymentDate.Size = New System.Drawing.Size(120, 16)
        Me.lblPaymentDate.Text = "Payment Date"
        '
        'dtePaymentDate
        '
        Me.dtePaymentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtePaymentDate.Location = New System.Drawing.Point(376, 64)
        Me.dtePaymentDate.Name = "dtePaymentDate"
        Me.dtePaymentDate.Size = New System.Drawing.Size(120, 20)
        Me.dtePaymentDate.TabIndex = 7
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Location = New System.Drawing.Point(8, 88)
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(240, 16)
        Me.lblPaymentMode.Text = "Payment Mode"
        '
        'fcbPaymentMode
        '
        Me.fcbPaymentMode.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbPaymentMode.Mandatory = False
        Me.fcbPaymentMode.MaxDropDownItems = 20
        Me.fcbPaymentMode.Word = Nothing
        Me.fcbPaymentMode.DisplayMember = "PaymentMode"
        Me.fcbPaymentMode.ValueMember = "PaymentID"
        Me.fcbPaymentMode.Location = New System.Drawing.Point(8, 104)
        Me.fcbPaymentMode.Name = "fcbPaymentMode"
        Me.fcbPaymentMode.Size = New System.Drawing.Size(240, 21)
        Me.fcbPaymentMode.TabIndex = 9
        '
        'lblDebitAttention
        '
        Me.lblDebitAttention.Location = New System.Drawing.Point(256, 88)
        Me.lblDebitAttention.Name = "lblDebitAttention"
        Me.lblDebitAttention.Size = New System.Drawing.Size(240, 16)
        Me.lblDebitAttention.Text = "Attention"
        '
        'txtDebitAttention
        '
        Me.txtDebitAttention.MaxLength = 255
        Me.txtDebitAttention.Location = New System.Drawing.Point(256, 104)
        Me.txtDebitAttention.Name = "txtDebitAttention"
        Me.txtDebitAttention.Size = New System.Drawing.Size(240, 20)
        Me.txtDebitAttention.TabIndex = 11
        '
        'lblDebitAddress
        '
        Me.lblDebitAddress.Location = New System.Drawing.Point(8, 128)
        Me.lblDebitAddress.Name = "lblDebitAddress"
        Me.lblDebitAddress.Size = New System.Drawing.Size(488, 16)
        Me.lblDebitAddress.Text = "Address"
        '
        'txtDebitAddress
        '
        Me.txtDebitAddress.Multiline = True
        Me.txtDebitAddress.Location = New System.Drawing.Point(8, 144)
        Me.txtDebitAddress.Name = "txtDebitAddress"
        Me.txtDebitAddress.Size = New System.Drawing.Size(488, 36)
        Me.txtDebitAddress.TabIndex = 13
        '
        'lblDebitRemark
        '
        Me.lblDebitRemark.Location = New System.Drawing.Point(8, 184)
        Me.lblDebitRemark.Name = "lblDebitRemark"
        Me.lblDebitRemark.Size = New System.Drawing.Size(488, 16)
        Me.lblDebitRemark.Text = "Remark"
        '
        'txtDebitRemark
        '
        Me.txtDebitRemark.Multiline = True
        Me.txtDebitRemark.Location = New System.Drawing.Point(8, 200)
        Me.txtDebitRemark.Name = "txtDebitRemark"
        Me.txtDebitRemark.Size = New System.Drawing.Size(488, 28)
        Me.txtDebitRemark.TabIndex = 15
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 16
        Me.btnNext.Text = "Nex&t"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(88, 236)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 17
        Me.btnNew.Text = "&New"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 236)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 18
        Me.btnUpdate.Text = "&Update"
        '
        'grdReceiveDiscrepancy
        '
        Me.grdReceiveDiscrepancy.CaptionText = "Discrepancy To Debit"
        Me.grdReceiveDiscrepancy.DataMember = ""
        Me.grdReceiveDiscrepancy.ReadOnly = True
        Me.grdReceiveDiscrepancy.TabStop = False
        Me.grdReceiveDiscrepancy.Location = New System.Drawing.Point(504, 8)
        Me.grdReceiveDiscrepancy.Name = "grdReceiveDiscrepancy"
        Me.grdReceiveDiscrepancy.Size = New System.Drawing.Size(496, 256)
        Me.grdReceiveDiscrepancy.TabIndex = 19
        '
        'grdDebitItem
        '
        Me.grdDebitItem.CaptionText = "Debit Item"
        Me.grdDebitItem.DataMember = ""
        Me.grdDebitItem.ReadOnly = True
        Me.grdDebitItem.TabStop = False
        Me.grdDebitItem.Location = New System.Drawing.Point(8, 272)
        Me.grdDebitItem.Name = "grdDebitItem"
        Me.grdDebitItem.Size = New System.Drawing.Size(656, 344)
        Me.grdDebitItem.TabIndex = 20
        '
        'lblDebitNote
        '
        Me.lblDebitNote.Location = New System.Drawing.Point(672, 312)
        Me.lblDebitNote.Name = "lblDebitNote"
        Me.lblDebitNote.Size = New System.Drawing.Size(328, 16)
        Me.lblDebitNote.Text = "Note"
        '
        'txtDebitNote
        '
        Me.txtDebitNote.Multiline = True
        Me.txtDebitNote.Location = New System.Drawing.Point(672, 328)
        Me.txtDebitNote.Name = "txtDebitNote"
        Me.txtDebitNote.Size = New System.Drawing.Size(328, 120)
        Me.txtDebitNote.TabIndex = 22
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(672, 560)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(752, 560)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 24
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(832, 560)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 25
        Me.btnDelete.Text = "&Delete"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(672, 592)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 26
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 27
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
        'frmDiscrepancyDebitNote
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDiscrepancy)
        Me.Controls.Add(Me.lblDebitNo)
        Me.Controls.Add(Me.fcbDebitNo)
        Me.Controls.Add(Me.lblDebitDate)
        Me.Controls.Add(Me.dteDebitDate)
        Me.Controls.Add(Me.lblPaymentDate)
        Me.Controls.Add(Me.dtePaymentDate)
        Me.Controls.Add(Me.lblPaymentMode)
        Me.Controls.Add(Me.fcbPaymentMode)
        Me.Controls.Add(Me.lblDebitAttention)
        Me.Controls.Add(Me.txtDebitAttention)
        Me.Controls.Add(Me.lblDebitAddress)
        Me.Controls.Add(Me.txtDebitAddress)
        Me.Controls.Add(Me.lblDebitRemark)
        Me.Controls.Add(Me.txtDebitRemark)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.grdReceiveDiscrepancy)
        Me.Controls.Add(Me.grdDebitItem)
        Me.Controls.Add(Me.lblDebitNote)
        Me.Controls.Add(Me.txtDebitNote)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDiscrepancyDebitNote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Discrepancy Debit Note"
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDebitItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
