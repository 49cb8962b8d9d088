<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerson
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
		Me.btnNext = New System.Windows.Forms.Button
		Me.btnAdd = New System.Windows.Forms.Button
		Me.btnExit = New System.Windows.Forms.Button
		Me.btnDelete = New System.Windows.Forms.Button
		Me.btnCorrect = New System.Windows.Forms.Button
		Me.lblFullName = New System.Windows.Forms.Label
		Me.txtSurname = New System.Windows.Forms.TextBox
		Me.txtFullName = New System.Windows.Forms.TextBox
		Me.chkDisconPerson = New System.Windows.Forms.CheckBox
		Me.txtIdentityNo = New System.Windows.Forms.TextBox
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
		Me.txtPersonNote = New System.Windows.Forms.TextBox
		Me.lblPersonNote = New System.Windows.Forms.Label
		Me.lblGivenName = New System.Windows.Forms.Label
		Me.txtGivenName = New System.Windows.Forms.TextBox
		Me.btnEditGenderName = New System.Windows.Forms.Button
		Me.btnEditSaluteName = New System.Windows.Forms.Button
		Me.lblSaluteName = New System.Windows.Forms.Label
		Me.fcbSaluteName = New BusinessSuite2.FieldComboBox
		Me.lblGender = New System.Windows.Forms.Label
		Me.fcbGenderName = New BusinessSuite2.FieldComboBox
		Me.lblSurname = New System.Windows.Forms.Label
		Me.lblIdentityNo = New System.Windows.Forms.Label
		Me.chkUseCompanyCommunication = New System.Windows.Forms.CheckBox
		Me.btnImport = New System.Windows.Forms.Button
		Me.FormContextMenu = New System.Windows.Forms.ContextMenu
		Me.cmnChangeLabel = New System.Windows.Forms.MenuItem
		Me.cmnHelp = New System.Windows.Forms.MenuItem
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.grdPerson = New BusinessSuite2.PersonGrid
		Me.gbxPersonFrom = New System.Windows.Forms.GroupBox
		Me.radAll = New System.Windows.Forms.RadioButton
		Me.radUnspecified = New System.Windows.Forms.RadioButton
		Me.radOrganizationNameBranch = New System.Windows.Forms.RadioButton
		Me.radBankNameBranch = New System.Windows.Forms.RadioButton
		Me.radCustomerNameBranch = New System.Windows.Forms.RadioButton
		Me.radSupplierNameBranch = New System.Windows.Forms.RadioButton
		Me.gbxView = New System.Windows.Forms.GroupBox
		Me.radLocation = New System.Windows.Forms.RadioButton
		Me.radContact = New System.Windows.Forms.RadioButton
		Me.radParticular = New System.Windows.Forms.RadioButton
		Me.chkAllOrganization = New System.Windows.Forms.CheckBox
		Me.lblAddressFormat = New System.Windows.Forms.Label
		Me.afbAddressFormat = New RalleTro.AddressFormatComboBox
		Me.lnkTutorial = New System.Windows.Forms.LinkLabel
		CType(Me.grdPerson, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.gbxPersonFrom.SuspendLayout()
		Me.gbxView.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnNext
		'
		Me.btnNext.Location = New System.Drawing.Point(528, 592)
		Me.btnNext.Name = "btnNext"
		Me.btnNext.Size = New System.Drawing.Size(72, 24)
		Me.btnNext.TabIndex = 25
		Me.btnNext.Text = "Nex&t"
		'
		'btnAdd
		'
		Me.btnAdd.Location = New System.Drawing.Point(688, 592)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(72, 24)
		Me.btnAdd.TabIndex = 27
		Me.btnAdd.Text = "&Add"
		'
		'btnExit
		'
		Me.btnExit.Location = New System.Drawing.Point(928, 592)
		Me.btnExit.Name = "btnExit"
		Me.btnExit.Size = New System.Drawing.Size(72, 24)
		Me.btnExit.TabIndex = 30
		Me.btnExit.Text = "E&xit"
		'
		'btnDelete
		'
		Me.btnDelete.Location = New System.Drawing.Point(848, 592)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(72, 24)
		Me.btnDelete.TabIndex = 29
		Me.btnDelete.Text = "&Delete"
		'
		'btnCorrect
		'
		Me.btnCorrect.Location = New System.Drawing.Point(768, 592)
		Me.btnCorrect.Name = "btnCorrect"
		Me.btnCorrect.Size = New System.Drawing.Size(72, 24)
		Me.btnCorrect.TabIndex = 28
		Me.btnCorrect.Text = "&Correct"
		'
		'lblFullName
		'
		Me.lblFullName.Location = New System.Drawing.Point(8, 376)
		Me.lblFullName.Name = "lblFullName"
		Me.lblFullName.Size = New System.Drawing.Size(104, 16)
		Me.lblFullName.TabIndex = 21
		Me.lblFullName.Text = "Full Name"
		'
		'txtSurname
		'
		Me.txtSurname.BackColor = System.Drawing.SystemColors.Window
		Me.txtSurname.Location = New System.Drawing.Point(192, 432)
		Me.txtSurname.MaxLength = 100
		Me.txtSurname.Name = "txtSurname"
		Me.txtSurname.Size = New System.Drawing.Size(168, 20)
		Me.txtSurname.TabIndex = 4
		'
		'txtFullName
		'
		Me.txtFullName.BackColor = System.Drawing.Color.LightYellow
		Me.txtFullName.Location = New System.Drawing.Point(8, 392)
		Me.txtFullName.MaxLength = 100
		Me.txtFullName.Name = "txtFullName"
		Me.txtFullName.Size = New System.Drawing.Size(352, 20)
		Me.txtFullName.TabIndex = 2
		'
		'chkDisconPerson
		'
		Me.chkDisconPerson.Location = New System.Drawing.Point(256, 352)
		Me.chkDisconPerson.Name = "chkDisconPerson"
		Me.chkDisconPerson.Size = New System.Drawing.Size(96, 17)
		Me.chkDisconPerson.TabIndex = 1
		Me.chkDisconPerson.Text = "Left"
		'
		'txtIdentityNo
		'
		Me.txtIdentityNo.Location = New System.Drawing.Point(8, 352)
		Me.txtIdentityNo.MaxLength = 15
		Me.txtIdentityNo.Name = "txtIdentityNo"
		Me.txtIdentityNo.Size = New System.Drawing.Size(176, 20)
		Me.txtIdentityNo.TabIndex = 0
		'
		'txtHandphone
		'
		Me.txtHandphone.Location = New System.Drawing.Point(688, 392)
		Me.txtHandphone.MaxLength = 100
		Me.txtHandphone.Name = "txtHandphone"
		Me.txtHandphone.Size = New System.Drawing.Size(312, 20)
		Me.txtHandphone.TabIndex = 20
		'
		'txtFaxNo
		'
		Me.txtFaxNo.Location = New System.Drawing.Point(688, 432)
		Me.txtFaxNo.MaxLength = 100
		Me.txtFaxNo.Name = "txtFaxNo"
		Me.txtFaxNo.Size = New System.Drawing.Size(312, 20)
		Me.txtFaxNo.TabIndex = 21
		'
		'txtEmail
		'
		Me.txtEmail.BackColor = System.Drawing.Color.Honeydew
		Me.txtEmail.Location = New System.Drawing.Point(688, 472)
		Me.txtEmail.MaxLength = 255
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.Size = New System.Drawing.Size(312, 20)
		Me.txtEmail.TabIndex = 22
		'
		'txtPhoneNo
		'
		Me.txtPhoneNo.Location = New System.Drawing.Point(688, 352)
		Me.txtPhoneNo.MaxLength = 100
		Me.txtPhoneNo.Name = "txtPhoneNo"
		Me.txtPhoneNo.Size = New System.Drawing.Size(312, 20)
		Me.txtPhoneNo.TabIndex = 19
		'
		'txtWebSite
		'
		Me.txtWebSite.BackColor = System.Drawing.Color.Honeydew
		Me.txtWebSite.Location = New System.Drawing.Point(368, 552)
		Me.txtWebSite.MaxLength = 255
		Me.txtWebSite.Name = "txtWebSite"
		Me.txtWebSite.Size = New System.Drawing.Size(312, 20)
		Me.txtWebSite.TabIndex = 18
		'
		'txtPostalCode
		'
		Me.txtPostalCode.Location = New System.Drawing.Point(600, 352)
		Me.txtPostalCode.MaxLength = 15
		Me.txtPostalCode.Name = "txtPostalCode"
		Me.txtPostalCode.Size = New System.Drawing.Size(80, 20)
		Me.txtPostalCode.TabIndex = 10
		'
		'txtPlace
		'
		Me.txtPlace.BackColor = System.Drawing.Color.Honeydew
		Me.txtPlace.Location = New System.Drawing.Point(368, 352)
		Me.txtPlace.MaxLength = 400
		Me.txtPlace.Multiline = True
		Me.txtPlace.Name = "txtPlace"
		Me.txtPlace.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtPlace.Size = New System.Drawing.Size(224, 56)
		Me.txtPlace.TabIndex = 9
		'
		'lblFaxNo
		'
		Me.lblFaxNo.Location = New System.Drawing.Point(688, 416)
		Me.lblFaxNo.Name = "lblFaxNo"
		Me.lblFaxNo.Size = New System.Drawing.Size(312, 16)
		Me.lblFaxNo.TabIndex = 156
		Me.lblFaxNo.Text = "Fax No"
		'
		'lblEmail
		'
		Me.lblEmail.Location = New System.Drawing.Point(688, 456)
		Me.lblEmail.Name = "lblEmail"
		Me.lblEmail.Size = New System.Drawing.Size(312, 16)
		Me.lblEmail.TabIndex = 157
		Me.lblEmail.Text = "Email"
		'
		'lblPhoneNo
		'
		Me.lblPhoneNo.Location = New System.Drawing.Point(688, 336)
		Me.lblPhoneNo.Name = "lblPhoneNo"
		Me.lblPhoneNo.Size = New System.Drawing.Size(312, 16)
		Me.lblPhoneNo.TabIndex = 155
		Me.lblPhoneNo.Text = "Tel No"
		'
		'lblWebSite
		'
		Me.lblWebSite.Location = New System.Drawing.Point(368, 536)
		Me.lblWebSite.Name = "lblWebSite"
		Me.lblWebSite.Size = New System.Drawing.Size(312, 16)
		Me.lblWebSite.TabIndex = 159
		Me.lblWebSite.Text = "Web Site"
		'
		'lblHandPhone
		'
		Me.lblHandPhone.Location = New System.Drawing.Point(688, 376)
		Me.lblHandPhone.Name = "lblHandPhone"
		Me.lblHandPhone.Size = New System.Drawing.Size(312, 16)
		Me.lblHandPhone.TabIndex = 158
		Me.lblHandPhone.Text = "Hand Phone"
		'
		'btnEditCityName
		'
		Me.btnEditCityName.Location = New System.Drawing.Point(640, 432)
		Me.btnEditCityName.Name = "btnEditCityName"
		Me.btnEditCityName.Size = New System.Drawing.Size(40, 23)
		Me.btnEditCityName.TabIndex = 13
		Me.btnEditCityName.TabStop = False
		Me.btnEditCityName.Text = "Edit..."
		'
		'btnEditCountryName
		'
		Me.btnEditCountryName.Location = New System.Drawing.Point(640, 512)
		Me.btnEditCountryName.Name = "btnEditCountryName"
		Me.btnEditCountryName.Size = New System.Drawing.Size(40, 23)
		Me.btnEditCountryName.TabIndex = 17
		Me.btnEditCountryName.TabStop = False
		Me.btnEditCountryName.Text = "Edit..."
		'
		'btnEditStateName
		'
		Me.btnEditStateName.Location = New System.Drawing.Point(640, 472)
		Me.btnEditStateName.Name = "btnEditStateName"
		Me.btnEditStateName.Size = New System.Drawing.Size(40, 23)
		Me.btnEditStateName.TabIndex = 15
		Me.btnEditStateName.TabStop = False
		Me.btnEditStateName.Text = "Edit..."
		'
		'lblPlace
		'
		Me.lblPlace.Location = New System.Drawing.Point(368, 336)
		Me.lblPlace.Name = "lblPlace"
		Me.lblPlace.Size = New System.Drawing.Size(224, 16)
		Me.lblPlace.TabIndex = 141
		Me.lblPlace.Text = "Place"
		'
		'lblPostalCode
		'
		Me.lblPostalCode.Location = New System.Drawing.Point(600, 336)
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
		Me.fcbCityName.Location = New System.Drawing.Point(368, 432)
		Me.fcbCityName.Mandatory = False
		Me.fcbCityName.MaxDropDownItems = 20
		Me.fcbCityName.MaxLength = 100
		Me.fcbCityName.Name = "fcbCityName"
		Me.fcbCityName.Size = New System.Drawing.Size(272, 21)
		Me.fcbCityName.TabIndex = 12
		Me.fcbCityName.ValueMember = "CityID"
		Me.fcbCityName.Word = Nothing
		'
		'fcbStateName
		'
		Me.fcbStateName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
		Me.fcbStateName.BackColor = System.Drawing.SystemColors.Window
		Me.fcbStateName.DisplayMember = "StateName"
		Me.fcbStateName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fcbStateName.Location = New System.Drawing.Point(368, 472)
		Me.fcbStateName.Mandatory = False
		Me.fcbStateName.MaxDropDownItems = 20
		Me.fcbStateName.MaxLength = 100
		Me.fcbStateName.Name = "fcbStateName"
		Me.fcbStateName.Size = New System.Drawing.Size(272, 21)
		Me.fcbStateName.TabIndex = 14
		Me.fcbStateName.ValueMember = "StateID"
		Me.fcbStateName.Word = Nothing
		'
		'fcbCountryName
		'
		Me.fcbCountryName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
		Me.fcbCountryName.BackColor = System.Drawing.SystemColors.Window
		Me.fcbCountryName.DisplayMember = "CountryName"
		Me.fcbCountryName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fcbCountryName.Location = New System.Drawing.Point(368, 512)
		Me.fcbCountryName.Mandatory = False
		Me.fcbCountryName.MaxDropDownItems = 20
		Me.fcbCountryName.MaxLength = 100
		Me.fcbCountryName.Name = "fcbCountryName"
		Me.fcbCountryName.Size = New System.Drawing.Size(272, 21)
		Me.fcbCountryName.TabIndex = 16
		Me.fcbCountryName.ValueMember = "CountryID"
		Me.fcbCountryName.Word = Nothing
		'
		'lblCityName
		'
		Me.lblCityName.Location = New System.Drawing.Point(368, 416)
		Me.lblCityName.Name = "lblCityName"
		Me.lblCityName.Size = New System.Drawing.Size(272, 16)
		Me.lblCityName.TabIndex = 143
		Me.lblCityName.Text = "City"
		'
		'lblStateName
		'
		Me.lblStateName.Location = New System.Drawing.Point(368, 456)
		Me.lblStateName.Name = "lblStateName"
		Me.lblStateName.Size = New System.Drawing.Size(272, 16)
		Me.lblStateName.TabIndex = 140
		Me.lblStateName.Text = "State"
		'
		'lblCountryName
		'
		Me.lblCountryName.Location = New System.Drawing.Point(368, 496)
		Me.lblCountryName.Name = "lblCountryName"
		Me.lblCountryName.Size = New System.Drawing.Size(272, 16)
		Me.lblCountryName.TabIndex = 139
		Me.lblCountryName.Text = "Country"
		'
		'txtPersonNote
		'
		Me.txtPersonNote.Location = New System.Drawing.Point(688, 512)
		Me.txtPersonNote.MaxLength = 1000
		Me.txtPersonNote.Multiline = True
		Me.txtPersonNote.Name = "txtPersonNote"
		Me.txtPersonNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtPersonNote.Size = New System.Drawing.Size(312, 64)
		Me.txtPersonNote.TabIndex = 23
		'
		'lblPersonNote
		'
		Me.lblPersonNote.Location = New System.Drawing.Point(688, 496)
		Me.lblPersonNote.Name = "lblPersonNote"
		Me.lblPersonNote.Size = New System.Drawing.Size(312, 16)
		Me.lblPersonNote.TabIndex = 161
		Me.lblPersonNote.Text = "Note"
		'
		'lblGivenName
		'
		Me.lblGivenName.Location = New System.Drawing.Point(8, 416)
		Me.lblGivenName.Name = "lblGivenName"
		Me.lblGivenName.Size = New System.Drawing.Size(176, 16)
		Me.lblGivenName.TabIndex = 56
		Me.lblGivenName.Text = "Given Name"
		'
		'txtGivenName
		'
		Me.txtGivenName.BackColor = System.Drawing.SystemColors.Window
		Me.txtGivenName.Location = New System.Drawing.Point(8, 432)
		Me.txtGivenName.MaxLength = 100
		Me.txtGivenName.Name = "txtGivenName"
		Me.txtGivenName.Size = New System.Drawing.Size(176, 20)
		Me.txtGivenName.TabIndex = 3
		'
		'btnEditGenderName
		'
		Me.btnEditGenderName.Location = New System.Drawing.Point(320, 472)
		Me.btnEditGenderName.Name = "btnEditGenderName"
		Me.btnEditGenderName.Size = New System.Drawing.Size(40, 23)
		Me.btnEditGenderName.TabIndex = 8
		Me.btnEditGenderName.TabStop = False
		Me.btnEditGenderName.Text = "Edit..."
		'
		'btnEditSaluteName
		'
		Me.btnEditSaluteName.Location = New System.Drawing.Point(144, 472)
		Me.btnEditSaluteName.Name = "btnEditSaluteName"
		Me.btnEditSaluteName.Size = New System.Drawing.Size(40, 23)
		Me.btnEditSaluteName.TabIndex = 6
		Me.btnEditSaluteName.TabStop = False
		Me.btnEditSaluteName.Text = "Edit..."
		'
		'lblSaluteName
		'
		Me.lblSaluteName.Location = New System.Drawing.Point(8, 456)
		Me.lblSaluteName.Name = "lblSaluteName"
		Me.lblSaluteName.Size = New System.Drawing.Size(136, 16)
		Me.lblSaluteName.TabIndex = 51
		Me.lblSaluteName.Text = "Title"
		'
		'fcbSaluteName
		'
		Me.fcbSaluteName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Always
		Me.fcbSaluteName.BackColor = System.Drawing.SystemColors.Window
		Me.fcbSaluteName.DisplayMember = "SaluteName"
		Me.fcbSaluteName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fcbSaluteName.Location = New System.Drawing.Point(8, 472)
		Me.fcbSaluteName.Mandatory = False
		Me.fcbSaluteName.MaxDropDownItems = 20
		Me.fcbSaluteName.MaxLength = 15
		Me.fcbSaluteName.Name = "fcbSaluteName"
		Me.fcbSaluteName.Size = New System.Drawing.Size(136, 21)
		Me.fcbSaluteName.TabIndex = 5
		Me.fcbSaluteName.ValueMember = "SaluteID"
		Me.fcbSaluteName.Word = Nothing
		'
		'lblGender
		'
		Me.lblGender.Location = New System.Drawing.Point(192, 456)
		Me.lblGender.Name = "lblGender"
		Me.lblGender.Size = New System.Drawing.Size(128, 16)
		Me.lblGender.TabIndex = 49
		Me.lblGender.Text = "Gender"
		'
		'fcbGenderName
		'
		Me.fcbGenderName.AllowEdit = BusinessSuite2.FieldComboBox.eEditable.Never
		Me.fcbGenderName.BackColor = System.Drawing.SystemColors.Window
		Me.fcbGenderName.DisplayMember = "GenderName"
		Me.fcbGenderName.ForeColor = System.Drawing.Color.Blue
		Me.fcbGenderName.Location = New System.Drawing.Point(192, 472)
		Me.fcbGenderName.Mandatory = False
		Me.fcbGenderName.MaxDropDownItems = 20
		Me.fcbGenderName.MaxLength = 15
		Me.fcbGenderName.Name = "fcbGenderName"
		Me.fcbGenderName.Size = New System.Drawing.Size(128, 21)
		Me.fcbGenderName.TabIndex = 7
		Me.fcbGenderName.ValueMember = "GenderID"
		Me.fcbGenderName.Word = Nothing
		'
		'lblSurname
		'
		Me.lblSurname.Location = New System.Drawing.Point(192, 416)
		Me.lblSurname.Name = "lblSurname"
		Me.lblSurname.Size = New System.Drawing.Size(168, 16)
		Me.lblSurname.TabIndex = 45
		Me.lblSurname.Text = "Surname"
		'
		'lblIdentityNo
		'
		Me.lblIdentityNo.Location = New System.Drawing.Point(8, 336)
		Me.lblIdentityNo.Name = "lblIdentityNo"
		Me.lblIdentityNo.Size = New System.Drawing.Size(176, 16)
		Me.lblIdentityNo.TabIndex = 35
		Me.lblIdentityNo.Text = "Identity No"
		'
		'chkUseCompanyCommunication
		'
		Me.chkUseCompanyCommunication.Location = New System.Drawing.Point(8, 504)
		Me.chkUseCompanyCommunication.Name = "chkUseCompanyCommunication"
		Me.chkUseCompanyCommunication.Size = New System.Drawing.Size(208, 24)
		Me.chkUseCompanyCommunication.TabIndex = 9
		Me.chkUseCompanyCommunication.TabStop = False
		Me.chkUseCompanyCommunication.Text = "Use Company Location and Contact"
		'
		'btnImport
		'
		Me.btnImport.Location = New System.Drawing.Point(608, 592)
		Me.btnImport.Name = "btnImport"
		Me.btnImport.Size = New System.Drawing.Size(72, 24)
		Me.btnImport.TabIndex = 26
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
		'grdPerson
		'
		Me.grdPerson.CaptionText = "Person"
		Me.grdPerson.DataMember = ""
		Me.grdPerson.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdPerson.Location = New System.Drawing.Point(8, 8)
		Me.grdPerson.Name = "grdPerson"
		Me.grdPerson.ReadOnly = True
		Me.grdPerson.ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Particular_Auto
		Me.grdPerson.Size = New System.Drawing.Size(992, 320)
		Me.grdPerson.SortBy = BusinessSuite2.PersonGrid.eSortOrder.PersonID
		Me.grdPerson.TabIndex = 164
		Me.grdPerson.TabStop = False
		'
		'gbxPersonFrom
		'
		Me.gbxPersonFrom.Controls.Add(Me.radAll)
		Me.gbxPersonFrom.Controls.Add(Me.radUnspecified)
		Me.gbxPersonFrom.Controls.Add(Me.radOrganizationNameBranch)
		Me.gbxPersonFrom.Controls.Add(Me.radBankNameBranch)
		Me.gbxPersonFrom.Controls.Add(Me.radCustomerNameBranch)
		Me.gbxPersonFrom.Controls.Add(Me.radSupplierNameBranch)
		Me.gbxPersonFrom.Location = New System.Drawing.Point(8, 544)
		Me.gbxPersonFrom.Name = "gbxPersonFrom"
		Me.gbxPersonFrom.Size = New System.Drawing.Size(200, 72)
		Me.gbxPersonFrom.TabIndex = 31
		Me.gbxPersonFrom.TabStop = False
		Me.gbxPersonFrom.Text = "Person From"
		'
		'radAll
		'
		Me.radAll.Checked = True
		Me.radAll.Location = New System.Drawing.Point(8, 16)
		Me.radAll.Name = "radAll"
		Me.radAll.Size = New System.Drawing.Size(88, 17)
		Me.radAll.TabIndex = 7
		Me.radAll.TabStop = True
		Me.radAll.Text = "All"
		'
		'radUnspecified
		'
		Me.radUnspecified.Location = New System.Drawing.Point(104, 48)
		Me.radUnspecified.Name = "radUnspecified"
		Me.radUnspecified.Size = New System.Drawing.Size(88, 17)
		Me.radUnspecified.TabIndex = 6
		Me.radUnspecified.Text = "Unspecified"
		'
		'radOrganizationNameBranch
		'
		Me.radOrganizationNameBranch.Location = New System.Drawing.Point(8, 48)
		Me.radOrganizationNameBranch.Name = "radOrganizationNameBranch"
		Me.radOrganizationNameBranch.Size = New System.Drawing.Size(88, 17)
		Me.radOrganizationNameBranch.TabIndex = 5
		Me.radOrganizationNameBranch.Text = "Organization"
		'
		'radBankNameBranch
		'
		Me.radBankNameBranch.Location = New System.Drawing.Point(104, 16)
		Me.radBankNameBranch.Name = "radBankNameBranch"
		Me.radBankNameBranch.Size = New System.Drawing.Size(88, 17)
		Me.radBankNameBranch.TabIndex = 2
		Me.radBankNameBranch.Text = "Bank"
		'
		'radCustomerNameBranch
		'
		Me.radCustomerNameBranch.Location = New System.Drawing.Point(104, 32)
		Me.radCustomerNameBranch.Name = "radCustomerNameBranch"
		Me.radCustomerNameBranch.Size = New System.Drawing.Size(88, 17)
		Me.radCustomerNameBranch.TabIndex = 1
		Me.radCustomerNameBranch.Text = "Customer"
		'
		'radSupplierNameBranch
		'
		Me.radSupplierNameBranch.Location = New System.Drawing.Point(8, 32)
		Me.radSupplierNameBranch.Name = "radSupplierNameBranch"
		Me.radSupplierNameBranch.Size = New System.Drawing.Size(88, 17)
		Me.radSupplierNameBranch.TabIndex = 0
		Me.radSupplierNameBranch.Text = "Supplier"
		'
		'gbxView
		'
		Me.gbxView.Controls.Add(Me.radLocation)
		Me.gbxView.Controls.Add(Me.radContact)
		Me.gbxView.Controls.Add(Me.radParticular)
		Me.gbxView.Location = New System.Drawing.Point(216, 544)
		Me.gbxView.Name = "gbxView"
		Me.gbxView.Size = New System.Drawing.Size(96, 72)
		Me.gbxView.TabIndex = 32
		Me.gbxView.TabStop = False
		Me.gbxView.Text = "View"
		'
		'radLocation
		'
		Me.radLocation.Location = New System.Drawing.Point(8, 32)
		Me.radLocation.Name = "radLocation"
		Me.radLocation.Size = New System.Drawing.Size(80, 17)
		Me.radLocation.TabIndex = 3
		Me.radLocation.Text = "Location"
		'
		'radContact
		'
		Me.radContact.Location = New System.Drawing.Point(8, 48)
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
		'chkAllOrganization
		'
		Me.chkAllOrganization.Location = New System.Drawing.Point(320, 592)
		Me.chkAllOrganization.Name = "chkAllOrganization"
		Me.chkAllOrganization.Size = New System.Drawing.Size(112, 17)
		Me.chkAllOrganization.TabIndex = 24
		Me.chkAllOrganization.TabStop = False
		Me.chkAllOrganization.Text = "All Organization"
		'
		'lblAddressFormat
		'
		Me.lblAddressFormat.Location = New System.Drawing.Point(600, 376)
		Me.lblAddressFormat.Name = "lblAddressFormat"
		Me.lblAddressFormat.Size = New System.Drawing.Size(80, 16)
		Me.lblAddressFormat.TabIndex = 222
		Me.lblAddressFormat.Text = "Format"
		'
		'afbAddressFormat
		'
		Me.afbAddressFormat.AllowEdit = False
		Me.afbAddressFormat.ForeColor = System.Drawing.Color.Blue
		Me.afbAddressFormat.Location = New System.Drawing.Point(600, 392)
		Me.afbAddressFormat.Name = "afbAddressFormat"
		Me.afbAddressFormat.Size = New System.Drawing.Size(80, 21)
		Me.afbAddressFormat.TabIndex = 11
		Me.afbAddressFormat.TabStop = False
		'
		'lnkTutorial
		'
		Me.lnkTutorial.Location = New System.Drawing.Point(448, 600)
		Me.lnkTutorial.Name = "lnkTutorial"
		Me.lnkTutorial.Size = New System.Drawing.Size(72, 16)
		Me.lnkTutorial.TabIndex = 33
		Me.lnkTutorial.TabStop = True
		Me.lnkTutorial.Text = "Tutorial"
		'
		'frmPerson
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(1008, 622)
		Me.ContextMenu = Me.FormContextMenu
		Me.Controls.Add(Me.lnkTutorial)
		Me.Controls.Add(Me.lblAddressFormat)
		Me.Controls.Add(Me.afbAddressFormat)
		Me.Controls.Add(Me.chkAllOrganization)
		Me.Controls.Add(Me.gbxView)
		Me.Controls.Add(Me.gbxPersonFrom)
		Me.Controls.Add(Me.grdPerson)
		Me.Controls.Add(Me.btnImport)
		Me.Controls.Add(Me.btnNext)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.btnExit)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnCorrect)
		Me.Controls.Add(Me.txtPersonNote)
		Me.Controls.Add(Me.txtFaxNo)
		Me.Controls.Add(Me.txtEmail)
		Me.Controls.Add(Me.txtPhoneNo)
		Me.Controls.Add(Me.txtWebSite)
		Me.Controls.Add(Me.txtHandphone)
		Me.Controls.Add(Me.txtPostalCode)
		Me.Controls.Add(Me.txtPlace)
		Me.Controls.Add(Me.txtGivenName)
		Me.Controls.Add(Me.txtFullName)
		Me.Controls.Add(Me.txtSurname)
		Me.Controls.Add(Me.txtIdentityNo)
		Me.Controls.Add(Me.lblPersonNote)
		Me.Controls.Add(Me.chkUseCompanyCommunication)
		Me.Controls.Add(Me.lblHandPhone)
		Me.Controls.Add(Me.lblFaxNo)
		Me.Controls.Add(Me.lblEmail)
		Me.Controls.Add(Me.lblPhoneNo)
		Me.Controls.Add(Me.lblWebSite)
		Me.Controls.Add(Me.btnEditCityName)
		Me.Controls.Add(Me.btnEditCountryName)
		Me.Controls.Add(Me.lblCityName)
		Me.Controls.Add(Me.fcbCountryName)
		Me.Controls.Add(Me.fcbCityName)
		Me.Controls.Add(Me.fcbStateName)
		Me.Controls.Add(Me.lblStateName)
		Me.Controls.Add(Me.lblCountryName)
		Me.Controls.Add(Me.btnEditStateName)
		Me.Controls.Add(Me.lblPostalCode)
		Me.Controls.Add(Me.lblPlace)
		Me.Controls.Add(Me.fcbSaluteName)
		Me.Controls.Add(Me.lblGender)
		Me.Controls.Add(Me.fcbGenderName)
		Me.Controls.Add(Me.lblSurname)
		Me.Controls.Add(Me.lblGivenName)
		Me.Controls.Add(Me.btnEditGenderName)
		Me.Controls.Add(Me.chkDisconPerson)
		Me.Controls.Add(Me.lblFullName)
		Me.Controls.Add(Me.lblIdentityNo)
		Me.Controls.Add(Me.btnEditSaluteName)
		Me.Controls.Add(Me.lblSaluteName)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.Name = "frmPerson"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Person Editor"
		CType(Me.grdPerson, System.ComponentModel.ISupportInitialize).EndInit()
		Me.gbxPersonFrom.ResumeLayout(False)
		Me.gbxView.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnCorrect As System.Windows.Forms.Button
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
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents lblPhoneNo As System.Windows.Forms.Label
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents lblPlace As System.Windows.Forms.Label
    Friend WithEvents lblCountryName As System.Windows.Forms.Label
    Friend WithEvents lblCityName As System.Windows.Forms.Label
    Friend WithEvents lblStateName As System.Windows.Forms.Label
    Friend WithEvents lblHandPhone As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents grdPerson As BusinessSuite2.PersonGrid
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonNote As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonNote As System.Windows.Forms.Label
    Friend WithEvents lblIdentityNo As System.Windows.Forms.Label
    Friend WithEvents txtIdentityNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblSurname As System.Windows.Forms.Label
    Friend WithEvents fcbSaluteName As BusinessSuite2.FieldComboBox
    Friend WithEvents lblGender As System.Windows.Forms.Label
    Friend WithEvents fcbGenderName As BusinessSuite2.FieldComboBox
    Friend WithEvents btnEditSaluteName As System.Windows.Forms.Button
    Friend WithEvents btnEditGenderName As System.Windows.Forms.Button
    Friend WithEvents chkUseCompanyCommunication As System.Windows.Forms.CheckBox
    Friend WithEvents lblGivenName As System.Windows.Forms.Label
    Friend WithEvents txtGivenName As System.Windows.Forms.TextBox
    Friend WithEvents gbxPersonFrom As System.Windows.Forms.GroupBox
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radCustomerNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radSupplierNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents gbxView As System.Windows.Forms.GroupBox
    Friend WithEvents radLocation As System.Windows.Forms.RadioButton
    Friend WithEvents radContact As System.Windows.Forms.RadioButton
    Friend WithEvents radParticular As System.Windows.Forms.RadioButton
    Friend WithEvents chkDisconPerson As System.Windows.Forms.CheckBox
    Friend WithEvents radUnspecified As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllOrganization As System.Windows.Forms.CheckBox
    Friend WithEvents lblAddressFormat As System.Windows.Forms.Label
    Friend WithEvents afbAddressFormat As RalleTro.AddressFormatComboBox
    Friend WithEvents lblSaluteName As System.Windows.Forms.Label
    Friend WithEvents lnkTutorial As System.Windows.Forms.LinkLabel

End Class
