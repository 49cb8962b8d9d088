<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonQuery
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
        Me.chkShowDisconPerson = New System.Windows.Forms.CheckBox
        Me.gbxView = New System.Windows.Forms.GroupBox
        Me.radLocation = New System.Windows.Forms.RadioButton
        Me.radContact = New System.Windows.Forms.RadioButton
        Me.radParticular = New System.Windows.Forms.RadioButton
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblSearchFullName = New System.Windows.Forms.Label
        Me.txtSearchFullName = New System.Windows.Forms.TextBox
        Me.fcbCountryWithPerson = New BusinessSuite2.FieldComboBox
        Me.lblCountryName = New System.Windows.Forms.Label
        Me.grdPerson = New BusinessSuite2.PersonGrid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox
        Me.gbxPersonFrom = New System.Windows.Forms.GroupBox
        Me.radAll = New System.Windows.Forms.RadioButton
        Me.radUnspecified = New System.Windows.Forms.RadioButton
        Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton
        Me.radBankNameBranch = New System.Windows.Forms.RadioButton
        Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton
        Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton
        Me.lnkGroupEmail = New System.Windows.Forms.LinkLabel
        Me.gbxView.SuspendLayout()
        CType(Me.grdPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPersonFrom.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShowDisconPerson
        '
        Me.chkShowDisconPerson.Location = New System.Drawing.Point(552, 560)
        Me.chkShowDisconPerson.Name = "chkShowDisconPerson"
        Me.chkShowDisconPerson.Size = New System.Drawing.Size(120, 17)
        Me.chkShowDisconPerson.TabIndex = 3
        Me.chkShowDisconPerson.Text = "Show Left"
        '
        'gbxView
        '
        Me.gbxView.Controls.Add(Me.radLocation)
        Me.gbxView.Controls.Add(Me.radContact)
        Me.gbxView.Controls.Add(Me.radParticular)
        Me.gbxView.Location = New System.Drawing.Point(680, 536)
        Me.gbxView.Name = "gbxView"
        Me.gbxView.Size = New System.Drawing.Size(320, 40)
        Me.gbxView.TabIndex = 5
        Me.gbxView.TabStop = False
        Me.gbxView.Text = "View"
        '
        'radLocation
        '
        Me.radLocation.Location = New System.Drawing.Point(112, 16)
        Me.radLocation.Name = "radLocation"
        Me.radLocation.Size = New System.Drawing.Size(96, 17)
        Me.radLocation.TabIndex = 1
        Me.radLocation.Text = "Location"
        '
        'radContact
        '
        Me.radContact.Location = New System.Drawing.Point(216, 16)
        Me.radContact.Name = "radContact"
        Me.radContact.Size = New System.Drawing.Size(96, 17)
        Me.radContact.TabIndex = 2
        Me.radContact.Text = "Contact"
        '
        'radParticular
        '
        Me.radParticular.Checked = True
        Me.radParticular.Location = New System.Drawing.Point(8, 16)
        Me.radParticular.Name = "radParticular"
        Me.radParticular.Size = New System.Drawing.Size(96, 17)
        Me.radParticular.TabIndex = 0
        Me.radParticular.TabStop = True
        Me.radParticular.Text = "Particular"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(848, 592)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(72, 24)
        Me.btnReset.TabIndex = 7
        Me.btnReset.Text = "&Reset"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        '
        'lblSearchFullName
        '
        Me.lblSearchFullName.Location = New System.Drawing.Point(8, 536)
        Me.lblSearchFullName.Name = "lblSearchFullName"
        Me.lblSearchFullName.Size = New System.Drawing.Size(328, 16)
        Me.lblSearchFullName.TabIndex = 187
        Me.lblSearchFullName.Text = "Search Full Name"
        '
        'txtSearchFullName
        '
        Me.txtSearchFullName.Location = New System.Drawing.Point(8, 552)
        Me.txtSearchFullName.MaxLength = 100
        Me.txtSearchFullName.Name = "txtSearchFullName"
        Me.txtSearchFullName.Size = New System.Drawing.Size(328, 20)
        Me.txtSearchFullName.TabIndex = 0
        '
        'fcbCountryWithPerson
        '
        Me.fcbCountryWithPerson.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
        Me.fcbCountryWithPerson.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCountryWithPerson.DisplayMember = "CountryName"
        Me.fcbCountryWithPerson.ForeColor = System.Drawing.Color.Gray
        Me.fcbCountryWithPerson.Location = New System.Drawing.Point(8, 592)
        Me.fcbCountryWithPerson.Mandatory = False
        Me.fcbCountryWithPerson.MaxDropDownItems = 20
        Me.fcbCountryWithPerson.MaxLength = 100
        Me.fcbCountryWithPerson.Name = "fcbCountryWithPerson"
        Me.fcbCountryWithPerson.Size = New System.Drawing.Size(328, 21)
        Me.fcbCountryWithPerson.TabIndex = 1
        Me.fcbCountryWithPerson.ValueMember = "CountryID"
        Me.fcbCountryWithPerson.Word = Nothing
        '
        'lblCountryName
        '
        Me.lblCountryName.Location = New System.Drawing.Point(8, 576)
        Me.lblCountryName.Name = "lblCountryName"
        Me.lblCountryName.Size = New System.Drawing.Size(328, 16)
        Me.lblCountryName.TabIndex = 183
        Me.lblCountryName.Text = "Country"
        '
        'grdPerson
        '
        Me.grdPerson.CaptionText = "Person"
        Me.grdPerson.DataMember = ""
        Me.grdPerson.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPerson.Location = New System.Drawing.Point(8, 8)
        Me.grdPerson.Name = "grdPerson"
        Me.grdPerson.ReadOnly = True
        Me.grdPerson.ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Particular_Auto
        Me.grdPerson.Size = New System.Drawing.Size(992, 520)
        Me.grdPerson.SortBy = BusinessSuite2.PersonGrid.eSortOrder.FullName
        Me.grdPerson.TabIndex = 190
        Me.grdPerson.TabStop = False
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
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(552, 592)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(128, 17)
        Me.chkAllOrganization.TabIndex = 4
        Me.chkAllOrganization.Text = "All Organization"
        '
        'gbxPersonFrom
        '
        Me.gbxPersonFrom.Controls.Add(Me.radAll)
        Me.gbxPersonFrom.Controls.Add(Me.radUnspecified)
        Me.gbxPersonFrom.Controls.Add(Me.radOrganizationNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.radBankNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.radCustomerNameBranch)
        Me.gbxPersonFrom.Controls.Add(Me.radSupplierNameBranch)
        Me.gbxPersonFrom.Location = New System.Drawing.Point(344, 544)
        Me.gbxPersonFrom.Name = "gbxPersonFrom"
        Me.gbxPersonFrom.Size = New System.Drawing.Size(200, 72)
        Me.gbxPersonFrom.TabIndex = 2
        Me.gbxPersonFrom.TabStop = False
        Me.gbxPersonFrom.Text = "Person From"
        '
        'radAll
        '
        Me.radAll.Checked = True
        Me.radAll.Location = New System.Drawing.Point(8, 16)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(88, 17)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        '
        'radUnspecified
        '
        Me.radUnspecified.Location = New System.Drawing.Point(104, 48)
        Me.radUnspecified.Name = "radUnspecified"
        Me.radUnspecified.Size = New System.Drawing.Size(88, 17)
        Me.radUnspecified.TabIndex = 5
        Me.radUnspecified.Text = "Unspecified"
        '
        'radOrganizationNameBranch
        '
        Me.radOrganizationNameBranch.Location = New System.Drawing.Point(8, 48)
        Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
        Me.radOrganizationNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radOrganizationNameBranch.TabIndex = 4
        Me.radOrganizationNameBranch.Text = "Organization"
        '
        'radBankNameBranch
        '
        Me.radBankNameBranch.Location = New System.Drawing.Point(104, 16)
        Me.radBankNameBranch.Name = "radBankNameBranch"
        Me.radBankNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radBankNameBranch.TabIndex = 1
        Me.radBankNameBranch.Text = "Bank"
        '
        'radCustomerNameBranch
        '
        Me.radCustomerNameBranch.Location = New System.Drawing.Point(104, 32)
        Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
        Me.radCustomerNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radCustomerNameBranch.TabIndex = 3
        Me.radCustomerNameBranch.Text = "Customer"
        '
        'radSupplierNameBranch
        '
        Me.radSupplierNameBranch.Location = New System.Drawing.Point(8, 32)
        Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
        Me.radSupplierNameBranch.Size = New System.Drawing.Size(88, 17)
        Me.radSupplierNameBranch.TabIndex = 2
        Me.radSupplierNameBranch.Text = "Supplier"
        '
        'lnkGroupEmail
        '
        Me.lnkGroupEmail.Location = New System.Drawing.Point(680, 592)
        Me.lnkGroupEmail.Name = "lnkGroupEmail"
        Me.lnkGroupEmail.Size = New System.Drawing.Size(160, 16)
        Me.lnkGroupEmail.TabIndex = 6
        Me.lnkGroupEmail.TabStop = True
        Me.lnkGroupEmail.Text = "Group Email"
        '
        'frmPersonQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.Controls.Add(Me.lnkGroupEmail)
        Me.Controls.Add(Me.gbxPersonFrom)
        Me.Controls.Add(Me.chkAllOrganization)
        Me.Controls.Add(Me.grdPerson)
        Me.Controls.Add(Me.chkShowDisconPerson)
        Me.Controls.Add(Me.gbxView)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblSearchFullName)
        Me.Controls.Add(Me.txtSearchFullName)
        Me.Controls.Add(Me.fcbCountryWithPerson)
        Me.Controls.Add(Me.lblCountryName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmPersonQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Person Query"
        Me.gbxView.ResumeLayout(False)
        CType(Me.grdPerson, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPersonFrom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkShowDisconPerson As System.Windows.Forms.CheckBox
    Friend WithEvents gbxView As System.Windows.Forms.GroupBox
    Friend WithEvents radLocation As System.Windows.Forms.RadioButton
    Friend WithEvents radContact As System.Windows.Forms.RadioButton
    Friend WithEvents radParticular As System.Windows.Forms.RadioButton
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblSearchFullName As System.Windows.Forms.Label
    Friend WithEvents txtSearchFullName As System.Windows.Forms.TextBox
    Friend WithEvents lblCountryName As System.Windows.Forms.Label
    Friend WithEvents grdPerson As BusinessSuite2.PersonGrid
    Friend WithEvents fcbCountryWithPerson As BusinessSuite2.FieldComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPersonFrom As System.Windows.Forms.GroupBox
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents lnkGroupEmail As System.Windows.Forms.LinkLabel

End Class
