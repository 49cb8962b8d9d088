''' <summary>
''' Shows a grid of people that the user narrows by country, by a name search, by a company-group
''' radio choice, and by check boxes for discontinued people and for all organizations. On load, the
''' form copies connection and edition settings from mdiBusinessSuite2 into its helper objects. It
''' then runs a shared sequence: batLoad_grdPersonByDiscon_Organization reloads the country combo
''' and the grid from the filter controls, batView_grdPersonByCountryName applies country and name
''' to the loaded rows, and sbrToText_PersonGrid refreshes the caption. The event handlers repeat
''' parts of that sequence. bNotInitialize and bReset gate them so that changes made in code do not
''' trigger extra reloads.
''' </summary>
Public Class frmPersonQuery

#Region " Windows Form Designer generated code "

    'This call is required by the Windows Form Designer.
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Variable Definition"

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Name of the checked column-view radio button. It stays Nothing until the user picks one, and
    ''' while it is Nothing batShowColumn_Translate leaves ShowColumn unchanged.
    ''' </summary>
    Private sRadioButton As String
    ''' <summary>
    ''' Name of the checked company-group radio button. Load sets it to "radAll", and both Select
    ''' Case blocks map any other unlisted name to Unspecified.
    ''' </summary>
    Private sGroup As String
    ''' <summary>
    ''' Stays False until Form Load has done its first load, so CheckedChanged and
    ''' CurrentCellChanged events raised during InitializeComponent do not reload the grid.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True only inside btnReset_Click. It silences the check-box, combo and text handlers while
    ''' Reset rewrites those controls, so the grid reloads once rather than once per control.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' Checked state of the radio button that raised the latest event. Switching groups raises
    ''' CheckedChanged twice, once for the unchecked button and once for the checked one, and only
    ''' the checked one reloads.
    ''' </summary>
    Private bRadioBoxCheckStatus As Boolean
    ''' <summary>
    ''' Loop variables shared by sbrControlSetting and the recursive sbrScanControl. Each recursion
    ''' level reassigns them, and sbrScanControl reads only its parameter, so the levels don't
    ''' interfere.
    ''' </summary>
    Private ctlForm, ctlContainer As Control
    Dim MDI As mdiBusinessSuite2 = New mdiBusinessSuite2
#End Region

