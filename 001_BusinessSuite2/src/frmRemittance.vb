' Records money leaving one account either as a single transaction against a company or person, or
' as a remittance that pairs a debit on the source account with a credit on a destination account,
' possibly in another organization and currency. Load sets connection options and combo filters,
' loads the grid for the chosen source account and copies its current row into the editors through
' sbrToText_RemittanceGrid. Each change handler recomputes dependent values such as the exchange
' rate, destination credit, mirrored description and number, then calls sbrDataGuard to enable
' Add, Correct, Delete and Cheque. The flags bNotInitialize, bReset, bToTextSub and bRemoteEdit
' stop handlers from reacting while the code itself fills controls, and bDataChanged drives the
' unsaved-changes prompt on closing. Saves go through clsEagle's 增交易, 改交易, 增匯款 and related calls,
' which report through pbSuccess and piTransactID, and then reload the grid.
Imports NebulaClassLibrary

Public Class frmRemittance
    ''' <summary>
    ''' clsEagle does the data reads, writes and sentence translation; after most calls its results
    ''' are read back from properties such as pbSuccess, piTransactID, piCompanyID and piCurrencyID,
    ''' so the next call on it overwrites them. clsMDI supplies help tips, container types and form
    ''' translation. MDI provides every connection setting, right, format string and configuration
    ''' value used below.
    ''' </summary>
    Private clsEagle As New EagleClass, clsNebula As New NebulaClass, clsMDI As New clsMDIClass, _
            MDI As New mdiBusinessSuite2

#Region "Variable"
    ''' <summary>
    ''' iRemitID, iFromTransactID and iToTransactID identify the record shown in the editors; zero
    ''' means a new entry, and sbrDataGuard picks its button rules from iFromTransactID. iSecondAdd
    ''' is the offset passed to 編自動日期碼 while searching for a free transaction number.
    ''' iOrganizationCompanyID is the current organization's company, used as the default
    ''' counterparty.
    ''' </summary>
    Private iSecondAdd, iOrganizationCompanyID, iRemitID, iPersonID, iFromTransactID, iToTransactID As Integer
    ''' <summary>
    ''' Balance of the destination account, filled by sbrUpdateNumberBoxPanel; a negative value
    ''' makes that method pre-fill the amounts.
    ''' </summary>
    Private mToBalance As Decimal
    ''' <summary>
    ''' Holds the Name of the checked group radio button, and several Select Case blocks compare it
    ''' to those names as literal strings, so renaming a radio button changes which branch runs.
    ''' </summary>
    Private sGroup As String
    ''' <summary>
    ''' bNotInitialize stays False until Load finishes, so events raised while the lists first load
    ''' are ignored. bReset is True during btnNext_Click and bToTextSub during
    ''' sbrToText_RemittanceGrid; bRemoteEdit is True while one handler writes another control, so
    ''' that control's handler does not treat the write as a user edit. bCellChange links
    ''' CurrentCellChanged to the MouseUp of the same click. bChequeOut, bTransactUsed and
    ''' bVoucherPrint describe the record shown, and bChequeBook the chosen source account.
    ''' </summary>
    Private bChequeOut, bChequeBook, bTransactUsed, bVoucherPrint, _
        bRadioBoxCheckStatus, bGenerateTransactNo, bNotInitialize, bFieldSelect, _
        bKeyUpEvent, bCellChange, bReset, bToTextSub, bDataChanged, bRemoteEdit As Boolean
    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    ''' <summary>
    ''' Loop variables for sbrControlSetting and the recursive sbrScanControl.
    ''' </summary>
    Private ctlForm, ctlContainer As Control
#End Region

#Region "Option & Configuration"

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Must run before sbrApplyConfig and before any other clsEagle query, because it copies the
    ''' connection settings that every later lookup uses, including the person lookup just below.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET

            ' 取證_依證 on the EMPLOYEE table with the logged-in employee's ID returns that employee's
            ' PERSON_ID, which sbrApplyConfig uses as FindByMasterPersonID for
            ' fcbRemitOrganization.
            iPersonID = .取證_依證(EagleClass.eTable.EMPLOYEE, MDI.EMPLOYEE_ID, 0, EagleClass.eGetInteger.PERSON_ID)

            ' A destination in another organization can be chosen only in the Professional edition
            ' and only by users with RIGHT_GLOBAL; everyone else has the checkbox hidden and the
            ' organization combo locked.
            If MDI.CONFIG_HASHTABLE.Item("Edition") = "Professional" Then
                If MDI.RIGHT_GLOBAL = True Then
                    chkAllOrganization.Visible = True
                    fcbRemitOrganization.Enabled = True
                Else
                    chkAllOrganization.Visible = False
                    fcbRemitOrganization.Enabled = False
                End If
            Else
                chkAllOrganization.Visible = False
                fcbRemitOrganization.Enabled = False
            End If

            dteFromRemitDate.CustomFormat = MDI.FORMAT_DATE
            dteToRemitDate.CustomFormat = MDI.FORMAT_DATE

        End With

        ' clsMDI keeps its own connection settings and the help-tip dataset, which sbrScanControl
        ' and the translation calls in Load read.
        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

    End Sub

    ''' <summary>
    ''' Each combo's filter properties are set before its LoadDataSet or LoadDistinctData call,
    ''' since the load queries with whatever filters are set at that moment. Global-right users get
    ''' -2 where others get their own organization ID.
    ''' </summary>
    Private Sub sbrApplyConfig()

        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            If MDI.RIGHT_GLOBAL = True Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            End If
            .FindByDisconMasters = FieldComboBox.eBoolean.None
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True

        End With

        ' The person list starts over all organizations and stays disabled until
        ' batReload_fcbPersonAccount reloads it for a group or for individuals.
        With fcbPersonAccount
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .FindByORGANIZATION_ID = -2
            .FindByMasterORGANIZATION_IDs = -2
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .LoadDataSet()
        End With

        With dcbFromTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            If MDI.RIGHT_GLOBAL = False Then
                .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            End If
            ' Both description lists only offer descriptions dated inside the current data period,
            ' with bounds from 取時期之開始日 and 取時期之結束日 applied to MDI.DATA_PERIOD.
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        With dcbToTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            If MDI.RIGHT_GLOBAL = False Then
                .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            End If
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        With fcbFromAccountTypeWithAccount
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With fcbToAccountTypeWithAccount
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With fcbFromSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With fcbToSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With fcbFromAccountNo
            .DisplayField = FieldComboBox.eField.AccountNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            ' The currency filter is -2 in the Professional edition and 0 in any other edition;
            ' the destination account list below follows the same rule.
            If MDI.CONFIG_HASHTABLE.Item("Edition") = "Professional" Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = 0
            End If
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
        End With

        ' Organizations offered as remittance destinations are limited through
        ' FindByMasterPersonID to those linked to the employee's person. ResetBox clears the
        ' selection after loading, and sbrToText_RemittanceGrid selects an organization later.
        With fcbRemitOrganization
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByMasterPersonID = iPersonID
            If MDI.RIGHT_GLOBAL And chkAllOrganization.Checked = True Then
                .FindByORGANIZATION_ID = -2
            Else
                .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            End If
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
            .ResetBox()
        End With

        With fcbToAccountNo
            .DisplayField = FieldComboBox.eField.AccountNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            If MDI.CONFIG_HASHTABLE.Item("Edition") = "Professional" Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = 0
            End If
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
        End With

        ' Only the grid's filters and style are set here: rows from the current organization
        ' inside the data period, excluding contra rows. The rows are loaded in
        ' batReload_grdRemittanceByAccount once a source account filter is set.
        With grdRemittance
            .ShowColumn = RemittanceGrid.eGridStyle.Remittance_Auto
            .FindByFromORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromTransactDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillTransactDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .FindByContra = RemittanceGrid.eBoolean.No
            .ShowColumn = RemittanceGrid.eGridStyle.Remittance_Auto
        End With

    End Sub

#End Region

#Region "Form & Control"

    ''' <summary>
    ''' Runs only when MDI.SHOW_TOOL_TIP is True, attaching a translated help tip to every control
    ''' on the form.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        Dim ctlTemp As Control = ctlAllControl

        ' The tip text is looked up by form name and control name through clsMDI.載幫助 and then
        ' passed through clsEagle.譯句子.
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlTemp.Name)))


        ' Array.IndexOf compares Type objects by equality, so only controls whose exact type is
        ' listed in clsMDI.ContainerType are descended into; children of other controls get no
        ' tip.
        If Array.IndexOf(clsMDI.ContainerType, ctlTemp.GetType) >= 0 Then
            For Each ctlContainer In ctlTemp.Controls
                Call sbrScanControl(ctlContainer)
            Next ctlContainer
        End If

        ctlTemp = Nothing

    End Sub

    ''' <summary>
    ''' The order matters: options before config, both before any lookup, and the grid load runs
    ''' while bNotInitialize is still False so the selection events fired by loading do nothing.
    ''' Only then is bNotInitialize set, the current row copied into the editors, and sbrDataGuard
    ''' run, whose button block is skipped while bNotInitialize is False.
    ''' </summary>
    Private Sub frmRemittance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call sbrApplyOption()
        Call sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' 讀組織 sets clsEagle.piCompanyID; it is copied at once because later clsEagle calls, such
        ' as the one in btnCheque_Click, overwrite that property.
        clsEagle.讀組織(MDI.ORGANIZATION_ID)
        iOrganizationCompanyID = clsEagle.piCompanyID

        fcbPersonAccount.Enabled = False

        ' Matches the radio button checked at startup; the reload routines branch on this value.
        sGroup = "radAll"

        Call batReload_grdRemittanceByAccount()

        bNotInitialize = True
        Call sbrToText_RemittanceGrid()
        bDataChanged = False

        Call sbrDataGuard()
        Call sbrVariable()

        fcbFromAccountNo.Focus()

    End Sub

    ''' <summary>
    ''' With unsaved edits the user must confirm; answering No cancels the close. On each path that
    ''' lets the form close, its name is removed from MDI.FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmRemittance_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If bDataChanged = True Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
                        MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))

            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If

    End Sub

    ''' <summary>
    ''' Runs only when the grid is not in the middle of loading (NotLoadDataSet), not during a reset
    ''' and after Load. Setting bCellChange tells the MouseUp of the same click that the row was
    ''' already copied.
    ''' </summary>
    Private Sub grdRemittance_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRemittance.CurrentCellChanged

        With grdRemittance
            If .NotLoadDataSet = True And bReset = False And bNotInitialize = True Then
                bCellChange = True
                Call sbrToText_RemittanceGrid()
                Call sbrDataGuard()
                Call sbrVariable()
            End If

        End With

    End Sub

    ''' <summary>
    ''' Covers clicks that do not change the current cell, such as clicking the selected row again,
    ''' so the editors are refreshed from the grid; the flag is then cleared for the next click.
    ''' </summary>
    Private Sub grdRemittance_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRemittance.MouseUp

        If bCellChange = False Then
            Call sbrToText_RemittanceGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False

    End Sub

    Private Sub grdRemittance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRemittance.Leave

        '### grd Leave occur before all grd event
        bCellChange = False

    End Sub

    ''' <summary>
    ''' Choosing an account type narrows fcbFromAccountNo through ViewByAccountTypeIDMid and clears
    ''' its selection, so no account from the previous type stays selected.
    ''' </summary>
    Private Sub fcbFromAccountTypeWithAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFromAccountTypeWithAccount.SelectedIndexChanged

        If fcbFromAccountTypeWithAccount.NotSystemChange = True And bNotInitialize = True Then
            With fcbFromAccountNo
                ' The index is moved to the first entry before the view changes, so the old
                ' selection is dropped before the list is filtered.
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByAccountTypeIDMid = fcbFromAccountTypeWithAccount.SelectedValue
                .SelectedValue = 0
            End With

            Call sbrDataGuard()
            Call sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Same as the source side, applied to the destination account list.
    ''' </summary>
    Private Sub fcbToAccountTypeWithAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbToAccountTypeWithAccount.SelectedIndexChanged

        If fcbToAccountTypeWithAccount.NotSystemChange = True And bNotInitialize = True Then
            With fcbToAccountNo
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByAccountTypeIDMid = fcbToAccountTypeWithAccount.SelectedValue
                .SelectedValue = 0
            End With

            Call sbrDataGuard()
            Call sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Picking a source account reads it with 讀戶口, which sets pbChequeBook and piCurrencyID, then
    ''' sets the source currency, recomputes the rate if a destination exists, refreshes the balance
    ''' panels, reloads the grid for this account and finally clears the editors through btnNext, so
    ''' a new entry starts while the account's last row is highlighted.
    ''' </summary>
    Private Sub fcbFromAccountNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFromAccountNo.SelectedIndexChanged

        With clsEagle
            If fcbFromAccountNo.NotSystemChange = True And bNotInitialize = True Then

                Call .讀戶口(fcbFromAccountNo.SelectedValue)

                bChequeBook = .pbChequeBook

                fcbFromSymbol.SelectedValue = .piCurrencyID
                If fcbToAccountNo.SelectedValue > 0 Then
                    ' The rate is taken for the source date, from the source currency to the
                    ' destination currency; with no destination account it is shown as zero.
                    numExchangeRate.Text = Format(.算日期之貨幣兌換率(fcbFromSymbol.SelectedValue, _
                            fcbToSymbol.SelectedValue, dteFromRemitDate.Value.Date), MDI.FORMAT_EXCHANGE_RATE)
                Else
                    numExchangeRate.Text = Format(0, MDI.FORMAT_EXCHANGE_RATE)
                End If

                sbrUpdateNumberBoxPanel()

                Call batReload_grdRemittanceByAccount()

                '### Set Current cell is last cell, if row count > 0
                With grdRemittance
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = .RowCount - 1
                    End If
                End With

                '### Reset Text Box.
                btnNext.PerformClick()

                Call sbrVariable()

            End If
        End With
    End Sub

    ''' <summary>
    ''' The person list depends on the company only when chkIndividual is checked, since
    ''' batReload_fcbPersonAccount filters persons by fcbCompany.SelectedValue.
    ''' </summary>
    Private Sub fcbCompanyNameBranch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCompany.SelectedIndexChanged

        If fcbCompany.NotSystemChange = True And bNotInitialize = True Then

            If chkIndividual.Checked = True Then
                Call batReload_fcbPersonAccount()
            End If

            Call sbrDataGuard()
            Call sbrVariable()

        End If

    End Sub

    Private Sub fcbPersonAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbPersonAccount.SelectedIndexChanged

        If fcbPersonAccount.NotSystemChange = True And bNotInitialize = True Then

            bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other combos there is no NotSystemChange check, so this also runs when
    ''' sbrToText_RemittanceGrid sets the organization, and the destination lists follow it.
    ''' </summary>
    Private Sub fcbRemitOrganization_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbRemitOrganization.SelectedIndexChanged

        If bNotInitialize = True Then

            Call batReload_fcbToAccountTypeNo_ByRemitOrganization()

        End If

    End Sub

    ''' <summary>
    ''' A destination account turns the entry into a remittance: its currency comes from the account
    ''' through 取證_依證 and the rate is computed for the source date. Clearing it restores the default
    ''' currency and a zero rate, and on a user change also restores the counterparty company from
    ''' the grid row (existing record) or the organization's company (new entry).
    ''' sbrDisableForRemittance then switches the editable fields between the two modes.
    ''' </summary>
    Private Sub fcbToAccountNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbToAccountNo.SelectedIndexChanged

        With clsEagle
            If fcbToAccountNo.NotSystemChange = True And bNotInitialize = True Then

                If fcbToAccountNo.SelectedValue > 0 Then
                    fcbToSymbol.SelectedValue = .取證_依證(EagleClass.eTable.ACCOUNT, fcbToAccountNo.SelectedValue, 0, EagleClass.eGetInteger.CURRENCY_ID)
                    numExchangeRate.Text = Format(.算日期之貨幣兌換率(fcbFromSymbol.SelectedValue, _
                                            fcbToSymbol.SelectedValue, dteFromRemitDate.Value.Date), MDI.FORMAT_EXCHANGE_RATE)
                Else
                    fcbToSymbol.SelectedValue = MDI.CURRENCY_ID
                    numExchangeRate.Text = Format(0, MDI.FORMAT_EXCHANGE_RATE)
                    If bToTextSub = False Then
                        With grdRemittance
                            If iFromTransactID > 0 Then
                                fcbCompany.SelectedValue = .piCompanyID
                            Else
                                fcbCompany.SelectedValue = iOrganizationCompanyID
                            End If
                        End With
                        ' SelectedValue is Nothing when the ID is not in the loaded list; it is
                        ' forced to 0 so the comparisons in fxDataError and the save calls get a
                        ' number.
                        If fcbCompany.SelectedValue Is Nothing Then
                            fcbCompany.SelectedValue = 0
                        End If
                    End If
                End If

                sbrUpdateNumberBoxPanel()
                Call sbrDisableForRemittance()

                bDataChanged = True
                Call sbrDataGuard()
                Call sbrVariable()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Handles TextChanged as well, so typed text is mirrored too. The source description is copied
    ''' to the destination only for a remittance; bRemoteEdit keeps the destination handler from
    ''' reacting to that copy.
    ''' </summary>
    Private Sub dcbFromTransactionDescription_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbFromTransactionDescription.SelectedIndexChanged, dcbFromTransactionDescription.TextChanged

        If dcbFromTransactionDescription.NotSystemChange = True And bNotInitialize = True And bReset = False And bToTextSub = False Then
            bRemoteEdit = True
            If fcbToAccountNo.SelectedValue > 0 Then
                dcbToTransactionDescription.Text = dcbFromTransactionDescription.Text
            Else
                dcbToTransactionDescription.ResetBox()
            End If
            bRemoteEdit = False

            bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Ignores writes made by the source description handler (bRemoteEdit) and reacts only to the
    ''' user editing the destination description directly.
    ''' </summary>
    Private Sub dcbToTransactionDescription_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbToTransactionDescription.TextChanged, dcbToTransactionDescription.SelectedIndexChanged

        If dcbToTransactionDescription.NotSystemChange = True And bNotInitialize = True And bReset = False And bToTextSub = False And bRemoteEdit = False Then

            bDataChanged = True
            Call sbrDataGuard()
            Call sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Also wired to chkDiscontinued and chkAllOrganization. A radio change raises CheckedChanged
    ''' twice, once for the button losing its check and once for the one gaining it; storing Checked
    ''' lets only the second pass through. For example, moving from radAll to radBankNameBranch:
    ''' radAll reports False and stops, radBankNameBranch reports True, becomes sGroup and triggers
    ''' the reloads. For a checkbox sender the last radio state is reused.
    ''' </summary>
    Private Sub radGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radBankNameBranch.CheckedChanged, radSupplierNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radAll.CheckedChanged, radUnspecified.CheckedChanged, radAccountNameNo.CheckedChanged, chkDiscontinued.CheckedChanged, chkAllOrganization.CheckedChanged

        If bToTextSub = False Then
            If sender.GetType Is GetType(RadioButton) Then
                bRadioBoxCheckStatus = CType(sender, RadioButton).Checked
            End If

            If bNotInitialize = True And bRadioBoxCheckStatus = True Then
                If sender.GetType Is GetType(RadioButton) Then
                    sGroup = CType(sender, RadioButton).Name
                End If

                ' In the Unspecified group with individuals chosen, the company combo is locked,
                ' since chkIndividualLeft_CheckedChanged forces it to the first entry there.
                If sGroup = "radUnspecified" And chkIndividual.Checked = True Then
                    fcbCompany.Enabled = False
                Else
                    fcbCompany.Enabled = True
                End If

                With chkIndividual
                    ' In the account group the person combo lists accounts, so the individual
                    ' option is hidden and unchecked.
                    If sGroup = "radAccountNameNo" Then
                        .Checked = False
                        .Visible = False
                    Else
                        .Visible = True
                    End If
                End With

                ' Company is reloaded before persons because the person filter reads
                ' fcbCompany.SelectedValue.
                Call batReload_fcbCompany()
                Call batReload_fcbPersonAccount()

                Call sbrDataGuard()
                Call sbrVariable()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Also handles chkLeft, which switches the person list to discontinued masters. In the account
    ''' group the second combo lists accounts, which these checkboxes do not filter, so no reload is
    ''' done there.
    ''' </summary>
    Private Sub chkIndividualLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIndividual.CheckedChanged, chkLeft.CheckedChanged

        If sGroup = "radUnspecified" And chkIndividual.Checked = True Then
            fcbCompany.SelectedIndex = 0
            fcbCompany.Enabled = False
        Else
            fcbCompany.Enabled = True
        End If

        If sGroup <> "radAccountNameNo" Then
            Call batReload_fcbPersonAccount()
        End If

    End Sub

    ''' <summary>
    ''' Only global-right users with the box checked see organizations from all organizations;
    ''' otherwise the list is limited to their own. The own organization is selected after reloading
    ''' and the destination account lists are rebuilt for it. radGroup_CheckedChanged handles this
    ''' event as well.
    ''' </summary>
    Private Sub chkAllOrganization_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllOrganization.CheckedChanged

        If bNotInitialize = True Then

            With fcbRemitOrganization
                If MDI.RIGHT_GLOBAL And chkAllOrganization.Checked = True Then
                    .FindByORGANIZATION_ID = -2
                Else
                    .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
                End If
                .DisplayField = FieldComboBox.eField.OrganizationWithPerson
                .LoadDataSet()

                .SelectedValue = MDI.ORGANIZATION_ID
            End With

            Call batReload_fcbToAccountTypeNo_ByRemitOrganization()

            Call sbrDataGuard()
            Call sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' The destination date can never be earlier than the source date: its MinDate and value are
    ''' both set from the source date, under bRemoteEdit so General_Changed ignores it. The rate is
    ''' recomputed because 算日期之貨幣兌換率 depends on the date.
    ''' </summary>
    Private Sub dteFromRemitDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteFromRemitDate.ValueChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bRemoteEdit = True
            With dteToRemitDate
                .MinDate = dteFromRemitDate.Value.Date
                .Value = dteFromRemitDate.Value.Date
            End With
            bRemoteEdit = False

            With clsEagle
                numExchangeRate.Text = Format(.算日期之貨幣兌換率(fcbFromSymbol.SelectedValue, _
                                            fcbToSymbol.SelectedValue, dteFromRemitDate.Value.Date), MDI.FORMAT_EXCHANGE_RATE)
            End With

            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub


    ''' <summary>
    ''' While a new entry is typed, the source number is mirrored to the destination number. It is
    ''' skipped for existing records and while batGenerateTransactNo fills the boxes, since that
    ''' routine searches a number for each side itself.
    ''' </summary>
    Private Sub txtFromTransactNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromTransactNo.TextChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bRemoteEdit = True
            If bGenerateTransactNo = False And iFromTransactID <= 0 Then
                txtToTransactNo.Text = txtFromTransactNo.Text
            End If
            bRemoteEdit = False

            bDataChanged = True
            Call sbrDataGuard()

        End If
    End Sub

    ''' <summary>
    ''' Shared by source debit, exchange rate and source credit. For a remittance the destination
    ''' credit is the debit times the rate, e.g. debit 100 with rate 7.8 gives 780 formatted with
    ''' FORMAT_CURRENCY. bRemoteEdit keeps Mandate_TextChanged from counting that write.
    ''' sbrDataGuard runs even on invalid input, so Add and Correct turn off at once.
    ''' </summary>
    Private Sub numAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numFromDebit.TextChanged, numExchangeRate.TextChanged, numFromCredit.TextChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False And bRemoteEdit = False Then
            If numFromDebit.NotError = True And numExchangeRate.NotError = True Then

                bRemoteEdit = True
                If fcbToAccountNo.SelectedValue > 0 Then
                    numCreditTo.Text = Format(CDec(numFromDebit.Text) * CDec(numExchangeRate.Text), _
                                    MDI.FORMAT_CURRENCY)
                Else
                    numCreditTo.Text = Format(0, MDI.FORMAT_CURRENCY)
                End If
                bRemoteEdit = False

                bDataChanged = True

            End If

            Call sbrDataGuard()
        End If

    End Sub

    ''' <summary>
    ''' Reformats on leaving the box. bRemoteEdit stops numAmount_TextChanged from recomputing or
    ''' marking a change for the reformat. Invalid text becomes zero; because that handler was
    ''' suppressed, sbrDataGuard is called here to refresh the buttons.
    ''' </summary>
    Private Sub FromDebit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numFromDebit.LostFocus

        With numFromDebit
            bRemoteEdit = True
            If .NotError = True Then
                .Text = Format(CDec(.Text), MDI.FORMAT_CURRENCY)
                bRemoteEdit = False
            Else
                .Text = Format(0, MDI.FORMAT_CURRENCY)
                bRemoteEdit = False
                Call sbrDataGuard()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same reformatting rule as the debit box, for the source credit.
    ''' </summary>
    Private Sub numFromCredit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numFromCredit.LostFocus

        With numFromCredit
            bRemoteEdit = True
            If .NotError = True Then
                .Text = Format(CDec(.Text), MDI.FORMAT_CURRENCY)
                bRemoteEdit = False
            Else
                .Text = Format(0, MDI.FORMAT_CURRENCY)
                bRemoteEdit = False
                Call sbrDataGuard()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same reformatting rule, for the destination credit.
    ''' </summary>
    Private Sub numCreditTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numCreditTo.LostFocus

        With numCreditTo
            bRemoteEdit = True
            If .NotError = True Then
                .Text = Format(CDec(.Text), MDI.FORMAT_CURRENCY)
                bRemoteEdit = False
            Else
                .Text = Format(0, MDI.FORMAT_CURRENCY)
                bRemoteEdit = False
                Call sbrDataGuard()
            End If
        End With

    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            ' The help address is built from MDI.DOMAIN, MDI.PRODUCT_ID, MDI.PRODUCT_VERSION and a
            ' fixed topic and anchor; when Process.Start throws, the same address is shown so the
            ' user can open it by hand.
            System.Diagnostics.Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & _
                        "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Transaction")

        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & _
                        "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Transaction' with other browser" _
                        , MsgBoxStyle.OkOnly)
        End Try

    End Sub

    ''' <summary>
    ''' A destination credit typed by the user marks the entry changed; values written by other
    ''' handlers under bRemoteEdit are ignored.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numCreditTo.TextChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False And bRemoteEdit = False Then
            bDataChanged = True
            Call sbrDataGuard()
        End If

    End Sub

    ''' <summary>
    ''' These fields only mark the entry changed; none of them is checked by fxDataError, so no
    ''' button refresh is needed.
    ''' </summary>
    Private Sub General_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRemitNote.TextChanged, dteToRemitDate.ValueChanged, txtToTransactNo.TextChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False And bRemoteEdit = False Then
            bDataChanged = True
        End If

    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' After the label dialog returns new text, the affected control is relabelled, clsEagle's
    ''' translation set is re-read from MDI.TRANSLATE_DATASET so later 譯句子 calls see the change, and
    ''' the whole form is retranslated when the reverse option was chosen.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel

            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse = True Then
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If

            End If
            .Dispose()

        End With

    End Sub

    ''' <summary>
    ''' Status panels are filled only for an existing record. Each mirrors a condition sbrDataGuard
    ''' or the delete and correct handlers use: voucher printed, created by another process
    ''' (查交易_其他程式產生), used on a voucher, and cheque printed.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelp As New frmHelp

        With frmHelp

            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            If iFromTransactID > 0 Then
                With .pnlName
                    .Text = grdRemittance.psFromTransactNo
                End With

                With .pnlStatus1
                    If bVoucherPrint = True Then
                        .Text = clsEagle.譯句子("Printed")
                    Else
                        .Text = clsEagle.譯句子("Not yet Print")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Receipt or Payment Voucher Printed")
                End With

                With .pnlStatus2
                    If clsEagle.查交易_其他程式產生(iFromTransactID) = True Then
                        .Text = clsEagle.譯句子("Create from other")
                    Else
                        .Text = clsEagle.譯句子("Create from here")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Transaction made from Instalment / Payment.")

                End With

                With .pnlStatus3
                    If bTransactUsed = True Then
                        .Text = clsEagle.譯句子("Transaction used")
                    Else
                        .Text = clsEagle.譯句子("Transaction never use")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete if Added to Receipt or Payment Voucher")

                End With

                With .pnlStatus4
                    If bChequeOut = True Then
                        .Text = clsEagle.譯句子("From Cheque Printer")
                    Else
                        .Text = clsEagle.譯句子("Not from Cheque Printer")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Correct if data printed on Cheque")

                End With
            End If 'If iFromTransactID > 0 Then

            .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region

#Region "ComboBox & DateTime"

#Region "Reload"

    ''' <summary>
    ''' The destination account-type list always follows the chosen remit organization. The
    ''' account-number list follows it only for global-right users with chkAllOrganization checked,
    ''' otherwise it stays on the user's own organization.
    ''' </summary>
    Private Sub batReload_fcbToAccountTypeNo_ByRemitOrganization()
        With fcbToAccountTypeWithAccount
            .FindByORGANIZATION_ID = fcbRemitOrganization.SelectedValue
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With fcbToAccountNo
            If MDI.RIGHT_GLOBAL And chkAllOrganization.Checked = True Then
                .FindByORGANIZATION_ID = fcbRemitOrganization.SelectedValue
                .FindByMasterORGANIZATION_IDs = fcbRemitOrganization.SelectedValue
            Else
                .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
                .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            End If
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the company list for the group in sGroup, with the caption in infGroup, and shows
    ''' only discontinued companies when chkDiscontinued is checked. The account group also lists
    ''' organization companies. The selection is cleared to 0 afterwards.
    ''' </summary>
    Private Sub batReload_fcbCompany()

        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "CompanyID"

            If chkDiscontinued.Checked = True Then
                .FindByDisconMasters = FieldComboBox.eBoolean.Yes
            Else
                .FindByDisconMasters = FieldComboBox.eBoolean.No
            End If

            Select Case sGroup
                Case "radAll"
                    infGroup.Text = clsEagle.譯句子("All Company")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All

                Case "radBankNameBranch"
                    infGroup.Text = clsEagle.譯句子("Bank")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank

                Case "radSupplierNameBranch"
                    infGroup.Text = clsEagle.譯句子("Supplier")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier

                Case "radCustomerNameBranch"
                    infGroup.Text = clsEagle.譯句子("Customer")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer

                Case "radOrganizationNameBranch"
                    infGroup.Text = clsEagle.譯句子("Organization")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization

                Case "radAccountNameNo"
                    infGroup.Text = clsEagle.譯句子("Account Holder")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization

                Case Else
                    infGroup.Text = clsEagle.譯句子("Unspecified Company")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
            End Select
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()

            .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' The second combo has three modes: an account list in the account group, a person list when
    ''' chkIndividual is checked, or disabled. DataSource is cleared before DisplayMember and
    ''' ValueMember change because WinForms rejects a ValueMember the current data source lacks.
    ''' </summary>
    Private Sub batReload_fcbPersonAccount()

        With fcbPersonAccount

            If sGroup = "radAccountNameNo" Then

                .DataSource = Nothing

                infPersonAccount.Text = clsEagle.譯句子("Account")
                .DisplayField = FieldComboBox.eField.AccountNo
                .DisplayMember = "CompanyCodeAccountNameNo"
                .ValueMember = "AccountID"

                If chkAllOrganization.Checked = True AndAlso CInt(fcbCompany.SelectedValue) <> 0 Then
                End If

                If chkDiscontinued.Checked = True Then
                    .FindByDiscon = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDiscon = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.AccountNo
                .LoadDataSet()
                .ViewOrAccountIDZero = True

                .Enabled = True
                chkLeft.Enabled = False

            Else
                If chkIndividual.Checked = True Then

                    .DataSource = Nothing

                    .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                    .DisplayMember = "FullName"
                    .ValueMember = "PersonID"

                    ' Persons come from every organization, but their masters are limited to the
                    ' user's own organization unless chkAllOrganization is checked, and chkLeft
                    ' chooses discontinued masters.
                    .FindByORGANIZATION_ID = -2
                    .FindByDiscon = FieldComboBox.eBoolean.None
                    If chkLeft.Checked = True Then
                        .FindByDisconMasters = FieldComboBox.eBoolean.Yes
                    Else
                        .FindByDisconMasters = FieldComboBox.eBoolean.No
                    End If
                    If chkAllOrganization.Checked = True Then
                        .FindByMasterORGANIZATION_IDs = -2
                    Else
                        .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
                    End If
                    Select Case sGroup
                        Case "radAll"
                            infPersonAccount.Text = clsEagle.譯句子("All Person")
                            .濾PersonGroup = FieldComboBox.eCompanyGroup.All

                        Case "radBankNameBranch"
                            infPersonAccount.Text = clsEagle.譯句子("Bank Staff")
                            .濾PersonGroup = FieldComboBox.eCompanyGroup.Bank

                        Case "radSupplierNameBranch"
                            infPersonAccount.Text = clsEagle.譯句子("Supplier Staff")
                            .濾PersonGroup = FieldComboBox.eCompanyGroup.Supplier

                        Case "radCustomerNameBranch"
                            infPersonAccount.Text = clsEagle.譯句子("Customer Staff")
                            .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer

                        Case "radOrganizationNameBranch"
                            infPersonAccount.Text = clsEagle.譯句子("Employee")
                            .濾PersonGroup = FieldComboBox.eCompanyGroup.Organization

                        Case Else
                            infPersonAccount.Text = clsEagle.譯句子("Unspecified Person")
                            .濾PersonGroup = FieldComboBox.eCompanyGroup.Unspecified
                    End Select
                    ' Persons are limited to the selected company, which is why callers reload the
                    ' company list first.
                    .FindByMasterCompanyID = fcbCompany.SelectedValue

                    .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                    .LoadDataSet()
                    .ViewByPersonID = 0
                    .ViewOrPersonIDZero = True
                    .Enabled = True
                    chkLeft.Enabled = True
                Else
                    ' When neither accounts nor individuals apply, the combo is disabled and its
                    ' view is set to -2.
                    .ViewByPersonID = -2
                    .Enabled = False
                    chkLeft.Enabled = False
                End If
            End If
            ' Every mode ends with the selection reset to 0, so fxDataError sees no person or
            ' account until the user chooses one.
            .SelectedValue = 0
        End With
    End Sub

