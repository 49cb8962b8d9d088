''' <summary>
''' Lets the user pick a company, or a person linked to a company, and stores the choice in the
''' Friend fields riCompanyID, riMasterID and rbIsIndividual before the form closes. Load applies
''' connection settings and the initial combo filters. After that, the radio buttons and check boxes
''' set rsGroup and call the two batReload_ methods, which rebuild the company and person combo
''' boxes. After each change, sbrDataGuard enables Import only when the relevant combo holds a
''' nonzero ID. A riMasterID of -1 means the form was cancelled or nothing usable was chosen.
''' </summary>
Public Class frmMasterImporter
    Private clsEagle As New EagleClass()
    Private clsMDI As New clsMDIClass()
    ''' <summary>
    ''' Stays False until Load has finished its setup. While it is False, radchk_CheckedChanged does
    ''' not change rsGroup or reload either combo.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Holds the Checked value from the most recent radio button event. CheckBox senders leave it
    ''' unchanged, so a check box toggle reloads the lists only if the last radio event was a
    ''' checking one.
    ''' </summary>
    Private bRadioBoxCheckStatus As Boolean
    Private mbrOkCancel As MsgBoxResult

    Private ctlForm As Control
    Private ctlContainer As Control
    Friend riCompanyID As Integer
    ''' <summary>
    ''' Result for the caller: the chosen person ID or company ID, or -1.
    ''' </summary>
    Friend riMasterID As Integer
    ''' <summary>
    ''' Name of the selected radio button, such as "radBankNameBranch". Both reload methods use it
    ''' as their Select Case key.
    ''' </summary>
    Friend rsGroup As String
    Friend rbChanged As Boolean
    Friend rbIsIndividual As Boolean
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Has an effect only when DESIGN is set. It then writes riMasterID and the selected company ID
    ''' into the form caption.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Caller ID " & Me.riMasterID & "  ComID" & CInt(fcbCompany.SelectedValue)
        End If
    End Sub

    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' The All Organization check box appears only when the edition is "Professional" and
            ' RIGHT_GLOBAL is True. In every other case it stays hidden, and its unchecked state
            ' makes both reload methods filter by the current ORGANIZATION_ID.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL = True Then
                    Me.chkAllOrganization.Visible = True
                Else
                    Me.chkAllOrganization.Visible = False
                End If
            Else
                Me.chkAllOrganization.Visible = False
            End If
        End With

        ' The first company list is limited to the current organization, excludes discontinued
        ' entries and covers all groups, which matches the radAll default set in Load.
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDisconMasters = FieldComboBox.eBoolean.None
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With

        ' The person list starts with -2 filters. -2 is the value this form passes in place of a
        ' specific organization, and ViewByPersonID -2 is the same value batReload_fcbPersonName
        ' sets when Individual is off.
        With fcbPerson
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .FindByORGANIZATION_ID = -2
            .FindByMasterORGANIZATION_IDs = -2
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .LoadDataSet()
            .ViewByPersonID = -2
        End With

        ' clsMDI needs these settings before sbrScanControl and 翻譯表格所有物件 call into it during Load.
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each Me.ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Each control's tooltip comes from clsMDI.載幫助, keyed by form name and control name, then
    ''' passed through 譯句子. The method recurses into any control whose type appears in
    ''' clsMDI.ContainerType, so controls nested inside panels or group boxes also get tips.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each Me.ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub frmMasterImporter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Configuration must come first. clsEagle and clsMDI hold no connection settings until
        ' sbrApplyConfig runs, and the tooltip and 翻譯表格所有物件 calls depend on them.
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            Call sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' From here on, radio and check box events may reload the lists. rsGroup and the captions
        ' are set to match the radAll default.
        bNotInitialize = True
        rsGroup = "radAll"
        fcbPerson.Enabled = False
        infGroup.Text = clsEagle.譯句子("All Company")
        infIndividual.Text = clsEagle.譯句子("All Person")
        rbChanged = False

        ' Import starts disabled unless the company combo already holds a nonzero value.
        sbrDataGuard()
        sbrVariable()

        fcbCompany.Focus()
    End Sub

    Private Sub fcbCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCompany.SelectedIndexChanged
        ' Only changes where NotSystemChange is True are handled. The person list is filtered by
        ' the selected company (FindByMasterCompanyID), so it is reloaded only while Individual is
        ' checked.
        If fcbCompany.NotSystemChange = True Then
            If chkIndividual.Checked = True Then
                Call batReload_fcbPersonName()
            End If

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbPerson_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPerson.SelectedIndexChanged
        If fcbPerson.NotSystemChange = True Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Shared by every radio button and by the All Organization and Discontinued check boxes. For
    ''' example, after Load, checking radBankNameBranch sets rsGroup to "radBankNameBranch", filters
    ''' companies to Bank, and rebuilds the person list as "Bank Staff".
    ''' </summary>
    Private Sub radchk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllOrganization.CheckedChanged, chkDiscontinued.CheckedChanged, radAll.CheckedChanged, radBankNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radSupplierNameBranch.CheckedChanged, radUnspecified.CheckedChanged
        If sender.GetType Is GetType(RadioButton) Then
            bRadioBoxCheckStatus = CType(sender, RadioButton).Checked
        End If

        If bNotInitialize And bRadioBoxCheckStatus Then
            If sender.GetType Is GetType(RadioButton) Then
                rsGroup = CType(sender, RadioButton).Name
            End If

            ' With the Unspecified group and Individual both on, the company combo is locked and
            ' only the person list is used.
            If rsGroup = "radUnspecified" And chkIndividual.Checked = True Then
                fcbCompany.Enabled = False
            Else
                fcbCompany.Enabled = True
            End If

            ' The company reload must come first because it sets the company SelectedValue to 0.
            ' The person reload then reads that value as its company filter.
            batReload_fcbCompany()
            batReload_fcbPersonName()
        End If

        ' Runs even when the reload gate is closed, so the Import state always follows the current
        ' selection.
        sbrDataGuard()
        sbrVariable()

    End Sub

    Private Sub chkIndividualLeft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndividual.CheckedChanged, chkLeft.CheckedChanged
        ' Before it is locked, the company combo is moved to index 0. The person reload below then
        ' filters by that first entry's value.
        If rsGroup = "radUnspecified" And chkIndividual.Checked = True Then
            fcbCompany.SelectedIndex = 0
            fcbCompany.Enabled = False
        Else
            fcbCompany.Enabled = True
        End If

        batReload_fcbPersonName()
        sbrDataGuard()
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' Opens the tutorial address in the default browser. If that throws, the same address
            ' is shown so the user can open it by hand.
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&TopicID=90")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&TopicID=90' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the company filter from the check boxes and rsGroup, reloads the data, and clears
    ''' the selection to 0, which leaves Import disabled until a company is picked. All Organization
    ''' or the Unspecified group drops the organization limit by using -2.
    ''' </summary>
    Private Sub batReload_fcbCompany()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "CompanyID"
            If chkAllOrganization.Checked Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                If rsGroup = "radUnspecified" Then
                    .FindByMasterORGANIZATION_IDs = -2
                Else
                    .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                End If
            End If
            If chkDiscontinued.Checked Then
                .FindByDisconMasters = FieldComboBox.eBoolean.Yes
            Else
                .FindByDisconMasters = FieldComboBox.eBoolean.No
            End If

            Select Case rsGroup
                Case "radAll"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
                    Me.infGroup.Text = clsEagle.譯句子("All Company")

                Case "radBankNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                    Me.infGroup.Text = clsEagle.譯句子("Bank")

                Case "radSupplierNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                    Me.infGroup.Text = clsEagle.譯句子("Supplier")

                Case "radCustomerNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                    Me.infGroup.Text = clsEagle.譯句子("Customer")

                Case "radOrganizationNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                    Me.infGroup.Text = clsEagle.譯句子("Organization")

                ' Any rsGroup value not listed above, including "radUnspecified", maps to the
                ' Unspecified group.
                Case Else
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
                    Me.infGroup.Text = clsEagle.譯句子("Unspecified Company")

            End Select

            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .SelectedValue = 0

        End With
    End Sub

    ''' <summary>
    ''' When Individual is on, the person list is filtered by organization, the Left check box, the
    ''' group in rsGroup and the selected company, then enabled. When Individual is off, the list is
    ''' cleared of its caption, set to ViewByPersonID -2 and disabled together with chkLeft.
    ''' </summary>
    Private Sub batReload_fcbPersonName()
        With fcbPerson
            If chkIndividual.Checked Then
                .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                .DisplayMember = "FullName"
                .ValueMember = "PersonID"
                If chkAllOrganization.Checked Then
                    .FindByMasterORGANIZATION_IDs = -2
                Else
                    .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                End If
                If chkLeft.Checked = True Then
                    .FindByDisconMasters = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDisconMasters = FieldComboBox.eBoolean.No
                End If

                Select Case rsGroup
                    Case "radAll"
                        Me.infIndividual.Text = clsEagle.譯句子("All Person")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.All

                    Case "radBankNameBranch"
                        Me.infIndividual.Text = clsEagle.譯句子("Bank Staff")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Bank

                    Case "radSupplierNameBranch"
                        Me.infIndividual.Text = clsEagle.譯句子("Supplier Staff")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Supplier

                    Case "radCustomerNameBranch"
                        Me.infIndividual.Text = clsEagle.譯句子("Customer Staff")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer

                    Case "radOrganizationNameBranch"
                        Me.infIndividual.Text = clsEagle.譯句子("Employee")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Organization

                    Case Else
                        Me.infIndividual.Text = clsEagle.譯句子("Unspecified Person")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Unspecified

                End Select

                .FindByMasterCompanyID = fcbCompany.SelectedValue
                .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                .LoadDataSet()
                ' Resets the person view to 0 with the zero entry allowed, so Import stays
                ' disabled until a real person is chosen.
                .ViewByPersonID = 0
                .ViewOrPersonIDZero = True
                .Enabled = True

                Me.chkLeft.Enabled = True
            Else
                Me.infIndividual.Text = ""
                .ViewByPersonID = -2  '濾出Person
                .Enabled = False
                Me.chkLeft.Enabled = False

            End If
            ' Both branches end by clearing the person selection.
            .SelectedValue = -1

        End With
    End Sub

    ''' <summary>
    ''' If Individual is checked and person 57 is selected, riMasterID becomes 57, rbIsIndividual
    ''' becomes True and riCompanyID keeps the company selection. Without Individual, riMasterID is
    ''' the company ID. In both cases a 0 selection maps to -1.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        riCompanyID = fcbCompany.SelectedValue
        rbIsIndividual = chkIndividual.Checked
        If chkIndividual.Checked = True Then
            If CInt(fcbPerson.SelectedValue) = 0 Then
                riMasterID = -1
            Else
                riMasterID = fcbPerson.SelectedValue
            End If
        Else
            If CInt(fcbCompany.SelectedValue) = 0 Then
                riMasterID = -1
            Else
                riMasterID = fcbCompany.SelectedValue
            End If
        End If
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Only riMasterID is reset. riCompanyID and rbIsIndividual keep whatever values they had
        ' before.
        riMasterID = -1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks whichever combo matches the Individual mode. A selected value of 0 disables Import,
    ''' and any other value enables it.
    ''' </summary>
    Private Sub sbrDataGuard()
        If chkIndividual.Checked = True Then    'Individual
            If CInt(fcbPerson.SelectedValue) = 0 Then
                btnImport.Enabled = False
            Else
                btnImport.Enabled = True
            End If
        Else    'no Individual
            If CInt(fcbCompany.SelectedValue) = 0 Then
                btnImport.Enabled = False
            Else
                btnImport.Enabled = True
            End If
        End If
    End Sub

End Class
