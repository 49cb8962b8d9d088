<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprintVoucher
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbVoucherNo = New FieldComboBox
        Me.btnAllowRePrint = New System.Windows.Forms.Button
        Me.lblVoucherNo = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.infReprint = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infReopeToTakeEffect = New System.Windows.Forms.Label
        Me.radReceipt = New System.Windows.Forms.RadioButton
        Me.radPaymentVoucher = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'fcbVoucherNo
        '
        Me.fcbVoucherNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbVoucherNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbVoucherNo.DisplayMember = "VoucherNo"
        Me.fcbVoucherNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbVoucherNo.Location = New System.Drawing.Point(8, 24)
        Me.fcbVoucherNo.Mandatory = True
        Me.fcbVoucherNo.MaxDropDownItems = 20
        Me.fcbVoucherNo.MaxLength = 30
        Me.fcbVoucherNo.Name = "fcbVoucherNo"
        Me.fcbVoucherNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbVoucherNo.TabIndex = 0
        Me.fcbVoucherNo.ValueMember = "VoucherID"
        Me.fcbVoucherNo.Word = Nothing
        '
        'btnAllowRePrint
        '
        Me.btnAllowRePrint.Location = New System.Drawing.Point(192, 112)
        Me.btnAllowRePrint.Name = "btnAllowRePrint"
        Me.btnAllowRePrint.Size = New System.Drawing.Size(96, 24)
        Me.btnAllowRePrint.TabIndex = 3
        Me.btnAllowRePrint.Text = "Allow Re-Print"
        '
        'lblVoucherNo
        '
        Me.lblVoucherNo.Location = New System.Drawing.Point(8, 8)
        Me.lblVoucherNo.Name = "lblVoucherNo"
        Me.lblVoucherNo.Size = New System.Drawing.Size(168, 16)
        Me.lblVoucherNo.TabIndex = 100
        Me.lblVoucherNo.Text = "Receipt / Payment Voucher No"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(296, 112)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'infReprint
        '
        Me.infReprint.Location = New System.Drawing.Point(8, 64)
        Me.infReprint.Name = "infReprint"
        Me.infReprint.Size = New System.Drawing.Size(360, 40)
        Me.infReprint.TabIndex = 103
        Me.infReprint.Text = "* Important: It may result to double issue receipt. Make sure the previous copy h" & _
            "ad completely distroyed."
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
        Me.infReopeToTakeEffect.Location = New System.Drawing.Point(8, 104)
        Me.infReopeToTakeEffect.Name = "infReopeToTakeEffect"
        Me.infReopeToTakeEffect.Size = New System.Drawing.Size(168, 32)
        Me.infReopeToTakeEffect.TabIndex = 105
        Me.infReopeToTakeEffect.Text = "* Need to re-open program to take effect."
        '
        'radReceipt
        '
        Me.radReceipt.Checked = True
        Me.radReceipt.Location = New System.Drawing.Point(208, 16)
        Me.radReceipt.Name = "radReceipt"
        Me.radReceipt.Size = New System.Drawing.Size(152, 17)
        Me.radReceipt.TabIndex = 1
        Me.radReceipt.TabStop = True
        Me.radReceipt.Text = "Receipt"
        '
        'radPaymentVoucher
        '
        Me.radPaymentVoucher.Location = New System.Drawing.Point(208, 32)
        Me.radPaymentVoucher.Name = "radPaymentVoucher"
        Me.radPaymentVoucher.Size = New System.Drawing.Size(152, 17)
        Me.radPaymentVoucher.TabIndex = 2
        Me.radPaymentVoucher.Text = "Payment Voucher"
        '
        'frmReprintVoucher
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 142)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.radPaymentVoucher)
        Me.Controls.Add(Me.radReceipt)
        Me.Controls.Add(Me.infReopeToTakeEffect)
        Me.Controls.Add(Me.infReprint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblVoucherNo)
        Me.Controls.Add(Me.btnAllowRePrint)
        Me.Controls.Add(Me.fcbVoucherNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReprintVoucher"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprint Receipt / Payment Voucher"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents infReopeToTakeEffect As System.Windows.Forms.Label
    Friend WithEvents lblVoucherNo As System.Windows.Forms.Label
    Friend WithEvents radReceipt As System.Windows.Forms.RadioButton
    Friend WithEvents radPaymentVoucher As System.Windows.Forms.RadioButton
    Friend WithEvents fcbVoucherNo As FieldComboBox
End Class
