<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiscrepancyReturn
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
    Friend WithEvents lblReturnNo As System.Windows.Forms.Label
    Friend WithEvents fcbReturnNo As FieldComboBox
    Friend WithEvents lblReturnDate As System.Windows.Forms.Label
    Friend WithEvents dteReturnDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblShipMethod As System.Windows.Forms.Label
    Friend WithEvents fcbShipMethod As FieldComboBox
    Friend WithEvents lblReturnAttention As System.Windows.Forms.Label
    Friend WithEvents txtReturnAttention As System.Windows.Forms.TextBox
    Friend WithEvents lblReturnAddress As System.Windows.Forms.Label
    Friend WithEvents txtReturnAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblReturnRemark As System.Windows.Forms.Label
    Friend WithEvents txtReturnRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grdReceiveDiscrepancy As ReceiveDiscrepancyGrid
    Friend WithEvents grdReturnItem As ReceiveDiscrepancyGrid
    Friend WithEvents lblReturnQuantity As System.Windows.Forms.Label
    Friend WithEvents numReturnQuantity As RalleTro.NumberBox
    Friend WithEvents lblReturnNote As System.Windows.Forms.Label
    Friend WithEvents txtReturnNote As System.Windows.Forms.TextBox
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
        Me.lblReturnNo = New System.Windows.Forms.Label
        Me.fcbReturnNo = New FieldComboBox
        Me.lblReturnDate = New System.Windows.Forms.Label
        Me.dteReturnDate = New System.Windows.Forms.DateTimePicker
        Me.lblShipMethod = New System.Windows.Forms.Label
        Me.fcbShipMethod = New FieldComboBox
        Me.lblReturnAttention = New System.Windows.Forms.Label
        Me.txtReturnAttention = New System.Windows.Forms.TextBox
        Me.lblReturnAddress = New System.Windows.Forms.Label
        Me.txtReturnAddress = New System.Windows.Forms.TextBox
        Me.lblReturnRemark = New System.Windows.Forms.Label
        Me.txtReturnRemark = New System.Windows.Forms.TextBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.grdReceiveDiscrepancy = New ReceiveDiscrepancyGrid
        Me.grdReturnItem = New ReceiveDiscrepancyGrid
        Me.lblReturnQuantity = New System.Windows.Forms.Label
        Me.numReturnQuantity = New RalleTro.NumberBox
        Me.lblReturnNote = New System.Windows.Forms.Label
        Me.txtReturnNote = New System.Windows.Forms.TextBox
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
        CType(Me.grdReturnItem, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblReturnNo
        '
        Me.lblReturnNo.Location = New System.Drawing.Point(8, 48)
        Me.lblReturnNo.Name = "lblReturnNo"
        Me.lblReturnNo.Size = New System.Drawing.Size(240, 16)
        Me.lblReturnNo.Text = "Return No"
        '
        'fcbReturnNo
        '
        Me.fcbReturnNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbReturnNo.Mandatory = False
        Me.fcbReturnNo.MaxDropDownItems = 20
        Me.fcbReturnNo.Word = Nothing
        Me.fcbReturnNo.DisplayMember = "ReturnNo"
        Me.fcbReturnNo.ValueMember = "ReturnInstID"
        Me.fcbReturnNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbReturnNo.Name = "fcbReturnNo"
        Me.fcbReturnNo.Size = New System.Drawing.Size(240, 21)
        Me.fcbReturnNo.TabIndex = 3
        '
        'lblReturnDate
        '
        Me.lblReturnDate.Location = New System.Drawing.Point(256, 48)
        Me.lblReturnDate.Name = "lblReturnDate"
        Me.lblReturnDate.Size = New System.Drawing.Size(112, 16)
        Me.lblReturnDate.Text = "Return Date"
        '
        'dteReturnDate
        '
        Me.dteReturnDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteReturnDate.Location = New System.Drawing.Point(256, 64)
        Me.dteReturnDate.Name = "dteReturnDate"
        Me.dteReturnDate.Size = New System.Drawing.Size(112, 20)
        Me.dteReturnDate.TabIndex = 5
        '
        'lblShipMethod
        '
        Me.lblShipMethod.Location = New System.Drawing.Point(8, 88)
        Me.lblShipMethod.Name = "lblShipMethod"
        Me.lblShipMethod.Size = New System.Drawing.Size(240, 16)
        Me.lblShipMethod.Text = "Ship Method"
        '
        'fcbShipMethod
        '
        Me.fcbShipMethod.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbShipMethod.Mandatory = False
        Me.fcbShipMethod.MaxDropDownItems = 20
        Me.fcbShipMethod.Word = Nothing
        Me.fcbShipMethod.DisplayMember = "ShipMethod"
        Me.fcbShipMethod.ValueMember = "ShipID"
        Me.fcbShipMethod.Location = New System.Drawing.Point(8, 104)
        Me.fcbShipMethod.Name = "fcbShipMethod"
        Me.fcbShipMethod.Size = New System.Drawing.Size(240, 21)
        Me.fcbShipMethod.TabIndex = 7
        '
        'lblReturnAttention
        '
        Me.lblReturnAttention.Location = New System.Drawing.Point(256, 88)
        Me.lblReturnAttention.Name = "lblReturnAttention"
        Me.lblReturnAttention.Size = New System.Drawing.Size(240, 16)
        Me.lblReturnAttention.Text = "Attention"
        '
        'txtReturnAttention
        '
        Me.txtReturnAttention.MaxLength = 255
        Me.txtReturnAttention.Location = New System.Drawing.Point(256, 104)
        Me.txtReturnAttention.Name = "txtReturnAttention"
        Me.txtReturnAttention.Size = New System.Drawing.Size(240, 20)
        Me.txtReturnAttention.TabIndex = 9
        '
        'lblReturnAddress
        '
        Me.lblReturnAddress.Location = New System.Drawing.Point(8, 128)
        Me.lblReturnAddress.Name = "lblReturnAddress"
        Me.lblReturnAddress.Size = New System.Drawing.Size(488, 16)
        Me.lblReturnAddress.Text = "Address"
        '
        'txtReturnAddress
        '
        Me.txtReturnAddress.Multiline = True
        Me.txtReturnAddress.Location = New System.Drawing.Point(8, 144)
        Me.txtReturnAddress.Name = "txtReturnAddress"
        Me.txtReturnAddress.Size = New System.Drawing.Size(488, 36)
        Me.txtReturnAddress.TabIndex = 11
        '
        'lblReturnRemark
        '
        Me.lblReturnRemark.Location = New System.Drawing.Point(8, 184)
        Me.lblReturnRemark.Name = "lblReturnRemark"
        Me.lblReturnRemark.Size = New System.Drawing.Size(488, 16)
        Me.lblReturnRemark.Text = "Remark"
        '
        'txtReturnRemark
        '
        Me.txtReturnRemark.Multiline = True
        Me.txtReturnRemark.Location = New System.Drawing.Point(8, 200)
        Me.txtReturnRemark.Name = "txtReturnRemark"
        Me.txtReturnRemark.Size = New System.Drawing.Size(488, 28)
        Me.txtReturnRemark.TabIndex = 13
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 14
        Me.btnNext.Text = "Nex&t"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(88, 236)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 15
        Me.btnNew.Text = "&New"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 236)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 16
        Me.btnUpdate.Text = "&Update"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(248, 236)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 17
        Me.btnRemove.Text = "Re&move"
        '
        'grdReceiveDiscrepancy
        '
        Me.grdReceiveDiscrepancy.CaptionText = "Discrepancy To Return"
        Me.grdReceiveDiscrepancy.DataMember = ""
        Me.grdReceiveDiscrepancy.ReadOnly = True
        Me.grdReceiveDiscrepancy.TabStop = False
        Me.grdReceiveDiscrepancy.Location = New System.Drawing.Point(504, 8)
        Me.grdReceiveDiscrepancy.Name = "grdReceiveDiscrepancy"
        Me.grdReceiveDiscrepancy.Size = New System.Drawing.Size(496, 256)
        Me.grdReceiveDiscrepancy.TabIndex = 18
        '
        'grdReturnItem
        '
        Me.grdReturnItem.CaptionText = "Return Item"
        Me.grdReturnItem.DataMember = ""
        Me.grdReturnItem.ReadOnly = True
        Me.grdReturnItem.TabStop = False
        Me.grdReturnItem.Location = New System.Drawing.Point(8, 272)
        Me.grdReturnItem.Name = "grdReturnItem"
        Me.grdReturnItem.Size = New System.Drawing.Size(656, 344)
        Me.grdReturnItem.TabIndex = 19
        '
        'lblReturnQuantity
        '
        Me.lblReturnQuantity.Location = New System.Drawing.Point(672, 272)
        Me.lblReturnQuantity.Name = "lblReturnQuantity"
        Me.lblReturnQuantity.Size = New System.Drawing.Size(160, 16)
        Me.lblReturnQuantity.Text = "Quantity"
        '
        'numReturnQuantity
        '
        Me.numReturnQuantity.AllowZero = False
        Me.numReturnQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numReturnQuantity.Mandatory = True
        Me.numReturnQuantity.MaxLength = 21
        Me.numReturnQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numReturnQuantity.Text = "0"
        Me.numReturnQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numReturnQuantity.Location = New System.Drawing.Point(672, 288)
        Me.numReturnQuantity.Name = "numReturnQuantity"
        Me.numReturnQuantity.Size = New System.Drawing.Size(160, 20)
        Me.numReturnQuantity.TabIndex = 21
        '
        'lblReturnNote
        '
        Me.lblReturnNote.Location = New System.Drawing.Point(672, 312)
        Me.lblReturnNote.Name = "lblReturnNote"
        Me.lblReturnNote.Size = New System.Drawing.Size(328, 16)
        Me.lblReturnNote.Text = "Note"
        '
        'txtReturnNote
        '
        Me.txtReturnNote.Multiline = True
        Me.txtReturnNote.Location = New System.Drawing.Point(672, 328)
        Me.txtReturnNote.Name = "txtReturnNote"
        Me.txtReturnNote.Size = New System.Drawing.Size(328, 120)
        Me.txtReturnNote.TabIndex = 23
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(672, 560)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 24
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(752, 560)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 25
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(832, 560)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 26
        Me.btnDelete.Text = "&Delete"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(672, 592)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 24)
        Me.btnPrint.TabIndex = 27
        Me.btnPrint.Text = "&Print"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 28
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
        'frmDiscrepancyReturn
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDiscrepancy)
        Me.Controls.Add(Me.lblReturnNo)
        Me.Controls.Add(Me.fcbReturnNo)
        Me.Controls.Add(Me.lblReturnDate)
        Me.Controls.Add(Me.dteReturnDate)
        Me.Controls.Add(Me.lblShipMethod)
        Me.Controls.Add(Me.fcbShipMethod)
        Me.Controls.Add(Me.lblReturnAttention)
        Me.Controls.Add(Me.txtReturnAttention)
        Me.Controls.Add(Me.lblReturnAddress)
        Me.Controls.Add(Me.txtReturnAddress)
        Me.Controls.Add(Me.lblReturnRemark)
        Me.Controls.Add(Me.txtReturnRemark)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.grdReceiveDiscrepancy)
        Me.Controls.Add(Me.grdReturnItem)
        Me.Controls.Add(Me.lblReturnQuantity)
        Me.Controls.Add(Me.numReturnQuantity)
        Me.Controls.Add(Me.lblReturnNote)
        Me.Controls.Add(Me.txtReturnNote)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDiscrepancyReturn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Discrepancy Return"
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReturnItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
