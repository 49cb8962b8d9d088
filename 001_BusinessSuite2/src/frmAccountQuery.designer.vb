<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountQuery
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnReset = New System.Windows.Forms.Button
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.fcbAccountTypeWithAccount = New BusinessSuite2.FieldComboBox
        Me.chkDisconAccount = New System.Windows.Forms.CheckBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblAccountTypeName = New System.Windows.Forms.Label
        Me.grdAccount = New BusinessSuite2.AccountGrid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.dcbAccountName = New BusinessSuite2.DistinctComboBox
        CType(Me.grdAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 3
        Me.btnReset.Text = "&Reset"
        '
        'lblAccountName
        '
        Me.lblAccountName.Location = New System.Drawing.Point(296, 576)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(280, 16)
        Me.lblAccountName.TabIndex = 185
        Me.lblAccountName.Text = "Account Name"
        '
        'fcbAccountTypeWithAccount
        '
        Me.fcbAccountTypeWithAccount.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbAccountTypeWithAccount.BackColor = System.Drawing.SystemColors.Window
        Me.fcbAccountTypeWithAccount.DisplayMember = "AccountTypeName"
        Me.fcbAccountTypeWithAccount.ForeColor = System.Drawing.Color.Blue
        Me.fcbAccountTypeWithAccount.Location = New System.Drawing.Point(8, 592)
        Me.fcbAccountTypeWithAccount.Mandatory = False
        Me.fcbAccountTypeWithAccount.MaxDropDownItems = 20
        Me.fcbAccountTypeWithAccount.MaxLength = 50
        Me.fcbAccountTypeWithAccount.Name = "fcbAccountTypeWithAccount"
        Me.fcbAccountTypeWithAccount.Size = New System.Drawing.Size(280, 21)
        Me.fcbAccountTypeWithAccount.TabIndex = 0
        Me.fcbAccountTypeWithAccount.ValueMember = "AccountTypeID"
        Me.fcbAccountTypeWithAccount.Word = Nothing
        '
        'chkDisconAccount
        '
        Me.chkDisconAccount.Location = New System.Drawing.Point(736, 600)
        Me.chkDisconAccount.Name = "chkDisconAccount"
        Me.chkDisconAccount.Size = New System.Drawing.Size(104, 17)
        Me.chkDisconAccount.TabIndex = 2
        Me.chkDisconAccount.Text = "Discontinued"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "E&xit"
        '
        'lblAccountTypeName
        '
        Me.lblAccountTypeName.Location = New System.Drawing.Point(8, 576)
        Me.lblAccountTypeName.Name = "lblAccountTypeName"
        Me.lblAccountTypeName.Size = New System.Drawing.Size(272, 16)
        Me.lblAccountTypeName.TabIndex = 184
        Me.lblAccountTypeName.Text = "Account Type"
        '
        'grdAccount
        '
        Me.grdAccount.CaptionText = "Account"
        Me.grdAccount.DataMember = ""
        Me.grdAccount.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAccount.Location = New System.Drawing.Point(8, 8)
        Me.grdAccount.Name = "grdAccount"
        Me.grdAccount.ReadOnly = True
        Me.grdAccount.ShowColumn = BusinessSuite2.AccountGrid.eGridStyle.FullList_Auto
        Me.grdAccount.Size = New System.Drawing.Size(992, 560)
        Me.grdAccount.SortBy = BusinessSuite2.AccountGrid.eSortOrder.CompanyID
        Me.grdAccount.TabIndex = 186
        Me.grdAccount.TabStop = False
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
        Me.cmnHelp.Visible = False
        '
        'dcbAccountName
        '
        Me.dcbAccountName.AllowEdit = False
        Me.dcbAccountName.BackColor = System.Drawing.SystemColors.Window
        Me.dcbAccountName.DisplayMember = "AccountName"
        Me.dcbAccountName.ForeColor = System.Drawing.Color.Blue
        Me.dcbAccountName.Items.AddRange(New Object() {"", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk", "AMD Processor", "Intel 478 Motherboard", "Intel 775 Motherboard", "Intel Processor", "Kingston DDR RAM", "MSI 478 Motherboard", "MSI 754 Motherboard", "Nebula Desktop", "Samsung LCD Monitor", "Sony CDROM", "Western Digital ATA133 HardDisk"})
        Me.dcbAccountName.Location = New System.Drawing.Point(296, 592)
        Me.dcbAccountName.Mandatory = False
        Me.dcbAccountName.MaxLength = 50
        Me.dcbAccountName.Name = "dcbAccountName"
        Me.dcbAccountName.Size = New System.Drawing.Size(280, 21)
        Me.dcbAccountName.TabIndex = 1
        Me.dcbAccountName.ValueMember = "AccountName"
        '
        'frmAccountQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.dcbAccountName)
        Me.Controls.Add(Me.grdAccount)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.lblAccountName)
        Me.Controls.Add(Me.fcbAccountTypeWithAccount)
        Me.Controls.Add(Me.chkDisconAccount)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblAccountTypeName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmAccountQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account Query"
        CType(Me.grdAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents fcbAccountTypeWithAccount As BusinessSuite2.FieldComboBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblAccountTypeName As System.Windows.Forms.Label
    Friend WithEvents grdAccount As BusinessSuite2.AccountGrid
    Friend WithEvents chkDisconAccount As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents dcbAccountName As BusinessSuite2.DistinctComboBox
End Class
