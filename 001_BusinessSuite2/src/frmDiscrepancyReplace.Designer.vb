<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDiscrepancyReplace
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
    Friend WithEvents lblReplaceNo As System.Windows.Forms.Label
    Friend WithEvents fcbReplaceNo As FieldComboBox
    Friend WithEvents lblReplaceDate As System.Windows.Forms.Label
    Friend WithEvents dteReplaceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNewReplaceNo As System.Windows.Forms.Label
    Friend WithEvents txtReplaceNo As System.Windows.Forms.TextBox
    Friend WithEvents lblReplaceRemark As System.Windows.Forms.Label
    Friend WithEvents txtReplaceRemark As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grdReceiveDiscrepancy As ReceiveDiscrepancyGrid
    Friend WithEvents grdReplaceItem As ReceiveDiscrepancyGrid
    Friend WithEvents lblReplaceQuantity As System.Windows.Forms.Label
    Friend WithEvents numReplaceQuantity As RalleTro.NumberBox
    Friend WithEvents lblReplaceNote As System.Windows.Forms.Label
    Friend WithEvents txtReplaceNote As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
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
        Me.lblReplaceNo = New System.Windows.Forms.Label
        Me.fcbReplaceNo = New FieldComboBox
        Me.lblReplaceDate = New System.Windows.Forms.Label
        Me.dteReplaceDate = New System.Windows.Forms.DateTimePicker
        Me.lblNewReplaceNo = New System.Windows.Forms.Label
        Me.txtReplaceNo = New System.Windows.Forms.TextBox
        Me.lblReplaceRemark = New System.Windows.Forms.Label
        Me.txtReplaceRemark = New System.Windows.Forms.TextBox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.grdReceiveDiscrepancy = New ReceiveDiscrepancyGrid
        Me.grdReplaceItem = New ReceiveDiscrepancyGrid
        Me.lblReplaceQuantity = New System.Windows.Forms.Label
        Me.numReplaceQuantity = New RalleTro.NumberBox
        Me.lblReplaceNote = New System.Windows.Forms.Label
        Me.txtReplaceNote = New System.Windows.Forms.TextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReplaceItem, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'lblReplaceNo
        '
        Me.lblReplaceNo.Location = New System.Drawing.Point(8, 48)
        Me.lblReplaceNo.Name = "lblReplaceNo"
        Me.lblReplaceNo.Size = New System.Drawing.Size(240, 16)
        Me.lblReplaceNo.Text = "Replace No"
        '
        'fcbReplaceNo
        '
        Me.fcbReplaceNo.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbReplaceNo.Mandatory = False
        Me.fcbReplaceNo.MaxDropDownItems = 20
        Me.fcbReplaceNo.Word = Nothing
        Me.fcbReplaceNo.DisplayMember = "ReplaceNo"
        Me.fcbReplaceNo.ValueMember = "ReplaceInstID"
        Me.fcbReplaceNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbReplaceNo.Name = "fcbReplaceNo"
        Me.fcbReplaceNo.Size = New System.Drawing.Size(240, 21)
        Me.fcbReplaceNo.TabIndex = 3
        '
        'lblReplaceDate
        '
        Me.lblReplaceDate.Location = New System.Drawing.Point(256, 48)
        Me.lblReplaceDate.Name = "lblReplaceDate"
        Me.lblReplaceDate.Size = New System.Drawing.Size(112, 16)
        Me.lblReplaceDate.Text = "Replace Date"
        '
        'dteReplaceDate
        '
        Me.dteReplaceDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dteReplaceDate.Location = New System.Drawing.Point(256, 64)
        Me.dteReplaceDate.Name = "dteReplaceDate"
        Me.dteReplaceDate.Size = New System.Drawing.Size(112, 20)
        Me.dteReplaceDate.TabIndex = 5
        '
        'lblNewReplaceNo
        '
        Me.lblNewReplaceNo.Location = New System.Drawing.Point(8, 88)
        Me.lblNewReplaceNo.Name = "lblNewReplaceNo"
        Me.lblNewReplaceNo.Size = New System.Drawing.Size(240, 16)
        Me.lblNewReplaceNo.Text = "New Replace No (supplier DO)"
        '
        'txtReplaceNo
        '
        Me.txtReplaceNo.MaxLength = 50
        Me.txtReplaceNo.Location = New System.Drawing.Point(8, 104)
        Me.txtReplaceNo.Name = "txtReplaceNo"
        Me.txtReplaceNo.Size = New System.Drawing.Size(240, 20)
        Me.txtReplaceNo.TabIndex = 7
        '
        'lblReplaceRemark
        '
        Me.lblReplaceRemark.Location = New System.Drawing.Point(8, 184)
        Me.lblReplaceRemark.Name = "lblReplaceRemark"
        Me.lblReplaceRemark.Size = New System.Drawing.Size(488, 16)
        Me.lblReplaceRemark.Text = "Remark"
        '
        'txtReplaceRemark
        '
        Me.txtReplaceRemark.Multiline = True
        Me.txtReplaceRemark.Location = New System.Drawing.Point(8, 200)
        Me.txtReplaceRemark.Name = "txtReplaceRemark"
        Me.txtReplaceRemark.Size = New System.Drawing.Size(488, 28)
        Me.txtReplaceRemark.TabIndex = 9
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(8, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Text = "Nex&t"
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(88, 236)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(72, 24)
        Me.btnNew.TabIndex = 11
        Me.btnNew.Text = "&New"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(168, 236)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 24)
        Me.btnUpdate.TabIndex = 12
        Me.btnUpdate.Text = "&Update"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(248, 236)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 13
        Me.btnRemove.Text = "Re&move"
        '
        'grdReceiveDiscrepancy
        '
        Me.grdReceiveDiscrepancy.CaptionText = "Discrepancy To Replace"
        Me.grdReceiveDiscrepancy.DataMember = ""
        Me.grdReceiveDiscrepancy.ReadOnly = True
        Me.grdReceiveDiscrepancy.TabStop = False
        Me.grdReceiveDiscrepancy.Location = New System.Drawing.Point(504, 8)
        Me.grdReceiveDiscrepancy.Name = "grdReceiveDiscrepancy"
        Me.grdReceiveDiscrepancy.Size = New System.Drawing.Size(496, 256)
        Me.grdReceiveDiscrepancy.TabIndex = 14
        '
        'grdReplaceItem
        '
        Me.grdReplaceItem.CaptionText = "Replace Item"
        Me.grdReplaceItem.DataMember = ""
        Me.grdReplaceItem.ReadOnly = True
        Me.grdReplaceItem.TabStop = False
        Me.grdReplaceItem.Location = New System.Drawing.Point(8, 272)
        Me.grdReplaceItem.Name = "grdReplaceItem"
        Me.grdReplaceItem.Size = New System.Drawing.Size(656, 344)
        Me.grdReplaceItem.TabIndex = 15
        '
        'lblReplaceQuantity
        '
        Me.lblReplaceQuantity.Location = New System.Drawing.Point(672, 272)
        Me.lblReplaceQuantity.Name = "lblReplaceQuantity"
        Me.lblReplaceQuantity.Size = New System.Drawing.Size(160, 16)
        Me.lblReplaceQuantity.Text = "Quantity"
        '
        'numReplaceQuantity
        '
        Me.numReplaceQuantity.AllowZero = False
        Me.numReplaceQuantity.BackColor = System.Drawing.Color.LightYellow
        Me.numReplaceQuantity.Mandatory = True
        Me.numReplaceQuantity.MaxLength = 21
        Me.numReplaceQuantity.NumberMin = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numReplaceQuantity.Text = "0"
        Me.numReplaceQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numReplaceQuantity.Location = New System.Drawing.Point(672, 288)
        Me.numReplaceQuantity.Name = "numReplaceQuantity"
        Me.numReplaceQuantity.Size = New System.Drawing.Size(160, 20)
        Me.numReplaceQuantity.TabIndex = 17
        '
        'lblReplaceNote
        '
        Me.lblReplaceNote.Location = New System.Drawing.Point(672, 312)
        Me.lblReplaceNote.Name = "lblReplaceNote"
        Me.lblReplaceNote.Size = New System.Drawing.Size(328, 16)
        Me.lblReplaceNote.Text = "Note"
        '
        'txtReplaceNote
        '
        Me.txtReplaceNote.Multiline = True
        Me.txtReplaceNote.Location = New System.Drawing.Point(672, 328)
        Me.txtReplaceNote.Name = "txtReplaceNote"
        Me.txtReplaceNote.Size = New System.Drawing.Size(328, 120)
        Me.txtReplaceNote.TabIndex = 19
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(672, 560)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 20
        Me.btnAdd.Text = "&Add"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(752, 560)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 21
        Me.btnCorrect.Text = "&Correct"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(832, 560)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 22
        Me.btnDelete.Text = "&Delete"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 23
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
        'frmDiscrepancyReplace
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDiscrepancy)
        Me.Controls.Add(Me.lblReplaceNo)
        Me.Controls.Add(Me.fcbReplaceNo)
        Me.Controls.Add(Me.lblReplaceDate)
        Me.Controls.Add(Me.dteReplaceDate)
        Me.Controls.Add(Me.lblNewReplaceNo)
        Me.Controls.Add(Me.txtReplaceNo)
        Me.Controls.Add(Me.lblReplaceRemark)
        Me.Controls.Add(Me.txtReplaceRemark)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.grdReceiveDiscrepancy)
        Me.Controls.Add(Me.grdReplaceItem)
        Me.Controls.Add(Me.lblReplaceQuantity)
        Me.Controls.Add(Me.numReplaceQuantity)
        Me.Controls.Add(Me.lblReplaceNote)
        Me.Controls.Add(Me.txtReplaceNote)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDiscrepancyReplace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Discrepancy Replacement"
        CType(Me.grdReceiveDiscrepancy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReplaceItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
