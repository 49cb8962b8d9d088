' Edits one company, bank, supplier or customer record, with the kind chosen by reCompanyType
' before the form loads. Picking a name and branch looks up the company. For the non-company kinds
' it also looks up that company's row for the current organization, then fills the address and
' contact fields from the company's communication row. Add and Correct first run batSupportAdd to
' write the country, state, city and communication rows, then write the company and the typed row.
' The flags bNotInitialize, bReset and bSupportAdd, along with NotSystemChange, keep programmatic
' updates out of the change handlers. sbrDataGuard enables the buttons from the existence flags.
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports NebulaClassLibrary
Imports System.Drawing
Imports RalleTro

Public Class frmBasicCompany

    Dim clsEagle As New EagleClass()
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    Private MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' ID of the communication row tied to the loaded company. Zero makes batSupportAdd insert a
    ''' new row instead of updating one. It is also set to zero when every contact field is empty.
    ''' </summary>
    Dim iCommunicationID As Integer
    ''' <summary>
    ''' Mail address text rebuilt by batSupportAdd from the address fields, and written with the
    ''' communication row.
    ''' </summary>
    Dim tMailAddress As String
    ''' <summary>
    ''' Holds the step batSupportAdd is on, so that a caught exception's message names the write
    ''' that failed.
    ''' </summary>
    Dim sSupportName As String
    ''' <summary>
    ''' Translated kind label set in Load, used in the still-active, discontinued and delete
    ''' messages.
    ''' </summary>
    Dim sMasterName As String

    ''' <summary>
    ''' bNotInitialize turns True only at the end of Load, so events raised while the combo boxes
    ''' fill are ignored. bReset is raised around programmatic value changes so handlers skip them.
    ''' bSupportAdd blocks the city, state and country cascade while batSupportAdd rewrites those
    ''' selections. The two exist flags drive sbrDataGuard.
    ''' </summary>
    Dim bNotInitialize, bKeyUpEvent, bReset, bDataChanged, bCompanyExist, bBnkSupCusExist, bErrorCaught, bSupportAdd As Boolean
    Dim mbrOkCancel, mbrYesNo As MsgBoxResult
    Dim ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Record IDs exposed to other code. Zero means no matching row was found or created.
    ''' </summary>
    Friend riBankID, riCompanyID, riSupplierID, riCustomerID As Integer
    ''' <summary>
    ''' Set True after any successful add, correct or delete; nothing in this form sets it back to
    ''' False.
    ''' </summary>
    Friend rbChanged As Boolean
    ''' <summary>
    ''' Must be set before Load runs, because Load, sbrApplyOption and every write branch on it.
    ''' Left unset, it defaults to Company (0).
    ''' </summary>
    Friend reCompanyType As eCompanyType
    Enum eCompanyType
        Company = 0
        Bank = 1
        Supplier = 2
        Customer = 3
    End Enum
#Region "Form's subroutine"
    Private Sub sbrVariable()
    End Sub
    ''' <summary>
    ''' Copies connection settings from mdiBusinessSuite2 into both helper objects. The currency box
    ''' is enabled only when Edition is "Professional" and FinanceTool2Lic is true. It is shown only
    ''' for suppliers and customers, the only kinds whose writes pass a currency.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" And CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) Then fcbCurrencyName.Enabled = True Else fcbCurrencyName.Enabled = False
            If reCompanyType = eCompanyType.Company Or reCompanyType = eCompanyType.Bank Then
                lblCurrencyName.Visible = False : fcbCurrencyName.Visible = False
            Else
                lblCurrencyName.Visible = True : fcbCurrencyName.Visible = True
            End If
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        ' The format list has to be loaded before an index into it can be selected.
        With afbAddressFormat
            .LoadAddressFormat() : .SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        End With
    End Sub
    ''' <summary>
    ''' Fills the lookup combo boxes; the currency box preselects the default currency ID. The
    ''' company name box is reset after loading so the form opens with no name chosen.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbCurrencyName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CurrencyName
            .LoadDataSet()
            .SelectedValue = mdiBusinessSuite2.CURRENCY_ID
        End With
        With fcbCityName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CityName
            .LoadDataSet()
        End With
        With fcbStateName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.StateName
            .LoadDataSet()
        End With
        With fcbCountryName
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CountryName
            .LoadDataSet()
        End With
        With dcbCompanyName
            .DisplayField = BusinessSuite2.DistinctComboBox.eField.CompanyName
            .LoadDistinctData()
            .ResetBox()
        End With
        With dcbCompanyBranch
            .DisplayField = BusinessSuite2.DistinctComboBox.eField.CompanyBranch
            .LoadDistinctData()
        End With
    End Sub
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next ctlForm

    End Sub
    ''' <summary>
    ''' Sets a translated tooltip from the help text keyed by form name and control name. It
    ''' recurses into any control whose type is listed in clsMDI.ContainerType, so nested controls
    ''' get tips as well.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub
