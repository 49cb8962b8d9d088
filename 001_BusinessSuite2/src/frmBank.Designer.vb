Partial Class frmBank
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer requires the following declaration
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Friend WithEvents lblBankCode As System.Windows.Forms.Label
    Friend WithEvents txtBankCode As System.Windows.Forms.TextBox
    Friend WithEvents txtHandphone As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxNo As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblFaxNo As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblWebSite As System.Windows.Forms.Label
    Friend WithEvents btnEditCityName As System.Windows.Forms.Button
    Friend WithEvents btnEditCountryName As System.Windows.Forms.Button
    Friend WithEvents btnEditStateName As System.Windows.Forms.Button
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents fcbCityName As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbStateName As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCountryName As BusinessSuite2.FieldComboBox
    Friend WithEvents txtBankNote As System.Windows.Forms.TextBox
    Friend WithEvents grdBank As BusinessSuite2.BankGrid
    Friend WithEvents lblBankNote As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents chkDisconBank As System.Windows.Forms.CheckBox
    Friend WithEvents lblPhoneNo As System.Windows.Forms.Label
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents lblBankBranch As System.Windows.Forms.Label
    Friend WithEvents lblCountryName As System.Windows.Forms.Label
    Friend WithEvents lblCityName As System.Windows.Forms.Label
    Friend WithEvents lblStateName As System.Windows.Forms.Label
    Friend WithEvents lblHandPhone As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents btnIncharge As System.Windows.Forms.Button
    Friend WithEvents dcbBankName As BusinessSuite2.DistinctComboBox
    Friend WithEvents dcbBankBranch As BusinessSuite2.DistinctComboBox
    Friend WithEvents gbxView As System.Windows.Forms.GroupBox
    Friend WithEvents radLocation As System.Windows.Forms.RadioButton
    Friend WithEvents radContact As System.Windows.Forms.RadioButton
    Friend WithEvents radParticular As System.Windows.Forms.RadioButton
    Friend WithEvents txtRegistrationNo As System.Windows.Forms.TextBox
    Friend WithEvents lblRegNo As System.Windows.Forms.Label
    Friend WithEvents btnEditFieldName As System.Windows.Forms.Button
    Friend WithEvents fcbFieldName As BusinessSuite2.FieldComboBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblAddressFormat As System.Windows.Forms.Label
    Friend WithEvents afbAddressFormat As RalleTro.AddressFormatComboBox
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnCorrect = New System.Windows.Forms.Button
        Me.lblBankBranch = New System.Windows.Forms.Label
        Me.lblBankName = New System.Windows.Forms.Label
        Me.chkDisconBank = New System.Windows.Forms.CheckBox
        Me.lblBankCode = New System.Windows.Forms.Label
        Me.txtBankCode = New System.Windows.Forms.TextBox
        Me.txtHandphone = New System.Windows.Forms.TextBox
        Me.txtFaxNo = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.txtWebSite = New System.Windows.Forms.TextBox
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.lblFaxNo = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblPhoneNo = New System.Windows.Forms.Label
        Me.lblWebSite = New System.Windows.Forms.Label
        Me.lblHandPhone = New System.Windows.Forms.Label
        Me.btnEditCityName = New System.Windows.Forms.Button
        Me.btnEditCountryName = New System.Windows.Forms.Button
        Me.btnEditStateName = New System.Windows.Forms.Button
        Me.lblPlace = New System.Windows.Forms.Label
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.fcbCityName = New BusinessSuite2.FieldComboBox
        Me.fcbStateName = New BusinessSuite2.FieldComboBox
        Me.fcbCountryName = New BusinessSuite2.FieldComboBox
        Me.lblCityName = New System.Windows.Forms.Label
        Me.lblStateName = New System.Windows.Forms.Label
        Me.lblCountryName = New System.Windows.Forms.Label
        Me.txtBankNote = New System.Windows.Forms.TextBox
        Me.lblBankNote = New System.Windows.Forms.Label
        Me.grdBank = New BusinessSuite2.BankGrid
        Me.dcbBankName = New BusinessSuite2.DistinctComboBox
        Me.dcbBankBranch = New BusinessSuite2.DistinctComboBox
        Me.btnImport = New System.Windows.Forms.Button
        Me.FormContextMenu = New System.Windows.Forms.ContextMenu
        Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
        Me.cmnHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnIncharge = New System.Windows.Forms.Button
        Me.gbxView = New System.Windows.Forms.GroupBox
        Me.radLocation = New System.Windows.Forms.RadioButton
        Me.radContact = New System.Windows.Forms.RadioButton
        Me.radParticular = New System.Windows.Forms.RadioButton
        Me.txtRegistrationNo = New System.Windows.Forms.TextBox
        Me.lblRegNo = New System.Windows.Forms.Label
        Me.btnEditFieldName = New System.Windows.Forms.Button
        Me.fcbFieldName = New BusinessSuite2.FieldComboBox
        Me.lblFieldName = New System.Windows.Forms.Label
        Me.lblAddressFormat = New System.Windows.Forms.Label
        Me.afbAddressFormat = New RalleTro.AddressFormatComboBox
        Me.lnkTutorial = New System.Windows.Forms.LinkLabel
        CType(Me.grdBank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxView.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(448, 592)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(72, 24)
        Me.btnNext.TabIndex = 22
        Me.btnNext.Text = "Nex&t"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(688, 592)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 25
        Me.btnAdd.Text = "&Add"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(928, 592)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 28
        Me.btnExit.Text = "E&xit"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(848, 592)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 27
        Me.btnDelete.Text = "&Delete"
        '
        'btnCorrect
        '
        Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
        Me.btnCorrect.Name = "btnCorrect"
        Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
        Me.btnCorrect.TabIndex = 26
        Me.btnCorrect.Text = "&Correct"
        '
        'lblBankBranch
        '
        Me.lblBankBranch.Location = New System.Drawing.Point(8, 464)
        Me.lblBankBranch.Name = "lblBankBranch"
        Me.lblBankBranch.Size = New System.Drawing.Size(352, 16)
        Me.lblBankBranch.TabIndex = 22
        Me.lblBankBranch.Text = "Branch / Division"
        '
        'lblBankName
        '
        Me.lblBankName.Location = New System.Drawing.Point(8, 424)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(352, 16)
        Me.lblBankName.TabIndex = 21
        Me.lblBankName.Text = "Bank Name"
        '
        'chkDisconBank
        '
        Me.chkDisconBank.Location = New System.Drawing.Point(256, 400)
        Me.chkDisconBank.Name = "chkDisconBank"
        Me.chkDisconBank.Size = New System.Drawing.Size(96, 17)
        Me.chkDisconBank.TabIndex = 4
        Me.chkDisconBank.TabStop = False
        Me.chkDisconBank.Text = "Discontinued"
        '
        'lblBankCode
        '
        Me.lblBankCode.Location = New System.Drawing.Point(8, 384)
        Me.lblBankCode.Name = "lblBankCode"
        Me.lblBankCode.Size = New System.Drawing.Size(104, 16)
        Me.lblBankCode.TabIndex = 45
        Me.lblBankCode.Text = "Bank Code"
        '
        'txtBankCode
        '
        Me.txtBankCode.Location = New System.Drawing.Point(8, 400)
        Me.txtBankCode.MaxLength = 15
        Me.txtBankCode.Name = "txtBankCode"
        Me.txtBankCode.Size = New System.Drawing.Size(104, 20)
        Me.txtBankCode.TabIndex = 2
        '
        'txtHandphone
        '
        Me.txtHandphone.Location = New System.Drawing.Point(688, 480)
        Me.txtHandphone.MaxLength = 100
        Me.txtHandphone.Name = "txtHandphone"
        Me.txtHandphone.Size = New System.Drawing.Size(312, 20)
        Me.txtHandphone.TabIndex = 19
        '
        'txtFaxNo
        '
        Me.txtFaxNo.Location = New System.Drawing.Point(688, 520)
        Me.txtFaxNo.MaxLength = 100
        Me.txtFaxNo.Name = "txtFaxNo"
        Me.txtFaxNo.Size = New System.Drawing.Size(312, 20)
        Me.txtFaxNo.TabIndex = 20
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.Honeydew
        Me.txtEmail.Location = New System.Drawing.Point(688, 560)
        Me.txtEmail.MaxLength = 255
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(312, 20)
        Me.txtEmail.TabIndex = 21
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(688, 440)
        Me.txtPhoneNo.MaxLength = 100
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(312, 20)
        Me.txtPhoneNo.TabIndex = 18
        '
        'txtWebSite
        '
        Me.txtWebSite.BackColor = System.Drawing.Color.Honeydew
        Me.txtWebSite.Location = New System.Drawing.Point(368, 560)
        Me.txtWebSite.MaxLength = 255
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(312, 20)
        Me.txtWebSite.TabIndex = 17
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(600, 360)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(80, 20)
        Me.txtPostalCode.TabIndex = 9
        '
        'txtPlace
        '
        Me.txtPlace.BackColor = System.Drawing.Color.Honeydew
        Me.txtPlace.Location = New System.Drawing.Point(368, 360)
        Me.txtPlace.MaxLength = 400
        Me.txtPlace.Multiline = True
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPlace.Size = New System.Drawing.Size(224, 64)
        Me.txtPlace.TabIndex = 8
        '
        'lblFaxNo
        '
        Me.lblFaxNo.Location = New System.Drawing.Point(688, 504)
        Me.lblFaxNo.Name = "lblFaxNo"
        Me.lblFaxNo.Size = New System.Drawing.Size(312, 16)
        Me.lblFaxNo.TabIndex = 156
        Me.lblFaxNo.Text = "Fax No"
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(688, 544)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(312, 16)
        Me.lblEmail.TabIndex = 157
        Me.lblEmail.Text = "Email"
        '
        'lblPhoneNo
        '
        Me.lblPhoneNo.Location = New System.Drawing.Point(688, 424)
        Me.lblPhoneNo.Name = "lblPhoneNo"
        Me.lblPhoneNo.Size = New System.Drawing.Size(312, 16)
        Me.lblPhoneNo.TabIndex = 155
        Me.lblPhoneNo.Text = "Tel No"
        '
        'lblWebSite
        '
        Me.lblWebSite.Location = New System.Drawing.Point(368, 544)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(312, 16)
        Me.lblWebSite.TabIndex = 159
        Me.lblWebSite.Text = "Web Site"
        '
        'lblHandPhone
        '
        Me.lblHandPhone.Location = New System.Drawing.Point(688, 464)
        Me.lblHandPhone.Name = "lblHandPhone"
        Me.lblHandPhone.Size = New System.Drawing.Size(312, 16)
        Me.lblHandPhone.TabIndex = 158
        Me.lblHandPhone.Text = "Hand Phone"
        '
        'btnEditCityName
        '
        Me.btnEditCityName.Location = New System.Drawing.Point(640, 440)
        Me.btnEditCityName.Name = "btnEditCityName"
        Me.btnEditCityName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCityName.TabIndex = 12
        Me.btnEditCityName.TabStop = False
        Me.btnEditCityName.Text = "Edit..."
        '
        'btnEditCountryName
        '
        Me.btnEditCountryName.Location = New System.Drawing.Point(640, 520)
        Me.btnEditCountryName.Name = "btnEditCountryName"
        Me.btnEditCountryName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditCountryName.TabIndex = 16
        Me.btnEditCountryName.TabStop = False
        Me.btnEditCountryName.Text = "Edit..."
        '
        'btnEditStateName
        '
        Me.btnEditStateName.Location = New System.Drawing.Point(640, 480)
        Me.btnEditStateName.Name = "btnEditStateName"
        Me.btnEditStateName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditStateName.TabIndex = 14
        Me.btnEditStateName.TabStop = False
        Me.btnEditStateName.Text = "Edit..."
        '
        'lblPlace
        '
        Me.lblPlace.Location = New System.Drawing.Point(368, 344)
        Me.lblPlace.Name = "lblPlace"
        Me.lblPlace.Size = New System.Drawing.Size(224, 16)
        Me.lblPlace.TabIndex = 141
        Me.lblPlace.Text = "Place"
        '
        'lblPostalCode
        '
        Me.lblPostalCode.Location = New System.Drawing.Point(600, 344)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(80, 16)
        Me.lblPostalCode.TabIndex = 142
        Me.lblPostalCode.Text = "Postal Code"
        '
        'fcbCityName
        '
        Me.fcbCityName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbCityName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCityName.DisplayMember = "CityName"
        Me.fcbCityName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbCityName.Location = New System.Drawing.Point(368, 440)
        Me.fcbCityName.Mandatory = False
        Me.fcbCityName.MaxDropDownItems = 20
        Me.fcbCityName.MaxLength = 100
        Me.fcbCityName.Name = "fcbCityName"
        Me.fcbCityName.Size = New System.Drawing.Size(272, 21)
        Me.fcbCityName.TabIndex = 11
        Me.fcbCityName.ValueMember = "CityID"
        Me.fcbCityName.Word = Nothing
        '
        'fcbStateName
        '
        Me.fcbStateName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbStateName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbStateName.DisplayMember = "StateName"
        Me.fcbStateName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbStateName.Location = New System.Drawing.Point(368, 480)
        Me.fcbStateName.Mandatory = False
        Me.fcbStateName.MaxDropDownItems = 20
        Me.fcbStateName.MaxLength = 100
        Me.fcbStateName.Name = "fcbStateName"
        Me.fcbStateName.Size = New System.Drawing.Size(272, 21)
        Me.fcbStateName.TabIndex = 13
        Me.fcbStateName.ValueMember = "StateID"
        Me.fcbStateName.Word = Nothing
        '
        'fcbCountryName
        '
        Me.fcbCountryName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbCountryName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbCountryName.DisplayMember = "CountryName"
        Me.fcbCountryName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbCountryName.Location = New System.Drawing.Point(368, 520)
        Me.fcbCountryName.Mandatory = False
        Me.fcbCountryName.MaxDropDownItems = 20
        Me.fcbCountryName.MaxLength = 100
        Me.fcbCountryName.Name = "fcbCountryName"
        Me.fcbCountryName.Size = New System.Drawing.Size(272, 21)
        Me.fcbCountryName.TabIndex = 15
        Me.fcbCountryName.ValueMember = "CountryID"
        Me.fcbCountryName.Word = Nothing
        '
        'lblCityName
        '
        Me.lblCityName.Location = New System.Drawing.Point(368, 424)
        Me.lblCityName.Name = "lblCityName"
        Me.lblCityName.Size = New System.Drawing.Size(272, 16)
        Me.lblCityName.TabIndex = 143
        Me.lblCityName.Text = "City"
        '
        'lblStateName
        '
        Me.lblStateName.Location = New System.Drawing.Point(368, 464)
        Me.lblStateName.Name = "lblStateName"
        Me.lblStateName.Size = New System.Drawing.Size(272, 16)
        Me.lblStateName.TabIndex = 140
        Me.lblStateName.Text = "State"
        '
        'lblCountryName
        '
        Me.lblCountryName.Location = New System.Drawing.Point(368, 504)
        Me.lblCountryName.Name = "lblCountryName"
        Me.lblCountryName.Size = New System.Drawing.Size(272, 16)
        Me.lblCountryName.TabIndex = 139
        Me.lblCountryName.Text = "Country"
        '
        'txtBankNote
        '
        Me.txtBankNote.Location = New System.Drawing.Point(8, 520)
        Me.txtBankNote.MaxLength = 1000
        Me.txtBankNote.Multiline = True
        Me.txtBankNote.Name = "txtBankNote"
        Me.txtBankNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBankNote.Size = New System.Drawing.Size(352, 96)
        Me.txtBankNote.TabIndex = 7
        '
        'lblBankNote
        '
        Me.lblBankNote.Location = New System.Drawing.Point(8, 504)
        Me.lblBankNote.Name = "lblBankNote"
        Me.lblBankNote.Size = New System.Drawing.Size(352, 16)
        Me.lblBankNote.TabIndex = 161
        Me.lblBankNote.Text = "Note"
        '
        'grdBank
        '
        Me.grdBank.CaptionText = "Bank"
        Me.grdBank.DataMember = ""
        Me.grdBank.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdBank.Location = New System.Drawing.Point(8, 8)
        Me.grdBank.Name = "grdBank"
        Me.grdBank.ReadOnly = True
        Me.grdBank.ShowColumn = BusinessSuite2.BankGrid.eGridStyle.Particular_Auto
        Me.grdBank.Size = New System.Drawing.Size(992, 328)
        Me.grdBank.SortBy = BusinessSuite2.BankGrid.eSortOrder.BankID
        Me.grdBank.TabIndex = 162
        Me.grdBank.TabStop = False
        '
        'dcbBankName
        '
        Me.dcbBankName.AllowEdit = True
        Me.dcbBankName.BackColor = System.Drawing.Color.LightYellow
        Me.dcbBankName.DisplayMember = "BankName"
        Me.dcbBankName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbBankName.Location = New System.Drawing.Point(8, 440)
        Me.dcbBankName.Mandatory = True
        Me.dcbBankName.MaxLength = 100
        Me.dcbBankName.Name = "dcbBankName"
        Me.dcbBankName.Size = New System.Drawing.Size(352, 21)
        Me.dcbBankName.TabIndex = 5
        Me.dcbBankName.ValueMember = "BankName"
        '
        'dcbBankBranch
        '
        Me.dcbBankBranch.AllowEdit = True
        Me.dcbBankBranch.BackColor = System.Drawing.SystemColors.Window
        Me.dcbBankBranch.DisplayMember = "BankBranch"
        Me.dcbBankBranch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dcbBankBranch.Location = New System.Drawing.Point(8, 480)
        Me.dcbBankBranch.Mandatory = False
        Me.dcbBankBranch.MaxLength = 100
        Me.dcbBankBranch.Name = "dcbBankBranch"
        Me.dcbBankBranch.Size = New System.Drawing.Size(352, 21)
        Me.dcbBankBranch.TabIndex = 6
        Me.dcbBankBranch.ValueMember = "BankBranch"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(608, 592)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(72, 24)
        Me.btnImport.TabIndex = 24
        Me.btnImport.Text = "&Import"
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
        'btnIncharge
        '
        Me.btnIncharge.Location = New System.Drawing.Point(528, 592)
        Me.btnIncharge.Name = "btnIncharge"
        Me.btnIncharge.Size = New System.Drawing.Size(72, 24)
        Me.btnIncharge.TabIndex = 23
        Me.btnIncharge.Text = "In Charge"
        '
        'gbxView
        '
        Me.gbxView.Controls.Add(Me.radLocation)
        Me.gbxView.Controls.Add(Me.radContact)
        Me.gbxView.Controls.Add(Me.radParticular)
        Me.gbxView.Location = New System.Drawing.Point(704, 344)
        Me.gbxView.Name = "gbxView"
        Me.gbxView.Size = New System.Drawing.Size(292, 40)
        Me.gbxView.TabIndex = 29
        Me.gbxView.TabStop = False
        Me.gbxView.Text = "View"
        '
        'radLocation
        '
        Me.radLocation.Location = New System.Drawing.Point(94, 16)
        Me.radLocation.Name = "radLocation"
        Me.radLocation.Size = New System.Drawing.Size(80, 17)
        Me.radLocation.TabIndex = 3
        Me.radLocation.Text = "Location"
        '
        'radContact
        '
        Me.radContact.Location = New System.Drawing.Point(180, 16)
        Me.radContact.Name = "radContact"
        Me.radContact.Size = New System.Drawing.Size(80, 17)
        Me.radContact.TabIndex = 2
        Me.radContact.Text = "Contact"
        '
        'radParticular
        '
        Me.radParticular.Checked = True
        Me.radParticular.Location = New System.Drawing.Point(8, 16)
        Me.radParticular.Name = "radParticular"
        Me.radParticular.Size = New System.Drawing.Size(80, 17)
        Me.radParticular.TabIndex = 0
        Me.radParticular.TabStop = True
        Me.radParticular.Text = "Particular"
        '
        'txtRegistrationNo
        '
        Me.txtRegistrationNo.Location = New System.Drawing.Point(120, 400)
        Me.txtRegistrationNo.MaxLength = 30
        Me.txtRegistrationNo.Name = "txtRegistrationNo"
        Me.txtRegistrationNo.Size = New System.Drawing.Size(104, 20)
        Me.txtRegistrationNo.TabIndex = 3
        '
        'lblRegNo
        '
        Me.lblRegNo.Location = New System.Drawing.Point(120, 384)
        Me.lblRegNo.Name = "lblRegNo"
        Me.lblRegNo.Size = New System.Drawing.Size(104, 16)
        Me.lblRegNo.TabIndex = 169
        Me.lblRegNo.Text = "Registration No."
        '
        'btnEditFieldName
        '
        Me.btnEditFieldName.Location = New System.Drawing.Point(320, 360)
        Me.btnEditFieldName.Name = "btnEditFieldName"
        Me.btnEditFieldName.Size = New System.Drawing.Size(40, 23)
        Me.btnEditFieldName.TabIndex = 1
        Me.btnEditFieldName.TabStop = False
        Me.btnEditFieldName.Text = "Edit..."
        '
        'fcbFieldName
        '
        Me.fcbFieldName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
        Me.fcbFieldName.BackColor = System.Drawing.SystemColors.Window
        Me.fcbFieldName.DisplayMember = "FieldName"
        Me.fcbFieldName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fcbFieldName.Location = New System.Drawing.Point(8, 360)
        Me.fcbFieldName.Mandatory = False
        Me.fcbFieldName.MaxDropDownItems = 20
        Me.fcbFieldName.MaxLength = 50
        Me.fcbFieldName.Name = "fcbFieldName"
        Me.fcbFieldName.Size = New System.Drawing.Size(312, 21)
        Me.fcbFieldName.TabIndex = 0
        Me.fcbFieldName.ValueMember = "FieldID"
        Me.fcbFieldName.Word = Nothing
        '
        'lblFieldName
        '
        Me.lblFieldName.Location = New System.Drawing.Point(8, 344)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(312, 16)
        Me.lblFieldName.TabIndex = 172
        Me.lblFieldName.Text = "Field"
        '
        'lblAddressFormat
        '
        Me.lblAddressFormat.Location = New System.Drawing.Point(600, 384)
        Me.lblAddressFormat.Name = "lblAddressFormat"
        Me.lblAddressFormat.Size = New System.Drawing.Size(80, 16)
        Me.lblAddressFormat.TabIndex = 174
        Me.lblAddressFormat.Text = "Format"
        '
        'afbAddressFormat
        '
        Me.afbAddressFormat.AllowEdit = False
        Me.afbAddressFormat.ForeColor = System.Drawing.Color.Blue
        Me.afbAddressFormat.Location = New System.Drawing.Point(600, 400)
        Me.afbAddressFormat.Name = "afbAddressFormat"
        Me.afbAddressFormat.Size = New System.Drawing.Size(80, 21)
        Me.afbAddressFormat.TabIndex = 10
        Me.afbAddressFormat.TabStop = False
        '
        'lnkTutorial
        '
        Me.lnkTutorial.Location = New System.Drawing.Point(368, 600)
        Me.lnkTutorial.Name = "lnkTutorial"
        Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
        Me.lnkTutorial.TabIndex = 30
        Me.lnkTutorial.TabStop = True
        Me.lnkTutorial.Text = "Tutorial"
        '
        'frmBank
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.ContextMenu = Me.FormContextMenu
        Me.Controls.Add(Me.lnkTutorial)
        Me.Controls.Add(Me.lblAddressFormat)
        Me.Controls.Add(Me.afbAddressFormat)
        Me.Controls.Add(Me.btnEditFieldName)
        Me.Controls.Add(Me.fcbFieldName)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.txtRegistrationNo)
        Me.Controls.Add(Me.txtBankNote)
        Me.Controls.Add(Me.txtBankCode)
        Me.Controls.Add(Me.txtPlace)
        Me.Controls.Add(Me.txtPostalCode)
        Me.Controls.Add(Me.txtWebSite)
        Me.Controls.Add(Me.txtPhoneNo)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtFaxNo)
        Me.Controls.Add(Me.txtHandphone)
        Me.Controls.Add(Me.lblRegNo)
        Me.Controls.Add(Me.gbxView)
        Me.Controls.Add(Me.btnIncharge)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.grdBank)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCorrect)
        Me.Controls.Add(Me.lblBankNote)
        Me.Controls.Add(Me.lblBankName)
        Me.Controls.Add(Me.lblBankBranch)
        Me.Controls.Add(Me.dcbBankName)
        Me.Controls.Add(Me.dcbBankBranch)
        Me.Controls.Add(Me.lblBankCode)
        Me.Controls.Add(Me.chkDisconBank)
        Me.Controls.Add(Me.lblPostalCode)
        Me.Controls.Add(Me.lblPlace)
        Me.Controls.Add(Me.fcbCountryName)
        Me.Controls.Add(Me.lblCountryName)
        Me.Controls.Add(Me.fcbStateName)
        Me.Controls.Add(Me.fcbCityName)
        Me.Controls.Add(Me.lblCityName)
        Me.Controls.Add(Me.lblStateName)
        Me.Controls.Add(Me.btnEditStateName)
        Me.Controls.Add(Me.btnEditCountryName)
        Me.Controls.Add(Me.btnEditCityName)
        Me.Controls.Add(Me.lblPhoneNo)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblFaxNo)
        Me.Controls.Add(Me.lblHandPhone)
        Me.Controls.Add(Me.lblWebSite)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmBank"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bank Editor"
        CType(Me.grdBank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxView.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
