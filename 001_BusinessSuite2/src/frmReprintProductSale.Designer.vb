<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprintProductSale
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents btnAllowRePrint As System.Windows.Forms.Button
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents infReprint As System.Windows.Forms.Label
	Friend WithEvents fcbSaleNo As FieldComboBox
	Friend WithEvents lblSaleNo As System.Windows.Forms.Label
	Friend WithEvents fcbCustomerWithSale As FieldComboBox
	Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
	Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
	Friend WithEvents lblCustomerNameBranch As System.Windows.Forms.Label
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
	Friend WithEvents infReopeToTakeEffect As System.Windows.Forms.Label

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbCustomerWithSale = New BusinessSuite2.FieldComboBox
        Me.fcbSaleNo = New BusinessSuite2.FieldComboBox
        Me.btnAllowRePrint = New System.Windows.Forms.Button
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.lblSaleNo = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.infReprint = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infReopeToTakeEffect = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'fcbCustomerWithSale
        '
        Me.fcbCustomerWithSale.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithSale.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithSale.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithSale.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithSale.Location = New System.Drawing.Point(8, 24)
        Me.fcbCustomerWithSale.Mandatory = True
        Me.fcbCustomerWithSale.MaxDropDownItems = 20
        Me.fcbCustomerWithSale.MaxLength = 205
        Me.fcbCustomerWithSale.Name = "fcbCustomerWithSale"
        Me.fcbCustomerWithSale.Size = New System.Drawing.Size(360, 21)
        Me.fcbCustomerWithSale.TabIndex = 0
        Me.fcbCustomerWithSale.ValueMember = "CustomerID"
        Me.fcbCustomerWithSale.Word = Nothing
        '
        'fcbSaleNo
        '
        Me.fcbSaleNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSaleNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSaleNo.DisplayMember = "SaleNo"
        Me.fcbSaleNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbSaleNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbSaleNo.Mandatory = True
        Me.fcbSaleNo.MaxDropDownItems = 20
        Me.fcbSaleNo.MaxLength = 30
        Me.fcbSaleNo.Name = "fcbSaleNo"
        Me.fcbSaleNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbSaleNo.TabIndex = 1
        Me.fcbSaleNo.ValueMember = "SaleInstID"
        Me.fcbSaleNo.Word = Nothing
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
        'lblSaleNo
        '
        Me.lblSaleNo.Location = New System.Drawing.Point(8, 48)
        Me.lblSaleNo.Name = "lblSaleNo"
        Me.lblSaleNo.Size = New System.Drawing.Size(176, 16)
        Me.lblSaleNo.TabIndex = 100
        Me.lblSaleNo.Text = "Sale No"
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
        Me.infReprint.Text = "* Important: It may result to double sale. Make sure the previous copy had comple" & _
            "tely distroyed."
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
        'frmReprintProductSale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 174)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.infReopeToTakeEffect)
        Me.Controls.Add(Me.infReprint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.lblSaleNo)
        Me.Controls.Add(Me.btnAllowRePrint)
        Me.Controls.Add(Me.fcbSaleNo)
        Me.Controls.Add(Me.fcbCustomerWithSale)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReprintProductSale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprint Product Sale"
        Me.ResumeLayout(False)

    End Sub

End Class