#End Region

#End Region

#Region "Transaction"

    ''' <summary>
    ''' Fills blank transaction numbers with "t" plus a code built from the date and iSecondAdd. It
    ''' retries with the next iSecondAdd until no TRANSACT row has that number, or until 300
    ''' attempts. If all 300 are taken a message is shown and the last candidate is left in the box.
    ''' </summary>
    Private Sub batGenerateTransactNo()

        bGenerateTransactNo = True

        '### Generate Transact No
        With clsEagle
            Dim bNumberUsed As Boolean
            ' Only an empty box gets a generated number; a number the user typed is kept as is.
            If txtFromTransactNo.Text.Trim = "" Then
                iSecondAdd = 0
                Do
                    txtFromTransactNo.Text = "t" & clsNebula.編自動日期碼(dteFromRemitDate.Value, iSecondAdd)
                    ' iSecondAdd is increased after each candidate, so the offset that produced a
                    ' free number is one less than its final value.
                    iSecondAdd = iSecondAdd + 1
                    bNumberUsed = .查存在(EagleClass.eTable.TRANSACT, 0, txtFromTransactNo.Text, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID)

                Loop Until iSecondAdd = 300 Or Not bNumberUsed

                If bNumberUsed Then
                    MsgBox(.譯句子("Error when attempt to generate Transaction No"))
                End If
            End If

            ' A destination number is produced only for a remittance; otherwise the box is cleared
            ' so no stale number is saved.
            If fcbToAccountNo.SelectedValue > 0 Then
                If txtToTransactNo.Text.Trim = "" Then
                    ' The destination search restarts at offset 0 and is based on the destination
                    ' date.
                    iSecondAdd = 0
                    Do
                        txtToTransactNo.Text = "t" & clsNebula.編自動日期碼(dteToRemitDate.Value, iSecondAdd)
                        iSecondAdd = iSecondAdd + 1
                        bNumberUsed = .查存在(EagleClass.eTable.TRANSACT, 0, txtToTransactNo.Text, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID)

                    Loop Until iSecondAdd = 300 Or Not bNumberUsed

                    If bNumberUsed Then
                        MsgBox(.譯句子("Error when attempt to generate Transaction No"))
                    End If
                End If
            Else
                txtToTransactNo.ResetText()
            End If
        End With

        bGenerateTransactNo = False

    End Sub

#Region "Reset"

    '### BEGIN Reload grd

    Private Sub batReload_grdRemittanceByAccount()

        ' With no source account the grid is filtered by -1 and the last row becomes current when
        ' any rows are visible.
        With grdRemittance
            If fcbFromAccountNo.SelectedValue = 0 Then
                .FindByFromAccID = -1
            Else
                .FindByFromAccID = fcbFromAccountNo.SelectedValue
            End If
            .LoadRemittance()

            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = .RowCount - 1
            End If

        End With

    End Sub

#Region "Button"

    ''' <summary>
    ''' bReset blocks the change handlers while every editor is cleared, so none of the writes marks
    ''' data changed or recomputes amounts. Clearing the three IDs makes sbrDataGuard treat the
    ''' editors as a new entry.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        bReset = True
        iRemitID = 0
        iFromTransactID = 0
        iToTransactID = 0

        ' Checking this radio still runs radGroup_CheckedChanged, which reloads the company list
        ' and clears its selection, so the company is set after it.
        radOrganizationNameBranch.Checked = True
        fcbCompany.SelectedValue = iOrganizationCompanyID
        fcbToAccountNo.SelectedValue = 0
        fcbToSymbol.SelectedValue = 0

        dcbFromTransactionDescription.ResetBox()
        dcbToTransactionDescription.ResetBox()

        numFromDebit.Text = Format(0, MDI.FORMAT_CURRENCY)
        numFromCredit.Text = Format(0, MDI.FORMAT_CURRENCY)

        numCreditTo.Text = Format(0, MDI.FORMAT_CURRENCY)
        numExchangeRate.Text = Format(0, MDI.FORMAT_EXCHANGE_RATE)

        ' The source date is today unless today is before the picker's MinDate.
        With dteFromRemitDate
            If Today > .MinDate Then
                .Value = Today
            Else
                .Value = .MinDate
            End If
        End With

        ' MinDate is lowered first because the previous source date may have raised it above
        ' today, and assigning a Value below MinDate would throw.
        With dteToRemitDate
            .MinDate = #1/1/2000#
            .Value = Today
        End With

        txtFromTransactNo.ResetText()
        txtToTransactNo.ResetText()

        txtRemitNote.ResetText()

        sbrUpdateNumberBoxPanel()

        bTransactUsed = False
        bVoucherPrint = False
        bChequeOut = False

        bDataChanged = False
        bReset = False

        Call sbrDataGuard()

        fcbFromAccountNo.Focus()

    End Sub

    ''' <summary>
    ''' Numbers are generated first so the boxes are filled before they are saved. Without a
    ''' destination one transaction is added against the chosen company and person, with debit and
    ''' credit each passed twice. With a destination, the source transaction takes the destination
    ''' account's company as counterparty, the destination transaction takes the source account's
    ''' company, and 增匯款 links the two IDs.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        With clsEagle
            batGenerateTransactNo()

            iFromTransactID = 0
            iToTransactID = 0

            If fcbToAccountNo.SelectedValue = 0 Then
                .增交易(fcbFromAccountNo.SelectedValue, fcbCompany.SelectedValue, _
                        fcbPersonAccount.SelectedValue, MDI.EMPLOYEE_ID, dteFromRemitDate.Value.Date, _
                        txtFromTransactNo.Text, dcbFromTransactionDescription.Text, _
                        CDec(numFromDebit.Text), CDec(numFromCredit.Text), CDec(numFromDebit.Text), _
                        CDec(numFromCredit.Text), txtRemitNote.Text, False, EagleClass.ePOP.NONE)
                If .pbSuccess = False Then
                    MsgBox(.譯句子("Transaction failed to Add"))
                End If
            Else

                .增交易(fcbFromAccountNo.SelectedValue, _
                        .取證_依證(EagleClass.eTable.ACCOUNT, fcbToAccountNo.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID), _
                        0, MDI.EMPLOYEE_ID, dteFromRemitDate.Value.Date, txtFromTransactNo.Text, dcbFromTransactionDescription.Text, _
                        CDec(numFromDebit.Text), 0, CDec(numFromDebit.Text), 0, txtRemitNote.Text, _
                        False, EagleClass.ePOP.ALL)
                ' Each step runs only when the previous one succeeded; pbSuccess is then tested
                ' once for whichever call ran last, so one message covers a failure at any step.
                If .pbSuccess = True Then

                    iFromTransactID = .piTransactID

                    .增交易(fcbToAccountNo.SelectedValue, .取證_依證(EagleClass.eTable.ACCOUNT, fcbFromAccountNo.SelectedValue, 0, _
                            EagleClass.eGetInteger.COMPANY_ID), 0, MDI.EMPLOYEE_ID, dteToRemitDate.Value.Date, _
                            txtToTransactNo.Text, dcbToTransactionDescription.Text, 0, CDec(numCreditTo.Text), 0, _
                            CDec(numCreditTo.Text), txtRemitNote.Text, False, EagleClass.ePOP.ALL)

                    If .pbSuccess = True Then

                        iToTransactID = .piTransactID

                        .增匯款(iFromTransactID, iToTransactID, txtRemitNote.Text, EagleClass.ePOP.ALL)

                        ' The description list is reloaded only when the saved text is new to it.
                        If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                            dcbToTransactionDescription.LoadDistinctData()
                        End If

                    End If
                End If

                If .pbSuccess = False Then
                    MsgBox(.譯句子("Remittance failed to Add"))
                End If
            End If

            ' After a save the grid is reloaded, its last row selected and copied back into the
            ' editors, so the editors show a stored record with bDataChanged cleared.
            If .pbSuccess = True Then
                If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                    dcbFromTransactionDescription.LoadDistinctData()
                End If

                With grdRemittance
                    .LoadRemittance()
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = .RowCount - 1
                    End If
                End With

                Call sbrUpdateNumberBoxPanel()
                Call sbrToText_RemittanceGrid()

                bDataChanged = False

                Call sbrDataGuard()
                Call sbrVariable()
                btnNext.Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Transactions created by another process are refused. For an existing remittance the source
    ''' is rewritten as a debit-only leg against the destination account's company; otherwise it is
    ''' rewritten as a single transaction with company, person, debit and credit. The destination
    ''' side then follows the current destination choice.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click

        With clsEagle
            If .查交易_其他程式產生(iFromTransactID) = True Then
                MsgBox(.譯句子("Tranction No '") & grdRemittance.psFromTransactNo & "' " & _
                        .譯句子(" was created in other Process or Remit from other Account, Correct here is not allowed!"), _
                        MsgBoxStyle.OkOnly, .譯句子("Correct Remittance"))
            Else
                batGenerateTransactNo()

                If iRemitID > 0 Then

                    '### Correct from existing transact date
                    .改交易(iFromTransactID, fcbFromAccountNo.SelectedValue, .取證_依證( _
                            EagleClass.eTable.ACCOUNT, fcbToAccountNo.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID), _
                            0, MDI.EMPLOYEE_ID, dteFromRemitDate.Value.Date, txtFromTransactNo.Text, _
                            dcbFromTransactionDescription.Text, _
                            CDec(numFromDebit.Text), 0, CDec(numFromDebit.Text), 0, txtRemitNote.Text, EagleClass.ePOP.ALL)

                Else

                    '### Correct from existing transact date
                    .改交易(iFromTransactID, fcbFromAccountNo.SelectedValue, fcbCompany.SelectedValue, _
                            fcbPersonAccount.SelectedValue, MDI.EMPLOYEE_ID, dteFromRemitDate.Value.Date, txtFromTransactNo.Text, dcbFromTransactionDescription.Text, _
                            CDec(numFromDebit.Text), CDec(numFromCredit.Text), CDec(numFromDebit.Text), CDec(numFromCredit.Text), txtRemitNote.Text, EagleClass.ePOP.ALL)
                End If

                If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                    dcbFromTransactionDescription.LoadDistinctData()
                End If

                ' Three cases: a remittance that still has a destination updates both the link and
                ' the destination transaction; a remittance whose destination was cleared deletes
                ' the link and then the destination transaction; a single transaction that now has
                ' a destination gets a new destination transaction and link.
                If iRemitID > 0 Then

                    If fcbToAccountNo.SelectedValue > 0 Then

                        '### Correct from existing transact date
                        .改匯款(iRemitID, iFromTransactID, iToTransactID, txtRemitNote.Text, EagleClass.ePOP.ALL)

                        .改交易(iToTransactID, fcbToAccountNo.SelectedValue, .取證_依證(EagleClass.eTable.ACCOUNT, fcbFromAccountNo.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID), _
                                0, MDI.EMPLOYEE_ID, dteToRemitDate.Value.Date, txtToTransactNo.Text, _
                                dcbToTransactionDescription.Text, 0, CDec(numCreditTo.Text), 0, CDec(numCreditTo.Text), txtRemitNote.Text, _
                                EagleClass.ePOP.ALL)

                    Else

                        ' The link is removed before the destination transaction it refers to, the
                        ' same order btnDelete_Click uses.
                        .刪匯款(iRemitID, EagleClass.ePOP.ALL)
                        .刪交易(iToTransactID, EagleClass.ePOP.ALL)

                    End If

                    If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                        dcbToTransactionDescription.LoadDistinctData()
                    End If
                ElseIf fcbToAccountNo.SelectedValue > 0 Then

                    .增交易(fcbToAccountNo.SelectedValue, .取證_依證(EagleClass.eTable.ACCOUNT, fcbFromAccountNo.SelectedValue, 0, _
                                EagleClass.eGetInteger.COMPANY_ID), 0, MDI.EMPLOYEE_ID, dteToRemitDate.Value.Date, _
                                txtToTransactNo.Text, dcbToTransactionDescription.Text, 0, CDec(numCreditTo.Text), 0, _
                                CDec(numCreditTo.Text), txtRemitNote.Text, False, EagleClass.ePOP.ALL)

                    If .pbSuccess = True Then

                        iToTransactID = .piTransactID

                        .增匯款(iFromTransactID, iToTransactID, txtRemitNote.Text, EagleClass.ePOP.ALL)

                        If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                            dcbToTransactionDescription.LoadDistinctData()
                        End If

                    End If
                End If

                With grdRemittance
                    .LoadRemittance()
                    If .VisibleRowCount > 0 Then
                        ' Unlike Add and Delete, which jump to the last row, the row is chosen
                        ' from .RowIndex and the last index through clsNebula.修超出為正整數.
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
                End With

                Call sbrUpdateNumberBoxPanel()
                Call sbrToText_RemittanceGrid()

                bDataChanged = False

                Call sbrDataGuard()
                Call sbrVariable()
                btnNext.Focus()

            End If
        End With

    End Sub

    ''' <summary>
    ''' Refuses transactions created by another process, then asks for confirmation. For a single
    ''' transaction pbSuccess is set by hand so it passes the same check a deleted link does. A
    ''' source transaction printed on a cheque can instead be marked cancelled through 改支票交易_取消 with
    ''' placeholder texts, and a remittance also deletes its destination transaction.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle

            If .查交易_其他程式產生(iFromTransactID) = True Then
                MsgBox(.譯句子("Tranction No '") & grdRemittance.psFromTransactNo & "' " & _
                        .譯句子(" was created in other Process or Remit from other Account, Delete here is not allowed!"), _
                        MsgBoxStyle.OkOnly, .譯句子("Delete Remittance"))
            Else
                mbrOkCancel = MsgBox(.譯句子("Tranction No '") & grdRemittance.psFromTransactNo & "' on " & _
                                     grdRemittance.pyFromTransactDate & .譯句子(" will be Deleted permanently!") _
                        , MsgBoxStyle.OkCancel, .譯句子("Delete Remittance"))

                If mbrOkCancel = MsgBoxResult.Ok Then

                    If iRemitID > 0 Then

                        .刪匯款(iRemitID, EagleClass.ePOP.ALL)

                    Else

                        .pbSuccess = True

                    End If

                    If .pbSuccess = True Then
                        If bChequeOut = True Then

                            mbrYesNo = MsgBox(.譯句子("Delete '") & txtFromTransactNo.Text & _
                                    .譯句子("' will cause inconsecutive Cheque number. It is recommended to remark this record as cancellation.") & vbCrLf & _
                                    .譯句子("Click 'Yes' to remark as cancel.") & vbCrLf & _
                                    .譯句子("Click 'No' to Delete."), _
                                    MsgBoxStyle.YesNo, .譯句子("Delete Transaction"))

                        Else
                            ' Without a printed cheque no question is asked and the transaction is
                            ' deleted.
                            mbrYesNo = MsgBoxResult.No
                        End If

                        If mbrYesNo = MsgBoxResult.Yes Then

                            .改支票交易_取消(iFromTransactID, MDI.EMPLOYEE_ID, "** CANCELLED **", "** CANCELLED **", EagleClass.ePOP.ALL)

                        Else

                            .刪交易(iFromTransactID, EagleClass.ePOP.ALL)

                        End If

                        If iRemitID > 0 Then

                            .刪交易(iToTransactID, EagleClass.ePOP.ALL)

                        End If

                        With grdRemittance
                            .LoadRemittance()
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = .RowCount - 1
                            End If
                        End With

                        Call sbrUpdateNumberBoxPanel()
                        Call sbrToText_RemittanceGrid()
                        Call sbrDataGuard()
                        Call sbrVariable()
                        btnNext.Focus()

                    End If 'If .pbSuccess = True Then
                End If
            End If

        End With
        ' Runs on every path, including a cancelled confirmation or a refused delete.
        bDataChanged = False
    End Sub

#End Region
#End Region
#End Region
#Region "Editor"

#Region "Button"
    ''' <summary>
    ''' Opens the company editor with a type matching sGroup. The organization group sets no type,
    ''' and sbrDataGuard disables this button in that group. When the editor reports a change, the
    ''' company list is reloaded and the returned company selected.
    ''' </summary>
    Private Sub btnAddCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCompany.Click
        Dim frmBasicCompany As New frmBasicCompany

        With frmBasicCompany
            .Icon = Me.Icon
            Select Case sGroup
                Case "radAll"
                    .reCompanyType = frmBasicCompany.eCompanyType.Company

                Case "radBankNameBranch"
                    .reCompanyType = frmBasicCompany.eCompanyType.Bank

                Case "radSupplierNameBranch"
                    .reCompanyType = frmBasicCompany.eCompanyType.Supplier

                Case "radCustomerNameBranch"
                    .reCompanyType = frmBasicCompany.eCompanyType.Customer

                Case "radOrganizationNameBranch"

                Case Else
                    .reCompanyType = frmBasicCompany.eCompanyType.Company

            End Select

            .ShowDialog()

        End With

        If frmBasicCompany.rbChanged = True Then
            Call batReload_fcbCompany()

            With fcbCompany
                .SelectedValue = frmBasicCompany.riCompanyID
            End With

            Call sbrDataGuard()
            Call sbrVariable()

            fcbFromAccountNo.Focus()

        End If
        frmBasicCompany.Dispose()
    End Sub

    ''' <summary>
    ''' After a change in the account editor, the source account list is reloaded with the returned
    ''' account selected, and the destination lists are rebuilt.
    ''' </summary>
    Private Sub btnEditAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccount.Click
        Dim frmBasicAccount As New frmBasicAccount

        With frmBasicAccount
            .Icon = Me.Icon

            .ShowDialog()
        End With

        If frmBasicAccount.rbChanged = True Then
            With fcbFromAccountNo
                .LoadDataSet()
                .SelectedValue = frmBasicAccount.riAccountID
            End With

            Call batReload_fcbToAccountTypeNo_ByRemitOrganization()

            Call sbrDataGuard()
            Call sbrVariable()
        End If
        frmBasicAccount.Dispose()

    End Sub

