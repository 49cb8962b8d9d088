' Lets the user browse, add, correct and delete account records. The grid grdAccount loads the
' accounts, and sbrToText_AccountGrid copies the selected row into the detail controls. Each user
' edit sets bDataChanged and calls sbrDataGuard, which enables Add when no account is selected and
' Correct/Delete when one is, always subject to fxDataError. Three flags keep events raised by the
' form's own assignments from counting as edits: bNotInitialize stays False until Load has
' configured everything, bToTextSub is True while a row is being copied in, and bReset is True
' during batReset or while a rejected value is put back. Load must apply connection settings
' before configuring and loading the combo boxes and grid, and Closing uses bDataChanged to ask
' before unsaved edits are dropped.
Imports System.ComponentModel 'Use for Cancel Event

Public Class frmAccount

#Region "Class Variable Declaration"

    ''' <summary>
    ''' Every database check, write and message text on this form goes through this object, so its
    ''' connection settings must be set by sbrApplyOption before any of them run.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' iAccountID is the id of the account shown in the detail fields; 0 or less means new-account
    ''' mode in sbrDataGuard and makes the currency and discontinue handlers skip their checks.
    ''' </summary>
    Private iAccountID, iLastAccountTypeID As Integer
    ''' <summary>
    ''' Follows chkChequeBook: 1 when checked, 0 otherwise, and is passed to the add and correct
    ''' calls.
    ''' </summary>
    Private iReportID As Integer

    ''' <summary>
    ''' Holds the Name of the checked company-group radio button, e.g. "radBankNameBranch";
    ''' batReload_fcbCompany and btnAddCompany_Click branch on this exact string.
    ''' </summary>
    Private sGroup As String
    Private sSupportName As String

    ''' <summary>
    ''' Checked state of the radio button that raised the last event; switching groups raises one
    ''' event for the button turned off and one for the button turned on, and only the second
    ''' passes.
    ''' </summary>
    Private bRadioBoxCheckStatus As Boolean
    ''' <summary>
    ''' Stays False until Load has configured the controls, so that change handlers and sbrDataGuard
    ''' ignore events raised during setup.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set when a grid cell change has already copied the row, so the MouseUp from the same click
    ''' does not copy it a second time.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while values are being reset or put back by code; the change handlers then leave
    ''' bDataChanged alone.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while sbrToText_AccountGrid fills the controls, so the change handlers it triggers are
    ''' ignored.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Unsaved-edit flag read by the Closing handler; it is cleared after each load, reset, correct
    ''' and delete.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Set by batSupportAdd when adding the account type throws, so Add and Correct skip the
    ''' account write.
    ''' </summary>
    Private bErrorCaught As Boolean

    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    Private ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Server name, organization id, default currency and similar settings are read from the
    ''' members of this instance.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

#End Region

#Region "Initialization procedure"
    ''' <summary>
    ''' Shows the current id in the title bar only in design mode, e.g. "AccID: 12"; it is called
    ''' after each change that can move iAccountID.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN Then Me.Text = "AccID: " & iAccountID
    End Sub

    ''' <summary>
    ''' Copies the connection and translation settings into both helper objects; Load runs it first
    ''' because every later step queries the database.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With
    End Sub

    ''' <summary>
    ''' Sets the filters and display fields for each list control and then loads its data, so a
    ''' filter must be set before its LoadDataSet. The currency box is enabled only when the Edition
    ''' setting is exactly "Professional".
    ''' </summary>
    Private Sub sbrApplyConfig()
        If CStr(MDI.CONFIG_HASHTABLE("Edition")) = "Professional" Then Me.fcbCurrencyName.Enabled = True

        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With

        With fcbCurrencyName
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
            ' The default currency is selected after the list is loaded; batReset and
            ' sbrToText_AccountGrid fall back to the same MDI.CURRENCY_ID for a new account.
            .SelectedValue = MDI.CURRENCY_ID
        End With

        With fcbDocumentName
            .DisplayField = FieldComboBox.eField.Document
            .LoadDataSet()
            .ViewByReportID = 1
        End With

        With fcbAccountTypeName
            .DisplayField = FieldComboBox.eField.AccountTypeName
            .LoadDataSet()
        End With

        With dcbAccountName
            .DisplayField = DistinctComboBox.eField.AccountName
            .LoadDistinctData()
        End With

        ' Only the grid's filters and columns are set here; Load fills its rows with LoadAccount.
        With grdAccount
            .ShowColumn = AccountGrid.eGridStyle.FullList_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .SortBy = AccountGrid.eSortOrder.AccountID
            .ShowColumn = AccountGrid.eGridStyle.FullList_Auto
        End With
    End Sub

    ''' <summary>
    ''' Starts at the top-level controls; sbrScanControl recurses into container types, so nested
    ''' controls also get tooltips.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlControl As Control = ctlAllControl
        ' The tooltip text is looked up by form name and control name through clsMDI.載幫助 and then
        ' passed through clsEagle.譯句子.
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlControl.Name)))

        ' Array.IndexOf compares exact types, so the code recurses only into controls whose type
        ' appears in clsMDI.ContainerType, not into subclasses of those types.
        If Array.IndexOf(clsMDI.ContainerType, ctlControl.GetType()) >= 0 Then
            For Each ctlContainer In ctlControl.Controls
                sbrScanControl(ctlContainer)
            Next
        End If
        ctlControl = Nothing
    End Sub

