<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprintCustomerInvoice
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

    Friend WithEvents btnAllowRePrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents infReprint As System.Windows.Forms.Label
    Friend WithEvents fcbInvoiceNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents fcbCustomerWithInvoice As BusinessSuite2.FieldComboBox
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
        Me.components = New System.ComponentModel.Container
        Me.btnAllowRePrint = New System.Windows.Forms.Button
        Me.lblCustomerNameBranch = New System.Windows.Forms.Label
        Me.lblInvoiceNo = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.infReprint = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infReopeToTakeEffect = New System.Windows.Forms.Label
        Me.fcbInvoiceNo = New BusinessSuite2.FieldComboBox
        Me.fcbCustomerWithInvoice = New BusinessSuite2.FieldComboBox
        Me.SuspendLayout()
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
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.Location = New System.Drawing.Point(8, 48)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(176, 16)
        Me.lblInvoiceNo.TabIndex = 100
        Me.lblInvoiceNo.Text = "Invoice No"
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
        Me.infReprint.Text = "* Important: It may result to double invoice. Make sure the previous copy had co" & _
            "mpletely distroyed."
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
        Me.infReopeToTakeEffect.TabIndex = 104
        Me.infReopeToTakeEffect.Text = "* Need to re-open program to take effect."
        '
        'fcbInvoiceNo
        '
        Me.fcbInvoiceNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbInvoiceNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbInvoiceNo.DisplayMember = "InvoiceNo"
        Me.fcbInvoiceNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbInvoiceNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbInvoiceNo.Mandatory = True
        Me.fcbInvoiceNo.MaxDropDownItems = 20
        Me.fcbInvoiceNo.MaxLength = 30
        Me.fcbInvoiceNo.Name = "fcbInvoiceNo"
        Me.fcbInvoiceNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbInvoiceNo.TabIndex = 1
        Me.fcbInvoiceNo.ValueMember = "InvoiceInstID"
        Me.fcbInvoiceNo.Word = Nothing
        '
        'fcbCustomerWithInvoice
        '
        Me.fcbCustomerWithInvoice.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCustomerWithInvoice.BackColor = System.Drawing.Color.LightYellow
        Me.fcbCustomerWithInvoice.DisplayMember = "CompanyNameBranch"
        Me.fcbCustomerWithInvoice.ForeColor = System.Drawing.Color.Blue
        Me.fcbCustomerWithInvoice.Location = New System.Drawing.Point(8, 24)
        Me.fcbCustomerWithInvoice.Mandatory = True
        Me.fcbCustomerWithInvoice.MaxDropDownItems = 20
        Me.fcbCustomerWithInvoice.MaxLength = 205
        Me.fcbCustomerWithInvoice.Name = "fcbCustomerWithInvoice"
        Me.fcbCustomerWithInvoice.Size = New System.Drawing.Size(360, 21)
        Me.fcbCustomerWithInvoice.TabIndex = 0
        Me.fcbCustomerWithInvoice.ValueMember = "CustomerID"
        Me.fcbCustomerWithInvoice.Word = Nothing
        '
        'frmReprintCustomerInvoice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 174)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.infReopeToTakeEffect)
        Me.Controls.Add(Me.infReprint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCustomerNameBranch)
        Me.Controls.Add(Me.lblInvoiceNo)
        Me.Controls.Add(Me.btnAllowRePrint)
        Me.Controls.Add(Me.fcbInvoiceNo)
        Me.Controls.Add(Me.fcbCustomerWithInvoice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReprintCustomerInvoice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprint Customer Invoice"
        Me.ResumeLayout(False)

    End Sub

End Class
