' Runs a company editor: a grid of companies filtered by group and organization, beside edit
' fields for the selected company's particulars and its communication record (address, phones,
' e-mail, web site). Choosing a grid row copies that row into the fields through
' sbrToText_CompanyGrid. Add and Correct first run batSupportAdd to make sure the field, country,
' state, city and communication records exist, then write the company through clsEagle. The
' Boolean flags bNotInitialize, bReset, bImport, bToTextSub and bSupportAdd mark changes made by
' code, so the change handlers skip them, while bDataChanged records user edits for the closing
' prompt. sbrDataGuard sets the buttons from iCompanyID and fxDataError; it is idle during a fill,
' a reset or before initialization, so callers run it after those.
Imports NebulaClassLibrary
Imports System.ComponentModel


Public Class frmCompany

    ''' <summary>
    ''' After each 讀 or 增 call, later lines read clsEagle's ps/pi/pt properties, so those reads must
    ''' follow the call that sets them.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Current company; 0 or less means no company is selected, which puts sbrDataGuard in add mode
    ''' (Add possible; Correct, Delete and In-charge off).
    ''' </summary>
    Private iCompanyID As Integer
    ''' <summary>
    ''' Communication record of the current company; when it is 0 or less, batSupportAdd inserts a
    ''' new record with 增通訊 and stores the new ID here instead of updating.
    ''' </summary>
    Private iCommunicationID As Integer
    ''' <summary>
    ''' The iLast*ID fields keep a combo box's selection across a frmCommonEditor dialog, so it can
    ''' be selected again after the list is reloaded.
    ''' </summary>
    Private iLastCountryID As Integer
    Private iLastStateID As Integer
    Private iLastCityID As Integer
    Private iLastFieldID As Integer
    ''' <summary>
    ''' Name of the checked view radio button; batShowColumn_Translate picks the grid column style
    ''' from it.
    ''' </summary>
    Private sRadioButton As String
    ''' <summary>
    ''' Name of the checked group radio button; batReload_grdCompany maps it to a company group
    ''' filter, and any unmatched name gives All.
    ''' </summary>
    Private sGroup As String
    ''' <summary>
    ''' Composed mail address saved with the communication record; batSupportAdd rebuilds it with
    ''' 組地址 before each save.
    ''' </summary>
    Private tMailAddress As String
    ''' <summary>
    ''' Which batSupportAdd step is running, shown in the error message if that step throws.
    ''' </summary>
    Private sSupportName As String
    ''' <summary>
    ''' Stays False until Load has filled the grid. Every event handler checks it, so events raised
    ''' while the form is built are ignored. batShowColumn_Translate can also lower it briefly.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bKeyUpEvent As Boolean

    ''' <summary>
    ''' Set by CurrentCellChanged so that the following MouseUp does not refresh the fields a second
    ''' time; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while the import dialog runs and its data is copied in; the change handlers skip their
    ''' work then.
    ''' </summary>
    Private bImport As Boolean
    ''' <summary>
    ''' True during batReset and during a reverted discontinue check, so the change events these
    ''' raise are not counted as edits.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while sbrToText_CompanyGrid copies a grid row into the fields; the handlers and
    ''' sbrDataGuard skip their work then.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' User edits since the last load or save; the Closing handler checks it to ask before
    ''' discarding them.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Set by batSupportAdd when a support step throws; Add and Correct then skip the company
    ''' write.
    ''' </summary>
    Private bErrorCaught As Boolean
    ''' <summary>
    ''' True during batSupportAdd, so selecting the new city, state or country does not run the
    ''' cascade handlers, which would overwrite the other boxes.
    ''' </summary>
    Private bSupportAdd As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult
    Private ctlForm As Control
    Private ctlContainer As Control
    Private MDI As New mdiBusinessSuite2

#Region "System"

    ''' <summary>
    ''' In design mode the title shows the current company, e.g. iCompanyID 12 gives "Com:12"; it is
    ''' called after each change of the current company.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Com:" & iCompanyID
        End If
    End Sub

    ''' <summary>
    ''' Copies the connection and translation settings from mdiBusinessSuite2 into clsEagle and
    ''' clsMDI, and selects the default address format.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' The all-organization check box is offered only in the Professional edition and only
            ' with RIGHT_GLOBAL; otherwise the grid stays on the current organization.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL Then
                    chkAllOrganization.Visible = True
                Else
                    chkAllOrganization.Visible = False
                End If
            Else
                chkAllOrganization.Visible = False
            End If
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        With afbAddressFormat
            .LoadAddressFormat()
            .SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        End With
    End Sub

    ''' <summary>
    ''' Sets what each lookup combo box shows and loads its list, then sets the grid's first filter
    ''' to the current organization and all groups; the grid itself is loaded later, in Load.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbFieldName
            .DisplayField = FieldComboBox.eField.Field
            .LoadDataSet()
        End With

        With fcbCityName
            .DisplayField = FieldComboBox.eField.CityName
            .LoadDataSet()
        End With

        With fcbStateName
            .DisplayField = FieldComboBox.eField.StateName
            .LoadDataSet()
        End With

        With fcbCountryName
            .DisplayField = FieldComboBox.eField.CountryName
            .LoadDataSet()
        End With

        With dcbCompanyName
            .DisplayField = DistinctComboBox.eField.CompanyName
            .LoadDistinctData()
        End With

        With dcbCompanyBranch
            .DisplayField = DistinctComboBox.eField.CompanyBranch
            .LoadDistinctData()
        End With

        With grdCompany
            .ShowColumn = CompanyGrid.eGridStyle.Particular_Auto
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByCompanyGroup = CompanyGrid.eCompanyGroup.All
            .ShowColumn = CompanyGrid.eGridStyle.Particular_Auto
        End With
    End Sub

    ''' <summary>
    ''' Sets help tool tips on every control, descending into containers through sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The tool tip text is the help text for this form and control name, passed through
            ' 譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Only controls whose type is listed in clsMDI.ContainerType are descended into; the
            ' children of any other control get no tool tip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If

        End With
    End Sub

    ''' <summary>
    ''' The order matters: settings and lists come first, then translation, then the grid load. Only
    ''' after that is bNotInitialize set, so the events raised while filling are ignored.
    ''' </summary>
    Private Sub frmFormTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        grdCompany.LoadCompany()
        bNotInitialize = True

        ' Fills the fields from the grid's current row; sbrDataGuard runs after it because it is
        ' skipped while bToTextSub is set.
        sbrToText_CompanyGrid()

        ' Matches the All filter set in sbrApplyConfig; "radAll" falls to the Case Else branch in
        ' batReload_grdCompany.
        sGroup = "radAll"
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()

        dcbCompanyName.Focus()
    End Sub

    ''' <summary>
    ''' With unsaved edits the user can cancel the close by answering No; otherwise 除沒用通訊 is called
    ''' and the form's name is removed from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmFormTemplate_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            clsEagle.除沒用通訊(EagleClass.ePOP.ALL)
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#End Region

#Region "Company Grid"

    ''' <summary>
    ''' Runs only when the grid is not in the middle of loading its data set and the form is
    ''' initialized; it copies the new row into the fields and refreshes the buttons.
    ''' </summary>
    Private Sub grdCompany_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCompany.CurrentCellChanged
        If grdCompany.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_CompanyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdCompany_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles grdCompany.MouseUp
        '**Do not remove, or MouseUp will cause CurrentCellChange not fire
        If bCellChange = False Then
            sbrToText_CompanyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clearing here keeps a stale flag from suppressing the refresh on the next MouseUp after
    ''' focus returns to the grid.
    ''' </summary>
    Private Sub grdCompany_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCompany.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Shared handler for the name and branch boxes. Changes made by code are filtered out both by
    ''' the form flags and by each box's NotSystemChange.
    ''' </summary>
    Private Sub dcbCompanyNameBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbCompanyBranch.SelectedIndexChanged, dcbCompanyName.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbCompanyName.NotSystemChange And dcbCompanyBranch.NotSystemChange Then
            With clsEagle
                ' Only in add mode: if the typed name and branch match an existing company, 取證
                ' returns its ID and the form switches to that company, loading its particulars
                ' and communication. A result of 0 or less leaves the fields as typed.
                If iCompanyID <= 0 Then
                    iCompanyID = .取證(EagleClass.eTable.COMPANY, dcbCompanyName.Text, dcbCompanyBranch.Text, 0, 0, 0, 0, #1/1/2000#)
                    If iCompanyID > 0 Then
                        .讀公司(iCompanyID)
                        fcbFieldName.SelectedValue = .piFieldID
                        txtCompanyCode.Text = .psCompanyCode
                        txtRegistrationNo.Text = .psRegistrationNo
                        txtCompanyNote.Text = .ptCompanyNote
                        chkDisconCompany.Checked = .pbDisconCompany

                        ' 讀通訊 fills the communication properties read on the next lines, so it
                        ' must follow taking iCommunicationID from the company read.
                        iCommunicationID = .piCommunicationID
                        .讀通訊(iCommunicationID)
                        fcbCityName.SelectedValue = .piCityID
                        fcbStateName.SelectedValue = .piStateID
                        fcbCountryName.SelectedValue = .piCountryID
                        txtPlace.Text = .ptPlace
                        txtPostalCode.Text = .psPostalCode
                        txtPhoneNo.Text = .psPhoneNo
                        txtFaxNo.Text = .psFaxNo
                        txtEmail.Text = .psEmail
                        txtHandphone.Text = .psHandphone
                        txtWebSite.Text = .psWebSite
                        tMailAddress = .ptMailAddress
                    End If
                End If
            End With
            ' Even a lookup that found a company counts as an edit; sbrDataGuard then offers
            ' Correct instead of Add once iCompanyID has become positive.
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
        If fcbCityName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            ' Picking a city selects its state; when the city has no state (0), the country is
            ' taken from the city directly.
            fcbStateName.SelectedValue = clsEagle.取城市之州證(CType(fcbCityName.SelectedValue, Integer))
            If clsEagle.取城市之州證(CType(fcbCityName.SelectedValue, Integer)) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(CType(fcbCityName.SelectedValue, Integer))
            End If
            If Not bReset And Not bToTextSub Then
                bDataChanged = True
            End If
            sbrVariable()
        End If
    End Sub

    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
        If fcbStateName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bSupportAdd Then
            ' Picking a state selects that state's country.
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(CType(fcbStateName.SelectedValue, Integer))
            If Not bReset And Not bToTextSub Then
                bDataChanged = True
            End If
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
        If fcbCountryName.NotSystemChange And bNotInitialize And Not bImport And Not bToTextSub And Not bReset And Not bSupportAdd Then
            ' Reads the address format stored for the chosen country, and a negative result keeps
            ' the current format. The handler is skipped during a reset, so batReset's default
            ' format stands.
            Dim iAddressFormat As Integer = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, CType(fcbCountryName.SelectedValue, Integer), 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If iAddressFormat >= 0 Then
                afbAddressFormat.SelectedIndex = iAddressFormat
            End If
            bDataChanged = True
            sbrVariable()
        End If
    End Sub

#End Region

#Region "Variable"

    Private Sub radCompanyForm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radBankNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radSupplierNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radUnspecified.CheckedChanged, radAll.CheckedChanged
        ' CheckedChanged fires for both the button turned off and the button turned on; only the
        ' newly checked one is acted on.
        If bNotInitialize And DirectCast(sender, RadioButton).Checked Then
            sGroup = DirectCast(sender, RadioButton).Name
            ' Reloads the grid for the new group, then refreshes the fields from its current row.
            Call batReload_grdCompany()
            sbrToText_CompanyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Changes only which columns the grid shows; the group filter and the fields stay as they are.
    ''' </summary>
    Private Sub radCompanyView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radParticular.CheckedChanged, radLocation.CheckedChanged, radContact.CheckedChanged
        If bNotInitialize AndAlso DirectCast(sender, RadioButton).Checked Then
            sRadioButton = DirectCast(sender, RadioButton).Name
            Call batShowColumn_Translate()
        End If
    End Sub

    Private Sub chkDisconCompany_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconCompany.CheckedChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            With clsEagle
                ' Only an existing company can be discontinued, and only when 查全部銀行供應商客組織戶已中止
                ' confirms that all its linked records are discontinued.
                If iCompanyID > 0 Then
                    If chkDisconCompany.Checked Then
                        If Not .查全部銀行供應商客組織戶已中止(iCompanyID) Then
                            ' Message text: name "North" with branch "" gives "'North'" because
                            ' the empty " ()" is removed; branch "East" gives "'North (East)'".
                            MsgBox("'" & grdCompany.psCompanyName & (" (" & grdCompany.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Company"))
                            ' Setting bReset around the revert keeps this handler and
                            ' GeneralText_Changed from treating the unchecking as a user edit.
                            bReset = True
                            chkDisconCompany.Checked = False
                            bReset = False
                        Else
                            bDataChanged = True
                        End If
                    Else
                        bDataChanged = True
                    End If

                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Switches the grid between the current organization and the -2 filter set in
    ''' batReload_grdCompany, then refreshes the fields and buttons.
    ''' </summary>
    Private Sub chkAllOrganization_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllOrganization.CheckedChanged
        If bNotInitialize Then
            batReload_grdCompany()
            sbrToText_CompanyGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region

#Region "Tool Menu"

    ''' <summary>
    ''' Opens the tutorial page in the default browser; if that throws, the address is shown so the
    ''' user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=155#Company_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=155#Company_Editor' with other browser")
        End Try
    End Sub

#End Region

#Region "Mandate & General"

    ''' <summary>
    ''' These are the fields read by fxDataError, so besides marking the data changed they
    ''' re-evaluate the buttons; NotResetBox filters out the company name box's own reset.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged, txtWebSite.TextChanged, dcbCompanyName.TextChanged, txtPlace.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub And dcbCompanyName.NotResetBox Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Other combo and text changes only mark the data as changed; they do not affect fxDataError,
    ''' so the buttons are not recomputed.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbCompanyBranch.TextChanged, fcbFieldName.TextChanged, fcbFieldName.SelectedIndexChanged, fcbCountryName.TextChanged, fcbStateName.TextChanged, fcbCityName.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyCode.TextChanged, txtRegistrationNo.TextChanged, txtCompanyNote.TextChanged, chkDisconCompany.CheckedChanged, txtPostalCode.TextChanged, txtPhoneNo.TextChanged, txtHandphone.TextChanged, txtFaxNo.TextChanged
        If bNotInitialize And Not bReset And Not bImport And Not bToTextSub Then
            bDataChanged = True
        End If
    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' After the label dialog, a non-empty new text is applied to the affected controls and
    ''' clsEagle's translation set is refreshed; the whole form is translated again when rbReverse
    ''' is set.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If Not .rsNewText = "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows the form's help; the name panel and the used and discontinued status panels are filled
    ''' only when a company is current.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            If iCompanyID > 0 Then
                With .pnlName
                    ' Uses the bare name when there is no branch, and psCompanyNameBranch
                    ' otherwise.
                    If grdCompany.psCompanyBranch = "" Then
                        .Text = grdCompany.psCompanyName
                    Else
                        .Text = grdCompany.psCompanyNameBranch
                    End If
                End With

                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.COMPANY, iCompanyID) Then
                        .Text = clsEagle.譯句子("Company used")
                    Else
                        .Text = clsEagle.譯句子("Company never use")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if used")
                End With

                With .pnlStatus2
                    If clsEagle.查全部銀行供應商客組織戶已中止(iCompanyID) Then
                        .Text = clsEagle.譯句子("All Discontinued")
                    Else
                        .Text = clsEagle.譯句子("Still active")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't mark Discontinue if any Bank, Supplier, Customer or Organization still active.")
                End With
            End If
            .ShowDialog()
        End With
    End Sub

#End Region

#Region "Batch"

    ''' <summary>
    ''' Clears the form for a new company: the IDs go to 0 (add mode), every field is emptied and
    ''' the address format returns to the default. bReset stays set throughout, so none of the
    ''' change events count as edits, and bDataChanged ends False.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iCompanyID = 0
        iCommunicationID = 0
        txtCompanyCode.ResetText()
        dcbCompanyName.ResetBox()
        dcbCompanyBranch.ResetBox()
        txtRegistrationNo.ResetText()
        txtCompanyNote.ResetText()
        chkDisconCompany.Checked = False
        fcbFieldName.ResetBox()
        txtPlace.ResetText()
        txtPostalCode.ResetText()
        tMailAddress = ""
        afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        fcbCityName.ResetBox()
        fcbStateName.ResetBox()
        fcbCountryName.ResetBox()
        txtPhoneNo.ResetText()
        txtFaxNo.ResetText()
        txtEmail.ResetText()
        txtHandphone.ResetText()
        txtWebSite.ResetText()
        bDataChanged = False
        bReset = False
    End Sub

    ''' <summary>
    ''' Sets the grid filter from the all-organization box (-2 when checked, else the current
    ''' organization) and from sGroup, then reloads the grid.
    ''' </summary>
    Private Sub batReload_grdCompany()
        With grdCompany
            If chkAllOrganization.Checked Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If

            Select Case sGroup
                Case "radUnspecified"
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.Unspecified
                Case "radBankNameBranch"
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.Organization
                Case Else
                    .FindByCompanyGroup = CompanyGrid.eCompanyGroup.All
            End Select

            .LoadCompany()
        End With
    End Sub

    ''' <summary>
    ''' Applies the view chosen by sRadioButton, and an unmatched name keeps the current column
    ''' style. After the reload it restores the row and translates the whole form again.
    ''' </summary>
    Private Sub batShowColumn_Translate()
        With grdCompany
            Select Case sRadioButton
                Case "radParticular"
                    .ShowColumn = CompanyGrid.eGridStyle.Particular_Auto
                Case "radLocation"
                    .ShowColumn = CompanyGrid.eGridStyle.Location_Auto
                Case "radContact"
                    .ShowColumn = CompanyGrid.eGridStyle.Contact_Auto
            End Select

            .LoadCompany()

            ' Back on the row it stood on, the fields keep what was typed (after a reload Mono raises CurrentCellChanged even then).
            bNotInitialize = .RowIndex >= .RowCount
            ' With rows present, the cursor goes back to the row given by 修超出為正整數, passed the
            ' previous index and the last index, RowCount - 1; bNotInitialize is then restored.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End If
            bNotInitialize = True
        End With

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
    End Sub

    ''' <summary>
    ''' Makes sure the lookup values and the communication record exist before a company save.
    ''' Field, country, state and city are each added from the box text with their 增 call, the list
    ''' is reloaded if the add succeeded, and the resulting ID is selected. The communication step
    ''' comes last because it reads the selected city, state and country IDs.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False
        bSupportAdd = True

        Try
            With fcbFieldName
                sSupportName = "Field"
                clsEagle.增領域(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                ' The ID is selected whether or not pbSuccess was set by the add.
                .SelectedValue = clsEagle.piFieldID
            End With

            With fcbCountryName
                sSupportName = "Country"
                clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piCountryID
            End With

            With fcbStateName
                sSupportName = "State"
                clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piStateID
            End With

            With fcbCityName
                sSupportName = "City"
                clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piCityID
            End With

            sSupportName = "Communication"
            ' The mail address is composed from the current place, postal code, city, state and
            ' country texts in the chosen format, using the configured comma.
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)

            ' With no communication record yet, a new one is inserted and its ID kept; otherwise
            ' the existing record is updated in place.
            If iCommunicationID <= 0 Then
                clsEagle.增通訊(txtPlace.Text, txtPostalCode.Text, CType(fcbCityName.SelectedValue, Integer), CType(fcbStateName.SelectedValue, Integer), CType(fcbCountryName.SelectedValue, Integer), txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
                iCommunicationID = clsEagle.piCommunicationID
            Else
                clsEagle.改通訊(iCommunicationID, txtPlace.Text, txtPostalCode.Text, CType(fcbCityName.SelectedValue, Integer), CType(fcbStateName.SelectedValue, Integer), CType(fcbCountryName.SelectedValue, Integer), txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
            End If

        Catch ex As Exception
            ' Any exception stops the remaining steps, reports the step held in sSupportName and
            ' sets bErrorCaught.
            MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
            bErrorCaught = True
        End Try

        ' Cleared outside the Try, so the cascade handlers work again even after an error.
        bSupportAdd = False

    End Sub

#End Region

#Region "Button"

    ''' <summary>
    ''' Next empties the form for a new entry and recomputes the buttons, which leaves Add disabled
    ''' until fxDataError passes.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbCompanyName.Focus()
    End Sub

    ''' <summary>
    ''' Add is enabled only in add mode. The company is written with the communication ID from
    ''' batSupportAdd. On success the name and branch lists are reloaded only when the text is new,
    ''' the grid is reloaded with its last row made current, and the form is cleared for the next
    ''' entry.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        batSupportAdd()
        If Not bErrorCaught Then
            clsEagle.增公司(iCommunicationID, CType(fcbFieldName.SelectedValue, Integer), txtCompanyCode.Text, dcbCompanyName.Text, dcbCompanyBranch.Text, txtRegistrationNo.Text, txtCompanyNote.Text, chkDisconCompany.Checked, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                If Not dcbCompanyName.Items.Contains(dcbCompanyName.Text) Then
                    dcbCompanyName.LoadDistinctData()
                End If
                If Not dcbCompanyBranch.Items.Contains(dcbCompanyBranch.Text) Then
                    dcbCompanyBranch.LoadDistinctData()
                End If
                With grdCompany
                    .LoadCompany()
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = .RowCount - 1
                    End If
                End With

                batReset()
                sbrDataGuard()
                sbrVariable()
                dcbCompanyName.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, new Company adding aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' Updates the current company and its communication. After success the grid keeps its row
    ''' position, the fields are refilled from it and the data is marked unchanged before the
    ''' buttons are recomputed.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If Not bErrorCaught Then
            clsEagle.改公司(EagleClass.eUpdate.All, iCompanyID, iCommunicationID, CType(fcbFieldName.SelectedValue, Integer), txtCompanyCode.Text, dcbCompanyName.Text, dcbCompanyBranch.Text, txtRegistrationNo.Text, txtCompanyNote.Text, chkDisconCompany.Checked, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                If Not dcbCompanyName.Items.Contains(dcbCompanyName.Text) Then
                    dcbCompanyName.LoadDistinctData()
                End If
                If Not dcbCompanyBranch.Items.Contains(dcbCompanyBranch.Text) Then
                    dcbCompanyBranch.LoadDistinctData()
                End If
                With grdCompany
                    .LoadCompany()
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
                End With
                sbrToText_CompanyGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdCompany.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Company correction aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' A company that 查已使用 reports as used is refused. Otherwise deletion needs OK, after which the
    ''' grid reloads and the fields follow whichever row becomes current.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If Not .查已使用(EagleClass.eTable.COMPANY, iCompanyID) Then
                mbrOkCancel = MsgBox("'" & grdCompany.psCompanyName & (" (" & grdCompany.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Company"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    clsEagle.刪公司(iCompanyID, EagleClass.ePOP.ALL)
                    If clsEagle.pbSuccess Then
                        grdCompany.LoadCompany()
                        sbrToText_CompanyGrid()
                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdCompany.Focus()
                    End If
                End If
            Else
                MsgBox("'" & grdCompany.psCompanyName & (" (" & grdCompany.psCompanyBranch & ")").Replace(" ()", "") & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Company"))
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the shared editor on the selected city; if the editor reports a change, the list is
    ''' reloaded and the remembered city is selected again.
    ''' </summary>
    Private Sub btnEditCityName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCityName.Click
        iLastCityID = CType(fcbCityName.SelectedValue, Integer)

        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = CType(fcbCityName.SelectedValue, Integer)
            .rsFormText = clsEagle.譯句子("City Editor ")
            .rsColumnName = clsEagle.譯句子("City")
            .EditColumn = frmCommonEditor.eColumnName.CityName
            .ShowDialog()
            If .rbChanged Then
                fcbCityName.LoadDataSet()
                fcbCityName.SelectedValue = iLastCityID
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the city editor, for states.
    ''' </summary>
    Private Sub btnEditStateName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditStateName.Click
        iLastStateID = CType(fcbStateName.SelectedValue, Integer)

        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = CType(fcbStateName.SelectedValue, Integer)
            .rsFormText = clsEagle.譯句子("State Editor ")
            .rsColumnName = clsEagle.譯句子("State")
            .EditColumn = frmCommonEditor.eColumnName.StateName
            .ShowDialog()
            If .rbChanged Then
                fcbStateName.LoadDataSet()
                fcbStateName.SelectedValue = iLastStateID
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the city editor, for countries.
    ''' </summary>
    Private Sub btnEditCountryName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCountryName.Click
        iLastCountryID = CType(fcbCountryName.SelectedValue, Integer)

        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = CType(fcbCountryName.SelectedValue, Integer)
            .rsFormText = clsEagle.譯句子("Country Editor ")
            .rsColumnName = clsEagle.譯句子("Country")
            .EditColumn = frmCommonEditor.eColumnName.CountryName
            .ShowDialog()
            If .rbChanged Then
                fcbCountryName.LoadDataSet()
                fcbCountryName.SelectedValue = iLastCountryID
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the city editor, for fields.
    ''' </summary>
    Private Sub btnEditFieldName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFieldName.Click
        iLastFieldID = CType(fcbFieldName.SelectedValue, Integer)

        With New frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = CType(fcbFieldName.SelectedValue, Integer)
            .rsFormText = clsEagle.譯句子("Field Editor ")
            .rsColumnName = clsEagle.譯句子("Field")
            .EditColumn = frmCommonEditor.eColumnName.FieldName
            .ShowDialog()
            If .rbChanged Then
                fcbFieldName.LoadDataSet()
                fcbFieldName.SelectedValue = iLastFieldID
            End If
        End With
    End Sub

#Region "Import"

    ''' <summary>
    ''' bImport is held for the whole dialog and copy, so no change handler runs lookups or cascades
    ''' while the imported values are written. An riMasterID of -1 imports nothing; otherwise the
    ''' form is first cleared through btnNext and then filled.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        bImport = True
        With New frmMasterImporter
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Import To Company")
            .ShowDialog()
            If .riMasterID <> -1 Then
                btnNext.PerformClick()
                sbrImportToText(.rsGroup, .riCompanyID, .riMasterID, .rbIsIndividual)
            End If
        End With
        bImport = False
        ' The buttons are recomputed only after bImport is cleared, using the imported iCompanyID.
        sbrDataGuard()
        sbrVariable()
        btnAdd.Focus()
    End Sub

#End Region

    ''' <summary>
    ''' sbrDataGuard enables this only for an existing company; after the dialog the fields are
    ''' refilled from the grid's current row.
    ''' </summary>
    Private Sub btnIncharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncharge.Click
        With New frmIncharge
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Company In-Charge")
            .riCompanyID = iCompanyID
            .riCompanyCmmID = iCommunicationID
            .pnlName.Text = clsEagle.譯句子("Company : ") & grdCompany.psCompanyName
            .pnlBranch.Text = clsEagle.譯句子("Branch / Division : ") & grdCompany.psCompanyBranch
            .ShowDialog()
        End With
        sbrToText_CompanyGrid()
        sbrDataGuard()
        sbrVariable()
    End Sub

#End Region

#Region "ToText"

    ''' <summary>
    ''' Copies the grid's current row into the fields; TransferToVariable fills the ps/pi/pt
    ''' properties read below. bToTextSub keeps the change handlers and sbrDataGuard idle during the
    ''' fill, so callers run sbrDataGuard afterwards, and the fill ends with bDataChanged False.
    ''' </summary>
    Private Sub sbrToText_CompanyGrid()
        bToTextSub = True
        With grdCompany
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Company: ") & .psCompanyName & (" (" & .psCompanyBranch & ")").Replace(" ()", "")

            iCompanyID = .piCompanyID
            iCommunicationID = .piCommunicationID
            txtCompanyCode.Text = .psCompanyCode

            ' With no company (0 or less, e.g. an empty grid), the name, branch and field boxes
            ' are reset instead of set, and the address format falls back to the default.
            If iCompanyID > 0 Then
                fcbFieldName.SelectedValue = .piFieldID
                dcbCompanyName.Text = .psCompanyName
                dcbCompanyBranch.Text = .psCompanyBranch
            Else
                fcbFieldName.ResetBox()
                dcbCompanyName.ResetBox()
                dcbCompanyBranch.ResetBox()
            End If
            txtRegistrationNo.Text = .psRegistrationNo
            chkDisconCompany.Checked = .pbDisconCompany
            txtCompanyNote.Text = .ptCompanyNote
            txtPlace.Text = .ptPlace
            txtPostalCode.Text = .psPostalCode
            tMailAddress = .ptMailAddress
            If iCompanyID > 0 Then
                afbAddressFormat.SelectedIndex = .piAddressFormat
            Else
                afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
            End If
            fcbCityName.SelectedValue = .piCityID
            fcbStateName.SelectedValue = .piStateID
            fcbCountryName.SelectedValue = .piCountryID
            txtPhoneNo.Text = .psPhoneNo
            txtFaxNo.Text = .psFaxNo
            txtEmail.Text = .psEmail
            txtHandphone.Text = .psHandPhone
            txtWebSite.Text = .psWebSite
        End With
        bDataChanged = False

        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Fills the form from an imported master record. A person gives add mode (iCompanyID 0), with
    ''' the given name as code and the full name as company name. A company keeps its own ID, so the
    ''' form opens in correct mode. Either way, the communication record named by that read is
    ''' loaded next.
    ''' </summary>
    Private Sub sbrImportToText(ByVal _MasterGroup As String, ByVal _CompanyID As Integer, ByVal _MasterID As Integer, ByVal _IsIndividual As Boolean)
        With clsEagle
            If _IsIndividual Then
                .讀人物(_MasterID)

                iCompanyID = 0
                fcbFieldName.SelectedValue = 0
                txtCompanyCode.Text = .psGivenName
                dcbCompanyName.Text = .psFullName
                dcbCompanyBranch.ResetText()
                txtRegistrationNo.Text = .psIdentityNo
                txtCompanyNote.Text = .ptPersonNote
            Else
                .讀公司(_MasterID)

                iCompanyID = _MasterID
                fcbFieldName.SelectedValue = .piFieldID
                txtCompanyCode.Text = .psCompanyCode
                dcbCompanyName.Text = .psCompanyName
                dcbCompanyBranch.Text = .psCompanyBranch
                txtRegistrationNo.Text = .psRegistrationNo
                txtCompanyNote.Text = .ptCompanyNote
            End If

            iCommunicationID = .piCommunicationID
            .讀通訊(iCommunicationID)
            fcbCityName.SelectedValue = .piCityID
            fcbStateName.SelectedValue = .piStateID
            fcbCountryName.SelectedValue = .piCountryID
            txtPlace.Text = .ptPlace
            txtPostalCode.Text = .psPostalCode
            txtPhoneNo.Text = .psPhoneNo
            txtFaxNo.Text = .psFaxNo
            txtEmail.Text = .psEmail
            txtHandphone.Text = .psHandphone
            txtWebSite.Text = .psWebSite
            tMailAddress = .ptMailAddress
            afbAddressFormat.SelectedIndex = .piAddressFormat
        End With
    End Sub

#End Region

#Region "Data Guard"

    ''' <summary>
    ''' Returns True when the record may not be saved. And binds tighter than Or, so the test is:
    ''' company name blank, or place, web site and e-mail all blank. Example: name filled, place
    ''' empty, web site filled and e-mail empty gives False.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If dcbCompanyName.IsBlank Or _
        Trim(txtPlace.Text) = "" And Trim(txtWebSite.Text) = "" And Trim(txtEmail.Text) = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets the buttons from the mode. An iCompanyID of 0 or less allows only Add, and only if
    ''' fxDataError passes. A positive ID disables Add and enables Delete and In-charge, with
    ''' Correct depending on fxDataError.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If iCompanyID <= 0 Then
                btnIncharge.Enabled = False
                If fxDataError() Then
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                btnIncharge.Enabled = True
                btnAdd.Enabled = False
                If fxDataError() Then
                    btnCorrect.Enabled = False
                Else
                    btnCorrect.Enabled = True
                End If
                btnDelete.Enabled = True
            End If
        End If

    End Sub

#End Region


End Class