#End Region

#Region "Base Form Event"
    Private Sub frmAccountLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If MDI.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        ' Applies clsMDI.翻譯表格所有物件 to the whole form after the tooltips are set.
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        '-------------------------------------------------  Prepare Data -------------------------------------------------
        sGroup = "radAll"
        grdAccount.LoadAccount()

        '-------------------------------------------------  Transfer to Text -------------------------------------------------
        bNotInitialize = True
        ' bNotInitialize becomes True just before this first copy, so sbrDataGuard can act.
        ' bToTextSub still mutes the change events that the copy raises.
        sbrToText_AccountGrid()

        '-------------------------------------------------  Final exercise -------------------------------------------------
        bDataChanged = False
        ' Sets the button states for the first row, or for new-account mode when the grid is
        ' empty.
        sbrDataGuard()
        sbrVariable()
        dcbAccountName.Focus()
    End Sub

    ''' <summary>
    ''' When there are unsaved edits, answering No cancels the close and the form stays open; any
    ''' close that goes ahead removes the form's name from MDI.FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmAccountLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

#End Region

#Region "Account Change procedure"
    Private Sub grdAccount_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAccount.CurrentCellChanged
        ' Runs only after initialization and when the grid reports it is not reloading, so a
        ' LoadAccount call does not trigger a copy through this handler.
        If grdAccount.NotLoadDataSet And bNotInitialize Then
            bCellChange = True

            sbrToText_AccountGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdAccount_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAccount.MouseUp
        ' Clicking the cell that is already current raises no CurrentCellChanged, so the copy
        ' happens here instead. The flag is cleared after every mouse-up.
        If Not bCellChange Then
            sbrToText_AccountGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdAccount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAccount.Leave
        ' Clears a flag left by keyboard navigation, which has no MouseUp, so that it does not
        ' block the copy on the next click.
        bCellChange = False
    End Sub

#End Region

#Region "Detail Field Change procedure"
    ''' <summary>
    ''' For a saved account where clsEagle.查已開始 returns True, the user is warned and the grid's
    ''' stored currency is put back under bReset, so this handler ignores its own change. With no
    ''' account selected, the handler does not set bDataChanged.
    ''' </summary>
    Private Sub fcbCurrencyName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCurrencyName.SelectedIndexChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            With clsEagle
                If iAccountID > 0 Then
                    If .查已開始(EagleClass.eTable.ACCOUNT, iAccountID, EagleClass.eStarted.STANDARD) Then
                        MsgBox(.譯句子("Transaction had start, changing currency will cause wrong amount."), MsgBoxStyle.OkOnly, .譯句子("Change Currency"))
                        bReset = True
                        ' Example: if the account was saved with currency 2 and the user picks 5,
                        ' the box returns to 2 and bDataChanged stays unchanged.
                        fcbCurrencyName.SelectedValue = grdAccount.piCurrencyID
                        bReset = False
                    Else
                        bDataChanged = True
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub Mandate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbAccountName.SelectedIndexChanged, fcbCompany.SelectedIndexChanged, fcbAccountTypeName.SelectedIndexChanged
        ' All three boxes must report NotSystemChange. The button states are re-evaluated because
        ' company and account name feed fxDataError.
        If bNotInitialize And Not bReset And Not bToTextSub And fcbCompany.NotSystemChange And fcbAccountTypeName.NotSystemChange And dcbAccountName.NotSystemChange Then
            bDataChanged = True

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub GeneralComboBox_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDocumentName.SelectedIndexChanged
        ' The document name is optional, so this only marks the data as changed and leaves the
        ' button states alone.
        If bNotInitialize And Not bReset And Not bToTextSub And fcbCurrencyName.NotSystemChange And fcbDocumentName.NotSystemChange Then bDataChanged = True
    End Sub

    ''' <summary>
    ''' Changing the group does not set bDataChanged. It reloads the company list, which clears the
    ''' company selection, so Add or Correct stays disabled until a company is picked again.
    ''' </summary>
    Private Sub radGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radAll.CheckedChanged, radBankNameBranch.CheckedChanged, radUnspecified.CheckedChanged, radSupplierNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged
        If Not bToTextSub Then
            If sender.GetType Is GetType(RadioButton) Then bRadioBoxCheckStatus = CType(sender, RadioButton).Checked

            If bNotInitialize And bRadioBoxCheckStatus Then
                If sender.GetType Is GetType(RadioButton) Then
                    sGroup = CType(sender, RadioButton).Name
                    ' No company editor is opened for the organization group;
                    ' btnAddCompany_Click's Select has no company type for that case.
                    If sGroup = "radOrganizationNameBranch" Then
                        btnEditCompany.Enabled = False
                    Else
                        btnEditCompany.Enabled = True
                    End If
                End If

                batReload_fcbCompany()
                sbrDataGuard()
                sbrVariable()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticking the box on a saved account that clsEagle.查仍活躍 reports as active is refused, and the
    ''' box is unticked under bReset; unticking always counts as a change.
    ''' </summary>
    Private Sub chkDisconAccount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisconAccount.CheckedChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            With clsEagle
                If iAccountID > 0 Then
                    If chkDisconAccount.Checked Then
                        If .查仍活躍(EagleClass.eTable.ACCOUNT, iAccountID) Then
                            ' The account number is shown in brackets, and " ()" is removed when
                            ' it is blank: name "Cash" and number "123" give "Cash (123)", while a
                            ' blank number gives just "Cash".
                            MsgBox(.譯句子("Account '") & grdAccount.psAccountName & (" (" & grdAccount.psAccountNo & ")").Replace(" ()", "") & .譯句子("' still active, discontinue is not allow."), MsgBoxStyle.OkOnly, .譯句子("Discontinue Account"))
                            bReset = True
                            chkDisconAccount.Checked = False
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
    ''' iReportID and the document box follow the checkbox even during a reset or a row copy, so
    ''' they match the account just loaded; only bDataChanged depends on the flags.
    ''' </summary>
    Private Sub chkChequeBook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChequeBook.CheckedChanged
        If Not chkChequeBook.Checked Then
            iReportID = 0
            fcbDocumentName.SelectedValue = 0
            fcbDocumentName.Enabled = False
        Else
            iReportID = 1
            fcbDocumentName.Enabled = True
        End If
        If bNotInitialize And Not bReset And Not bToTextSub Then bDataChanged = True

        ' Called without a condition, because sbrDataGuard checks the same flags itself.
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' Opens the tutorial page, built from MDI.DOMAIN, the product id and the version, in the
    ''' default browser; if that fails, the same address is shown for the user to open by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try : System.Diagnostics.Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Account_Editor")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Account_Editor' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Typing in the mandatory fields re-runs the guard, so Add or Correct turns on as soon as
    ''' fxDataError passes.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbAccountTypeName.TextChanged, dcbAccountName.TextChanged, txtAccountNo.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' These fields are optional and not checked by fxDataError, so only the unsaved flag is set.
    ''' </summary>
    Private Sub GeneralText_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountCode.TextChanged, txtRepayNote.TextChanged, txtRepay.TextChanged, txtAccountNote.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then bDataChanged = True
    End Sub

