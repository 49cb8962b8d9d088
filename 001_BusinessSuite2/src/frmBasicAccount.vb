' Lets the user look up, add, correct and delete an account tied to a company, currency, account
' type and cheque-book flag, with every read and write going through clsEagle. Load configures
' clsEagle and clsMDI, fills the combo boxes and attaches tooltips, and only then sets
' bNotInitialize so change handlers start reacting. Changing the company, account name or account
' number looks up a matching id into riAccountID, and sbrDataGuard uses that id to switch the
' buttons between adding and correcting or deleting. bReset silences handlers while code sets
' controls itself, and bDataChanged drives the unsaved-changes prompt on closing.
Imports CrystalDecisions.CrystalReports.Engine
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmBasicAccount

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Mirrors chkChequeBook: 1 when checked, 0 when not; passed to both the add and the correct
    ''' calls.
    ''' </summary>
    Private iReportID As Integer
    ''' <summary>
    ''' Label shown in the error message when batSupportAdd fails.
    ''' </summary>
    Private sSupportName As String

    ''' <summary>
    ''' Id of the account matching the current company, name and number; 0 means no match, so the
    ''' form is in add mode.
    ''' </summary>
    Friend riAccountID As Integer
    ''' <summary>
    ''' Set True after any successful add, correct or delete and never cleared here.
    ''' </summary>
    Friend rbChanged As Boolean
    ''' <summary>
    ''' Name of the last checked radio button; batReload_fcbCompany picks the company filter from
    ''' it.
    ''' </summary>
    Friend rsGroup As String

    ''' <summary>
    ''' False until the end of Load, so events raised while the combos are filled are ignored.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True while code assigns control values, so change handlers neither mark data changed nor
    ''' toggle buttons.
    ''' </summary>
    Private bReset As Boolean
    Private bErrorCaught As Boolean
    Private bDataChanged As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    ''' <summary>
    ''' Loop variables kept as fields; ctlContainer is assigned at every level of the recursive
    ''' scan.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

#Region "Option Setting, Translation"
    Private Sub sbrVariable()

    End Sub
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
            ' VB's And evaluates both sides, so both configuration entries are read even when the
            ' edition test fails.
            If CStr(CONFIG_HASHTABLE("Edition")) = "Professional" And CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
                fcbCurrencyName.Enabled = True
            Else
                fcbCurrencyName.Enabled = False
            End If
        End With

        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
        End With
    End Sub
    Private Sub sbrApplyConfig()
        ' Initial filter lists all groups of ORGANIZATION_ID and leaves out discontinued
        ' companies, matching the "radAll" group that Load sets.
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .FindByDisconMasters = FieldComboBox.eBoolean.None
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With
        With fcbCurrencyName
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
            ' Defaults to CURRENCY_ID; batReset restores the same value.
            .SelectedValue = CURRENCY_ID
        End With
        With fcbAccountTypeName
            .DisplayField = FieldComboBox.eField.AccountTypeName
            .LoadDataSet()
        End With
        With dcbAccountName
            .DisplayField = DistinctComboBox.eField.AccountName
            .LoadDistinctData()
            ' Lists are loaded first and then the box is reset, so name and number start blank
            ' with suggestions available.
            .ResetBox()
        End With
        With dcbAccountNo
            .DisplayField = DistinctComboBox.eField.AccountNo
            .LoadDistinctData()
            .ResetBox()
        End With
    End Sub
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Tooltip text is looked up by form name plus control name through 載幫助 and passed
            ' through 譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Only controls whose type is listed in clsMDI.ContainerType are searched for
            ' children; children of any other control get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region "Form & Class"
    Private Sub frmFormTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Connection settings must be on clsEagle and clsMDI before sbrScanControl reads help text
        ' through clsMDI.
        sbrApplyOption()
        sbrApplyConfig()
        sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        Me.Text = clsEagle.譯句子("Edit Account")
        rsGroup = "radAll"
        infGroup.Text = clsEagle.譯句子("All Company")

        ' Set only after all loading, so the SelectedIndexChanged and TextChanged events fired by
        ' the loads do not set bDataChanged; sbrDataGuard then runs in add mode because
        ' riAccountID is still 0.
        bNotInitialize = True
        sbrDataGuard()
        sbrVariable()
        fcbCompany.Focus()
    End Sub
    Private Sub frmFormTemplate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Choosing No cancels the close and keeps the form name in FORM_OPEN_ARRAYLIST; every
        ' other path removes it.
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, _
                              clsEagle.譯句子("Exit " & Me.Name))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#End Region

#Region "Control"
    Private Sub fcbCurrencyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCurrencyName.SelectedIndexChanged
        ' For an account already loaded, if 查已開始 reports it started, the choice is reverted to
        ' piCurrencyID as loaded by 讀戶口. The bReset wrapper stops that revert from re-entering
        ' this check. For a new account, GeneralComboBox_Changed marks the change instead.
        If bNotInitialize And Not bReset Then
            With clsEagle
                If riAccountID > 0 Then
                    If .查已開始(EagleClass.eTable.ACCOUNT, riAccountID, EagleClass.eStarted.STANDARD) Then
                        MsgBox(.譯句子("Transaction had start, changing currency will cause wrong amount."), _
                               MsgBoxStyle.OkOnly, _
                               .譯句子("Change Currency"))
                        bReset = True
                        fcbCurrencyName.SelectedValue = .piCurrencyID
                        bReset = False
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Shared by company, name and number, and gated on dcbAccountName.NotSystemChange. Example:
    ''' company 5, name "Cash" and a blank number; if 取證 returns 12, the account is read and Delete
    ''' is enabled, but Correct stays off because a blank number makes fxDataError True.
    ''' bDataChanged is set even when nothing matched.
    ''' </summary>
    Private Sub dcbAccountName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbAccountNo.SelectedIndexChanged, dcbAccountName.SelectedIndexChanged, fcbCompany.SelectedIndexChanged
        If bNotInitialize And Not bReset And dcbAccountName.NotSystemChange Then
            infExist.ResetText()
            With clsEagle
                riAccountID = .取證(EagleClass.eTable.ACCOUNT, dcbAccountName.Text, dcbAccountNo.Text, CInt(fcbCompany.SelectedValue), _
                                    ORGANIZATION_ID, 0, 0, #1/1/2000#)
                If riAccountID > 0 Then
                    infExist.Text = .譯句子("Account exists.")
                    .讀戶口(riAccountID)
                    ' Only the currency assignment is wrapped in bReset; the type assignment can
                    ' still raise Mandate_TextChanged.
                    bReset = True
                    fcbCurrencyName.SelectedValue = .piCurrencyID
                    bReset = False
                    fcbAccountTypeName.SelectedValue = .piAccountTypeID
                    txtAccountCode.Text = .psAccountCode
                    chkChequeBook.Checked = .pbChequeBook
                Else
                    infExist.ResetText()
                End If
            End With
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub radchk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCustomerNameBranch.CheckedChanged, radUnspecified.CheckedChanged, radSupplierNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radBankNameBranch.CheckedChanged, radAll.CheckedChanged
        If bNotInitialize Then
            ' rsGroup takes the sender's control name, which batReload_fcbCompany matches against
            ' its cases.
            If sender.GetType Is GetType(RadioButton) Then
                rsGroup = DirectCast(sender, RadioButton).Name
            End If
            batReload_fcbCompany()
        End If
        ' Runs even before initialization, but sbrDataGuard itself returns early until
        ' bNotInitialize is set.
        sbrDataGuard()
        sbrVariable()
    End Sub
    Private Sub chkChequeBook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkChequeBook.CheckedChanged
        If chkChequeBook.Checked = False Then
            iReportID = 0
        Else
            iReportID = 1
        End If
        ' iReportID above is updated even during a reset; only the changed flag is suppressed.
        If bNotInitialize And Not bReset Then
            bDataChanged = True
        End If
        sbrDataGuard()
    End Sub
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbAccountName.TextChanged, dcbAccountNo.TextChanged, fcbAccountTypeName.TextChanged
        ' Name, number and type are the fields fxDataError and the lookup depend on, so the
        ' buttons are re-evaluated on every keystroke.
        If bNotInitialize And Not bReset Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCompany.SelectedIndexChanged, fcbCurrencyName.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bDataChanged = True
        End If
    End Sub
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountCode.TextChanged
        If bNotInitialize And Not bReset Then
            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Right Click Menu"
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' An empty rsNewText, as when the dialog is closed without a change, skips all
            ' relabelling.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Reassigned after 翻譯影響的物件 so clsEagle works from the same TRANSLATE_DATASET
                ' object the controls were just relabelled from.
                clsEagle.Translate = TRANSLATE_DATASET
                If .rbReverse Then
                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            ' The form name is passed as both arguments, so the help shown is the form-level entry
            ' rather than one for a control.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region "Bat"
    ''' <summary>
    ''' Runs before every add or correct: submits the typed account type through 增戶口類別, reloads the
    ''' list only on success, then selects piAccountTypeID either way. Any exception shows
    ''' sSupportName with the message and sets bErrorCaught, which both callers check to abort the
    ''' write.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False

        Try
            With fcbAccountTypeName
                sSupportName = "Account Type"
                clsEagle.增戶口類別(.Text, EagleClass.ePOP.SYSTEM)
                If clsEagle.pbSuccess Then
                    .LoadDataSet()
                End If
                .SelectedValue = clsEagle.piAccountTypeID
            End With
        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & _
                  ex.Message, _
                  MsgBoxStyle.OkOnly)
            bErrorCaught = True
        End Try
    End Sub
    Private Sub batReset()
        ' bReset stays True for the whole sequence so the resulting change events are ignored;
        ' riAccountID 0 returns the form to add mode. bDataChanged is not cleared here.
        bReset = True
        riAccountID = 0

        txtAccountCode.ResetText()
        chkChequeBook.Checked = False
        fcbCompany.SelectedValue = 0
        fcbCurrencyName.SelectedValue = CURRENCY_ID

        fcbAccountTypeName.ResetBox()
        dcbAccountName.ResetBox()
        dcbAccountNo.ResetBox()
        infExist.ResetText()
        bReset = False
    End Sub
    Private Sub batReload_fcbCompany()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "CompanyID"
            ' radUnspecified uses -2 in place of ORGANIZATION_ID; every other group keeps the
            ' organisation filter.
            Select Case rsGroup
                Case "radUnspecified"
                    .FindByMasterORGANIZATION_IDs = -2
                Case Else
                    .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            End Select
            Select Case rsGroup
                Case "radAll"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
                Case "radBankNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                ' Any unlisted name, including "radUnspecified", falls through to Unspecified.
                Case Else
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
            End Select
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            ' No company is selected afterwards, so fxDataError stays True until the user picks
            ' one.
            .SelectedValue = 0
        End With
    End Sub
