''' <summary>
''' Maintains login accounts and per-module access levels for people listed in grdUser, filtered by
''' company, department, title and company group. Each refresh runs the same chain: a filter change
''' reloads grdUser through batReload_grdPerson, sbrToText_UserGrid copies the current row into the
''' edit controls, sbrConvertAccessLevel loads that person's stored levels into the ual combos,
''' sbrDataGuard enables or disables Update and Remove, and sbrVariable updates the design-mode
''' caption. Shared Boolean flags coordinate the event handlers: bNotInitialize blocks them until
''' Load finishes, bToTextSub and bSelectCompanyGroup keep changes made by code from counting as
''' edits, and bDataChanged drives the unsaved-changes prompt on close. Update and Remove write
''' through clsEagle and then reload the grid.
''' </summary>
Public Class frmUser
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Id of the person on the current grid row, copied from grdUser.piPersonID in
    ''' sbrToText_UserGrid; saving, removal and rights lookups use it, and sbrDataGuard treats 0 or
    ''' less as no selection.
    ''' </summary>
    Private iPersonID As Integer
    Private sLicenseName As String
    ''' <summary>
    ''' Name of the last radio button checked in the company group box; batReload_fcbCompany,
    ''' batReload_grdPerson, sbrConvertAccessLevel and the help dialog branch on these name strings,
    ''' so renaming a radio button makes it fall into the Case Else branches.
    ''' </summary>
    Private sGroup As String
    ''' <summary>
    ''' Text put into txtLoginUserName when the row was loaded: the stored user name, or the full
    ''' name when none exists; the Remove confirmation quotes it.
    ''' </summary>
    Private sLastLoginUserName As String
    ''' <summary>
    ''' Stays False until frmUserLite_Load has filled the controls, so change events raised by that
    ''' loading do nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set by CurrentCellChanged so the MouseUp that follows the same click does not run the
    ''' refresh chain a second time.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' Set when the user edits the login name, a level combo, the access organization or the global
    ''' box; cleared after each row load and after a successful Update or Remove, and checked when
    ''' the form closes.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Checked state from the most recent radio button event; when chkAllOrganization raises the
    ''' shared handler, this kept value decides whether the reload runs.
    ''' </summary>
    Private bRadioBoxCheckStatus As Boolean
    ''' <summary>
    ''' True while sbrToText_UserGrid fills the edit controls, so sbrDataGuard calls raised by those
    ''' assignments are skipped.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' True while a group change reloads combos and grid, so the SelectedIndexChanged and
    ''' TextChanged events this causes do not mark the form as changed.
    ''' </summary>
    Private bSelectCompanyGroup As Boolean
    Private ctlControl As Control
    Private ualComboBox As FieldComboBox
    Private chkCheckBox As CheckBox
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Only in DESIGN mode, writes the person, department and title ids into the caption; the close
    ''' prompt builds its title from Me.Text, so it shows these ids too.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "PerID:" & iPersonID & "  DptID:" & CStr(fcbDepartmentName.SelectedValue) & "  TitleID:" & CStr(fcbTitleName.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Copies connection settings into clsEagle and clsMDI before any combo loads data, then sets
    ''' the starting filters. Must run before grdUser.LoadUser, which uses the grid filters set at
    ''' its end.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' Both global checkboxes appear only for the Professional edition together with
            ' RIGHT_GLOBAL; any other edition hides them regardless of rights.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL Then
                    chkIsGlobal.Visible = True
                    chkAllOrganization.Visible = True
                Else
                    chkIsGlobal.Visible = False
                    chkAllOrganization.Visible = False
                End If
            Else
                chkAllOrganization.Visible = False
                chkIsGlobal.Visible = False
            End If
            ' Each module combo is enabled from its own license flag; a missing key yields
            ' Nothing, which CBool turns into False, leaving that combo disabled.
            ualPurchasing.Enabled = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Purchasing2Lic"))
            ualInvoicing.Enabled = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Invoicing2Lic"))
            ualInventory.Enabled = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic"))
            ualProductSale.Enabled = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("ProductSale2Lic"))
            ualFinanceTool.Enabled = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic"))
            ualContact.Enabled = CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic"))
        End With
        With clsMDI
			.ServerName = mdiBusinessSuite2.SERVER_NAME
			.Database = mdiBusinessSuite2.DATABASE
			.UserID = mdiBusinessSuite2.USER_ID
			.Password = mdiBusinessSuite2.PASSWORD
			.HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
		End With
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.None
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With
        With fcbDepartmentName
            .DisplayField = FieldComboBox.eField.DepartmentWithEmployee
            .LoadDataSet()
        End With
        With fcbTitleName
            .DisplayField = FieldComboBox.eField.TitleWithEmployee
            .LoadDataSet()
        End With
        With fcbAccessOrganization
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            ' With global rights the organization list is loaded with the -2 filter value instead
            ' of the user's own organization; either way the current organization is preselected
            ' afterwards.
            If mdiBusinessSuite2.RIGHT_GLOBAL Then
                .FindByORGANIZATION_ID = -2
            Else
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
            .SelectedValue = mdiBusinessSuite2.ORGANIZATION_ID
            ' Only the Professional edition lets the user pick a different access organization.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                .Enabled = True
            Else
                .Enabled = False
            End If
        End With
        ' All six level combos start with the Deny license filter; radGroup_CheckedChanged reloads
        ' them with Employee or Incharge once the form is initialized.
        With ualPurchasing
            .DisplayField = FieldComboBox.eField.AccessLevel
            .FindByLicenseFor = FieldComboBox.eLicenseFor.Deny
            .DisplayField = FieldComboBox.eField.AccessLevel
            .LoadDataSet()
        End With
        With ualInvoicing
            .DisplayField = FieldComboBox.eField.AccessLevel
            .FindByLicenseFor = FieldComboBox.eLicenseFor.Deny
            .DisplayField = FieldComboBox.eField.AccessLevel
            .LoadDataSet()
        End With
        With ualInventory
            .DisplayField = FieldComboBox.eField.AccessLevel
            .FindByLicenseFor = FieldComboBox.eLicenseFor.Deny
            .DisplayField = FieldComboBox.eField.AccessLevel
            .LoadDataSet()
        End With
        With ualProductSale
            .DisplayField = FieldComboBox.eField.AccessLevel
            .FindByLicenseFor = FieldComboBox.eLicenseFor.Deny
            .DisplayField = FieldComboBox.eField.AccessLevel
            .LoadDataSet()
        End With
        With ualFinanceTool
            .DisplayField = FieldComboBox.eField.AccessLevel
            .FindByLicenseFor = FieldComboBox.eLicenseFor.Deny
            .DisplayField = FieldComboBox.eField.AccessLevel
            .LoadDataSet()
        End With
        With ualContact
            .DisplayField = FieldComboBox.eField.AccessLevel
            .FindByLicenseFor = FieldComboBox.eLicenseFor.Deny
            .DisplayField = FieldComboBox.eField.AccessLevel
            .LoadDataSet()
        End With
        ' Sets the grid filters only; the rows are loaded later by LoadUser in frmUserLite_Load.
        With grdUser
            .ShowColumn = UserGrid.eGridStyle.User_Auto
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByMasterCompanyID = 0
            .FindByDisconPerson = UserGrid.eBoolean.No
            .濾CompanyGroup = UserGrid.eCompanyGroup.None
            .ShowColumn = UserGrid.eGridStyle.User_Auto
        End With
    End Sub

    ''' <summary>
    ''' Walks the top-level controls and hands each to sbrScanControl, which recurses into
    ''' containers.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            '呼叫副程式
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Attaches a tooltip built from clsMDI.載幫助 for this form and control name, then recurses into
    ''' the children when the control's runtime type is listed in clsMDI.ContainerType.
    ''' Array.IndexOf compares exact types, so a subclass of a listed container type is not
    ''' descended into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctl As Control = ctlAllControl
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctl.Name)))
        If Array.IndexOf(clsMDI.ContainerType, ctl.GetType) >= 0 Then
            For Each ctlContainer In ctl.Controls
                sbrScanControl(ctlContainer)
            Next
        End If
        '將控制元件變成 Nothing
        ctl = Nothing
    End Sub

    ''' <summary>
    ''' Order matters: configuration and filters first, then the grid, then the edit controls from
    ''' its current row. bNotInitialize is raised only after this, so events fired by these loads
    ''' are ignored.
    ''' </summary>
    Private Sub frmUserLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        '控制項提示
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        grdUser.LoadUser()
        sbrToText_UserGrid()
        sbrConvertAccessLevel()
        bNotInitialize = True
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        ' When this changes the checked state, radGroup_CheckedChanged runs with bNotInitialize
        ' already True, reloading the level combos with the Employee filter and refreshing the
        ' company list and grid for that group.
        Me.radOrganizationNameBranch.Checked = True
        Me.grdUser.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when bDataChanged is set; answering No cancels the close. On any
    ''' close that proceeds, the form's name is removed from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmUserLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the edit area when the grid cell moves, but only after initialization and while
    ''' the grid reports NotLoadDataSet, so cell moves raised during a grid load do not trigger it.
    ''' </summary>
    Private Sub grdUser_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUser.CurrentCellChanged
        If grdUser.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_UserGrid()
            sbrConvertAccessLevel()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks that do not move the current cell, such as clicking the already selected row;
    ''' if CurrentCellChanged just ran, bCellChange skips the duplicate refresh and is then cleared.
    ''' </summary>
    Private Sub grdUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdUser.MouseUp
        If bCellChange = False Then
            sbrToText_UserGrid()
            sbrConvertAccessLevel()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears the flag when focus leaves so a later click on the grid is not skipped.
    ''' </summary>
    Private Sub grdUser_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUser.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' A company choice reloads the grid with that company and refreshes the edit area;
    ''' NotSystemChange is checked so selections the combo reports as system changes are ignored.
    ''' </summary>
    Private Sub fcbCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCompany.SelectedIndexChanged
        If fcbCompany.NotSystemChange And bNotInitialize Then
            batReload_grdPerson()
            sbrToText_UserGrid()
            sbrConvertAccessLevel()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Skips events where SelectedValue is not numeric, since batReload_grdPerson passes it on as
    ''' the department filter.
    ''' </summary>
    Private Sub fcbDepartmentName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDepartmentName.SelectedIndexChanged
        If IsNumeric(fcbDepartmentName.SelectedValue) And fcbDepartmentName.NotLoadDataSet And bNotInitialize Then
            batReload_grdPerson()
            sbrToText_UserGrid()
            sbrConvertAccessLevel()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Same guard and chain as the department handler, for the title filter.
    ''' </summary>
    Private Sub fcbTitleName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbTitleName.SelectedIndexChanged
        If IsNumeric(fcbTitleName.SelectedValue) And fcbTitleName.NotLoadDataSet And bNotInitialize Then
            batReload_grdPerson()
            sbrToText_UserGrid()
            sbrConvertAccessLevel()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the five company-group radio buttons and chkAllOrganization. A radio button's
    ''' event runs the reload only when that button became checked, so the event from the button
    ''' being unchecked does nothing.
    ''' </summary>
    Private Sub radGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radOrganizationNameBranch.CheckedChanged, radBankNameBranch.CheckedChanged, radSupplierNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radUnspecified.CheckedChanged, chkAllOrganization.CheckedChanged
        If bNotInitialize Then
            If sender.GetType Is GetType(RadioButton) Then
                bRadioBoxCheckStatus = CType(sender, RadioButton).Checked
            End If
            If bNotInitialize And bRadioBoxCheckStatus Then
                '如按了user group
                If sender.GetType Is GetType(RadioButton) Then
                    sGroup = CType(sender, RadioButton).Name
                    bSelectCompanyGroup = True
                    Select Case sGroup
                        Case "radOrganizationNameBranch"
                            With ualPurchasing
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Employee
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualInvoicing
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Employee
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualInventory
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Employee
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualProductSale
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Employee
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualFinanceTool
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Employee
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualContact
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Employee
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                        Case Else
                            With ualPurchasing
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Incharge
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualInvoicing
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Incharge
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualInventory
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Incharge
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualProductSale
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Incharge
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualFinanceTool
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Incharge
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                            With ualContact
                                .FindByLicenseFor = FieldComboBox.eLicenseFor.Incharge
                                .DisplayField = FieldComboBox.eField.AccessLevel
                                .LoadDataSet()
                            End With
                    End Select
                End If
                ' Order matters: fcbCompany is reloaded and reset to 0 before batReload_grdPerson
                ' reads its SelectedValue, so after a group change the grid is filtered with
                ' company 0.
                batReload_fcbCompany()
                batReload_grdPerson()
                sbrToText_UserGrid()
                sbrConvertAccessLevel()
                sbrDataGuard()
                sbrVariable()
                ' Cleared only after the whole chain, so the combo and text events raised above
                ' are not counted as edits.
                bSelectCompanyGroup = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking the box filters the grid with Yes; unchecking sets None, not the No used at load;
    ''' the grid and edit area then reload.
    ''' </summary>
    Private Sub chkSearchResignedUser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchResignedUser.CheckedChanged
        If bNotInitialize Then
            With grdUser
                If chkSearchResignedUser.Checked Then
                    .FindByDisconPerson = UserGrid.eBoolean.Yes
                Else
                    .FindByDisconPerson = UserGrid.eBoolean.None
                End If
                .LoadUser()
                sbrToText_UserGrid()
                sbrConvertAccessLevel()
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A typed login name marks the form dirty, except during a group reload; sbrDataGuard runs on
    ''' every change to re-check length and uniqueness.
    ''' </summary>
    Private Sub txtUserName_TextChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLoginUserName.TextChanged
        If bNotInitialize And bSelectCompanyGroup = False Then bDataChanged = True
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' Reloads the access organization list: checked uses person filter 0, unchecked uses the
    ''' current person, and the current organization is reselected. This also runs when
    ''' sbrConvertAccessLevel sets the box, which is why that method clears bDataChanged at its end.
    ''' </summary>
    Private Sub chkIsGlobal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsGlobal.CheckedChanged
        If bNotInitialize Then
            With fcbAccessOrganization
                .DisplayField = FieldComboBox.eField.OrganizationWithPerson
                If chkIsGlobal.Checked Then
                    .FindByMasterPersonID = 0
                Else
                    .FindByMasterPersonID = iPersonID
                End If
                .DisplayField = FieldComboBox.eField.OrganizationWithPerson
                .LoadDataSet()
                .SelectedValue = mdiBusinessSuite2.ORGANIZATION_ID
            End With
            If bSelectCompanyGroup = False Then bDataChanged = True
        End If
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' A level or organization selection made outside a group reload marks the form dirty and
    ''' re-evaluates the buttons; raising any level above 0 can enable Update through
    ''' fxTotalAccessID.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ualPurchasing.SelectedIndexChanged, ualInvoicing.SelectedIndexChanged, ualInventory.SelectedIndexChanged, ualProductSale.SelectedIndexChanged, ualFinanceTool.SelectedIndexChanged, ualContact.SelectedIndexChanged, fcbAccessOrganization.SelectedIndexChanged
        If bNotInitialize And bSelectCompanyGroup = False Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Opens the tutorial page in the default browser; if starting the process throws, the same
    ''' address is shown in a message so it can be opened another way.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=149")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=149' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user relabel controls on this form through frmChangeLabel; an empty rsNewText means
    ''' nothing is applied. clsEagle.Translate is reassigned from the shared dataset afterwards, and
    ''' with rbReverse the grid style and the whole-form clsMDI call are re-applied.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChgLabel As New frmChangeLabel
        With frmChgLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    grdUser.ShowColumn = UserGrid.eGridStyle.User_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog with this form's help text, the logged-in employee, and three status
    ''' panels: global or local admin from RIGHT_GLOBAL, the same clsEagle.查存在 user-name check with
    ''' iPersonID that sbrDataGuard uses, and whether sGroup is radUnspecified.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                clsEagle.讀員工(mdiBusinessSuite2.EMPLOYEE_ID)
                .Text = clsEagle.psFullName & " (" & clsEagle.psEmployeeNo & ")"
            End With
            With .pnlStatus1
                If mdiBusinessSuite2.RIGHT_GLOBAL Then
                    .Text = clsEagle.譯句子("Global Admin")
                Else
                    .Text = clsEagle.譯句子("Local Admin")
                End If
                .ToolTipText = clsEagle.譯句子("Local Administrator can't assign Global Privillege.")
            End With
            With .pnlStatus2
                If clsEagle.查存在(EagleClass.eTable.PERSON, iPersonID, txtLoginUserName.Text.Trim, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.USER_NAME) Then
                    .Text = clsEagle.譯句子("User Name was taken")
                Else
                    .Text = clsEagle.譯句子("User Name not taken")
                End If
                .ToolTipText = clsEagle.譯句子("Can't Update while User Name was taken by other.")
            End With
            With .pnlStatus3
                If sGroup = "radUnspecified" Then
                    .Text = clsEagle.譯句子("No relation")
                Else
                    .Text = clsEagle.譯句子("With relation")
                End If
                .ToolTipText = clsEagle.譯句子("Can't Update for Person without any relation with the Organization.")
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the company list for the current group. chkAllOrganization or the radUnspecified
    ''' group switch the organization filter to -2; otherwise only the current organization is used.
    ''' Each sGroup name maps to one eCompanyGroup value, and an empty or unknown name maps to None,
    ''' as happens before any radio has been chosen.
    ''' </summary>
    Private Sub batReload_fcbCompany()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "CompanyID"
            If chkAllOrganization.Checked Or sGroup = "radUnspecified" Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            Select Case sGroup
                Case "radOrganizationNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                Case "radBankNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                Case "radUnspecified"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
                Case Else
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.None
            End Select
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            ' Resets the selection to 0 after every reload, discarding the previous company
            ' choice.
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Reloads the grid from the current filter controls: organization rule as in
    ''' batReload_fcbCompany, company, department and title from their combos' SelectedValue, and
    ''' sGroup mapped to UserGrid.eCompanyGroup.
    ''' </summary>
    Private Sub batReload_grdPerson()
        With grdUser
            .ShowColumn = UserGrid.eGridStyle.User_Auto
            If chkAllOrganization.Checked Or sGroup = "radUnspecified" Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            .FindByMasterCompanyID = fcbCompany.SelectedValue
            .FindByDepartmentID = fcbDepartmentName.SelectedValue
            .FindByTitleID = fcbTitleName.SelectedValue
            Select Case sGroup
                Case "radOrganizationNameBranch"
                    .濾CompanyGroup = UserGrid.eCompanyGroup.Organization
                Case "radBankNameBranch"
                    .濾CompanyGroup = UserGrid.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .濾CompanyGroup = UserGrid.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .濾CompanyGroup = UserGrid.eCompanyGroup.Customer
                Case "radUnspecified"
                    .濾CompanyGroup = UserGrid.eCompanyGroup.Unspecified
                Case Else
                    .濾CompanyGroup = UserGrid.eCompanyGroup.None
            End Select
            .ShowColumn = UserGrid.eGridStyle.User_Auto
            .LoadUser()
        End With
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Builds a 12-character temporary password from RNGCryptoServiceProvider bytes. Each byte is
    ''' reduced modulo the 62 characters of sChars: byte 200 gives 200 mod 62 = 14, the letter O;
    ''' byte 65 gives 3, the letter D.
    ''' </summary>
    Private Function fxNewTemporaryPassword() As String
        Const sChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        Dim abyRandom(11) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(abyRandom)
        End Using
        Dim sb As New System.Text.StringBuilder
        For Each byValue As Byte In abyRandom
            sb.Append(sChars(byValue Mod sChars.Length))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Every Update issues a new temporary password, even when only access levels change. User name
    ''' and password are written first; access rights are written only if that call set pbSuccess,
    ''' so a failed first call leaves rights untouched.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim sPassword As String
        sPassword = fxNewTemporaryPassword()
        ' The fifth argument is False for the Basic edition and True for any other edition.
        If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Basic" Then
            '用戶名--密碼--人事部--全企業--訂單收貨發貨財務客戶覓貨員工
            clsEagle.改人物_用戶名密碼(iPersonID, txtLoginUserName.Text, sPassword, chkPersonnelDept.Checked, False, EagleClass.ePOP.ALL)
        Else
            '用戶名--密碼--人事部--全企業--訂單收貨發貨財務客戶覓貨員工
            clsEagle.改人物_用戶名密碼(iPersonID, txtLoginUserName.Text, sPassword, chkPersonnelDept.Checked, True, EagleClass.ePOP.ALL)
        End If
        If clsEagle.pbSuccess Then
            '2. 進權限--人物--公司--採購--訂單收貨發票發貨財務產品客戶覓貨員工
            clsEagle.維用戶權限(iPersonID, fcbAccessOrganization.SelectedValue, ualPurchasing.SelectedValue, ualInvoicing.SelectedValue, ualInventory.SelectedValue, ualProductSale.SelectedValue, ualFinanceTool.SelectedValue, ualContact.SelectedValue, chkIsGlobal.Checked, EagleClass.ePOP.ALL)
            With clsEagle
                ' An empty psUserName on the grid row means the person had no login before this
                ' update, which chooses the confirmation wording.
                If grdUser.psUserName = "" Then
                    MsgBox("User '" & txtLoginUserName.Text & .譯句子("' successfully updated!" & vbCrLf & "Temporary password is '") & sPassword & .譯句子("', for security purpose, please change it as soon as possible."), MsgBoxStyle.OkOnly, .譯句子("Update User"))
                Else
                    'has change access level, password set to a new temporary one
                    MsgBox("Access Level for User '" & txtLoginUserName.Text & .譯句子("' successfully updated!" & vbCrLf & "Temporary password is '") & sPassword & .譯句子("', for security purpose, please change it as soon as possible."), MsgBoxStyle.OkOnly, .譯句子("Update User"))
                End If
            End With
            ' After reloading, the current row is set from the previous RowIndex and RowCount - 1
            ' through clsNebula, and the edit area is then refreshed from that row.
            With grdUser 'Load grid again, beware the users data
                .LoadUser()
                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End With
            sbrToText_UserGrid()
            sbrConvertAccessLevel()
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the person's access rights, and only if that succeeds clears the
    ''' user name and password with empty strings; the grid then reloads and the edit area refreshes
    ''' as after Update.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        mbrOkCancel = MsgBox(clsEagle.譯句子("Access right for User Name '") & sLastLoginUserName & clsEagle.譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete User's Access Right"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            clsEagle.刪用戶權限(iPersonID, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                clsEagle.改人物_用戶名密碼(iPersonID, "", "", False, False, EagleClass.ePOP.ALL)
                With grdUser 'Load grid again, beware the users data
                    .LoadUser()
                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With
                sbrToText_UserGrid()
                sbrConvertAccessLevel()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
            End If
        End If
    End Sub

    Private Sub btnList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnList.Click
        Dim frmUserList As New frmUserList
        With frmUserList
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("User List")
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the edit controls and iPersonID, and reloads the access
    ''' organization list for that person. With no stored user name, the full name is proposed as
    ''' the login name. Setting the text box raises TextChanged, which marks the form dirty, so
    ''' bDataChanged is reset at the end; bToTextSub keeps sbrDataGuard from running in between.
    ''' </summary>
    Private Sub sbrToText_UserGrid()
        bToTextSub = True
        With grdUser
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Full Name: ") & .psFullName
            '取記錄資料
            iPersonID = .piPersonID
            With fcbAccessOrganization
                .DisplayField = FieldComboBox.eField.OrganizationWithPerson
                If chkIsGlobal.Checked Then
                    .FindByMasterPersonID = 0
                Else
                    .FindByMasterPersonID = iPersonID
                End If
                .DisplayField = FieldComboBox.eField.OrganizationWithPerson
                .LoadDataSet()
            End With
            If .psUserName = "" Then
                sLastLoginUserName = .psFullName
                txtLoginUserName.Text = sLastLoginUserName
            Else
                sLastLoginUserName = .psUserName
                txtLoginUserName.Text = sLastLoginUserName
            End If
            pnlFullName.Text = .psFullName
            pnlIdentityNo.Text = .psIdentityNo
            chkPersonnelDept.Checked = .pbPersonnelDept
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Reads stored rights for iPersonID and shows them in the six level combos. For any group
    ''' other than radOrganizationNameBranch each level is capped at 2: a stored 4 shows as 2, a
    ''' stored 1 stays 1. These assignments and the chkIsGlobal change raise events that set
    ''' bDataChanged, so it is cleared at the end.
    ''' </summary>
    Private Sub sbrConvertAccessLevel()
        With clsEagle
            .讀用戶權限(iPersonID)
            '採購-訂單收貨發票發貨財務覓貨客戶員工
            Select Case sGroup
                Case "radOrganizationNameBranch"
                    ualPurchasing.SelectedValue = .palPurchasing
                    ualInvoicing.SelectedValue = .palInvoicing
                    ualInventory.SelectedValue = .palInventory
                    ualProductSale.SelectedValue = .palProductSale
                    ualFinanceTool.SelectedValue = .palFinanceTool
                    ualContact.SelectedValue = .palContact
                Case Else
                    ualPurchasing.SelectedValue = Math.Min(2, .palPurchasing)
                    ualInvoicing.SelectedValue = Math.Min(2, .palInvoicing)
                    ualInventory.SelectedValue = Math.Min(2, .palInventory)
                    ualProductSale.SelectedValue = Math.Min(2, .palProductSale)
                    ualFinanceTool.SelectedValue = Math.Min(2, .palFinanceTool)
                    ualContact.SelectedValue = Math.Min(2, .palContact)
            End Select
            ' Outside the Professional edition the global box is always cleared, whatever is
            ' stored.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                chkIsGlobal.Checked = .pbIsGlobal
            Else
                chkIsGlobal.Checked = False
            End If
            '只在不是新增的時候改變，否則會變成不正常
            If .piOrganizationID >= 0 Then fcbAccessOrganization.SelectedValue = .piOrganizationID
        End With
        bDataChanged = False
    End Sub

    ''' <summary>
    ''' Returns the highest SelectedValue among FieldComboBox controls directly inside
    ''' gbxAccessLevel whose names start with "ual"; for levels 0, 3, 1, 0, 0, 0 it returns 3.
    ''' Starting from 0, it returns 0 when all are 0 or none match, which keeps Update disabled.
    ''' </summary>
    Private Function fxTotalAccessID() As Integer
        Dim iMaxAccessID As Integer
        '每拿一個ctlControl
        For Each ctlControl In gbxAccessLevel.Controls
            '如該ctlControl 是fcb
            If ctlControl.GetType Is GetType(FieldComboBox) Then
                '如該fcb的名字首三個字是 "ual"
                If ctlControl.Name.Substring(0, 3) = "ual" Then
                    '此Control => ualComboBox
                    ualComboBox = ctlControl
                    iMaxAccessID = Math.Max(iMaxAccessID, CInt(ualComboBox.SelectedValue))
                End If
            End If
        Next
        Return iMaxAccessID
    End Function

    ''' <summary>
    ''' Enables Update only when a person is selected, the grid shows rows, the trimmed login name
    ''' has at least 3 characters (so "ab" fails), clsEagle.查存在 reports no USER_NAME match for it
    ''' with iPersonID, and some access level is above 0. Remove needs only a selected person and
    ''' visible rows. While bToTextSub is set or before initialization the buttons keep their
    ''' previous state.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bToTextSub = False And bNotInitialize = True Then
            If iPersonID > 0 And grdUser.VisibleRowCount > 0 Then
                If txtLoginUserName.Text.Trim.Length >= 3 And clsEagle.查存在(EagleClass.eTable.PERSON, iPersonID, txtLoginUserName.Text.Trim, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.USER_NAME) = False And fxTotalAccessID() > 0 Then
                    btnUpdate.Enabled = True
                Else
                    btnUpdate.Enabled = False
                End If
                btnRemove.Enabled = True
            Else
                btnUpdate.Enabled = False
                btnRemove.Enabled = False
            End If
        End If
    End Sub
End Class
