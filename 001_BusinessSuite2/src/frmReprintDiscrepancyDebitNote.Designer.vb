<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprintDiscrepancyDebitNote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnAllowRePrint As System.Windows.Forms.Button
    Friend WithEvents fcbDebitNo As BusinessSuite2.FieldComboBox
    Friend WithEvents lblDebitNoteNo As System.Windows.Forms.Label
    Friend WithEvents infReprint As System.Windows.Forms.Label
    Friend WithEvents fcbSupplierWithDebit As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblSupplierNameBranch As System.Windows.Forms.Label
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
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnAllowRePrint = New System.Windows.Forms.Button
        Me.lblSupplierNameBranch = New System.Windows.Forms.Label
        Me.fcbSupplierWithDebit = New BusinessSuite2.FieldComboBox
        Me.fcbDebitNo = New BusinessSuite2.FieldComboBox
        Me.lblDebitNoteNo = New System.Windows.Forms.Label
        Me.infReprint = New System.Windows.Forms.Label
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.infReopeToTakeEffect = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(296, 144)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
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
        Me.lblSupplierNameBranch.TabIndex = 196
        Me.lblSupplierNameBranch.Text = "Supplier"
        '
        'fcbSupplierWithDebit
        '
        Me.fcbSupplierWithDebit.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbSupplierWithDebit.BackColor = System.Drawing.Color.LightYellow
        Me.fcbSupplierWithDebit.DisplayMember = "CompanyNameBranch"
        Me.fcbSupplierWithDebit.ForeColor = System.Drawing.Color.Blue
        Me.fcbSupplierWithDebit.Location = New System.Drawing.Point(8, 24)
        Me.fcbSupplierWithDebit.Mandatory = True
        Me.fcbSupplierWithDebit.MaxDropDownItems = 20
        Me.fcbSupplierWithDebit.MaxLength = 205
        Me.fcbSupplierWithDebit.Name = "fcbSupplierWithDebit"
        Me.fcbSupplierWithDebit.Size = New System.Drawing.Size(360, 21)
        Me.fcbSupplierWithDebit.TabIndex = 0
        Me.fcbSupplierWithDebit.ValueMember = "SupplierID"
        Me.fcbSupplierWithDebit.Word = Nothing
        '
        'fcbDebitNo
        '
        Me.fcbDebitNo.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbDebitNo.BackColor = System.Drawing.Color.LightYellow
        Me.fcbDebitNo.DisplayMember = "DebitNo"
        Me.fcbDebitNo.ForeColor = System.Drawing.Color.Blue
        Me.fcbDebitNo.Location = New System.Drawing.Point(8, 64)
        Me.fcbDebitNo.Mandatory = True
        Me.fcbDebitNo.MaxDropDownItems = 20
        Me.fcbDebitNo.MaxLength = 30
        Me.fcbDebitNo.Name = "fcbDebitNo"
        Me.fcbDebitNo.Size = New System.Drawing.Size(176, 21)
        Me.fcbDebitNo.TabIndex = 1
        Me.fcbDebitNo.ValueMember = "BillInstID"
        Me.fcbDebitNo.Word = Nothing
        '
        'lblDebitNoteNo
        '
        Me.lblDebitNoteNo.Location = New System.Drawing.Point(8, 48)
        Me.lblDebitNoteNo.Name = "lblDebitNoteNo"
        Me.lblDebitNoteNo.Size = New System.Drawing.Size(176, 16)
        Me.lblDebitNoteNo.TabIndex = 228
        Me.lblDebitNoteNo.Text = "Debit Note No"
        '
        'infReprint
        '
        Me.infReprint.Location = New System.Drawing.Point(8, 96)
        Me.infReprint.Name = "infReprint"
        Me.infReprint.Size = New System.Drawing.Size(360, 40)
        Me.infReprint.TabIndex = 230
        Me.infReprint.Text = "* Important: It may result to double debit. Make sure the previous copy had compl" & _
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
        Me.infReopeToTakeEffect.TabIndex = 231
        Me.infReopeToTakeEffect.Text = "* Need to re-open program to take effect."
        '
        'frmReprintDiscrepancyDebitNote
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(376, 174)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.infReopeToTakeEffect)
        Me.Controls.Add(Me.infReprint)
        Me.Controls.Add(Me.fcbDebitNo)
        Me.Controls.Add(Me.lblDebitNoteNo)
        Me.Controls.Add(Me.lblSupplierNameBranch)
        Me.Controls.Add(Me.fcbSupplierWithDebit)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnAllowRePrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmReprintDiscrepancyDebitNote"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprint Discrepancy Debit Note"
        Me.ResumeLayout(False)

    End Sub
End Class