#End Region

#Region "Button"
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Clears the fields but not bDataChanged, so an unsaved edit still prompts on closing.
        batReset()
        sbrDataGuard()
        sbrVariable()
        fcbCompany.Focus()
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        batSupportAdd()
        If Not bErrorCaught Then
            With clsEagle
                ' On success the new id is stored in riAccountID, so the sbrDataGuard call below
                ' switches the form to correct and delete mode.
                .增戶口(fcbAccountTypeName.SelectedValue, fcbCompany.SelectedValue, fcbCurrencyName.SelectedValue, iReportID, 0, _
                          ORGANIZATION_ID, txtAccountCode.Text, dcbAccountName.Text, _
                          dcbAccountNo.Text, "", "", "", chkChequeBook.Checked, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    ' Distinct lists are reloaded only when the saved text is not already an item.
                    If Not dcbAccountName.Items.Contains(dcbAccountName.Text) Then dcbAccountName.LoadDistinctData()
                    If Not dcbAccountNo.Items.Contains(dcbAccountNo.Text) Then dcbAccountNo.LoadDistinctData()
                    riAccountID = .piAccountID

                    rbChanged = True
                    ' The Replace drops the bracket when the number is blank: name "Cash" with
                    ' number "001" shows "Cash (001)", with a blank number just "Cash".
                    MsgBox(.譯句子("Account '") & dcbAccountName.Text & _
                           (" (" & dcbAccountNo.Text & ")").Replace(" ()", "") & .譯句子("' successfully Added."))
                    bDataChanged = False
                Else
                    MsgBox(.譯句子("Account '") & dcbAccountName.Text & _
                           (" (" & dcbAccountNo.Text & ")").Replace(" ()", "") & .譯句子("' fail to Add."))
                End If
                sbrDataGuard()
                sbrVariable()
                btnNext.Focus()
            End With
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, new Account adding aborted!"))
        End If
    End Sub
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If Not bErrorCaught Then
            With clsEagle
                ' Same inputs as the add call, plus riAccountID to name the record and an extra
                ' False flag.
                .改戶口(riAccountID, fcbAccountTypeName.SelectedValue, fcbCompany.SelectedValue, fcbCurrencyName.SelectedValue, iReportID, 0, _
                          ORGANIZATION_ID, txtAccountCode.Text, dcbAccountName.Text, _
                          dcbAccountNo.Text, "", "", "", chkChequeBook.Checked, False, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    If Not dcbAccountName.Items.Contains(dcbAccountName.Text) Then dcbAccountName.LoadDistinctData()
                    If Not dcbAccountNo.Items.Contains(dcbAccountNo.Text) Then dcbAccountNo.LoadDistinctData()

                    rbChanged = True
                    MsgBox(.譯句子("Account '") & dcbAccountName.Text & _
                           (" (" & dcbAccountNo.Text & ")").Replace(" ()", "") & .譯句子("' successfully Corrected."))
                    bDataChanged = False
                Else
                    MsgBox(.譯句子("Account '") & dcbAccountName.Text & _
                           (" (" & dcbAccountNo.Text & ")").Replace(" ()", "") & .譯句子("' fail to Correct."))
                End If
                sbrDataGuard()
                sbrVariable()
                btnNext.Focus()
            End With
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Account correction aborted!"))
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            ' Deletion is refused when 查已使用 reports the account in use. The name and number shown
            ' come from clsEagle's psAccountName and psAccountNo, not from the combo boxes.
            If Not .查已使用(EagleClass.eTable.ACCOUNT, riAccountID) Then
                mbrOkCancel = MsgBox(.譯句子("Account '") & _
                                     .psAccountName & (" (" & .psAccountNo & ")").Replace(" ()", "") & .譯句子("' will be deleted permanently!"), MsgBoxStyle.OkCancel, _
                                     .譯句子("Delete Account"))
                ' Cancel leaves every field and button untouched.
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪戶口(riAccountID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        MsgBox(.譯句子("Account '") & _
                                     .psAccountName & (" (" & .psAccountNo & ")").Replace(" ()", "") & _
                                     .譯句子("' successfully Deleted."))
                        dcbAccountName.LoadDistinctData()
                        dcbAccountNo.LoadDistinctData()
                        bDataChanged = False
                        rbChanged = True
                        ' Resetting clears riAccountID, so the sbrDataGuard call below disables
                        ' Correct and Delete.
                        batReset()
                    Else
                        MsgBox(.譯句子("Account '") & _
                                     .psAccountName & (" (" & .psAccountNo & ")").Replace(" ()", "") & _
                                     .譯句子("' fail to Delete."))
                    End If
                    sbrDataGuard()
                    sbrVariable()
                    fcbCompany.Focus()
                End If
            Else
                MsgBox(.譯句子("Account '") & .psAccountName & (" (" & .psAccountNo & ")").Replace(" ()", "") & _
                       .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Account"))
            End If
        End With
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "Data Guard"
    ''' <summary>
    ''' True when no company is chosen or the name or number is blank; otherwise the function ends
    ''' without Return and yields Boolean's default, False.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If CInt(fcbCompany.SelectedValue) = 0 Or dcbAccountName.IsBlank Or dcbAccountNo.IsBlank Then
            Return True
        End If
    End Function
    Private Sub sbrDataGuard()
        ' Does nothing during a reset or before Load finishes, leaving the buttons as they were.
        If Not bReset And bNotInitialize Then
            ' A matched account disables Add, always enables Delete and enables Correct only when
            ' the fields are complete; with no match, only Add can be enabled.
            If riAccountID > 0 Then
                btnAdd.Enabled = False
                If Not fxDataError() Then
                    btnCorrect.Enabled = True
                Else
                    btnCorrect.Enabled = False
                End If
                btnDelete.Enabled = True
            Else
                If Not fxDataError() Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            End If
        End If
    End Sub
#End Region

End Class