#End Region
#End Region
#Region "Cheque"

    ''' <summary>
    ''' A zero source credit opens the cheque printer for a payment-style entry; otherwise the
    ''' bank-in form is opened for the credit. Both dialogs are preloaded with this entry's values
    ''' and their matching fields locked, so the cheque cannot differ from what is entered here.
    ''' When the dialog reports rbPrinted, the lists and grid are reloaded as after a save.
    ''' </summary>
    Private Sub btnCheque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheque.Click

        If CDec(numFromCredit.Text) = 0 Then

            Dim frmChequePrinter As New frmChequePrinter

            With frmChequePrinter
                .Icon = Me.Icon

                .rbFromCaller = True
                .chkAllOrganization.Checked = chkAllOrganization.Checked()
                .chkAddAfterPrint.Checked = True

                .riFromAccountID = fcbFromAccountNo.SelectedValue
                .riOrganizationID = MDI.ORGANIZATION_ID

                If fcbToAccountNo.SelectedValue > 0 Then
                    .rsGroup = .radAccountNameNo.Name

                    ' 讀組織 overwrites clsEagle.piCompanyID with the destination organization's
                    ' company, which is passed at once as the cheque's company.
                    Call clsEagle.讀組織(fcbRemitOrganization.SelectedValue)
                    .riCompanyID = clsEagle.piCompanyID
                    .riPayID = fcbToAccountNo.SelectedValue
                    .dcbToTransactionDescription.Text = dcbToTransactionDescription.Text
                Else
                    .rsGroup = sGroup
                    .riCompanyID = fcbCompany.SelectedValue
                    ' The cheque is made out to the person when one is chosen, otherwise to the
                    ' company.
                    If fcbPersonAccount.SelectedValue > 0 Then
                        .riPersonID = fcbPersonAccount.SelectedValue
                        .riPayID = fcbPersonAccount.SelectedValue
                    Else
                        .riPayID = fcbCompany.SelectedValue
                    End If
                End If

                .dteDate.MinDate = dteFromRemitDate.MinDate
                .dteDate.Value = dteFromRemitDate.Value.Date

                .dteToRemitDate.MinDate = dteFromRemitDate.MinDate
                .dteToRemitDate.Value = dteToRemitDate.Value.Date

                .rsTransactNo = txtFromTransactNo.Text

                .numAmount.Text = numFromDebit.Text

                .txtRemark.Text = dcbFromTransactionDescription.Text & vbCrLf & txtRemitNote.Text

                .gbxGroup.Enabled = False
                .chkDiscontinued.Enabled = False
                .chkAllOrganization.Enabled = False
                .chkAddAfterPrint.Enabled = False
                .fcbFromAccountNo.Enabled = False
                .btnEditAccount.Enabled = False
                .txtPay.ReadOnly = True
                .txtPay.BackColor = System.Drawing.SystemColors.Control
                .numAmount.ReadOnly = True

                .ShowDialog()

            End With

            If frmChequePrinter.rbPrinted = True Then

                If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                    dcbFromTransactionDescription.LoadDistinctData()
                End If
                If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                    dcbToTransactionDescription.LoadDistinctData()
                End If

                With grdRemittance
                    .LoadRemittance()
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = .RowCount - 1
                    End If
                End With

                Call sbrUpdateNumberBoxPanel()
                Call sbrToText_RemittanceGrid()

                bDataChanged = False

                Call sbrDataGuard()
                Call sbrVariable()
                btnNext.Focus()
            End If
            frmChequePrinter.Dispose()

        Else
            Dim frmChequeBankIn As New frmChequeBankIn

            With frmChequeBankIn
                .rbFromCaller = True
                .riOrganizationID = MDI.ORGANIZATION_ID

                .chkAddAfterPrint.Checked = True
                .riToAccountID = fcbFromAccountNo.SelectedValue
                .dteDate.MinDate = dteFromRemitDate.MinDate
                .dteDate.Value = dteFromRemitDate.Value.Date

                .rsDescription = dcbFromTransactionDescription.Text

                ' The bank-in cheque number is taken from the destination transaction number box.
                .txtChequeNo.Text = txtToTransactNo.Text

                .numTransactCredit.Text = numFromCredit.Text
                .txtRemark.Text = txtRemitNote.Text

                .chkAddAfterPrint.Enabled = False
                .fcbAccountTypeWithAccount.Enabled = False
                .fcbToAccountNo.Enabled = False
                .btnEditAccount.Enabled = False
                .dcbDescription.Enabled = False
                .numTransactCredit.ReadOnly = True

                .ShowDialog()

            End With

            If frmChequeBankIn.rbPrinted = True Then

                If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                    dcbFromTransactionDescription.LoadDistinctData()
                End If

                With grdRemittance
                    .LoadRemittance()
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = .RowCount - 1
                    End If
                End With

                Call sbrUpdateNumberBoxPanel()
                Call sbrToText_RemittanceGrid()

                bDataChanged = False

                Call sbrDataGuard()
                Call sbrVariable()
                btnNext.Focus()
            End If
            frmChequeBankIn.Dispose()
        End If

    End Sub

