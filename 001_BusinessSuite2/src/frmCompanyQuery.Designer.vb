<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyQuery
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdCompany As CompanyGrid
    Friend WithEvents gbxView As System.Windows.Forms.GroupBox
    Friend WithEvents radParticular As System.Windows.Forms.RadioButton
    Friend WithEvents radContact As System.Windows.Forms.RadioButton
    Friend WithEvents radLocation As System.Windows.Forms.RadioButton
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents fcbFieldWithCompany As FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkShowDisconCompany As System.Windows.Forms.CheckBox
    Friend WithEvents lblSearchCompanyNameBranch As System.Windows.Forms.Label
    Friend WithEvents txtSearchCompanyNameBranch As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblCountryName As System.Windows.Forms.Label
    Friend WithEvents fcbCountryWithCompany As FieldComboBox
    Friend WithEvents grdIncharge As InchargeGrid
    Friend WithEvents lnkGroupEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents chkShowDisconPerson As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fcbFieldWithCompany = New FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.chkShowDisconCompany = New System.Windows.Forms.CheckBox
        Me.lblCountryName = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.lblSearchCompanyNameBranch = New System.Windows.Forms.Label
        Me.txtSearchCompanyNameBranch = New System.Windows.Forms.TextBox
        Me.fcbCountryWithCompany = New FieldComboBox
        Me.grdCompany = New CompanyGrid
        Me.gbxView = New System.Windows.Forms.GroupBox
        Me.radLocation = New System.Windows.Forms.RadioButton
        Me.radContact = New System.Windows.Forms.RadioButton
        Me.radParticular = New System.Windows.Forms.RadioButton
        Me.btnReset = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdIncharge = New InchargeGrid
        Me.lnkGroupEmail = New System.Windows.Forms.LinkLabel
        Me.chkShowDisconPerson = New System.Windows.Forms.CheckBox
        Me.chkAllOrganization = New System.Windows.Forms.CheckBox
        CType(Me.grdCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxView.SuspendLayout()
        CType(Me.grdIncharge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fcbFieldWithCompany
        '
        Me.fcbFieldWithCompany.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbFieldWithCompany.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldWithCompany.DisplayMember = "FieldName"
        Me.fcbFieldWithCompany.ForeColor = System.Drawing.Color.Gray
        Me.fcbFieldWithCompany.Location = New System.Drawing.Point(672, 432)
        Me.fcbFieldWithCompany.Mandatory = False
        Me.fcbFieldWithCompany.MaxDropDownItems = 20
        Me.fcbFieldWithCompany.MaxLength = 50
        Me.fcbFieldWithCompany.Name = "fcbFieldWithCompany"
        Me.fcbFieldWithCompany.Size = New System.Drawing.Size(328, 21)
        Me.fcbFieldWithCompany.TabIndex = 1
        Me.fcbFieldWithCompany.ValueMember = "FieldID"
        Me.fcbFieldWithCompany.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(672, 416)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(328, 16)
        Me.lblFieldName.TabIndex = 10
        Me.lblFieldName.Text = "Field"
        '
        'chkShowDisconCompany
        '
        Me.chkShowDisconCompany.Location = New System.Drawing.Point(672, 544)
        Me.chkShowDisconCompany.Name = "chkShowDisconCompany"
        Me.chkShowDisconCompany.Size = New System.Drawing.Size(168, 17)
        Me.chkShowDisconCompany.TabIndex = 4
        Me.chkShowDisconCompany.Text = "Show Discon Company"
        '
        'lblCountryName
        '
        Me.lblCountryName.Location = New System.Drawing.Point(672, 496)
        Me.lblCountryName.Name = "lblCountryName"
        Me.lblCountryName.Size = New System.Drawing.Size(328, 16)
        Me.lblCountryName.TabIndex = 11
        Me.lblCountryName.Text = "Country"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        '
        'lblSearchCompanyNameBranch
        '
        Me.lblSearchCompanyNameBranch.Location = New System.Drawing.Point(672, 456)
        Me.lblSearchCompanyNameBranch.Name = "lblSearchCompanyNameBranch"
        Me.lblSearchCompanyNameBranch.Size = New System.Drawing.Size(328, 16)
        Me.lblSearchCompanyNameBranch.TabIndex = 12
        Me.lblSearchCompanyNameBranch.Text = "Search Company"
        '
        'txtSearchCompanyNameBranch
        '
        Me.txtSearchCompanyNameBranch.Location = New System.Drawing.Point(672, 472)
        Me.txtSearchCompanyNameBranch.MaxLength = 205
        Me.txtSearchCompanyNameBranch.Name = "txtSearchCompanyNameBranch"
        Me.txtSearchCompanyNameBranch.Size = New System.Drawing.Size(328, 20)
        Me.txtSearchCompanyNameBranch.TabIndex = 2
        '
        'fcbCountryWithCompany
        '
        Me.fcbCountryWithCompany.AllowEdit = FieldComboBox.eEditable.Never
        Me.fcbCountryWithCompany.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCountryWithCompany.DisplayMember = "CountryName"
        Me.fcbCountryWithCompany.ForeColor = System.Drawing.Color.Gray
        Me.fcbCountryWithCompany.Location = New System.Drawing.Point(672, 512)
        Me.fcbCountryWithCompany.Mandatory = False
        Me.fcbCountryWithCompany.MaxDropDownItems = 20
        Me.fcbCountryWithCompany.MaxLength = 100
        Me.fcbCountryWithCompany.Name = "fcbCountryWithCompany"
        Me.fcbCountryWithCompany.Size = New System.Drawing.Size(328, 21)
        Me.fcbCountryWithCompany.TabIndex = 3
        Me.fcbCountryWithCompany.ValueMember = "CountryID"
        Me.fcbCountryWithCompany.Word = Nothing
        '
        'grdCompany
        '
        Me.grdCompany.CaptionText = "Company"
        Me.grdCompany.DataMember = ""
        Me.grdCompany.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCompany.Location = New System.Drawing.Point(8, 8)
        Me.grdCompany.Name = "grdCompany"
        Me.grdCompany.ReadOnly = True
        Me.grdCompany.ShowColumn = CompanyGrid.eGridStyle.Particular_Auto
        Me.grdCompany.Size = New System.Drawing.Size(992, 352)
        Me.grdCompany.SortBy = CompanyGrid.eSortOrder.CompanyNameBranch
        Me.grdCompany.TabIndex = 20
        Me.grdCompany.TabStop = False
        '
        'gbxView
        '
        Me.gbxView.Controls.Add(Me.radLocation)
        Me.gbxView.Controls.Add(Me.radContact)
        Me.gbxView.Controls.Add(Me.radParticular)
        Me.gbxView.Location = New System.Drawing.Point(672, 368)
        Me.gbxView.Name = "gbxView"
        Me.gbxView.Size = New System.Drawing.Size(328, 40)
        Me.gbxView.TabIndex = 0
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
        'grdIncharge
        '
        Me.grdIncharge.CaptionText = "Person In Charge"
        Me.grdIncharge.DataMember = ""
        Me.grdIncharge.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIncharge.Location = New System.Drawing.Point(8, 360)
        Me.grdIncharge.Name = "grdIncharge"
        Me.grdIncharge.ReadOnly = True
        Me.grdIncharge.ShowColumn = InchargeGrid.eGridStyle.Incharge_Auto
        Me.grdIncharge.Size = New System.Drawing.Size(656, 256)
        Me.grdIncharge.SortBy = InchargeGrid.eSortOrder.FullName
        Me.grdIncharge.TabIndex = 21
        Me.grdIncharge.TabStop = False
        '
        'lnkGroupEmail
        '
        Me.lnkGroupEmail.Location = New System.Drawing.Point(672, 592)
        Me.lnkGroupEmail.Name = "lnkGroupEmail"
        Me.lnkGroupEmail.Size = New System.Drawing.Size(160, 16)
        Me.lnkGroupEmail.TabIndex = 6
        Me.lnkGroupEmail.TabStop = True
        Me.lnkGroupEmail.Text = "Group Email"
        '
        'chkShowDisconPerson
        '
        Me.chkShowDisconPerson.Location = New System.Drawing.Point(864, 544)
        Me.chkShowDisconPerson.Name = "chkShowDisconPerson"
        Me.chkShowDisconPerson.Size = New System.Drawing.Size(136, 17)
        Me.chkShowDisconPerson.TabIndex = 5
        Me.chkShowDisconPerson.Text = "Show Left"
        '
        'chkAllOrganization
        '
        Me.chkAllOrganization.Location = New System.Drawing.Point(672, 566)
        Me.chkAllOrganization.Name = "chkAllOrganization"
        Me.chkAllOrganization.Size = New System.Drawing.Size(168, 17)
        Me.chkAllOrganization.TabIndex = 9
        Me.chkAllOrganization.Text = "All Organization"
        '
        'frmCompanyQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 624)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.chkAllOrganization)
        Me.Controls.Add(Me.chkShowDisconPerson)
        Me.Controls.Add(Me.lnkGroupEmail)
        Me.Controls.Add(Me.grdIncharge)
        Me.Controls.Add(Me.fcbCountryWithCompany)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.gbxView)
        Me.Controls.Add(Me.grdCompany)
        Me.Controls.Add(Me.lblSearchCompanyNameBranch)
        Me.Controls.Add(Me.txtSearchCompanyNameBranch)
        Me.Controls.Add(Me.fcbFieldWithCompany)
        Me.Controls.Add(Me.chkShowDisconCompany)
        Me.Controls.Add(Me.lblCountryName)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblFieldName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmCompanyQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Company Query"
        CType(Me.grdCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxView.ResumeLayout(False)
        CType(Me.grdIncharge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