#End Region

#Region "Context Menu Item procedure"
    ''' <summary>
    ''' After the dialog closes, a non-blank new text is applied to the affected controls and the
    ''' helper's Translate setting is refreshed. With rbReverse, the grid columns are rebuilt and
    ''' the whole form is translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET

                If .rbReverse Then
                    grdAccount.ShowColumn = AccountGrid.eGridStyle.FullList_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Name and status panels are filled only when an account is selected; the two checks show why
    ''' Delete, Currency change or Discontinue could be refused.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle : .txtHelpNote.Text = clsEagle.psHelpTipNote

            If iAccountID > 0 Then
                With .pnlName : .Text = grdAccount.psAccountName & " (" & grdAccount.psAccountNo & ")" : End With
                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.ACCOUNT, iAccountID) Then .Text = clsEagle.譯句子("Account used") Else .Text = clsEagle.譯句子("Account never use")
                    .ToolTipText = clsEagle.譯句子("Can't Delete Account or change Currency if used")
                End With
                With .pnlStatus2
                    If clsEagle.查仍活躍(EagleClass.eTable.ACCOUNT, iAccountID) Then .Text = clsEagle.譯句子("Still active") Else .Text = clsEagle.譯句子("Inactive")
                    .ToolTipText = clsEagle.譯句子("Can't mark Discontinued if still active")
                End With
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region "Batch procedure"
    ''' <summary>
    ''' Rebuilds the company list for the current sGroup and clears the selection to 0. Callers that
    ''' need a company selected must set it afterwards, as sbrToText_AccountGrid and
    ''' btnAddCompany_Click do.
    ''' </summary>
    Private Sub batReload_fcbCompany()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .DisplayMember = "CompanyNameBranch"
            .ValueMember = "CompanyID"

            ' For the unspecified group, -2 is used as the master organization filter instead of
            ' MDI.ORGANIZATION_ID.
            If sGroup = "radUnspecified" Then
                .FindByMasterORGANIZATION_IDs = -2
            Else
                .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            End If

            Select Case sGroup
                Case "radAll" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
                Case "radBankNameBranch" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                Case "radSupplierNameBranch" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                Case "radCustomerNameBranch" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                Case "radOrganizationNameBranch" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                ' Catches "radUnspecified" and any other group string.
                Case Else : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
            End Select

            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Makes sure the typed account type exists by passing its text to clsEagle.增戶口類別 before an
    ''' account is written; if that call succeeds, the list is reloaded. Any exception shows a
    ''' message and sets bErrorCaught, which Add and Correct check.
    ''' </summary>
    Private Sub batSupportAdd()
        bErrorCaught = False
        Try
            Dim fcb As FieldComboBox = fcbAccountTypeName
            sSupportName = "Account Type"
            clsEagle.增戶口類別(fcb.Text, EagleClass.ePOP.SYSTEM)
            If clsEagle.pbSuccess Then fcb.LoadDataSet()
            fcb.SelectedValue = clsEagle.piAccountTypeID
        Catch ex As Exception
            MsgBox(clsEagle.譯句子(sSupportName) & vbNewLine & ex.Message)
            bErrorCaught = True
        End Try
    End Sub

    ''' <summary>
    ''' All resets run under bReset, so the handlers they trigger neither mark changes nor run the
    ''' guard. Setting iAccountID to 0 puts the form in new-account mode.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iAccountID = 0

        txtAccountCode.ResetText()
        txtAccountNo.ResetText() : txtRepay.ResetText() : txtRepayNote.ResetText() : txtAccountNote.ResetText()
        ' If another group was checked, turning on radAll still runs radGroup_CheckedChanged,
        ' because that handler checks bToTextSub but not bReset, so the company list is reloaded
        ' for all groups.
        radAll.Checked = True : With chkDisconAccount : .Enabled = True : .Checked = False : End With
        ' Unticking the cheque book runs its handler, which sets iReportID to 0 and disables the
        ' document box.
        chkChequeBook.Checked = False : fcbCompany.ResetBox()
        fcbCurrencyName.SelectedValue = MDI.CURRENCY_ID
        fcbAccountTypeName.ResetBox() : dcbAccountName.ResetBox() : fcbDocumentName.ResetBox()

        bDataChanged = False
        bReset = False
    End Sub
