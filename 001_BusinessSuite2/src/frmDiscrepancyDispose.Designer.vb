<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiscrepancyDispose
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
    Friend WithEvents lblDisposeNo As System.Windows.Forms.Label
    Friend WithEvents fcbDisposeNo As FieldComboBox
    Friend WithEvents lblDisposeDate As System.Windows.Forms.Label
    Friend WithEvents dteDisposeDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDisposeRemark As System.Windows.Forms.Label
    Friend WithEvents txtDisposeRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grdReceiveDiscrepancy As ReceiveDiscrepancyGrid
    Friend WithEvents grdDisposeItem As ReceiveDiscrepancyGrid
    Friend WithEvents lblDisposeQuantity As System.Windows.Forms.Label
    Friend WithEvents numDisposeQuantity As RalleTro.NumberBox
    Friend WithEvents lblDisposeNote As System.Windows.Forms.Label
    Friend WithEvents txtDisposeNote As System.Windows.Forms.TextBox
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
        Me.lblDisposeNo = New System.Windows.Forms.Label
        Me.fcbDisposeNo = New FieldComboBox
        Me.lblDisposeDate = New System.Windows.Forms.Label
        Me.dteDisposeDate = New System.Windows.Forms.DateTimePicker
        Me.lblDisposeRemark = New System.Windows.Forms.Label
        Me.txtDisposeRemark = New System.Windows.Forms.TextBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.grdReceiveDiscrepancy = New ReceiveDiscrepancyGrid
        Me.grdDisposeItem = New ReceiveDiscrepancyGrid
        Me.lblDisposeQuantity = New System.Windows.Forms.Label
        Me.numDisposeQuantity = New RalleTro.NumberBox
        Me.lblDisposeNote = New System.Windows.Forms.Label
        Me.txtDisposeNote = New System.Windows.Forms.TextBox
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
        CType(Me.grdDisposeItem, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblDisposeNo
        '
        Me.lblDisposeNo.Location = New System.Drawing.Point(8, 48)
        Me.lblDisposeNo.Name = "lblDisposeNo"
        Me.lblDisposeNo.Size = New System.Drawing.Size(240, 16)
        Me.lblDisposeNo.Text = "Dispose No"
        '
        'fcbDisposeNo
        '
        Me.fcbDisposeNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbDisposeNo.Mandatory = False
        Me.fcbDisposeNo.MaxDropDownItems = 20
        Me.fcbDisposeNo.Word = Nothing
        Me.fcbDisposeNo.DisplayMember = "DisposeNo"
        Me.fcbDisposeNo.ValueMember = "DisposeInstID"
        Me.fcbDisposeNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbDisposeNo.Name = "fcbDisposeNo"
        Me.fcbDisposeNo.Size = New System.Drawing.Size(240, 21)
        Me.fcbDisposeNo.TabIndex = 3
        '
        'lblDisposeDate
        '
        Me.lblDisposeDate.Location = New System.Drawing.Point(256, 48)
        Me.lblDisposeDate.Name = "lblDisposeDate"
        Me.lblDisposeDate.Size = New System.Drawing.Size(112, 16)
        Me.lblDisposeDate.Text = "Dispose Date"
        '
        'dteDisposeDate
        '
        Me.dteDisposeDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteDisposeDate.Location = New System.Drawing.Point(256, 64)
        Me.dteDisposeDate.Name = "dteDisposeDate"
        Me.dteDisposeDate.Size = New System.Drawing.Size(112, 20)
        Me.dteDisposeDate.TabIndex = 5
        '
        'lblDisposeRemark
        '
        Me.lblDisposeRemark.Location = New System.Drawing.Point(8, 184)
        Me.lblDisposeRemark.Name = "lblDisposeRemark"
        Me.lblDisposeRemark.Size = New System.Drawing.Size(488, 16)
        Me.lblDisposeRemark.Text = "Remark"
        '
        'txtDisposeRemark
        '
        Me.txtDisposeRemark.Multiline = True
        Me.txtDisposeRemark.Location = New System.Drawing.Point(8, 200)
        Me.txtDisposeRemark.Name = "txtDisposeRemark"
        Me.txtDisposeRemark.Size = New System.Drawing.Size(488, 28)
        Me.txtDisposeRemark.TabIndex = 7
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "Nex&t"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(88, 236)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 9
        Me.btnNew.Text = "&New"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 236)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 10
        Me.btnUpdate.Text = "&Update"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(248, 236)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 11
        Me.btnRemove.Text = "Re&move"
        '
        'grdReceiveDiscrepancy
        '
        Me.grdReceiveDiscrepancy.CaptionText = "Discrepancy To Dispose"
        Me.grdReceiveDiscrepancy.DataMember = ""
        Me.grdReceiveDiscrepancy.ReadOnly = True
        Me.grdReceiveDiscrepancy.TabStop = False
        Me.grdReceiveDiscrepancy.Location = New System.Drawing.Point(504, 8)
        Me.grdReceiveDiscrepancy.Name = "grdReceiveDiscrepancy"
        Me.grdReceiveDiscrepancy.Size = New System.Drawing.Size(496, 256)
        Me.grdReceiveDiscrepancy.TabIndex = 12
        '
        'grdDisposeItem
        '
        Me.grdDisposeItem.CaptionText = "Dispose Item"
        Me.grdDisposeItem.DataMember = ""
        Me.grdDisposeItem.ReadOnly = True
        Me.grdDisposeItem.TabStop = False
        Me.grdDisposeItem.Location = New System.Drawing.Point(8, 272)
        Me.grdDisposeItem.Name = "grdDisposeItem"
        Me.grdDisposeItem.Size = New System.Drawing.Size(656, 344)
        Me.grdDisposeItem.TabIndex = 13
        '
        'lblDisposeQuantity
        '
        Me.lblDisposeQuantity.Location = New System.Drawing.Point(672, 272)
        Me.lblDisposeQuantity.Name = "lblDisposeQuantity"
        Me.lblDisposeQuantity.Size = New System.Drawing.Size(160, 16)
        Me.lblDisposeQuantity.Text = "Quantity"
        '
        'numDisposeQuantity
        '
        Me.numDisposeQuantity.AllowZero = False
        Me.numDisposeQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numDisposeQuantity.Mandatory = True
        Me.numDisposeQuantity.MaxLength = 21
        Me.numDisposeQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numDisposeQuantity.Text = "0"
        Me.numDisposeQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDisposeQuantity.Location = New System.Drawing.Point(672, 288)
        Me.numDisposeQuantity.Name = "numDisposeQuantity"
        Me.numDisposeQuantity.Size = New System.Drawing.Size(160, 20)
        Me.numDisposeQuantity.TabIndex = 15
        '
        'lblDisposeNote
        '
        Me.lblDisposeNote.Location = New System.Drawing.Point(672, 312)
        Me.lblDisposeNote.Name = "lblDisposeNote"
        Me.lblDisposeNote.Size = New System.Drawing.Size(328, 16)
        Me.lblDisposeNote.Text = "Note"
        '
        'txtDisposeNote
        '
        Me.txtDisposeNote.Multiline = True
        Me.txtDisposeNote.Location = New System.Drawing.Point(672, 328)
        Me.txtDisposeNote.Name = "txtDisposeNote"
        Me.txtDisposeNote.Size = New System.Drawing.Size(328, 120)
        Me.txtDisposeNote.TabIndex = 17
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(672, 560)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 18
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(752, 560)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 19
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(832, 560)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 20
        Me.btnDelete.Text = "&Delete"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(672, 592)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 21
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 22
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
        'frmDiscrepancyDispose
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDiscrepancy)
        Me.Controls.Add(Me.lblDisposeNo)
        Me.Controls.Add(Me.fcbDisposeNo)
        Me.Controls.Add(Me.lblDisposeDate)
        Me.Controls.Add(Me.dteDisposeDate)
        Me.Controls.Add(Me.lblDisposeRemark)
        Me.Controls.Add(Me.txtDisposeRemark)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.grdReceiveDiscrepancy)
        Me.Controls.Add(Me.grdDisposeItem)
        Me.Controls.Add(Me.lblDisposeQuantity)
        Me.Controls.Add(Me.numDisposeQuantity)
        Me.Controls.Add(Me.lblDisposeNote)
        Me.Controls.Add(Me.txtDisposeNote)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDiscrepancyDispose"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Discrepancy Dispose"
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDisposeItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
