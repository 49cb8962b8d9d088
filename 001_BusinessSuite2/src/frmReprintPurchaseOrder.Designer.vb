<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprintPurchaseOrder
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fcbPurchaseNo As BusinessSuite2.FieldComboBox
    Friend WithEvents btnAllowRePrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents infReprint As System.Windows.Forms.Label
    Friend WithEvents lblPurchaseNo As System.Windows.Forms.Label
    Friend WithEvents fcbSupplierWithPurchase As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents infReopeToTakeEffect As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbSupplierWithPurchase = New BusinessSuite2.FieldComboBox
        Me.fcbPurchaseNo = New BusinessSuite2.FieldComboBox
        Me.btnAllowRePrint = New System.Windows.Forms.Button
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.lblPurchaseNo = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.infReprint = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infReopeToTakeEffect = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'fcbSupplierWithPurchase
        '
        Me.fcbSupplierWithPurchase.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithPurchase.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithPurchase.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithPurchase.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithPurchase.Location = New System.Drawing.Point(8, 24)
        Me.fcbSupplierWithPurchase.Mandatory = True
        Me.fcbSupplierWithPurchase.MaxDropDownItems = 20
        Me.fcbSupplierWithPurchase.MaxLength = 205
        Me.fcbSupplierWithPurchase.Name = "fcbSupplierWithPurchase"
        Me.fcbSupplierWithPurchase.Size = New System.Drawing.Size(360, 21)
        Me.fcbSupplierWithPurchase.TabIndex = 0
        Me.fcbSupplierWithPurchase.ValueMember = "SupplierID"
        Me.fcbSupplierWithPurchase.Word = Nothing
        '
        'fcbPurchaseNo
        '
        Me.fcbPurchaseNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbPurchaseNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbPurchaseNo.DisplayMember = "PurchaseNo"
        Me.fcbPurchaseNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbPurchaseNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbPurchaseNo.Mandatory = True
        Me.fcbPurchaseNo.MaxDropDownItems = 20
        Me.fcbPurchaseNo.MaxLength = 30
        Me.fcbPurchaseNo.Name = "fcbPurchaseNo"
        Me.fcbPurchaseNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbPurchaseNo.TabIndex = 1
        Me.fcbPurchaseNo.ValueMember = "PurchaseInstID"
        Me.fcbPurchaseNo.Word = Nothing
        '
        'btnAllowRePrint
        '
        Me.btnAllowRePrint.Location = New System.Drawing.Point(192, 144)
        Me.btnAllowRePrint.Name = "btnAllowRePrint"
        Me.btnAllowRePrint.Size = New System.Drawing.Size(96, 24)
        Me.btnAllowRePrint.TabIndex = 2
        Me.btnAllowRePrint.Text = "Allow Re-Print"
        '
        'lblSupplierNameBranch
        '
        Me.lblSupplierNameBranch.Location = New System.Drawing.Point(8, 8)
        Me.lblSupplierNameBranch.Name = "lblSupplierNameBranch"
        Me.lblSupplierNameBranch.Size = New System.Drawing.Size(360, 16)
        Me.lblSupplierNameBranch.TabIndex = 101
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'lblPurchaseNo
        '
        Me.lblPurchaseNo.Location = New System.Drawing.Point(8, 48)
        Me.lblPurchaseNo.Name = "lblPurchaseNo"
        Me.lblPurchaseNo.Size = New System.Drawing.Size(176, 16)
        Me.lblPurchaseNo.TabIndex = 100
        Me.lblPurchaseNo.Text = "PO No"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(296, 144)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
        '
        'infReprint
        '
        Me.infReprint.Location = New System.Drawing.Point(8, 96)
        Me.infReprint.Name = "infReprint"
        Me.infReprint.Size = New System.Drawing.Size(360, 40)
        Me.infReprint.TabIndex = 103
        Me.infReprint.Text = "* Important: It may result to double purchase. Make sure the previous copy had completely distroyed."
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
        '
        'infReopeToTakeEffect
        '
        Me.infReopeToTakeEffect.Location = New System.Drawing.Point(8, 136)
        Me.infReopeToTakeEffect.Name = "infReopeToTakeEffect"
        Me.infReopeToTakeEffect.Size = New System.Drawing.Size(168, 32)
        Me.infReopeToTakeEffect.TabIndex = 105
        Me.infReopeToTakeEffect.Text = "* Need to re-open program to take effect."
        '
        'frmReprintPurchaseOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 174)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.infReopeToTakeEffect)
        Me.Controls.Add(Me.infReprint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.lblPurchaseNo)
        Me.Controls.Add(Me.btnAllowRePrint)
        Me.Controls.Add(Me.fcbPurchaseNo)
        Me.Controls.Add(Me.fcbSupplierWithPurchase)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReprintPurchaseOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprint Purchase Order"
        Me.ResumeLayout(False)

    End Sub
End Class