#End Region
#Region "Form's events"
    ''' <summary>
    ''' Order matters: options and combo data load first, then tooltips and translation, then the
    ''' per-kind captions. bNotInitialize is set only after that, so the selection events raised
    ''' while loading do nothing. sbrDataGuard then sets the buttons for the empty form.
    ''' </summary>
    Private Sub frmForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()
        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        With clsEagle
            Select Case reCompanyType
                Case eCompanyType.Company
                    Text = .譯句子("Edit Company")
                    InfCompanyName.Text = .譯句子("Company Name")
                    sMasterName = .譯整段句子("Company")
                Case eCompanyType.Bank
                    Text = .譯句子("Edit Bank")
                    InfCompanyName.Text = .譯句子("Bank Name")
                    sMasterName = .譯整段句子("Bank")
                Case eCompanyType.Supplier
                    Text = .譯句子("Edit Supplier")
                    InfCompanyName.Text = .譯句子("Supplier Name")
                    sMasterName = .譯整段句子("Supplier")
                Case eCompanyType.Customer
                    Text = .譯句子("Edit Customer")
                    InfCompanyName.Text = .譯句子("Customer Name")
                    sMasterName = .譯整段句子("Customer")
            End Select
        End With
        bNotInitialize = True : bDataChanged = False
        Call sbrDataGuard()
        Call sbrVariable()

        dcbCompanyName.Focus()

    End Sub
    ''' <summary>
    ''' With unsaved changes, answering No cancels the close. Otherwise, as when nothing changed, it
    ''' calls 除沒用通訊 with ePOP.ALL and removes this form's name from
    ''' mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmFormTemplate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Name))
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
    ''' <summary>
    ''' Either box triggers a full lookup, but only after Load, outside a reset, and when both boxes
    ''' report NotSystemChange. Example: a supplier form gets a name whose company exists but is not
    ''' yet a supplier of this organization. riCompanyID is then above zero and riSupplierID is
    ''' zero, so bCompanyExist is True and bBnkSupCusExist is False. sbrDataGuard then offers only
    ''' Add, and btnAdd updates the company and inserts the supplier row.
    ''' </summary>
    Private Sub dcbCompanyNameBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                        dcbCompanyName.SelectedIndexChanged, dcbCompanyBranch.SelectedIndexChanged
        If bNotInitialize And Not bReset And dcbCompanyName.NotSystemChange And dcbCompanyBranch.NotSystemChange Then
            Call infExist.ResetText()
            bCompanyExist = False : bBnkSupCusExist = False
            With clsEagle
                ' riCompanyID is looked up again from the name and branch text on every selection,
                ' also while a bank, supplier or customer ID is held, so the picked entry is loaded.
                riCompanyID = .取證(EagleClass.eTable.COMPANY, dcbCompanyName.Text, dcbCompanyBranch.Text, 0, 0, 0, 0, #1/1/2000#)
                If riCompanyID > 0 Then bCompanyExist = True Else bCompanyExist = False
                Select Case reCompanyType
                    Case eCompanyType.Company
                        If riCompanyID > 0 Then
                            infExist.Text = .譯句子("Company exists.") : bCompanyExist = True
                        End If
                    Case eCompanyType.Bank
                        ' The typed row is looked up by company ID plus ORGANIZATION_ID, so the
                        ' same company can be a bank, supplier or customer of several
                        ' organizations.
                        riBankID = .取證_依證(EagleClass.eTable.BANK, riCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.BANK_ID)
                        If riBankID > 0 Then
                            infExist.Text = .譯句子("Bank exists.") : bBnkSupCusExist = True
                        End If
                    Case eCompanyType.Supplier
                        riSupplierID = .取證_依證(EagleClass.eTable.SUPPLIER, riCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.SUPPLIER_ID)
                        If riSupplierID > 0 Then
                            infExist.Text = .譯句子("Supplier exists.") : bBnkSupCusExist = True
                        End If
                    Case eCompanyType.Customer
                        riCustomerID = .取證_依證(EagleClass.eTable.CUSTOMER, riCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetInteger.CUSTOMER_ID)
                        If riCustomerID > 0 Then
                            infExist.Text = .譯句子("Customer exists.") : bBnkSupCusExist = True
                        End If
                End Select
                ' Loads the company, then reads the communication ID it holds and loads that row;
                ' the form fields are filled from the resulting properties.
                .讀公司(riCompanyID)
                iCommunicationID = .piCommunicationID
                .讀通訊(iCommunicationID)
                fcbCityName.SelectedValue = .piCityID
                fcbStateName.SelectedValue = .piStateID
                fcbCountryName.SelectedValue = .piCountryID
                txtPlace.Text = .ptPlace
                txtPostalCode.Text = .psPostalCode
                txtPhoneNo.Text = .psPhoneNo
                txtHandphone.Text = .psHandphone
                txtFaxNo.Text = .psFaxNo
                txtEmail.Text = .psEmail
                txtWebSite.Text = .psWebSite
                tMailAddress = .ptMailAddress
                afbAddressFormat.SelectedIndex = .piAddressFormat
            End With
            ' A selection counts as a change, so closing right after picking a record asks for
            ' confirmation.
            bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Only existing suppliers and customers are checked. A supplier that has started quotations
    ''' gets a warning, and a customer that has started offers is reverted silently. In both cases
    ''' the stored currency is restored with bReset raised, so the restore does not re-enter this
    ''' check.
    ''' </summary>
    Private Sub fcbCurrencyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCurrencyName.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            With clsEagle
                Select Case reCompanyType
                    Case eCompanyType.Supplier
                        If riSupplierID > 0 Then
                            If .查已開始(EagleClass.eTable.SUPPLIER, riSupplierID, EagleClass.eStarted.QUOTE) Then
                                MsgBox(.譯句子("Quotation had created, changing currency will cause wrong cost."), MsgBoxStyle.OkOnly, .譯句子("Change Currency"))
                                .讀供應商(riSupplierID) : bReset = True
                                fcbCurrencyName.SelectedValue = .piCurrencyID : bReset = False
                            End If
                        End If
                    Case eCompanyType.Customer
                        If riCustomerID > 0 Then
                            If .查已開始(EagleClass.eTable.CUSTOMER, riCustomerID, EagleClass.eStarted.OFFER) Then
                                .讀客戶(riCustomerID) : bReset = True
                                fcbCurrencyName.SelectedValue = .piCurrencyID : bReset = False
                            End If
                        End If
                End Select
            End With
        End If
    End Sub
    Private Sub fcbCityName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCityName.SelectedIndexChanged
        If fcbCityName.NotSystemChange And bNotInitialize And Not bSupportAdd Then
            ' Sets the state from the city. If the city has no state (0), the country is taken
            ' straight from the city. Changes only count as edits outside a reset.
            fcbStateName.SelectedValue = clsEagle.取城市之州證(CInt(fcbCityName.SelectedValue))
            If clsEagle.取城市之州證(CInt(fcbCityName.SelectedValue)) = 0 Then
                fcbCountryName.SelectedValue = clsEagle.取城市之國家證(CInt(fcbCityName.SelectedValue))
            End If
            If Not bReset Then bDataChanged = True
            Call sbrVariable()
        End If
    End Sub
    Private Sub fcbStateName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbStateName.SelectedIndexChanged
        If fcbStateName.NotSystemChange And bNotInitialize And Not bSupportAdd Then
            ' A state choice sets the country that state belongs to.
            fcbCountryName.SelectedValue = clsEagle.取州之國家證(CInt(fcbStateName.SelectedValue))
            If Not bReset Then bDataChanged = True
            Call sbrVariable()
        End If
    End Sub
    Private Sub fcbCountryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCountryName.SelectedIndexChanged
        If fcbCountryName.NotSystemChange And bNotInitialize And Not bReset And Not bSupportAdd Then
            ' Looks up an address format for the chosen country. A negative result leaves the
            ' current format alone; for example, -1 keeps the index, while 2 selects format 2.
            Dim iAddressFormat As Integer = clsEagle.取證_依證(EagleClass.eTable.COMMUNICATION, CInt(fcbCountryName.SelectedValue), 0, EagleClass.eGetInteger.ADDRESS_FORMAT)
            If iAddressFormat >= 0 Then afbAddressFormat.SelectedIndex = iAddressFormat
            bDataChanged = True
            Call sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Checking the box runs an activity check with bReset raised, so unchecking it from code does
    ''' not re-enter here. A company may be discontinued only when 查全部銀行供應商客組織戶已中止 returns true. Any
    ''' other kind is blocked while 查仍活躍 reports its row active.
    ''' </summary>
    Private Sub chkDiscon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDiscon.CheckedChanged
        If bNotInitialize And Not bReset Then

            With clsEagle

                If chkDiscon.Checked Then
                    bReset = True
                    Select Case reCompanyType
                        Case eCompanyType.Company
                            If Not .查全部銀行供應商客組織戶已中止(riCompanyID) Then chkDiscon.Checked = False
                        Case eCompanyType.Bank
                            If .查仍活躍(EagleClass.eTable.BANK, riBankID) Then chkDiscon.Checked = False
                        Case eCompanyType.Supplier
                            If .查仍活躍(EagleClass.eTable.SUPPLIER, riSupplierID) Then chkDiscon.Checked = False
                        Case eCompanyType.Customer
                            If .查仍活躍(EagleClass.eTable.CUSTOMER, riCustomerID) Then chkDiscon.Checked = False
                    End Select
                    bReset = False
                    If Not chkDiscon.Checked Then
                        ' Replace(" ()", "") drops empty branch parentheses: branch "East" gives
                        ' "Main (East)", and an empty branch gives just "Main".
                        MsgBox(sMasterName & " '" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") _
                        & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Still Active"))

                    End If
                Else
                    ' Unchecking is refused for a bank, supplier or customer whose parent company
                    ' is itself discontinued, and the box is re-ticked under bReset.
                    If reCompanyType <> eCompanyType.Company Then
                        Call .讀公司(riCompanyID)
                        If .pbDisconCompany Then
                            MsgBox(sMasterName & " '" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") _
                            & .譯句子("' was discontinued, recontinue " & sMasterName & " is not allow."), MsgBoxStyle.OkOnly, .譯句子("Recontinue " & sMasterName))
                            bReset = True
                            chkDiscon.Checked = True
                            bReset = False
                        End If
                    End If

                End If

            End With

        End If
    End Sub
    ''' <summary>
    ''' The company name decides fxDataError, so these edits rerun sbrDataGuard as well as marking a
    ''' change. NotResetBox keeps the text change caused by ResetBox from counting.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbCompanyName.TextChanged, txtEmail.TextChanged, _
    txtWebSite.TextChanged, txtPlace.TextChanged
        If bNotInitialize And Not bReset And dcbCompanyName.NotResetBox Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub
    ''' <summary>
    ''' These boxes only mark the form changed; none of them affects the button state.
    ''' </summary>
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbCompanyBranch.TextChanged, fcbCityName.TextChanged, _
    fcbStateName.TextChanged, fcbCountryName.TextChanged
        If bNotInitialize And Not bReset Then
            bDataChanged = True
        End If
    End Sub
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostalCode.TextChanged
        If bNotInitialize And Not bReset Then
            bDataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' When the dialog returns new text, the label change is applied to the affected controls and
    ''' clsEagle.Translate is pointed back at the shared dataset. If the dialog asks for reverse,
    ''' every control on the form is retranslated.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            Call clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region
#Region "Subroutine"
    ''' <summary>
    ''' bReset stays up for the whole body, so each control reset here fires handlers that skip
    ''' marking changes or looking anything up. Address format and currency go back to the
    ''' configured defaults, and the flags are cleared before bReset drops.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        riCompanyID = 0 : riBankID = 0 : riSupplierID = 0 : riCustomerID = 0
        iCommunicationID = 0
        infExist.ResetText()
        dcbCompanyName.ResetBox()
        dcbCompanyBranch.ResetBox()
        txtPlace.ResetText() : txtPostalCode.ResetText() : tMailAddress = ""
        afbAddressFormat.SelectedIndex = mdiBusinessSuite2.FORMAT_ADDRESS
        fcbCityName.ResetBox()
        fcbStateName.ResetBox()
        fcbCountryName.ResetBox()
        fcbCurrencyName.SelectedValue = mdiBusinessSuite2.CURRENCY_ID
        txtPhoneNo.ResetText() : txtFaxNo.ResetText() : txtEmail.ResetText()
        txtHandphone.ResetText() : txtWebSite.ResetText()
        chkDiscon.Checked = False
        bCompanyExist = False : bBnkSupCusExist = False : bDataChanged = False
        bReset = False

    End Sub
    ''' <summary>
    ''' Writes the supporting rows before any company write. Country, state and city are inserted in
    ''' that order from the typed text. A list is reloaded only when its insert reports success, and
    ''' the returned ID is selected either way. Any exception shows the failing step's name and sets
    ''' bErrorCaught, which Add and Correct check before touching the company.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False
        bSupportAdd = True
        Try
            With fcbCountryName
                sSupportName = "Country"
                Call clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piCountryID
            End With
            With fcbStateName
                sSupportName = "State"
                Call clsEagle.增州(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piStateID
            End With
            With fcbCityName
                sSupportName = "City"
                Call clsEagle.增城市(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then .LoadDataSet()
                .SelectedValue = clsEagle.piCityID
            End With
            sSupportName = "Communication"
            ' The mail address is composed from the visible texts and the chosen format, so it
            ' reflects the selections made just above.
            tMailAddress = clsNebula.組地址(txtPlace.Text, txtPostalCode.Text, fcbCityName.Text, fcbStateName.Text, fcbCountryName.Text, afbAddressFormat.SelectedIndex, mdiBusinessSuite2.COMMA)
            ' With every contact field empty, no communication row is written and the company is
            ' saved with communication ID 0.
            If fxNoCommunication() Then
                iCommunicationID = 0
                Exit Try
            End If
            ' No held ID means insert and keep the new ID; a held ID means that row is updated in
            ' place.
            If iCommunicationID <= 0 Then
                Call clsEagle.增通訊(txtPlace.Text, txtPostalCode.Text, CInt(fcbCityName.SelectedValue), CInt(fcbStateName.SelectedValue), CInt(fcbCountryName.SelectedValue), _
                                      txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
                iCommunicationID = clsEagle.piCommunicationID
            Else
                Call clsEagle.改通訊(iCommunicationID, txtPlace.Text, txtPostalCode.Text, CInt(fcbCityName.SelectedValue), CInt(fcbStateName.SelectedValue), CInt(fcbCountryName.SelectedValue), _
                                     txtWebSite.Text, txtPhoneNo.Text, txtHandphone.Text, txtFaxNo.Text, txtEmail.Text, tMailAddress, afbAddressFormat.SelectedIndex, EagleClass.ePOP.SYSTEM)
            End If
        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbCrLf & ex.Message)
            bErrorCaught = True
        End Try
        ' Reached after success, after an early exit and after a caught exception alike, because
        ' the catch does not rethrow.
        bSupportAdd = False
    End Sub
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Call batReset()
        Call sbrDataGuard()
        Call sbrVariable()
        dcbCompanyName.Focus()
    End Sub
    ''' <summary>
    ''' The company is inserted when it was not found, or otherwise has its basic fields updated
    ''' with the current communication ID. After that, the typed row is inserted for this
    ''' organization with the discontinued flag; suppliers and customers also get the chosen
    ''' currency. For Company nothing more is written, so the final pbSuccess is that of the company
    ''' write.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call batSupportAdd()
        If Not bErrorCaught Then
            With clsEagle
                If Not bCompanyExist Then
                    Call .增公司(iCommunicationID, 0, "", dcbCompanyName.Text, dcbCompanyBranch.Text, "", "", False, EagleClass.ePOP.ALL)
                    If .pbSuccess Then riCompanyID = .piCompanyID : bCompanyExist = True
                Else
                    Call .改公司(EagleClass.eUpdate.Basic, riCompanyID, iCommunicationID, 0, "", dcbCompanyName.Text, dcbCompanyBranch.Text, "", "", False, EagleClass.ePOP.ALL)
                End If

                If .pbSuccess Then
                    ' The distinct lists are reloaded only when the typed name or branch is new to
                    ' them.
                    If Not dcbCompanyName.Items.Contains(dcbCompanyName.Text) Then dcbCompanyName.LoadDistinctData()
                    If Not dcbCompanyBranch.Items.Contains(dcbCompanyBranch.Text) Then dcbCompanyBranch.LoadDistinctData()
                    Select Case reCompanyType
                        Case eCompanyType.Company
                        Case eCompanyType.Bank
                            Call .增銀行(riCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, "", chkDiscon.Checked, EagleClass.ePOP.ALL)
                            If .pbSuccess Then
                                riBankID = .piBankID : bBnkSupCusExist = True
                            End If
                        Case eCompanyType.Supplier
                            Call .增供應商(riCompanyID, CInt(fcbCurrencyName.SelectedValue), mdiBusinessSuite2.ORGANIZATION_ID, 0, "", chkDiscon.Checked, EagleClass.ePOP.ALL)
                            If .pbSuccess Then
                                riSupplierID = .piSupplierID : bBnkSupCusExist = True
                            End If
                        Case eCompanyType.Customer
                            Call .增客戶(riCompanyID, CInt(fcbCurrencyName.SelectedValue), mdiBusinessSuite2.ORGANIZATION_ID, 0, "", chkDiscon.Checked, EagleClass.ePOP.ALL)
                            If .pbSuccess Then
                                riCustomerID = .piCustomerID : bBnkSupCusExist = True
                            End If
                    End Select
                    ' pbSuccess here reflects the last write made: the typed row for banks,
                    ' suppliers and customers, and the company write for Company.
                    If .pbSuccess Then
                        rbChanged = True
                        MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' successfully Added."))
                        bDataChanged = False
                    Else
                        MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' fail to Add."))
                    End If
                    Call sbrDataGuard()
                    Call sbrVariable()
                    btnNext.Focus()
                End If
            End With
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, new Company adding aborted!"))
        End If
    End Sub
    ''' <summary>
    ''' Works like Add but always updates, using the held company and typed-row IDs with the current
    ''' field values.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        Call batSupportAdd()
        If Not bErrorCaught Then
            With clsEagle
                Call .改公司(EagleClass.eUpdate.Basic, riCompanyID, iCommunicationID, 0, "", dcbCompanyName.Text, dcbCompanyBranch.Text, "", "", False, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    If Not dcbCompanyName.Items.Contains(dcbCompanyName.Text) Then dcbCompanyName.LoadDistinctData()
                    If Not dcbCompanyBranch.Items.Contains(dcbCompanyBranch.Text) Then dcbCompanyBranch.LoadDistinctData()
                    Select Case reCompanyType
                        Case eCompanyType.Company
                        Case eCompanyType.Bank
                            Call .改銀行(EagleClass.eUpdate.Basic, riBankID, riCompanyID, mdiBusinessSuite2.ORGANIZATION_ID, "", chkDiscon.Checked, EagleClass.ePOP.ALL)
                        Case eCompanyType.Supplier
                            Call .改供應商(EagleClass.eUpdate.Basic, riSupplierID, riCompanyID, CInt(fcbCurrencyName.SelectedValue), _
                                                   mdiBusinessSuite2.ORGANIZATION_ID, 0, "", chkDiscon.Checked, EagleClass.ePOP.ALL)
                        Case eCompanyType.Customer
                            Call .改客戶(EagleClass.eUpdate.Basic, riCustomerID, riCompanyID, CInt(fcbCurrencyName.SelectedValue), _
                                                   mdiBusinessSuite2.ORGANIZATION_ID, 0, "", chkDiscon.Checked, EagleClass.ePOP.ALL)
                    End Select
                    If .pbSuccess Then
                        rbChanged = True
                        MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' successfully Corrected."))
                        bDataChanged = False
                    Else
                        MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' fail to Correct."))
                    End If
                    Call sbrDataGuard()
                    Call sbrVariable()
                    btnNext.Focus()
                End If
            End With
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Company correction aborted!"))
        End If
    End Sub
    ''' <summary>
    ''' The in-use check looks at the typed row, or at the company for Company. After confirmation
    ''' the typed row is deleted first and then the company, the latter with ePOP.SYSTEM. For
    ''' Company, pbSuccess is forced True so that only the company delete runs.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim bIsUsed As Boolean
        With clsEagle
            Select Case reCompanyType
                Case eCompanyType.Company
                    bIsUsed = .查已使用(EagleClass.eTable.COMPANY, riCompanyID)
                Case eCompanyType.Bank
                    bIsUsed = .查已使用(EagleClass.eTable.BANK, riBankID)
                Case eCompanyType.Supplier
                    bIsUsed = .查已使用(EagleClass.eTable.SUPPLIER, riSupplierID)
                Case eCompanyType.Customer
                    bIsUsed = .查已使用(EagleClass.eTable.CUSTOMER, riCustomerID)
            End Select
            If Not bIsUsed Then
                mbrOkCancel = MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete " & sMasterName))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    Select Case reCompanyType
                        Case eCompanyType.Company
                            .pbSuccess = True
                        Case eCompanyType.Bank
                            Call .刪銀行(riBankID, EagleClass.ePOP.ALL)
                        Case eCompanyType.Supplier
                            Call .刪供應商(riSupplierID, EagleClass.ePOP.ALL)
                        Case eCompanyType.Customer
                            Call .刪客戶(riCustomerID, EagleClass.ePOP.ALL)
                    End Select

                    If .pbSuccess Then
                        Call .刪公司(riCompanyID, EagleClass.ePOP.SYSTEM)
                        If .pbSuccess Then
                            MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' successfully Deleted."))
                            dcbCompanyName.LoadDistinctData()
                            dcbCompanyBranch.LoadDistinctData()
                            bDataChanged = False : rbChanged = True
                            ' A successful delete clears the form; sbrDataGuard below then sets
                            ' the buttons for the empty form.
                            Call batReset()
                        Else
                            MsgBox("'" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") & .譯句子("' fail to Delete."))
                        End If
                        Call sbrDataGuard()
                        Call sbrVariable()
                        dcbCompanyName.Focus()
                    End If
                End If
            Else
                MsgBox(sMasterName & " '" & dcbCompanyName.Text & (" (" & dcbCompanyBranch.Text & ")").Replace(" ()", "") _
                    & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete " & sMasterName))
            End If
        End With
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region
#Region "Function"
    ''' <summary>
    ''' A blank company name is the only condition treated as a data error.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If dcbCompanyName.IsBlank Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' True only when all ten fields are empty. Whitespace counts as empty, and an unselected combo
    ''' counts as 0 because CInt(Nothing) is 0.
    ''' </summary>
    Private Function fxNoCommunication() As Boolean
        If txtPlace.Text.Trim = "" _
        And txtPostalCode.Text.Trim = "" _
        And CInt(fcbCityName.SelectedValue) = 0 _
        And CInt(fcbStateName.SelectedValue) = 0 _
        And CInt(fcbCountryName.SelectedValue) = 0 _
        And txtWebSite.Text.Trim = "" _
        And txtPhoneNo.Text.Trim = "" _
        And txtHandphone.Text.Trim = "" _
        And txtFaxNo.Text.Trim = "" _
        And txtEmail.Text.Trim = "" Then
            Return True
        End If
        Return False
    End Function
#End Region
#Region "Data Guard"
    ''' <summary>
    ''' Does nothing during a reset or before Load finishes. A found record enables Correct and
    ''' Delete, and anything else enables Add; a blank name disables all three. For the non-company
    ''' kinds, found means the typed row exists, so an existing company that is not yet a bank still
    ''' gets Add.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bReset And bNotInitialize Then
            If Not fxDataError() Then
                If (reCompanyType <> eCompanyType.Company And bBnkSupCusExist) _
                                                 Or (reCompanyType = eCompanyType.Company And bCompanyExist) Then
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = True
                    btnDelete.Enabled = True
                Else
                    btnAdd.Enabled = True
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                End If
            Else
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            End If
        End If

    End Sub
#End Region
End Class