#End Region

#Region "Button Event"
    ''' <summary>
    ''' Clears the fields for a new entry; sbrDataGuard runs after bReset is cleared, so it can
    ''' enable gbxFor and test Add.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        batReset()
        sbrDataGuard()
        sbrVariable()
        dcbAccountName.Focus()
    End Sub

    ''' <summary>
    ''' Writes the new account only if the account-type step threw nothing. On success, the name
    ''' list is reloaded only for a new name, the grid is reloaded and moved to its last row, and
    ''' the form is reset for the next entry.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        batSupportAdd()
        If bErrorCaught = False Then
            clsEagle.增戶口(fcbAccountTypeName.SelectedValue, fcbCompany.SelectedValue, fcbCurrencyName.SelectedValue, iReportID, fcbDocumentName.SelectedValue, MDI.ORGANIZATION_ID, txtAccountCode.Text, dcbAccountName.Text, txtAccountNo.Text, txtRepay.Text, txtRepayNote.Text, txtAccountNote.Text, chkChequeBook.Checked, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                If Not dcbAccountName.Items.Contains(dcbAccountName.Text) Then dcbAccountName.LoadDistinctData()
                With grdAccount
                    .LoadAccount()
                    ' The last row is RowCount - 1, e.g. row 9 of 10; the VisibleRowCount check
                    ' keeps an empty grid from being sent to -1.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                End With

                batReset()
                sbrDataGuard() : sbrVariable() : dcbAccountName.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, new Account adding aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' Like Add, but it updates iAccountID and also saves the discontinue flag. After the grid
    ''' reload, the row comes from clsNebula.修超出為正整数 applied to the previous RowIndex and the last
    ''' index, and that row is copied back into the fields.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        batSupportAdd()
        If bErrorCaught = False Then
            clsEagle.改戶口(iAccountID, fcbAccountTypeName.SelectedValue, fcbCompany.SelectedValue, fcbCurrencyName.SelectedValue, iReportID, fcbDocumentName.SelectedValue, MDI.ORGANIZATION_ID, txtAccountCode.Text, dcbAccountName.Text, txtAccountNo.Text, txtRepay.Text, txtRepayNote.Text, txtAccountNote.Text, chkChequeBook.Checked, chkDisconAccount.Checked, EagleClass.ePOP.ALL)
            If clsEagle.pbSuccess Then
                If Not dcbAccountName.Items.Contains(dcbAccountName.Text) Then dcbAccountName.LoadDistinctData()
                With grdAccount
                    .LoadAccount()
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With

                sbrToText_AccountGrid()

                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdAccount.Focus()
            End If
        Else
            MsgBox(clsEagle.譯句子("Error during writing to database, Account correction aborted!"))
        End If
    End Sub

    ''' <summary>
    ''' Deletion is offered only when clsEagle.查已使用 reports the account as unused, and only after
    ''' OK. On success, the grid reloads and whichever row it lands on is shown.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If Not .查已使用(EagleClass.eTable.ACCOUNT, iAccountID) Then
                mbrOkCancel = MsgBox(.譯句子("Account '") & grdAccount.psAccountName & (" (" & grdAccount.psAccountNo & ")").Replace(" ()", "") & .譯句子("' will be deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Account"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪戶口(iAccountID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        grdAccount.LoadAccount()
                        sbrToText_AccountGrid()

                        bDataChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdAccount.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Account '") & grdAccount.psAccountName & (" (" & grdAccount.psAccountNo & ")").Replace(" ()", "") & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Account"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Maps the current group to the company type the editor opens with; for the organization group
    ''' it leaves the type as it is.
    ''' </summary>
    Private Sub btnAddCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCompany.Click
        Dim frmBasicCompany As New frmBasicCompany
        With frmBasicCompany
            .Icon = Me.Icon

            Select Case sGroup
                Case "radAll" : .reCompanyType = frmBasicCompany.eCompanyType.Company
                Case "radBankNameBranch" : .reCompanyType = frmBasicCompany.eCompanyType.Bank
                Case "radSupplierNameBranch" : .reCompanyType = frmBasicCompany.eCompanyType.Supplier
                Case "radCustomerNameBranch" : .reCompanyType = frmBasicCompany.eCompanyType.Customer
                Case "radOrganizationNameBranch" : Exit Select
                Case Else : .reCompanyType = frmBasicCompany.eCompanyType.Company
            End Select

            .ShowDialog()
        End With
        ' rbChanged and riCompanyID are read from the dialog after ShowDialog returns, which is
        ' why Dispose comes last. The company list is rebuilt and the returned company is
        ' selected.
        If frmBasicCompany.rbChanged Then
            batReload_fcbCompany()
            With fcbCompany : .LoadDataSet() : .SelectedValue = frmBasicCompany.riCompanyID : End With
            sbrDataGuard()
            sbrVariable()
        End If
        frmBasicCompany.Dispose()
    End Sub

    ''' <summary>
    ''' The current selection is saved before the editor opens, so it can be selected again once the
    ''' edited list is reloaded.
    ''' </summary>
    Private Sub btnEditAccountTypeName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccountTypeName.Click
        iLastAccountTypeID = fcbAccountTypeName.SelectedValue
        Dim frmCommonEditor As New frmCommonEditor
        With frmCommonEditor
            .Icon = Me.Icon
            .riIdentity = fcbAccountTypeName.SelectedValue
            .rsFormText = clsEagle.譯句子("Account Type Editor ")
            .rsColumnName = clsEagle.譯句子("Account Type")
            .EditColumn = frmCommonEditor.eColumnName.AccountTypeName
            .ShowDialog()
            If .rbChanged Then
                fcbAccountTypeName.LoadDataSet()
                fcbAccountTypeName.SelectedValue = iLastAccountTypeID
            End If
            .Dispose()
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region "Change data in Text-Able Control"
    ''' <summary>
    ''' Copies the grid's current row into the controls under bToTextSub. The group is set first,
    ''' and the company list is rebuilt for it before the company id is selected, because
    ''' batReload_fcbCompany clears the selection. With no row, iAccountID is 0 and the fields fall
    ''' back to defaults.
    ''' </summary>
    Private Sub sbrToText_AccountGrid()
        bToTextSub = True
        With grdAccount
            .TransferToVariable()

            .CaptionText = clsEagle.譯句子("Account: ") & .psAccountName & " (" & .psAccountNo & ")"
            sGroup = .psGroup

            Select Case sGroup
                Case "radAll" : radAll.Checked = True
                Case "radBankNameBranch" : radBankNameBranch.Checked = True
                Case "radSupplierNameBranch" : radSupplierNameBranch.Checked = True
                Case "radCustomerNameBranch" : radCustomerNameBranch.Checked = True
                Case "radOrganizationNameBranch" : radOrganizationNameBranch.Checked = True
                Case Else : radUnspecified.Checked = True
            End Select

            batReload_fcbCompany()

            iAccountID = .piAccountID
            txtAccountCode.Text = .psAccountCode
            If iAccountID > 0 Then
                fcbCompany.SelectedValue = .piCompanyID : dcbAccountName.Text = .psAccountName : fcbAccountTypeName.SelectedValue = .piAccountTypeID : fcbCurrencyName.SelectedValue = .piCurrencyID : fcbDocumentName.SelectedValue = .piDocumentID
            Else
                fcbCompany.SelectedValue = 0 : dcbAccountName.ResetBox() : fcbAccountTypeName.ResetBox() : fcbCurrencyName.SelectedValue = MDI.CURRENCY_ID : fcbDocumentName.SelectedValue = 0
            End If
            ' Setting the cheque book box here also runs its handler, which updates iReportID and
            ' the document box for this account.
            txtAccountNo.Text = .psAccountNo : txtRepay.Text = .psRepay : txtRepayNote.Text = .ptRepayNote : chkChequeBook.Checked = .pbChequeBook : chkDisconAccount.Checked = .pbDisconAccount : txtAccountNote.Text = .ptAccountNote

            With chkDisconAccount
                ' An active account can't be discontinued, so the box is forced off and locked;
                ' otherwise it shows the stored value and stays editable.
                If clsEagle.查仍活躍(EagleClass.eTable.ACCOUNT, iAccountID) Then
                    .Checked = False
                    .Enabled = False
                Else
                    .Checked = grdAccount.pbDisconAccount
                    .Enabled = True
                End If
            End With

        End With

        ' A freshly copied row counts as having no unsaved edits.
        bDataChanged = False
        bToTextSub = False
    End Sub

#End Region

#Region "Data Error & Access Guard"
    ''' <summary>
    ''' Returns True when no company is chosen (value 0 or less), the account name is blank, or the
    ''' account number is blank or only spaces. For example, company 0 with name "Cash" and number
    ''' "123" still returns True.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If CInt(fcbCompany.SelectedValue) <= 0 Or dcbAccountName.IsBlank Or Trim(txtAccountNo.Text) = "" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Does nothing during a reset, during a row copy or before initialization. In new-account
    ''' mode, gbxFor is enabled and only Add can be on. For a saved account, gbxFor is locked, Add
    ''' is off, Delete is on and Correct depends on fxDataError.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If iAccountID <= 0 Then
                gbxFor.Enabled = True

                If fxDataError() = True Then btnAdd.Enabled = False Else btnAdd.Enabled = True
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                gbxFor.Enabled = False

                btnAdd.Enabled = False
                If fxDataError() = True Then btnCorrect.Enabled = False Else btnCorrect.Enabled = True
                btnDelete.Enabled = True
            End If
        End If
    End Sub
#End Region
End Class
