<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprintCustomerOrder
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

    Friend WithEvents btnAllowRePrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents infReprint As System.Windows.Forms.Label
    Friend WithEvents fcbOrderNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents fcbCustomerWithOrder As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents infReopeToTakeEffect As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.fcbCustomerWithOrder = New BusinessSuite2.FieldComboBox()
        Me.fcbOrderNo = New BusinessSuite2.FieldComboBox()
        Me.btnAllowRePrint = New System.Windows.Forms.Button()
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label()
        Me.lblOrderNo = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.infReprint = New System.Windows.Forms.Label()
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu()
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem()
        Me.cmnHelp = New System.Windows.Forms.MenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infReopeToTakeEffect = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'fcbCustomerWithOrder
        '
        Me.fcbCustomerWithOrder.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithOrder.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithOrder.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithOrder.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithOrder.Location = New System.Drawing.Point(8, 24)
        Me.fcbCustomerWithOrder.Mandatory = True
        Me.fcbCustomerWithOrder.MaxDropDownItems = 20
        Me.fcbCustomerWithOrder.MaxLength = 205
        Me.fcbCustomerWithOrder.Name = "fcbCustomerWithOrder"
        Me.fcbCustomerWithOrder.Size = New System.Drawing.Size(360, 21)
        Me.fcbCustomerWithOrder.TabIndex = 0
        Me.fcbCustomerWithOrder.ValueMember = "CustomerID"
        Me.fcbCustomerWithOrder.Word = Nothing
        '
        'fcbOrderNo
        '
        Me.fcbOrderNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbOrderNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbOrderNo.DisplayMember = "OrderNo"
        Me.fcbOrderNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbOrderNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbOrderNo.Mandatory = True
        Me.fcbOrderNo.MaxDropDownItems = 20
        Me.fcbOrderNo.MaxLength = 30
        Me.fcbOrderNo.Name = "fcbOrderNo"
        Me.fcbOrderNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbOrderNo.TabIndex = 1
        Me.fcbOrderNo.ValueMember = "OrderInstID"
        Me.fcbOrderNo.Word = Nothing
        '
        'btnAllowRePrint
        '
        Me.btnAllowRePrint.Location = New System.Drawing.Point(192, 144)
        Me.btnAllowRePrint.Name = "btnAllowRePrint"
        Me.btnAllowRePrint.Size = New System.Drawing.Size(96, 24)
        Me.btnAllowRePrint.TabIndex = 2
        Me.btnAllowRePrint.Text = "Allow Re-Print"
        '
        'lblCustomerNameBranch
        '
        Me.lblCustomerNameBranch.Location = New System.Drawing.Point(8, 8)
        Me.lblCustomerNameBranch.Name = "lblCustomerNameBranch"
        Me.lblCustomerNameBranch.Size = New System.Drawing.Size(360, 16)
        Me.lblCustomerNameBranch.TabIndex = 101
        Me.lblCustomerNameBranch.Text = "Customer"
        '
        'lblOrderNo
        '
        Me.lblOrderNo.Location = New System.Drawing.Point(8, 48)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(168, 16)
        Me.lblOrderNo.TabIndex = 100
        Me.lblOrderNo.Text = "Order No"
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
        Me.infReprint.Text = "* Important: It may result to double order. Make sure the previous copy had compl" & _
        "etely distroyed."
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
        'frmReprintCustomerOrder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 174)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.infReopeToTakeEffect)
        Me.Controls.Add(Me.infReprint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.lblOrderNo)
        Me.Controls.Add(Me.btnAllowRePrint)
        Me.Controls.Add(Me.fcbOrderNo)
        Me.Controls.Add(Me.fcbCustomerWithOrder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReprintCustomerOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprint Customer Order"
        Me.ResumeLayout(False)

    End Sub

End Class