#Region "Applying Configuration"
    Private Sub sbrVariable()
        ' Only when the DESIGN flag is set, the title shows the selected country id. CInt turns a
        ' Nothing SelectedValue into 0.
        If mdiBusinessSuite2.DESIGN Then Me.Text = "CountryID: " & CInt(fcbCountryWithPerson.SelectedValue)
    End Sub

    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' The all-organizations check box is visible only when the edition is "Professional"
            ' and RIGHT_GLOBAL is set; every other combination hides it.
            If CType(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition"), String) = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL Then
                    chkAllOrganization.Visible = True
                Else : chkAllOrganization.Visible = False
                End If
            Else : chkAllOrganization.Visible = False
            End If

            ' The group email link needs both the Contact2Lic flag and a contact right of 3 or
            ' more; a right of 2, for example, hides it. Both operands of And are always
            ' evaluated.
            If CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("Contact2Lic")) And mdiBusinessSuite2.RIGHT_CONTACT >= 3 Then
                lnkGroupEmail.Visible = True
            Else : lnkGroupEmail.Visible = False
            End If
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' First load of the country combo for the user's own organization.
        ' batLoad_grdPersonByDiscon_Organization reloads it whenever the check boxes change.
        With fcbCountryWithPerson
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CountryWithPerson
            .FindByDiscon = BusinessSuite2.FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CountryWithPerson
            .LoadDataSet()
        End With

        ' Sets the starting column style and organization for the grid. Its rows are first loaded
        ' by the batLoad_grdPersonByDiscon_Organization call in Load.
        With grdPerson
            .ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Particular_Auto
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Particular_Auto
            .CaptionText = clsEagle.譯句子("Person: ")
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Each control's tooltip is the clsMDI.載幫助 result for this form's name and the
            ' control's name, passed through clsEagle.譯句子.
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))

            ' Recurses only into controls whose exact type is listed in clsMDI.ContainerType. A
            ' subclass of a listed type is not matched, so its children get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region "Form Procedure"
    Private Sub frmPersonQueryLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Configuration must come first because it sets the combo and grid properties that the
        ' load below reads. sGroup is set before the load so the first query uses the All company
        ' group.
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        sGroup = "radAll"

        batLoad_grdPersonByDiscon_Organization()
        batView_grdPersonByCountryName()
        sbrToText_PersonGrid()
        ' Set only after the initial load, which arms the grid and radio-button handlers.
        bNotInitialize = True
        sbrVariable()
    End Sub

    Private Sub frmPersonQueryLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub grdPerson_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPerson.CurrentCellChanged
        ' Refreshes the caption only when the grid reports NotLoadDataSet and Load has finished.
        If grdPerson.NotLoadDataSet And bNotInitialize Then
            sbrToText_PersonGrid()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCountryWithPerson.SelectedIndexChanged
        ' Skips the event while SelectedValue is not numeric, while the combo's NotLoadDataSet is
        ' False, and during Reset. Country is a view filter, so nothing is reloaded here.
        If IsNumeric(fcbCountryWithPerson.SelectedValue) And fcbCountryWithPerson.NotLoadDataSet And bReset = False Then
            batView_grdPersonByCountryName()
            sbrToText_PersonGrid()
            sbrVariable()
        End If
    End Sub

    Private Sub chkDisconPerson_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisconPerson.CheckedChanged, chkAllOrganization.CheckedChanged
        ' These check boxes change which rows are fetched, so they need the full reload, unlike
        ' country and name, which only change the view.
        If bReset = False Then
            batLoad_grdPersonByDiscon_Organization()
            batView_grdPersonByCountryName()
            sbrToText_PersonGrid()
        End If
    End Sub

    Private Sub radPersonForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAll.CheckedChanged, radBankNameBranch.CheckedChanged, radSupplierNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radUnspecified.CheckedChanged
        If CType(sender, Object).GetType Is GetType(RadioButton) Then
            bRadioBoxCheckStatus = CType(sender, RadioButton).Checked
        End If

        ' Example: moving from radAll to radBankNameBranch first raises radAll with Checked False,
        ' which does nothing. Then radBankNameBranch raises with Checked True, which sets sGroup
        ' to "radBankNameBranch" and reloads.
        If bNotInitialize And bRadioBoxCheckStatus Then
            If CType(sender, Object).GetType Is GetType(RadioButton) Then sGroup = CType(sender, RadioButton).Name
            batLoad_grdPersonByDiscon_Organization()
            batView_grdPersonByCountryName()
            sbrToText_PersonGrid()
            sbrVariable()
        End If
    End Sub
    Private Sub radPersonView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radParticular.CheckedChanged, radContact.CheckedChanged, radLocation.CheckedChanged
        If bNotInitialize Then
            ' Only the newly checked button acts. batShowColumn_Translate then rebuilds the grid
            ' with the chosen column style.
            If CType(sender, RadioButton).Checked Then
                sRadioButton = CType(sender, RadioButton).Name
                batShowColumn_Translate()
            End If
        End If
    End Sub

    Private Sub txtSearchFullName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchFullName.TextChanged
        If bReset = False Then
            ' Runs on every keystroke but re-applies the view filter only; LoadPerson is not
            ' called.
            batView_grdPersonByCountryName()
            sbrToText_PersonGrid()
        End If
    End Sub

    Private Sub lnkGroupEmail_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGroupEmail.LinkClicked
        ' The dialog gets the current country, the trimmed search name, the discontinued-person
        ' flag and sGroup, mapped the same way as for the grid. rbAllOrganization and
        ' rbDisconBnkSupCusOrg are passed as False whatever the check boxes show.
        With New frmGroupEmail
            .Icon = Me.Icon
            .reMaster = frmGroupEmail.eMaster.Person
            .riFieldID = 0
            .riCountryID = fcbCountryWithPerson.SelectedValue
            .rsCompanyNameBranch = ""
            .rsFullName = txtSearchFullName.Text.Trim
            .rbDisconBnkSupCusOrg = False
            .rbDisconPerIchEmp = chkShowDisconPerson.Checked
            .rbAllOrganization = False
            Select Case sGroup
                Case "radAll"
                    .reCompanyGroup = frmGroupEmail.eCompanyGroup.All
                Case "radBankNameBranch"
                    .reCompanyGroup = frmGroupEmail.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .reCompanyGroup = frmGroupEmail.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .reCompanyGroup = frmGroupEmail.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .reCompanyGroup = frmGroupEmail.eCompanyGroup.Organization
                Case Else
                    .reCompanyGroup = frmGroupEmail.eCompanyGroup.Unspecified
            End Select
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText is treated as no change. Otherwise 翻譯影響的物件 runs,
            ' clsEagle.Translate is reassigned from the shared dataset, and when rbReverse is set
            ' the grid columns are rebuilt.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then batShowColumn_Translate()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            ' 讀幫助 fills psHelpTipTitle and psHelpTipNote, so it must run before they are read
            ' below.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batLoad_grdPersonByDiscon_Organization()
        With fcbCountryWithPerson
            If chkAllOrganization.Checked Then
                ' The combo takes -2 for all organizations, while the grid below uses
                ' eORGANIZATION_ID.All for the same choice.
                .FindByMasterORGANIZATION_IDs = -2
            Else : .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CountryWithPerson
            .LoadDataSet()
        End With
        With grdPerson
            If chkShowDisconPerson.Checked Then
                .FindByDisconPerson = BusinessSuite2.PersonGrid.eBoolean.Yes
            Else : .FindByDisconPerson = BusinessSuite2.PersonGrid.eBoolean.No
            End If
            If chkAllOrganization.Checked Then
                .FindByMasterORGANIZATION_IDs = PersonGrid.eORGANIZATION_ID.All
            Else : .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            Select Case sGroup
                Case "radAll"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.All
                Case "radBankNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Organization
                Case Else
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Unspecified
            End Select
            ' Fetches rows with the filters above. Callers follow with
            ' batView_grdPersonByCountryName because country and name are applied as a view, not
            ' in this load.
            .LoadPerson()
        End With
    End Sub

    Private Sub batView_grdPersonByCountryName()
        With grdPerson
            .ViewByCountryID = fcbCountryWithPerson.SelectedValue
            ' The search text is passed untrimmed here, while the group email dialog receives it
            ' trimmed.
            .ViewByFullName = txtSearchFullName.Text
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the same fetch filters as batLoad_grdPersonByDiscon_Organization, adds the column
    ''' style, reloads, re-applies the country and name view, and then runs 翻譯表格所有物件 on the form
    ''' again for the new columns.
    ''' </summary>
    Private Sub batShowColumn_Translate()
        With grdPerson
            If chkShowDisconPerson.Checked Then
                .FindByDisconPerson = BusinessSuite2.PersonGrid.eBoolean.Yes
            Else : .FindByDisconPerson = BusinessSuite2.PersonGrid.eBoolean.No
            End If
            If chkAllOrganization.Checked Then
                .FindByMasterORGANIZATION_IDs = PersonGrid.eORGANIZATION_ID.All
            Else : .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If

            Select Case sGroup
                Case "radAll"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.All
                Case "radBankNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Organization
                Case Else
                    .濾CompanyGroup = BusinessSuite2.PersonGrid.eCompanyGroup.Unspecified
            End Select

            Select Case sRadioButton
                Case "radParticular" : grdPerson.ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Particular_Auto
                Case "radLocation" : grdPerson.ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Location_Auto
                Case "radContact" : grdPerson.ShowColumn = BusinessSuite2.PersonGrid.eGridStyle.Contact_Auto
            End Select

            .LoadPerson()
            batView_grdPersonByCountryName()
            ' Only when rows are visible, the grid's RowIndex and its last index, RowCount - 1, go
            ' through clsNebula.修超出為正整數 and the result becomes the current row. An empty grid gets
            ' no row index.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(Me.grdPerson.RowIndex, .RowCount - 1)
            clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        End With
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' With bReset True, the control changes below fire no reloads. The single reload at the
        ' end uses the cleared values. sGroup and the radio buttons keep their current choice.
        bReset = True
        chkShowDisconPerson.Checked = False
        chkAllOrganization.Checked = False
        ' Setting SelectedValue to 0 selects the combo item whose value is 0, if one exists.
        fcbCountryWithPerson.SelectedValue = 0
        txtSearchFullName.ResetText()
        batLoad_grdPersonByDiscon_Organization()
        batView_grdPersonByCountryName()
        sbrToText_PersonGrid()
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrToText_PersonGrid()
        With grdPerson
            ' TransferToVariable fills psFullName from the current row, so it must run before the
            ' caption reads it.
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Person: ") & .psFullName
        End With
    End Sub

    Private Sub sbrDataGuard()
        ' Enables the group email link only while the grid shows at least one row.
        If grdPerson.VisibleRowCount = 0 Then
            Me.lnkGroupEmail.Enabled = False
        Else : Me.lnkGroupEmail.Enabled = True
        End If
    End Sub

#End Region

End Class