#End Region
#Region "Form Exit"

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region
#Region "Private"
    ''' <summary>
    ''' Copies the grid's current row into the editors. TransferToVariable fills the grid's p*
    ''' properties, which are read below. bToTextSub is True throughout, so the change handlers and
    ''' sbrDataGuard skip their work and sbrUpdateNumberBoxPanel leaves the stored amounts alone.
    ''' </summary>
    Private Sub sbrToText_RemittanceGrid()

        bToTextSub = True
        With grdRemittance
            .TransferToVariable()

            .CaptionText = clsEagle.譯句子("Transaction / Remittance: ")

            If MDI.RIGHT_GLOBAL = True Then
                ' The remit organization is the user's own when the destination belongs to it or
                ' when the row has a destination organization of -1; otherwise chkAllOrganization
                ' is checked and the destination organization selected.
                If MDI.ORGANIZATION_ID = .piToOrgID Or .piToOrgID = -1 Then
                    chkAllOrganization.Checked = False
                    fcbRemitOrganization.SelectedValue = MDI.ORGANIZATION_ID
                Else
                    chkAllOrganization.Checked = True
                    fcbRemitOrganization.SelectedValue = .piToOrgID
                End If
            Else
                chkAllOrganization.Checked = False
                fcbRemitOrganization.SelectedValue = MDI.ORGANIZATION_ID
            End If

            iRemitID = .piRemitID
            iFromTransactID = .piFromTransactID
            iToTransactID = .piToTransactID

            '### BEGIN dteFromRemitDate
            If .pyFromTransactDate > dteFromRemitDate.MinDate Then
                dteFromRemitDate.Value = .pyFromTransactDate
            Else
                dteFromRemitDate.Value = dteFromRemitDate.MinDate
            End If

            '###END dteFromRemitDate

            '### BEGIN dteToRemitDate
            With dteToRemitDate
                ' The destination date's MinDate follows the source date, the same rule
                ' dteFromRemitDate_ValueChanged keeps.
                .MinDate = dteFromRemitDate.Value.Date
                If grdRemittance.pyToTransactDate > .MinDate Then
                    .Value = grdRemittance.pyToTransactDate
                Else
                    .Value = .MinDate
                End If

            End With
            '###END dteToRemitDate

            txtFromTransactNo.Text = .psFromTransactNo
            txtToTransactNo.Text = .psToTransactNo

            fcbToAccountTypeWithAccount.SelectedValue = 0
            fcbToAccountNo.SelectedValue = .piToAccountID

            ' A row without a destination is a single transaction. Checking radAll does not run
            ' radGroup_CheckedChanged here because bToTextSub is set, so sGroup and both reloads
            ' are done by hand before the company and person are selected.
            If .piToAccountID <= 0 Then

                If radAll.Checked = False Then

                    radAll.Checked = True
                    sGroup = "radAll"

                    Call batReload_fcbCompany()
                    Call batReload_fcbPersonAccount()

                End If


                '### BEGIN fcbCompany
                fcbCompany.SelectedValue = .piCompanyID

                ' Rows with a person check chkIndividual, whose handler rebuilds the person list
                ' for the company before the person is selected.
                If .piPersonID > 0 Then
                    chkIndividual.Checked = True
                Else
                    chkIndividual.Checked = False
                End If
                '### END fcbCompany

                '### BEGIN fcbPerson

                fcbPersonAccount.SelectedValue = .piPersonID

                If .piToAccountID <= 0 Then
                    fcbToAccountNo.SelectedValue = -1
                End If

            End If

            '### BEGIN numFromDebit
            numFromDebit.Text = Format(.pdFromTransactDebit, MDI.FORMAT_CURRENCY)
            '###END numFromDebit

            '### BEGIN numFromCredit
            numFromCredit.Text = Format(.pdFromTransactCredit, MDI.FORMAT_CURRENCY)
            '###END numFromCredit

            '### BEGIN numCredit
            numCreditTo.Text = Format(.pdTransactCredit, MDI.FORMAT_CURRENCY)
            '###END numCredit

            If iFromTransactID > 0 Then
                dcbFromTransactionDescription.Text = .psFromTransactDescription
                If .psToTransactDescription.Trim = "" Then
                    dcbToTransactionDescription.ResetBox()
                Else
                    dcbToTransactionDescription.Text = .psToTransactDescription
                End If

            Else
                dcbFromTransactionDescription.ResetBox()
                dcbToTransactionDescription.ResetBox()

            End If

            txtRemitNote.Text = .ptTransactRemitNote

            ' For a remittance the used and printed checks consider both transaction IDs; for a
            ' single transaction only the source ID is checked. These flags, with bChequeOut,
            ' decide the Correct and Delete states in sbrDataGuard.
            If iRemitID > 0 Then
                bTransactUsed = clsEagle.查交易_已憑單(iFromTransactID, iToTransactID)
                bVoucherPrint = clsEagle.查是否_依證(EagleClass.eTable.VOUCHER, iFromTransactID, _
                            iToTransactID, EagleClass.eGetBoolean.PRINTED)
            Else
                bTransactUsed = clsEagle.查已使用(EagleClass.eTable.TRANSACT, iFromTransactID)
                bVoucherPrint = clsEagle.查是否_依證(EagleClass.eTable.VOUCHER, iFromTransactID, _
                     0, EagleClass.eGetBoolean.PRINTED)

            End If

            Call sbrDisableForRemittance()

            bChequeOut = .pbChequeOut

        End With

        bDataChanged = False
        bToTextSub = False

    End Sub


    ''' <summary>
    ''' Shows each chosen account's balance from 算戶口結存 in its panel. For a remittance it also sets
    ''' the amounts, except while a row is being copied in.
    ''' </summary>
    Private Sub sbrUpdateNumberBoxPanel()

        If fcbFromAccountNo.SelectedValue > 0 Then
            pnlFromAccBal.Text = fcbFromAccountNo.Text & clsEagle.譯句子(" balance: ") & fcbFromSymbol.Text _
                    & Format(clsEagle.算戶口結存(fcbFromAccountNo.SelectedValue), MDI.FORMAT_CURRENCY)
        Else
            pnlFromAccBal.Text = ""
        End If

        If fcbToAccountNo.SelectedValue > 0 Then
            mToBalance = clsEagle.算戶口結存(fcbToAccountNo.SelectedValue)
            If bToTextSub = False Then
                ' A negative destination balance is offered as the amount to cover. Example:
                ' balance -500 with debit 0 sets credit to 500; with rate 2 the debit becomes 500
                ' / 2 = 250. When a debit is already entered, credit is debit times rate instead.
                If mToBalance < 0 Then
                    If CDec(clsNebula.翻無為零數(numFromDebit.Text)) = 0 Then
                        numCreditTo.Text = Format(Math.Abs(mToBalance), MDI.FORMAT_CURRENCY)
                    Else
                        numCreditTo.Text = Format(clsNebula.翻無為零數(numFromDebit.Text) * clsNebula.翻無為零數(numExchangeRate.Text), MDI.FORMAT_CURRENCY)
                    End If
                    If numFromDebit.IsZero = True And numExchangeRate.IsNumber = True Then
                        numFromDebit.Text = Format(Math.Abs(mToBalance) / CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)
                    End If
                Else
                    ' For a zero or positive balance the credit is debit times rate when both are
                    ' numbers, otherwise 0.
                    If numFromDebit.IsNumber = True And numExchangeRate.IsNumber = True Then
                        numCreditTo.Text = Format(CDec(numFromDebit.Text) * CDec(numExchangeRate.Text), _
                                    MDI.FORMAT_CURRENCY)
                    Else
                        numCreditTo.Text = Format(0, MDI.FORMAT_CURRENCY)
                    End If
                End If
            End If

            pnlToAccBal.Text = fcbToAccountNo.Text & clsEagle.譯句子(" balance: ") & fcbToSymbol.Text _
                            & Format(mToBalance, MDI.FORMAT_CURRENCY)
        Else
            pnlToAccBal.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Remittance mode zeroes and locks the source credit, clears company and person and disables
    ''' their group box, and opens the rate and destination credit. Single-transaction mode does the
    ''' reverse and zeroes the rate and destination credit.
    ''' </summary>
    Private Sub sbrDisableForRemittance()
        If fcbToAccountNo.SelectedValue > 0 Then
            numFromCredit.Text = Format(0, MDI.FORMAT_CURRENCY)
            numFromCredit.ReadOnly = True
            gbxForFrom.Enabled = False
            fcbCompany.SelectedValue = 0
            fcbPersonAccount.SelectedValue = 0

            numExchangeRate.ReadOnly = False
            numCreditTo.ReadOnly = False
        Else
            numFromCredit.ReadOnly = False
            gbxForFrom.Enabled = True

            numExchangeRate.Text = Format(0, MDI.FORMAT_CURRENCY)
            numExchangeRate.ReadOnly = True

            numCreditTo.Text = Format(0, MDI.FORMAT_CURRENCY)
            numCreditTo.ReadOnly = True
        End If

    End Sub

    '### END Transaction Grid

    '### BEGIN DataGuard

    Private Function fxDataError() As Boolean

        ' True when the entry cannot be saved. Amounts must be valid with exactly one of debit and
        ' credit non-zero, a source account and source description chosen, and, with a destination
        ' value of 0, a company or person chosen. Example: debit 100 and credit 50 fails; debit
        ' 100 and credit 0 passes this first test.
        If numFromDebit.IsError = True Or numFromCredit.IsError = True Or _
            (numFromDebit.IsZero = True And numFromCredit.IsZero = True) Or _
            (numFromDebit.NotZero = True And numFromCredit.NotZero = True) Or _
            fcbFromAccountNo.SelectedValue <= 0 Or _
                (fcbToAccountNo.SelectedValue = 0 And fcbCompany.SelectedValue <= 0 And _
                fcbPersonAccount.SelectedValue <= 0) Or dcbFromTransactionDescription.Text.Trim = "" Then

            Return True

        ElseIf fcbToAccountNo.SelectedValue > 0 Then
            ' A remittance also needs a valid non-zero destination credit, a non-zero debit (a
            ' credit alone is refused), two different accounts and a destination description.
            If numCreditTo.IsError = True Or numFromDebit.IsZero = True Or _
                    numCreditTo.IsZero = True Or fcbFromAccountNo.SelectedValue = fcbToAccountNo.SelectedValue Or _
                    dcbToTransactionDescription.Text.Trim = "" Then
                Return True
            Else
                Return False
            End If

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' True when the Cheque button must be off. It needs valid amounts with exactly one of them
    ''' non-zero, plus a source account and description. With a cheque-book account and a
    ''' destination, the destination description and a valid non-zero credit are required; otherwise
    ''' a company or person is. Because remittance mode clears company and person, an account
    ''' without a cheque book never allows a cheque for a remittance.
    ''' </summary>
    Private Function fxChequeError() As Boolean

        If numFromDebit.NotError = True And numFromCredit.NotError = True And _
            ((numFromDebit.IsZero = True And numFromCredit.NotZero = True) Or _
            (numFromDebit.NotZero = True And numFromCredit.IsZero = True)) Then

            If fcbFromAccountNo.SelectedValue > 0 And dcbFromTransactionDescription.NotBlank Then
                If bChequeBook Then
                    If fcbToAccountNo.SelectedValue > 0 Then
                        If dcbToTransactionDescription.NotBlank = True And numCreditTo.NotZero = True And numCreditTo.NotError = True Then
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        If fcbCompany.SelectedValue > 0 Or fcbPersonAccount.SelectedValue > 0 Then
                            Return False
                        Else
                            Return True
                        End If
                    End If
                Else
                    If fcbCompany.SelectedValue > 0 Or fcbPersonAccount.SelectedValue > 0 Then
                        Return False
                    Else
                        Return True
                    End If
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' The Add, Correct, Delete and account-edit buttons are set only outside row copying and
    ''' resets and after Load. The Cheque, company-edit and rate states are refreshed on every call.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bToTextSub = False And bReset = False And bNotInitialize = True Then
            ' A user without global rights gets no editing while chkAllOrganization is checked.
            If MDI.RIGHT_GLOBAL = False And chkAllOrganization.Checked = True Then
                '### For user not have right to edit data for all organization
                btnEditAccount.Enabled = False
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False

            ElseIf iFromTransactID > 0 Then

                btnEditAccount.Enabled = False
                btnAdd.Enabled = False

                ' Correct is refused once a voucher is printed, or for a remittance whose source
                ' cheque is printed when the destination has been cleared.
                If fxDataError() = False Then
                    '### Record still not delete
                    If bVoucherPrint = True Or (iRemitID > 0 And bChequeOut = True And fcbToAccountNo.SelectedValue = 0) Then
                        btnCorrect.Enabled = False
                    Else
                        btnCorrect.Enabled = True
                    End If
                Else
                    btnCorrect.Enabled = False
                End If

                ' A transaction already placed on a voucher cannot be deleted.
                If bTransactUsed = True Then
                    btnDelete.Enabled = False
                Else
                    btnDelete.Enabled = True
                End If

            Else

                btnEditAccount.Enabled = True
                If fxDataError() = False Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If

                btnCorrect.Enabled = False
                btnDelete.Enabled = False

            End If
        End If

        If fxChequeError() = True Then
            btnCheque.Enabled = False
        Else
            btnCheque.Enabled = True
        End If

        If sGroup = "radOrganizationNameBranch" Then
            btnEditCompany.Enabled = False
        Else
            btnEditCompany.Enabled = True
        End If

        ' The rate box is enabled only for a remittance between different currencies; for the same
        ' currency it stays disabled.
        If fcbFromSymbol.SelectedValue <> fcbToSymbol.SelectedValue And _
                    (fcbToAccountNo.SelectedValue > 0) Then

            numExchangeRate.Enabled = True
        Else
            numExchangeRate.Enabled = False
        End If

    End Sub
#End Region
End Class
