' Records instalment payments (PAY) or collections (COLLECT) against one purchase, bill, buy,
' order, invoice or sale instruction. The caller sets the instruction's ID, amount and currency in
' the Friend fields first. Load fills the combos, loads existing instalments into grdInstalment
' and copies the current row into the editing controls. batConvertDebitCredit turns the entered
' amount into debit and credit amounts through exchange rates, and sbrSetBoxAmount_Limit sets the
' amount's limit. Add, Correct, Delete and Cheque write through clsEagle, then reload the grid,
' re-sum totals, update the instruction and rerun sbrDataGuard to set buttons. Flags
' bNotInitialize, bToTextSub and bReset silence handlers during loading, row copying and
' resetting.
Imports System.Data
Imports NebulaClassLibrary
Public Class frmInstalment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configured in sbrApplyOption before any other use. Add, Correct, Delete, the instruction
    ''' reads and all currency conversions go through it. Results are read back from its properties
    ''' (pbSuccess, piTransactID, piCurrencyID and others) right after the call that sets them, so
    ''' no other clsEagle call may be placed between such a call and its reads.
    ''' </summary>
    Private clsEagle As New EagleClass

    ''' <summary>
    ''' Used for the data-period start and end dates, the automatic date code in
    ''' batGenerateTransactNo and the row position after a correction.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Supplies tooltip text, form translation and the list of container types scanned by
    ''' sbrScanControl; its connection settings are set in sbrApplyOption.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Attempt counter for batGenerateTransactNo, passed to 編自動日期碼 together with the date; it runs
    ''' from 0 up to 299 before generation gives up.
    ''' </summary>
    Private iSecondAdd As Integer

    ''' <summary>
    ''' ID of the instalment in the grid's current row. Zero or less means new-entry mode: Add is
    ''' possible, Correct and Delete are off in sbrDataGuard, and the amount is limited to the
    ''' remaining balance. Above zero means edit mode. It is set by sbrToText_InstalmentGrid and
    ''' cleared by batReset.
    ''' </summary>
    Private iInstalmentID As Integer
    Private iPersonID As Integer
    ''' <summary>
    ''' Transaction IDs of the from (debit) and to (credit) side of the current row. PAY works
    ''' through iFromTransactID and COLLECT through iToTransactID in Correct, Delete and the voucher
    ''' dialog.
    ''' </summary>
    Private iFromTransactID As Integer
    Private iToTransactID As Integer
    ''' <summary>
    ''' Recipient details read from the instruction in Load and handed unchanged to frmVoucher;
    ''' nothing else in this form changes them.
    ''' </summary>
    Private iInstalmentPerID As Integer
    Private iRemitID As Integer
    Private sInstalmentTo As String
    Private sInstalmentAttention As String
    Private tInstalmentAddress As String
    ''' <summary>
    ''' The current row's system amounts, converted into the instalment currency on the row's dates
    ''' and rounded. In edit mode sbrSetBoxAmount_Limit subtracts them from the totals, so a row
    ''' does not count against its own limit.
    ''' </summary>
    Private mThisInstDebit As Decimal
    Private mThisInstCredit As Decimal

    ''' <summary>
    ''' Outcome of batGenerateTransactNo; True blocks Add and Correct. Generation first sets it to
    ''' True, and it turns False only when a free number is found or the user typed a number.
    ''' </summary>
    Private bTransactNoUsed As Boolean
    ''' <summary>
    ''' Result of 查攤付_用多種貨幣, refreshed in Load and after each Add, Delete and cheque. sbrDataGuard
    ''' shows the conversion warning while it is True.
    ''' </summary>
    Private bMultiCurrency As Boolean
    ''' <summary>
    ''' True when the from account's currency (fcbFromSymbol) equals riInstCurrencyID. When False,
    ''' batConvertDebitCredit leaves numTransactDebit editable so the converted amount can be
    ''' adjusted by hand. bSameToCurrency plays the same role for the credit side.
    ''' </summary>
    Private bSameFromCurrency As Boolean
    Private bSameToCurrency As Boolean
    ''' <summary>
    ''' Status of the current row. bChequeOut comes from the grid's pbChequeOut and the voucher and
    ''' receipt flags from 查交易_已憑單. sbrDataGuard turns Correct off when any of them is True, and
    ''' turns Delete off when a voucher or receipt exists. A printed cheque changes Delete into an
    ''' offer to mark the entry cancelled.
    ''' </summary>
    Private bChequeOut As Boolean
    Private bPayVoucherIssued As Boolean
    Private bReceiptIssued As Boolean
    ''' <summary>
    ''' Stays False until Load has filled and selected everything. sbrDataGuard and the handlers
    ''' that test this flag do nothing while it is False, so combo loads and value assignments
    ''' during Load neither convert amounts nor mark the data as changed.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bFieldSelect As Boolean
    Private bKeyUpEvent As Boolean
    ''' <summary>
    ''' Set when CurrentCellChanged has already copied the row, so the MouseUp of the same click
    ''' does not copy it again; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True only while batReset runs. Description and text handlers and sbrDataGuard skip their
    ''' work, so clearing the controls is not taken as a user edit.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True only while sbrToText_InstalmentGrid copies a grid row into the controls. Account,
    ''' description and text handlers test it, so values set by code do not recompute rates,
    ''' reconvert amounts or flag a change. dteTransactDate_ValueChanged still sets bDataChanged,
    ''' and the copy clears it again at its end.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Set by user edits and cleared after a row is loaded or saved; frmInstalment_Closing asks for
    ''' confirmation while it is True.
    ''' </summary>
    Private bDataChanged As Boolean

    ''' <summary>
    ''' Loop variable of sbrSumTotalTransactAmount, kept as a field.
    ''' </summary>
    Private rwInstalmentTransact As DataRow
    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    ''' <summary>
    ''' Loop variables of sbrControlSetting and the recursive sbrScanControl, kept as fields. Each
    ''' For Each holds its own enumerator, so a nested call that overwrites ctlContainer does not
    ''' move the outer loop.
    ''' </summary>
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Inputs set by the caller before the form is shown; Load and sbrApplyConfig read them. The
    ''' six ri*InstID fields name the instruction. A positive purchase, bill or buy ID selects PAY,
    ''' and a positive order, invoice or sale ID selects COLLECT. COLLECT wins if both groups are
    ''' positive, because it is tested second.
    ''' </summary>
    Friend rsUnregCompany As String
    Friend riInstCurrencyID As Integer
    Friend riFromCompanyID As Integer
    Friend riToCompanyID As Integer
    Friend riPersonID As Integer
    Friend riPurchaseInstID As Integer
    Friend riBillInstID As Integer
    Friend riBuyInstID As Integer
    Friend riOrderInstID As Integer
    Friend riInvoiceInstID As Integer
    Friend riSaleInstID As Integer
    Friend rsCurrencySymbol As String
    ''' <summary>
    ''' rmInstAmount is the full instruction amount in the instalment currency; the limit, balance
    ''' and deposit percent are derived from it. rdInstDepositUsed is added to the totals only for
    ''' bill and invoice instructions. The two totals are recomputed by sbrSumTotalTransactAmount,
    ''' which overwrites any value the caller gave.
    ''' </summary>
    Friend rmInstAmount As Decimal
    Friend rdInstDepositUsed As Decimal
    Friend rdTotalInstDebit As Decimal
    Friend rdTotalInstCredit As Decimal
    ''' <summary>
    ''' Chosen by sbrApplyConfig from the instruction IDs; any value from the caller is overwritten
    ''' when an instruction ID is positive.
    ''' </summary>
    Friend reTransactType As eTransactType

    Private MDI As New mdiBusinessSuite2

#Region "Set Application / Validity / Data-Guard"


    ''' <summary>
    ''' PAY uses the from (debit) account and the from date, number and description controls;
    ''' COLLECT uses the to (credit) side. CONTRA is never selected in this form, and the Select
    ''' Case blocks here have no branch for it.
    ''' </summary>
    Friend Enum eTransactType
        PAY
        COLLECT
        CONTRA
    End Enum

    ''' <summary>
    ''' While mdiBusinessSuite2.DESIGN is True, the title bar shows riPersonID. It is called after
    ''' each state refresh, alongside sbrDataGuard.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN = True Then
            Me.Text = "riPerID" & riPersonID
        End If
    End Sub

    ''' <summary>
    ''' Copies connection, data-directory and translation settings from mdiBusinessSuite2 into
    ''' clsEagle and clsMDI, so it must run before anything queries data; Load calls it first. It
    ''' also resolves iPersonID from mdiBusinessSuite2.EMPLOYEE_ID, which sbrApplyConfig then uses
    ''' to filter fcbOrganization.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            Me.dteFromTransactDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
            Me.dteToTransactDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

            iPersonID = .取證_依證(EagleClass.eTable.EMPLOYEE, mdiBusinessSuite2.EMPLOYEE_ID, 0, EagleClass.eGetInteger.PERSON_ID)
            ' Picking another organization is possible only in the Professional edition with
            ' RIGHT_GLOBAL. Otherwise the checkbox is hidden and the organization combo stays on
            ' the current organization.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                If mdiBusinessSuite2.RIGHT_GLOBAL = True Then
                    chkAllOrganization.Visible = True
                    fcbOrganization.Enabled = True
                Else
                    chkAllOrganization.Visible = False
                    fcbOrganization.Enabled = False
                End If
            Else
                chkAllOrganization.Visible = False
                fcbOrganization.Enabled = False
            End If
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

    End Sub
    ''' <summary>
    ''' Derives reTransactType from the instruction IDs, sets the labels and disables the opposite
    ''' group box. It then configures and loads the combos and the grid filter. It reads the company
    ''' IDs and iPersonID, so the Friend fields and sbrApplyOption must be in place first.
    ''' </summary>
    Private Sub sbrApplyConfig()

        If riPurchaseInstID > 0 Or riBillInstID > 0 Or riBuyInstID > 0 Then
            reTransactType = eTransactType.PAY
            Me.lblPayCollect.Text = clsEagle.譯句子("Pay")
            Me.lblOrganization.Text = clsEagle.譯句子("Organization to Pay")
            Me.gbxCollect.Enabled = False
        End If

        If riOrderInstID > 0 Or riInvoiceInstID > 0 Or riSaleInstID > 0 Then
            reTransactType = eTransactType.COLLECT
            Me.lblPayCollect.Text = clsEagle.譯句子("Collect")
            Me.lblOrganization.Text = clsEagle.譯句子("Organization to Collect")
            Me.gbxPay.Enabled = False
        End If

        ' The account-type combos start on the current organization with non-discontinued entries.
        ' The batReload_* methods later refilter them by fcbOrganization's selection.
        With Me.fcbFromAccountTypeWithAccount
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With Me.fcbToAccountTypeWithAccount
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        ' Suggested descriptions are the distinct descriptions recorded for the current
        ' organization between the start and end dates that clsNebula returns for DATA_PERIOD.
        With Me.dcbFromTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        With Me.dcbToTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        ' fcbSymbol holds the instalment currency, and fcbFromSymbol and fcbToSymbol hold the
        ' currencies of the chosen accounts; Load sets all three to riInstCurrencyID.
        With Me.fcbSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With Me.fcbFromSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With Me.fcbToSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With fcbOrganization
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByMasterPersonID = iPersonID

            ' -2 is the value this form passes when all organizations are wanted, here and in
            ' chkAllOrganization_CheckedChanged. Otherwise the list is limited to the current
            ' organization.
            If mdiBusinessSuite2.RIGHT_GLOBAL = True And chkAllOrganization.Checked = True Then
                .FindByORGANIZATION_ID = -2
            Else
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            End If

            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
        End With

        With Me.fcbFromAccountNo
            .DisplayField = FieldComboBox.eField.AccountNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            ' The currency filter depends on the edition: -2 for Professional, 0 otherwise. The To
            ' account combo below repeats the same rule.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = 0
            End If
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
            ' For COLLECT the from side is the counterpart, so its accounts are narrowed to
            ' riFromCompanyID, or to -1 when no company was passed. The To combo gets the same
            ' treatment for PAY. LoadDataSet runs first and the view filters are applied
            ' afterwards.
            .ViewOrAccountIDZero = True
            If reTransactType = eTransactType.COLLECT Then
                If riFromCompanyID <= 0 Then
                    .ViewByCompanyID = -1
                Else
                    .ViewByCompanyID = riFromCompanyID
                End If
            End If
        End With

        With Me.fcbToAccountNo
            .DisplayField = FieldComboBox.eField.AccountNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = 0
            End If
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
            .ViewOrAccountIDZero = True
            If reTransactType = eTransactType.PAY Then
                If riToCompanyID <= 0 Then
                    .ViewByCompanyID = -1
                Else
                    .ViewByCompanyID = riToCompanyID
                End If
            End If
        End With

        ' The grid lists the instalments of the given instruction. A bill ID forces
        ' FindByPurchaseInstID to -2 even if a purchase ID was set just before, and an invoice ID
        ' does the same to FindByOrderInstID. ShowColumn is assigned both before and after the
        ' filters.
        With grdInstalment
            Select Case reTransactType
                Case eTransactType.PAY
                    .ShowColumn = InstalmentGrid.eGridStyle.PayInstalment_Auto
                Case eTransactType.COLLECT
                    .ShowColumn = InstalmentGrid.eGridStyle.CollectInstalment_Auto
            End Select
            If riPurchaseInstID > 0 Then
                .FindByPurchaseInstID = riPurchaseInstID
            End If
            If riBillInstID > 0 Then
                .FindByPurchaseInstID = -2
                .FindByBillInstID = riBillInstID
            End If
            If riBuyInstID > 0 Then
                .FindByBuyInstID = riBuyInstID
            End If
            If riOrderInstID > 0 Then
                .FindByOrderInstID = riOrderInstID
            End If
            If riInvoiceInstID > 0 Then
                .FindByOrderInstID = -2
                .FindByInvoiceInstID = riInvoiceInstID
            End If
            If riSaleInstID > 0 Then
                .FindBySaleInstID = riSaleInstID
            End If
            Select Case reTransactType
                Case eTransactType.PAY
                    .ShowColumn = InstalmentGrid.eGridStyle.PayInstalment_Auto
                Case eTransactType.COLLECT
                    .ShowColumn = InstalmentGrid.eGridStyle.CollectInstalment_Auto
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Attaches a help tooltip to each top-level control; sbrScanControl recurses into the
    ''' children.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub
    ''' <summary>
    ''' Takes the tooltip text from clsMDI.載幫助 for this form and control name and passes it through
    ''' 譯句子. It recurses into children only when the control's type appears in clsMDI.ContainerType,
    ''' so children of other container types get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub
    ''' <summary>
    ''' The order matters. sbrApplyOption configures the helpers and sbrApplyConfig fills the lists
    ''' and grid filter. Currencies are set to the instalment currency and rates to 1. The grid is
    ''' loaded with its last row selected, totals are summed, bNotInitialize is raised and the row
    ''' is copied into the controls. The instruction details, clearing the change flag, sbrDataGuard
    ''' and focus come last.
    ''' </summary>
    Private Sub frmInstalment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' All three currency combos start on the instalment currency, so both sides count as
        ' same-currency until an account with another currency is selected.
        Me.fcbSymbol.SelectedValue = riInstCurrencyID
        Me.fcbFromSymbol.SelectedValue = riInstCurrencyID
        bSameFromCurrency = True
        Me.fcbToSymbol.SelectedValue = riInstCurrencyID
        bSameToCurrency = True

        bMultiCurrency = clsEagle.查攤付_用多種貨幣(riInstCurrencyID, riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID)

        ' Rates start at 1, so batConvertDebitCredit yields amounts equal to the entered amount
        ' until an account sets a real rate.
        Me.numFromExchangeRate.Text = Format(1, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
        Me.numToExchangeRate.Text = Format(1, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)

        With grdInstalment
            .LoadInstalment()
            ' Selecting the last row makes it the one copied into the controls; with no visible
            ' rows the current row is left as it is.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = .RowCount - 1
            End If
        End With

        ' Totals must be summed before sbrToText_InstalmentGrid, because its call to
        ' sbrSetBoxAmount_Limit derives the limit, balance and deposit percent from
        ' rdTotalInstDebit and rdTotalInstCredit.
        sbrSumTotalTransactAmount()

        ' Raised before the copy so that sbrDataGuard and the handlers become active. Handlers
        ' triggered by the copy itself are still held back by bToTextSub.
        bNotInitialize = True

        sbrToText_InstalmentGrid()

        ' After the copy, a side whose account uses a currency other than the instalment's gets an
        ' editable transaction amount, the same as batConvertDebitCredit does on later changes.
        If CInt(fcbFromAccountNo.SelectedValue) > 0 And bSameFromCurrency = False Then
            Me.numTransactDebit.ReadOnly = False
        End If
        If CInt(fcbToAccountNo.SelectedValue) > 0 And bSameToCurrency = False Then
            Me.numTransactCredit.ReadOnly = False
        End If

        ' In new-entry mode the transaction amounts start equal to the converted system amounts.
        If iInstalmentID <= 0 Then
            Me.numTransactDebit.Text = numSystemDebit.Text
            Me.numTransactCredit.Text = numSystemCredit.Text
        End If

        ' Reads the instruction to fill the voucher recipient fields. The branches are
        ' independent, so when several IDs are positive the last matching one decides. A bill
        ' leaves the recipient empty, and a buy supplies only the 'to' name.
        With clsEagle
            If (riPurchaseInstID > 0) Then
                .讀採購訂單指示(riPurchaseInstID)
                iInstalmentPerID = .piPurchasePerID
                sInstalmentTo = ""
                sInstalmentAttention = .psPurchaseAttention
                tInstalmentAddress = ""
            End If

            If (riBillInstID > 0) Then
                .讀供應商帳單指示(riBillInstID)
                iInstalmentPerID = 0
                sInstalmentTo = ""
                sInstalmentAttention = ""
                tInstalmentAddress = ""
            End If

            If (riBuyInstID > 0) Then
                .讀材料購買指示(riBuyInstID)
                iInstalmentPerID = 0
                sInstalmentTo = .psBuyFrom
                sInstalmentAttention = ""
                tInstalmentAddress = ""
            End If

            If (riOrderInstID > 0) Then
                .讀客戶訂單指示(riOrderInstID)
                iInstalmentPerID = .piOrderPerID
                sInstalmentTo = ""
                sInstalmentAttention = .psOrderAttention
                tInstalmentAddress = ""
            End If

            If riInvoiceInstID > 0 Then
                .讀客戶發票指示(riInvoiceInstID)
                iInstalmentPerID = .piInvoicePerID
                sInstalmentTo = .psInvoiceTo
                sInstalmentAttention = .psInvoiceAttention
                tInstalmentAddress = .ptInvoiceAddress
            End If

            If riSaleInstID > 0 Then
                .讀產品銷售指示(riSaleInstID)
                iInstalmentPerID = .piSalePerID
                sInstalmentTo = .psSaleTo
                sInstalmentAttention = .psSaleAttention
                tInstalmentAddress = .ptSaleAddress
            End If
        End With

        ' Clears any change flag raised while the controls were being filled, for example by
        ' dteTransactDate_ValueChanged, so closing straight away does not prompt.
        bDataChanged = False


        sbrDataGuard()
        sbrVariable()

        ' Focus goes to the description of the active side.
        If reTransactType = eTransactType.PAY Then
            Me.dcbFromTransactionDescription.Focus()
        End If

        If reTransactType = eTransactType.COLLECT Then
            Me.dcbToTransactionDescription.Focus()
        End If

    End Sub

#End Region

#Region "Menu Control"

    ''' <summary>
    ''' With unsaved changes the user must confirm, and answering No cancels the close. When the
    ''' close goes ahead, Me.Name is removed from mdiBusinessSuite2.FORM_OPEN_ARRAYLIST; a cancelled
    ''' close leaves it in place.
    ''' </summary>
    Private Sub frmInstalment_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If bDataChanged = True Then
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
    ''' Copies the newly current row into the controls, unless the grid is loading its data, a reset
    ''' is running or Load has not finished. bCellChange tells the following MouseUp that the copy
    ''' is already done.
    ''' </summary>
    Private Sub grdInstalment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInstalment.CurrentCellChanged

        If grdInstalment.NotLoadDataSet = True And Not bReset And Me.bNotInitialize = True Then
            bCellChange = True
            sbrToText_InstalmentGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Clicking the row that is already current raises no CurrentCellChanged, so MouseUp does the
    ''' copy in that case; after a cell change it only clears bCellChange.
    ''' </summary>
    Private Sub grdInstalment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdInstalment.MouseUp

        If bCellChange = False Then
            sbrToText_InstalmentGrid()
            sbrDataGuard()
            sbrVariable()
        End If

        bCellChange = False

    End Sub
    ''' <summary>
    ''' Clearing on Leave keeps a stale flag from swallowing the copy on the next click when focus
    ''' returns to the grid.
    ''' </summary>
    Private Sub grdInstalment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInstalment.Leave

        bCellChange = False

    End Sub
    ''' <summary>
    ''' Changing the organization reloads both account-type lists and both account lists for the new
    ''' selection; the change is ignored during Load.
    ''' </summary>
    Private Sub fcbOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbOrganization.SelectedIndexChanged

        If bNotInitialize = True Then
            batReload_fcbFromAccountTypeNo_ByOrganization()
            batReload_fcbToAccountTypeNo_ByOrganization()
        End If

    End Sub
    ''' <summary>
    ''' Picking an account type filters the from-account list to that type and clears its selection
    ''' to 0, so an account of another type cannot stay selected. It runs only when NotSystemChange
    ''' is True and Load has finished. The To handler below mirrors it.
    ''' </summary>
    Private Sub fcbFromAccountTypeWithAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFromAccountTypeWithAccount.SelectedIndexChanged

        If fcbFromAccountTypeWithAccount.NotSystemChange = True And bNotInitialize = True Then
            With fcbFromAccountNo
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByAccountTypeIDMid = fcbFromAccountTypeWithAccount.SelectedValue
                .SelectedValue = 0
            End With

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    Private Sub fcbToAccountTypeWithAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbToAccountTypeWithAccount.SelectedIndexChanged

        If fcbToAccountTypeWithAccount.NotSystemChange = True And bNotInitialize = True Then
            With fcbToAccountNo
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByAccountTypeIDMid = fcbToAccountTypeWithAccount.SelectedValue
                .SelectedValue = 0
            End With

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' A from account chosen by the user starts a chain. 讀戶口 loads its details and btnCheque
    ''' follows pbChequeBook, with sbrDataGuard setting the final state at the end. fcbFromSymbol
    ''' takes the account currency, bSameFromCurrency is recomputed, the rate is recalculated, and
    ''' batConvertDebitCredit refreshes the amounts.
    ''' </summary>
    Private Sub fcbFromAccountNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFromAccountNo.SelectedIndexChanged
        With clsEagle
            If fcbFromAccountNo.NotSystemChange = True And bNotInitialize = True And bToTextSub = False Then

                .讀戶口(fcbFromAccountNo.SelectedValue)

                If .pbChequeBook = True Then
                    Me.btnCheque.Enabled = True
                Else
                    Me.btnCheque.Enabled = False
                End If

                If bToTextSub = False Then
                    Me.fcbFromSymbol.SelectedValue = .piCurrencyID
                End If

                If CInt(Me.fcbFromSymbol.SelectedValue) = riInstCurrencyID Then
                    bSameFromCurrency = True
                Else
                    bSameFromCurrency = False
                End If

                ' New entries use the date in the picker; an existing instalment uses its stored
                ' transaction date from the grid.
                If iInstalmentID <= 0 Then
                    Me.numFromExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbFromSymbol.SelectedValue, Me.dteFromTransactDate.Value.Date), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                Else
                    Me.numFromExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbFromSymbol.SelectedValue, Me.grdInstalment.pyFromTransactDate), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                End If

                batConvertDebitCredit()

                bDataChanged = True
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Same chain as the from side, except that the currency is fetched with 取證_依證 and btnCheque is
    ''' left to sbrDataGuard.
    ''' </summary>
    Private Sub fcbToAccountNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbToAccountNo.SelectedIndexChanged

        With clsEagle

            If fcbToAccountNo.NotSystemChange = True And bNotInitialize = True And bToTextSub = False Then

                If bToTextSub = False Then
                    Me.fcbToSymbol.SelectedValue = .取證_依證(EagleClass.eTable.ACCOUNT, Me.fcbToAccountNo.SelectedValue, 0, EagleClass.eGetInteger.CURRENCY_ID)
                End If

                If CInt(Me.fcbToSymbol.SelectedValue) = riInstCurrencyID Then
                    bSameToCurrency = True
                Else
                    bSameToCurrency = False
                End If

                If iInstalmentID <= 0 Then
                    Me.numToExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbToSymbol.SelectedValue, Me.dteToTransactDate.Value.Date), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                Else
                    Me.numToExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbToSymbol.SelectedValue, Me.grdInstalment.pyToTransactDate), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                End If

                batConvertDebitCredit()

                bDataChanged = True
                sbrDataGuard()
                sbrVariable()
            End If
        End With

    End Sub
    ''' <summary>
    ''' Wired to both SelectedIndexChanged and TextChanged, so typing a new description also counts
    ''' as a change. It re-checks the buttons, because fxDataError needs a description.
    ''' </summary>
    Private Sub dcbFromTransactionDescription_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbFromTransactionDescription.SelectedIndexChanged, dcbFromTransactionDescription.TextChanged

        If dcbFromTransactionDescription.NotSystemChange = True And bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    Private Sub dcbToTransactionDescription_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbToTransactionDescription.SelectedIndexChanged, dcbToTransactionDescription.TextChanged

        If dcbToTransactionDescription.NotSystemChange = True And bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Opens the tutorial page with Process.Start, building the address from DOMAIN, PRODUCT_ID,
    ''' PRODUCT_VERSION and a topic anchor. If no browser can be started, the same address is shown
    ''' so the user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Instalment")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Instalment" & "' with other browser")
        End Try

    End Sub
    ''' <summary>
    ''' Ticking or unticking 'all organizations' reloads fcbOrganization with the matching filter
    ''' and reselects the current organization. When the box is ticked, the counterpart account-type
    ''' list (To for PAY, From for COLLECT) opens to all organizations. The reload calls that follow
    ''' then set both account-type filters again from fcbOrganization.SelectedValue and refilter the
    ''' account lists.
    ''' </summary>
    Private Sub chkAllOrganization_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllOrganization.CheckedChanged

        If bNotInitialize = True Then
            With Me.fcbOrganization
                If mdiBusinessSuite2.RIGHT_GLOBAL = True And Me.chkAllOrganization.Checked = True Then
                    .FindByORGANIZATION_ID = -2
                Else
                    .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                End If

                .DisplayField = FieldComboBox.eField.OrganizationWithPerson
                .LoadDataSet()
                .SelectedValue = mdiBusinessSuite2.ORGANIZATION_ID
            End With

            With Me.fcbToAccountTypeWithAccount
                If Me.chkAllOrganization.Checked = True And reTransactType = eTransactType.PAY Then
                    .FindByORGANIZATION_ID = -2
                Else
                    .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                End If

                .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
                .LoadDataSet()
            End With

            With Me.fcbFromAccountTypeWithAccount
                If Me.chkAllOrganization.Checked = True And reTransactType = eTransactType.COLLECT Then
                    .FindByORGANIZATION_ID = -2
                Else
                    .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                End If

                .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
                .LoadDataSet()
            End With

            batReload_fcbFromAccountTypeNo_ByOrganization()
            batReload_fcbToAccountTypeNo_ByOrganization()

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Handles both date pickers and recalculates both rates: from the picker dates for a new
    ''' entry, or from the row's stored dates in edit mode. Amounts are reconverted unless a row is
    ''' being copied, and bDataChanged is set either way.
    ''' </summary>
    Private Sub dteTransactDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteFromTransactDate.ValueChanged, dteToTransactDate.ValueChanged

        If bNotInitialize = True Then

            With clsEagle
                If iInstalmentID <= 0 Then
                    Me.numFromExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbFromSymbol.SelectedValue, Me.dteFromTransactDate.Value.Date), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                    Me.numToExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbToSymbol.SelectedValue, Me.dteToTransactDate.Value.Date), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                Else
                    Me.numFromExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbFromSymbol.SelectedValue, Me.grdInstalment.pyFromTransactDate), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                    Me.numToExchangeRate.Text = Format(.算日期之貨幣兌換率(Me.fcbSymbol.SelectedValue, Me.fcbToSymbol.SelectedValue, Me.grdInstalment.pyToTransactDate), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                End If

                If bToTextSub = False Then
                    batConvertDebitCredit()
                End If

                bDataChanged = True
                sbrDataGuard()

            End With
        End If

    End Sub
    ''' <summary>
    ''' Reconverts only when the amount and both rates parse as numbers, because
    ''' batConvertDebitCredit applies CDec to their text.
    ''' </summary>
    Private Sub numPayCollect_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPayCollect.TextChanged

        If Me.bNotInitialize = True And bToTextSub = False And _
           numPayCollect.IsNumber = True And _
           numFromExchangeRate.IsNumber = True And numToExchangeRate.IsNumber = True Then

            batConvertDebitCredit()
            bDataChanged = True
            sbrDataGuard()

        End If

    End Sub
    Private Sub numFromTransact_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.bNotInitialize = True And _
           numSystemDebit.IsNumber = True And numToExchangeRate.IsNumber = True Then
            bDataChanged = True
            sbrDataGuard()
        End If

    End Sub
    ''' <summary>
    ''' Example: rmInstAmount 2000 at 25 percent gives 500. Writing numPayCollect.Text raises
    ''' numPayCollect_TextChanged, which reconverts the debit and credit amounts.
    ''' sbrSetBoxAmount_Limit also sets this percent, so its value flows back into the amount
    ''' through this handler.
    ''' </summary>
    Private Sub nudDepositPercent_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDepositPercent.ValueChanged

        If bNotInitialize = True Then
            'When User change Deposit Percent, it also change the Pay Collect Amount
            Me.numPayCollect.Text = Format((rmInstAmount * Me.nudDepositPercent.Value) / 100, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If

    End Sub
    ''' <summary>
    ''' Only txtFromTransactNo is wired to this handler; edits mark the data as changed and re-check
    ''' the buttons.
    ''' </summary>
    Private Sub Mandate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromTransactNo.TextChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Note edits only mark the data as changed; the buttons are not re-checked, since fxDataError
    ''' does not look at the note.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransactNote.TextChanged

        If bNotInitialize = True And bReset = False And bToTextSub = False Then
            bDataChanged = True
        End If

    End Sub
    ''' <summary>
    ''' Lets the user relabel a control. If the dialog returns new text, clsMDI.翻譯影響的物件 applies it
    ''' and clsEagle.Translate is reassigned from TRANSLATE_DATASET. With rbReverse the whole form
    ''' is translated again. The dialog is disposed whether or not text was returned.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmCmnChangeLabel As New frmChangeLabel

        With frmCmnChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse = True Then
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With

    End Sub
    ''' <summary>
    ''' Builds the help dialog. The title and note come from 讀幫助, and pnlName shows the invoice
    ''' number, or the bill number when there is none. PAY adds the payee state. For an existing
    ''' instalment it adds the voucher, receipt and cheque states that explain why Correct or Delete
    ''' may be off.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpForm As New frmHelp

        With frmHelpForm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            With .pnlName
                If grdInstalment.psInvoiceNo = "" Then
                    .Text = grdInstalment.psBillNo
                Else
                    .Text = grdInstalment.psInvoiceNo
                End If
            End With
            If reTransactType = eTransactType.PAY Then
                With .pnlStatus1
                    If riToCompanyID <= 0 And rsUnregCompany = "" Then
                        .Text = clsEagle.譯句子("No payee")
                    Else
                        .Text = clsEagle.譯句子("With payee")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't issue Cheque if no payee")
                End With
            End If
            If iInstalmentID > 0 Then
                With .pnlStatus2
                    Select Case reTransactType
                        Case eTransactType.PAY
                            If bPayVoucherIssued = True Then
                                .Text = clsEagle.譯句子("Payment Voucher created")
                            Else
                                .Text = clsEagle.譯句子("Payment Voucher not create")
                            End If
                            .ToolTipText = clsEagle.譯句子("Can't Edit if Payment Voucher created")
                        Case eTransactType.COLLECT
                            If bReceiptIssued = True Then
                                .Text = clsEagle.譯句子("Receipt created")
                            Else
                                .Text = clsEagle.譯句子("Receipt not create")
                            End If
                            .ToolTipText = clsEagle.譯句子("Can't Edit if Receipt created")
                    End Select
                End With
                With .pnlStatus3
                    If bChequeOut = True Then
                        .Text = clsEagle.譯句子("From Cheque Printer")
                    Else
                        .Text = clsEagle.譯句子("Not from Cheque Printer")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Correct if data printed on Cheque")
                End With
            End If

            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region "Data Processing"

    ''' <summary>
    ''' Returns the form to new-entry mode: IDs cleared, account controls unlocked, dates set to
    ''' today, numbers and amounts emptied. sbrSetBoxAmount_Limit is recalculated with iInstalmentID
    ''' 0, so the amount defaults to the remaining balance. Account selections and descriptions are
    ''' kept. bDataChanged is cleared at the end, because the date handler sets it regardless of
    ''' bReset.
    ''' </summary>
    Private Sub batReset()

        bReset = True

        iInstalmentID = 0
        iFromTransactID = 0
        iToTransactID = 0
        iRemitID = 0

        Me.chkAllOrganization.Enabled = True
        Me.fcbOrganization.Enabled = True
        Me.fcbFromAccountTypeWithAccount.Enabled = True
        Me.fcbFromAccountNo.Enabled = True
        Me.fcbToAccountTypeWithAccount.Enabled = True
        Me.fcbToAccountNo.Enabled = True

        With Me.dteFromTransactDate
            ' DateTimePicker rejects values below MinDate, so today is used only when it is later
            ' than MinDate; otherwise the earliest allowed date is used.
            If Today > .MinDate Then
                .Value = Today
            Else
                .Value = .MinDate
            End If
        End With

        With Me.dteToTransactDate
            If Today > .MinDate Then
                .Value = Today
            Else
                .Value = .MinDate
            End If
        End With

        Me.txtFromTransactNo.ResetText()
        Me.txtToTransactNo.ResetText()

        Me.numSystemDebit.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        Me.numSystemCredit.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)

        Me.txtTransactNote.ResetText()

        ' When the percent was not already 0, this writes 0 into numPayCollect through
        ' nudDepositPercent_ValueChanged. sbrSetBoxAmount_Limit below replaces it with the
        ' remaining balance.
        Me.nudDepositPercent.Value = 0

        Me.btnCheque.Enabled = False

        With grdInstalment
        End With

        sbrSetBoxAmount_Limit()

        bTransactNoUsed = False
        bPayVoucherIssued = False
        bReceiptIssued = False
        bChequeOut = False
        bDataChanged = False
        bReset = False

    End Sub
    ''' <summary>
    ''' Recomputes both sides from numPayCollect. Each side with an account gets a system amount of
    ''' entered amount × that side's rate; for example, 100.00 at a from rate of 7.8 gives
    ''' SystemDebit 780.00. The transaction box is unlocked only where currencies differ, then
    ''' overwritten with the system amount, so manual adjustments are lost. A side without an
    ''' account copies its previous system amount.
    ''' </summary>
    Private Sub batConvertDebitCredit()

        Me.numTransactDebit.ReadOnly = True
        If CInt(Me.fcbFromAccountNo.SelectedValue) > 0 Then
            Me.numSystemDebit.Text = Format(CDec(Me.numPayCollect.Text) * CDec(Me.numFromExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
            If bSameFromCurrency = False Then
                Me.numTransactDebit.ReadOnly = False
            End If
        End If
        Me.numTransactDebit.Text = Me.numSystemDebit.Text

        Me.numTransactCredit.ReadOnly = True
        If CInt(Me.fcbToAccountNo.SelectedValue) > 0 Then
            Me.numSystemCredit.Text = Format(CDec(Me.numPayCollect.Text) * CDec(Me.numToExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
            If bSameToCurrency = False Then
                Me.numTransactCredit.ReadOnly = False
            End If
        End If
        Me.numTransactCredit.Text = Me.numSystemCredit.Text

    End Sub
    ''' <summary>
    ''' Refilters the from side after an organization change. Account types follow the selected
    ''' organization. Accounts follow it only for PAY with global right and 'all organizations'
    ''' ticked; otherwise they use the current organization. For COLLECT the list is again narrowed
    ''' to riFromCompanyID, or to -1 without one.
    ''' </summary>
    Private Sub batReload_fcbFromAccountTypeNo_ByOrganization()

        With Me.fcbFromAccountTypeWithAccount
            .FindByORGANIZATION_ID = Me.fcbOrganization.SelectedValue
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With Me.fcbFromAccountNo
            If mdiBusinessSuite2.RIGHT_GLOBAL = True And Me.chkAllOrganization.Checked = True And reTransactType = eTransactType.PAY Then
                .FindByORGANIZATION_ID = Me.fcbOrganization.SelectedValue
                .FindByMasterORGANIZATION_IDs = Me.fcbOrganization.SelectedValue
            Else
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
            If reTransactType = eTransactType.COLLECT Then
                If riFromCompanyID <= 0 Then
                    .ViewByCompanyID = -1
                Else
                    .ViewByCompanyID = riFromCompanyID
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' Mirror of the from reload with the roles swapped: the to-account list follows the selected
    ''' organization only for COLLECT, and for PAY it is narrowed to riToCompanyID.
    ''' </summary>
    Private Sub batReload_fcbToAccountTypeNo_ByOrganization()

        With Me.fcbToAccountTypeWithAccount
            .FindByORGANIZATION_ID = Me.fcbOrganization.SelectedValue
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        With Me.fcbToAccountNo
            If mdiBusinessSuite2.RIGHT_GLOBAL = True And Me.chkAllOrganization.Checked = True And reTransactType = eTransactType.COLLECT Then
                .FindByORGANIZATION_ID = Me.fcbOrganization.SelectedValue
                .FindByMasterORGANIZATION_IDs = Me.fcbOrganization.SelectedValue
            Else
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            End If
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
            If reTransactType = eTransactType.PAY Then
                If riToCompanyID <= 0 Then
                    .ViewByCompanyID = -1
                Else
                    .ViewByCompanyID = riToCompanyID
                End If
            End If
        End With


    End Sub
    ''' <summary>
    ''' Fills in the active side's transaction number when it is blank. Each candidate is 't' plus
    ''' 編自動日期碼 of the date and iSecondAdd, checked with 查交易號碼_已使用 against both accounts and the
    ''' date. iSecondAdd rises from 0 until a free number is found or 300 attempts are used up. A
    ''' typed number is accepted without a check.
    ''' </summary>
    Private Sub batGenerateTransactNo()

        With clsEagle
            bTransactNoUsed = True
            iSecondAdd = 0

            Select Case reTransactType
                Case eTransactType.PAY
                    If Me.txtFromTransactNo.Text.Trim = "" Then
                        Do
                            Me.txtFromTransactNo.Text = "t" & clsNebula.編自動日期碼(Me.dteFromTransactDate.Value, iSecondAdd)
                            bTransactNoUsed = .查交易號碼_已使用(Me.fcbFromAccountNo.SelectedValue, Me.fcbToAccountNo.SelectedValue, Me.dteFromTransactDate.Value.Date, Me.txtFromTransactNo.Text, 15)
                            iSecondAdd = iSecondAdd + 1
                        Loop Until iSecondAdd = 300 Or bTransactNoUsed = False

                        ' When all 300 candidates are taken, the last one tried stays in the
                        ' textbox and bTransactNoUsed remains True, so the caller refuses to save.
                        If bTransactNoUsed = True Then
                            MsgBox(.譯句子("Error when attempt to generate Transaction No"))
                        End If

                        ' On success the number is copied to the other side, but only if that side
                        ' has an account and its number is still blank.
                        If CInt(Me.fcbToAccountNo.SelectedValue) > 0 And bTransactNoUsed = False And Me.txtToTransactNo.Text.Trim = "" Then
                            Me.txtToTransactNo.Text = Me.txtFromTransactNo.Text
                        End If
                    Else
                        bTransactNoUsed = False
                    End If
                Case eTransactType.COLLECT
                    If Me.txtToTransactNo.Text.Trim = "" Then
                        Do
                            Me.txtToTransactNo.Text = "t" & clsNebula.編自動日期碼(Me.dteToTransactDate.Value, iSecondAdd)
                            bTransactNoUsed = .查交易號碼_已使用(Me.fcbFromAccountNo.SelectedValue, Me.fcbToAccountNo.SelectedValue, Me.dteToTransactDate.Value.Date, Me.txtToTransactNo.Text, 15)
                            iSecondAdd = iSecondAdd + 1
                        Loop Until iSecondAdd = 300 Or bTransactNoUsed = False

                        If bTransactNoUsed = True Then
                            MsgBox(.譯句子("Error when attempt to generate Transaction No"))
                        End If

                        If CInt(Me.fcbFromAccountNo.SelectedValue) > 0 And bTransactNoUsed = False And Me.txtFromTransactNo.Text.Trim = "" Then
                            Me.txtFromTransactNo.Text = Me.txtToTransactNo.Text
                        End If
                    Else
                        bTransactNoUsed = False
                    End If
            End Select
        End With
    End Sub

#End Region

#Region "Button Control"

    ''' <summary>
    ''' Starts a new instalment without saving anything. The cleared state is then re-guarded and
    ''' focus moves to the active description.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        batReset()

        sbrDataGuard()
        sbrVariable()

        If reTransactType = eTransactType.PAY Then
            dcbFromTransactionDescription.Focus()
        End If

        If reTransactType = eTransactType.COLLECT Then
            dcbToTransactionDescription.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Adds an instalment once a free number is ensured. A debit transaction is posted to the from
    ''' account with counterpart riToCompanyID, and a credit transaction to the to account with
    ''' counterpart riFromCompanyID, each only when that account is chosen. The transactions are
    ''' then linked to the instruction, and the grid, totals, instruction totals and controls are
    ''' refreshed.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        With clsEagle
            batGenerateTransactNo()

            If bTransactNoUsed = False Then
                iFromTransactID = 0
                iToTransactID = 0

                If CInt(fcbFromAccountNo.SelectedValue) > 0 Then
                    .增交易(Me.fcbFromAccountNo.SelectedValue, _
                            riToCompanyID, _
                            riPersonID, _
                            mdiBusinessSuite2.EMPLOYEE_ID, _
                            Me.dteFromTransactDate.Value.Date, _
                            Me.txtFromTransactNo.Text, _
                            Me.dcbFromTransactionDescription.Text, _
                            Me.numSystemDebit.Text, _
                            0, _
                            Me.numTransactDebit.Text, _
                            0, _
                            Me.txtTransactNote.Text, _
                            False, _
                            EagleClass.ePOP.NONE)
                    ' pbSuccess and piTransactID describe the 增交易 call just made, so they are read
                    ' before any other clsEagle call. A description not yet in the list is added
                    ' by reloading the distinct values.
                    If .pbSuccess = True Then
                        iFromTransactID = .piTransactID
                        If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                            dcbFromTransactionDescription.LoadDistinctData()
                        End If
                    End If
                End If

                If CInt(fcbToAccountNo.SelectedValue) > 0 Then
                    .增交易(Me.fcbToAccountNo.SelectedValue, _
                            riFromCompanyID, _
                            riPersonID, _
                            mdiBusinessSuite2.EMPLOYEE_ID, _
                            Me.dteToTransactDate.Value.Date, _
                            Me.txtToTransactNo.Text, _
                            Me.dcbToTransactionDescription.Text, _
                            0, _
                            Me.numSystemCredit.Text, _
                            0, _
                            Me.numTransactCredit.Text, _
                            Me.txtTransactNote.Text, _
                            False, _
                            EagleClass.ePOP.NONE)

                    If .pbSuccess = True Then
                        iToTransactID = .piTransactID
                        If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                            dcbToTransactionDescription.LoadDistinctData()
                        End If
                    End If
                End If

                ' Linking needs at least one created transaction. PAY links only iFromTransactID
                ' and COLLECT only iToTransactID, passing 0 for the other side even when both
                ' transactions were created.
                If iFromTransactID > 0 Or iToTransactID > 0 Then
                    Select Case reTransactType
                        Case eTransactType.PAY
                            .增攤付(riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID, iFromTransactID, 0, EagleClass.ePOP.ALL)
                        Case eTransactType.COLLECT
                            .增攤付(riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID, 0, iToTransactID, EagleClass.ePOP.ALL)
                    End Select

                    If iFromTransactID > 0 And iToTransactID > 0 Then
                    End If

                    bMultiCurrency = clsEagle.查攤付_用多種貨幣(riInstCurrencyID, riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID)

                    ' The reloaded grid selects its last row, which the copy below then brings
                    ' into the controls.
                    With grdInstalment
                        .LoadInstalment()
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = .RowCount - 1
                        End If
                    End With

                    ' The order is required: totals first, then sbrUpdateInstPayCollect writes
                    ' them to the instruction, then the copy, whose limit calculation also uses
                    ' them.
                    sbrSumTotalTransactAmount()
                    sbrUpdateInstPayCollect()
                    sbrToText_InstalmentGrid()

                    bDataChanged = False

                    sbrDataGuard()
                    sbrVariable()

                    Me.btnReceiptVoucher.Focus()
                Else
                    MsgBox(.譯句子("Transaction failed to Add"))
                End If
            Else
                MsgBox(.譯句子("Transaction No was used."))
            End If
        End With

    End Sub
    ''' <summary>
    ''' Corrects only the active side's transaction (from for PAY, to for COLLECT) with the current
    ''' values; the other side's transaction is left alone. batGenerateTransactNo runs first, so a
    ''' blank number is regenerated and a typed one is accepted.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click

        With clsEagle

            batGenerateTransactNo()
            If bTransactNoUsed = False Then

                Select Case reTransactType
                    Case eTransactType.PAY
                        .改交易(iFromTransactID, _
                                Me.fcbFromAccountNo.SelectedValue, _
                                riToCompanyID, _
                                riPersonID, _
                                mdiBusinessSuite2.EMPLOYEE_ID, _
                                Me.dteFromTransactDate.Value.Date, _
                                Me.txtFromTransactNo.Text, _
                                Me.dcbFromTransactionDescription.Text, _
                                Me.numSystemDebit.Text, _
                                0, _
                                Me.numTransactDebit.Text, _
                                0, _
                                Me.txtTransactNote.Text, _
                                EagleClass.ePOP.ALL)
                        If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                            dcbFromTransactionDescription.LoadDistinctData()
                        End If
                    Case eTransactType.COLLECT
                        .改交易(iToTransactID, _
                                Me.fcbToAccountNo.SelectedValue, _
                                riFromCompanyID, _
                                riPersonID, _
                                mdiBusinessSuite2.EMPLOYEE_ID, _
                                Me.dteToTransactDate.Value.Date, _
                                Me.txtToTransactNo.Text, _
                                dcbToTransactionDescription.Text, _
                                0, _
                                Me.numSystemCredit.Text, _
                                0, _
                                Me.numTransactCredit.Text, _
                                Me.txtTransactNote.Text, _
                                EagleClass.ePOP.ALL)
                        If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                            dcbToTransactionDescription.LoadDistinctData()
                        End If
                End Select

                ' pbSuccess is read after the 改交易 call of whichever branch ran.
                If .pbSuccess = True Then
                    With grdInstalment
                        .LoadInstalment()
                        If .VisibleRowCount > 0 Then
                            ' Unlike Add, which moves to the last row, the row position here comes
                            ' from clsNebula.修超出為正整數, given the grid's RowIndex and RowCount - 1.
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End If
                    End With

                    sbrSumTotalTransactAmount()
                    sbrUpdateInstPayCollect()
                    sbrToText_InstalmentGrid()

                    bDataChanged = False

                    sbrDataGuard()
                    sbrVariable()

                    Me.btnReceiptVoucher.Focus()
                Else
                    MsgBox(.譯句子("Transaction failed to Correct."))
                End If
            Else
                MsgBox(.譯句子("Transaction No duplicated"))
            End If
        End With

    End Sub
    ''' <summary>
    ''' Deletes the current instalment after a confirmation that shows the active side's transaction
    ''' number and date. 刪攤付 runs on iInstalmentID first, and the transaction itself is handled only
    ''' when that call succeeds. Afterwards the form resets, and the grid's last remaining row, if
    ''' any, is copied back in.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        With clsEagle
            Select Case reTransactType
                Case eTransactType.PAY
                    mbrOkCancel = MsgBox(.譯句子("Transaction No '") & grdInstalment.psFromTransactNo & "' on " & grdInstalment.pyFromTransactDate & .譯句子(" will be Deleted permanently!"), _
                                         MsgBoxStyle.OkCancel, .譯句子("Delete Instalment"))
                Case eTransactType.COLLECT
                    mbrOkCancel = MsgBox(.譯句子("Transaction No '") & grdInstalment.psToTransactNo & "' on " & grdInstalment.pyToTransactDate & .譯句子(" will be Deleted permanently!"), _
                                         MsgBoxStyle.OkCancel, .譯句子("Delete Instalment"))
            End Select

            If mbrOkCancel = MsgBoxResult.Ok Then
                .刪攤付(iInstalmentID, EagleClass.ePOP.ALL)
                If .pbSuccess = True Then
                    bMultiCurrency = clsEagle.查攤付_用多種貨幣(riInstCurrencyID, riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID)

                    ' This second test reads pbSuccess after 查攤付_用多種貨幣 has run.
                    If .pbSuccess = True Then

                        Select Case reTransactType
                            Case eTransactType.PAY
                                ' For a printed cheque, Yes keeps the transaction and gives it '**
                                ' CANCELLED **' texts through 改支票交易_取消, so cheque numbers stay
                                ' consecutive; No deletes it outright.
                                If bChequeOut = True Then
                                    mbrYesNo = MsgBox(.譯句子("Delete '") & Me.txtFromTransactNo.Text & _
                                                      .譯句子("' will cause inconsecutive Cheque number. It is recommended to remark this record as cancellation.") & vbCrLf & _
                                                      .譯句子("Click 'Yes' to remark as cancel.") & vbCrLf & _
                                                      .譯句子("Click 'No' to Delete."), _
                                                      MsgBoxStyle.YesNo, .譯句子("Delete Transaction"))
                                    If mbrYesNo = MsgBoxResult.Yes Then
                                        .改支票交易_取消(iFromTransactID, mdiBusinessSuite2.EMPLOYEE_ID, "** CANCELLED **", "** CANCELLED **", EagleClass.ePOP.ALL)
                                    Else
                                        .刪交易(iFromTransactID, EagleClass.ePOP.ALL)
                                    End If
                                Else
                                    .刪交易(iFromTransactID, EagleClass.ePOP.ALL)
                                End If
                            Case eTransactType.COLLECT
                                .刪交易(iToTransactID, EagleClass.ePOP.ALL)
                        End Select

                        With grdInstalment
                            .LoadInstalment()
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = .RowCount - 1
                            End If
                        End With

                        ' batReset sets iInstalmentID to 0 before the totals are recalculated.
                        ' sbrToText_InstalmentGrid then reloads the IDs from the grid's current
                        ' row.
                        batReset()
                        sbrSumTotalTransactAmount()
                        sbrUpdateInstPayCollect()
                        sbrToText_InstalmentGrid()

                        bDataChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        Me.btnReceiptVoucher.Focus()
                    Else
                        MsgBox(.譯句子("Transaction failed to Delete."))
                    End If
                Else
                    MsgBox(.譯句子("Transaction failed to Delete."))
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' When the account dialog reports a change, both account lists reload and the returned account
    ''' is selected on the active side. The dialog is disposed whether or not anything changed.
    ''' </summary>
    Private Sub btnEditAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditAccount.Click

        Dim frmEditAccount As New frmBasicAccount

        With frmEditAccount
            .Icon = Me.Icon
            .ShowDialog()
            If .rbChanged = True Then
                Me.fcbFromAccountNo.LoadDataSet()
                Me.fcbToAccountNo.LoadDataSet()
                Select Case reTransactType
                    Case eTransactType.PAY
                        Me.fcbFromAccountNo.SelectedValue = .riAccountID
                    Case eTransactType.COLLECT
                        Me.fcbToAccountNo.SelectedValue = .riAccountID
                End Select
                sbrDataGuard()
                sbrVariable()
            End If
            .Dispose()
        End With

    End Sub
    ''' <summary>
    ''' Hands the instalment to the active side's cheque dialog with its fields prefilled and
    ''' locked, so the cheque matches the amount, date, number and description shown here. When the
    ''' dialog reports rbPrinted, the transaction IDs it created replace the current ones and are
    ''' linked to the instruction, followed by the usual refresh. The dialog is disposed in both
    ''' cases.
    ''' </summary>
    Private Sub btnCheque_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheque.Click

        Dim frmChqPrinting As frmChequePrinter
        Dim frmChqReceiving As frmChequeBankIn

        Select Case reTransactType
            Case eTransactType.PAY
                frmChqPrinting = New frmChequePrinter
                With frmChqPrinting
                    .Icon = Me.Icon
                    .rbFromCaller = True
                    .rsUnregCompany = rsUnregCompany
                    .chkAllOrganization.Checked = Me.chkAllOrganization.Checked
                    .chkAddAfterPrint.Checked = True
                    .riFromAccountID = Me.fcbFromAccountNo.SelectedValue
                    .riOrganizationID = Me.fcbOrganization.SelectedValue

                    ' With a to account chosen, the cheque is grouped by account and uses the
                    ' company of the selected organization from 讀組織. Without one, it is grouped by
                    ' supplier and uses riToCompanyID.
                    If CInt(Me.fcbToAccountNo.SelectedValue) > 0 Then
                        .rsGroup = .radAccountNameNo.Name
                        clsEagle.讀組織(Me.fcbOrganization.SelectedValue)
                        .riCompanyID = clsEagle.piCompanyID
                        .riPayID = Me.fcbToAccountNo.SelectedValue
                    Else
                        .rsGroup = .radSupplierNameBranch.Name
                        .riCompanyID = riToCompanyID
                    End If

                    .dteDate.MinDate = Me.dteFromTransactDate.MinDate
                    .dteDate.Value = Me.dteFromTransactDate.Value.Date
                    .dteToRemitDate.MinDate = Me.dteFromTransactDate.MinDate
                    .dteToRemitDate.Value = Me.dteFromTransactDate.Value.Date
                    .rsTransactNo = Me.txtFromTransactNo.Text
                    .numAmount.Text = Me.numTransactDebit.Text
                    .txtRemark.Text = Me.dcbFromTransactionDescription.Text & vbCrLf & Me.txtTransactNote.Text

                    .gbxGroup.Enabled = False
                    .chkDiscontinued.Enabled = False
                    .chkAllOrganization.Enabled = False
                    .chkAddAfterPrint.Enabled = False
                    .fcbFromAccountNo.Enabled = False
                    .btnEditAccount.Enabled = False
                    .txtPay.ReadOnly = True
                    .txtPay.BackColor = SystemColors.Control
                    .numAmount.ReadOnly = True

                    .ShowDialog()
                End With

                ' Nothing is linked when the dialog closes without rbPrinted; the form keeps its
                ' previous state.
                If frmChqPrinting.rbPrinted = True Then
                    With clsEagle
                        iFromTransactID = frmChqPrinting.riFromTransactID
                        iToTransactID = frmChqPrinting.riToTransactID

                        If dcbFromTransactionDescription.Items.Contains(dcbFromTransactionDescription.Text) = False Then
                            dcbFromTransactionDescription.LoadDistinctData()
                        End If

                        ' Both IDs returned by the cheque printer are linked, unlike Add, which
                        ' links only the active side.
                        If iFromTransactID > 0 Or iToTransactID > 0 Then
                            .增攤付(riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID, iFromTransactID, iToTransactID, EagleClass.ePOP.ALL)

                            bMultiCurrency = clsEagle.查攤付_用多種貨幣(riInstCurrencyID, riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID)

                            With grdInstalment
                                .LoadInstalment()
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = .RowCount - 1
                                End If
                            End With

                            sbrSumTotalTransactAmount()
                            sbrUpdateInstPayCollect()
                            sbrToText_InstalmentGrid()

                            bDataChanged = False

                            sbrDataGuard()
                            sbrVariable()

                            Me.btnReceiptVoucher.Focus()
                        Else
                            MsgBox(.譯句子("Transaction failed to Add"))
                        End If
                    End With
                End If
                frmChqPrinting.Dispose()
            Case eTransactType.COLLECT
                frmChqReceiving = New frmChequeBankIn
                With frmChqReceiving
                    .rbFromCaller = True
                    .riOrganizationID = Me.fcbOrganization.SelectedValue
                    .chkAddAfterPrint.Checked = True
                    .riToAccountID = Me.fcbToAccountNo.SelectedValue
                    .dteDate.MinDate = Me.dteToTransactDate.MinDate
                    .dteDate.Value = Me.dteToTransactDate.Value.Date
                    .rsDescription = Me.dcbToTransactionDescription.Text
                    .txtChequeNo.Text = Me.txtToTransactNo.Text
                    .numTransactCredit.Text = Me.numTransactCredit.Text
                    .txtRemark.Text = Me.txtTransactNote.Text

                    .chkAddAfterPrint.Enabled = False
                    .fcbAccountTypeWithAccount.Enabled = False
                    .fcbToAccountNo.Enabled = False
                    .btnEditAccount.Enabled = False
                    .dcbDescription.Enabled = False
                    .numTransactCredit.ReadOnly = True

                    .ShowDialog()
                End With

                If frmChqReceiving.rbPrinted = True Then
                    With clsEagle
                        ' The from ID is forced to 0 and only the to transaction returned by the
                        ' bank-in dialog is linked.
                        iFromTransactID = 0
                        iToTransactID = frmChqReceiving.riToTransactID

                        If dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) = False Then
                            dcbToTransactionDescription.LoadDistinctData()
                        End If

                        If iFromTransactID > 0 Or iToTransactID > 0 Then

                            .增攤付(riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID, iFromTransactID, iToTransactID, EagleClass.ePOP.ALL)

                            bMultiCurrency = clsEagle.查攤付_用多種貨幣(riInstCurrencyID, riPurchaseInstID, riBillInstID, riBuyInstID, riOrderInstID, riInvoiceInstID, riSaleInstID)

                            With grdInstalment
                                .LoadInstalment()
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = .RowCount - 1
                                End If
                            End With

                            sbrSumTotalTransactAmount()
                            sbrUpdateInstPayCollect()
                            sbrToText_InstalmentGrid()

                            bDataChanged = False

                            sbrDataGuard()
                            sbrVariable()

                            Me.btnReceiptVoucher.Focus()
                        Else
                            MsgBox(.譯句子("Transaction failed to Add"))
                        End If
                    End With
                End If
                frmChqReceiving.Dispose()
        End Select

    End Sub
    ''' <summary>
    ''' Opens the voucher dialog for the active side's transaction, with the recipient details read
    ''' in Load. Afterwards the row is copied again, because issuing a voucher changes
    ''' bPayVoucherIssued or bReceiptIssued, which sbrDataGuard uses to switch Correct and Delete
    ''' off.
    ''' </summary>
    Private Sub btnReceiptVoucher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReceiptVoucher.Click

        Dim frmVchPrinting As New frmVoucher

        With frmVchPrinting
            .Icon = Me.Icon
            .rsVoucherTo = sInstalmentTo
            .riVoucherPerID = iInstalmentPerID
            .rsVoucherAttention = sInstalmentAttention
            .rtVoucherAddress = tInstalmentAddress
            If Me.reTransactType = eTransactType.PAY Then
                .riTransactID = iFromTransactID
            End If
            If Me.reTransactType = eTransactType.COLLECT Then
                .riTransactID = iToTransactID
            End If
            Select Case Me.reTransactType
                Case Is = eTransactType.PAY
                    .rsTransactionDescription = Me.dcbFromTransactionDescription.Text
                Case Is = eTransactType.COLLECT
                    .rsTransactionDescription = Me.dcbToTransactionDescription.Text
            End Select
            .chkDiscontinued.Enabled = False
            .fcbVoucherTo.Enabled = False
            .numVoucherAmount.ReadOnly = True
            .btnNext.Enabled = False
            .ShowDialog()
            .Dispose()
        End With

        sbrToText_InstalmentGrid()

        sbrDataGuard()
        sbrVariable()

        Me.btnNext.Focus()

    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "Data Processing"

    ''' <summary>
    ''' Copies the grid's current row into the controls and state fields. While bToTextSub is True
    ''' the selection and text handlers stay idle, so values can be set in any order. It ends by
    ''' recomputing the same-currency flags, the cheque flag and the amount limits, and by clearing
    ''' bDataChanged.
    ''' </summary>
    Private Sub sbrToText_InstalmentGrid()

        bToTextSub = True

        With grdInstalment
            ' TransferToVariable fills the grid's p* properties from its current row, and every
            ' value below is read from them.
            .TransferToVariable()

            Select Case reTransactType
                Case eTransactType.PAY
                    .CaptionText = clsEagle.譯句子("Payment / Instalment: ")
                Case eTransactType.COLLECT
                    .CaptionText = clsEagle.譯句子("Collection / Instalment: ")
            End Select

            ' The three IDs are taken whether or not any row is visible.
            iInstalmentID = .piInstalmentID
            iFromTransactID = .piFromTransactID
            iToTransactID = .piToTransactID

            If .VisibleRowCount > 0 Then

                ' And binds tighter than Or. The current organization is used when both accounts
                ' belong to it, or when either account's organization is -1. Otherwise 'all
                ' organizations' is ticked and the active side's account organization is selected.
                If mdiBusinessSuite2.ORGANIZATION_ID = .piFromAccountOrgID And mdiBusinessSuite2.ORGANIZATION_ID = .piToAccountOrgID Or .piFromAccountOrgID = -1 Or .piToAccountOrgID = -1 Then
                    Me.chkAllOrganization.Checked = False
                    Me.fcbOrganization.SelectedValue = mdiBusinessSuite2.ORGANIZATION_ID
                Else
                    Me.chkAllOrganization.Checked = True
                    Select Case reTransactType
                        Case eTransactType.PAY
                            Me.fcbOrganization.SelectedValue = .piFromAccountOrgID
                        Case eTransactType.COLLECT
                            Me.fcbOrganization.SelectedValue = .piToAccountOrgID
                    End Select
                End If

                ' Once an instalment has a transaction, the organization and account controls are
                ' locked, so a correction cannot move it to another account; batReset unlocks
                ' them.
                If iFromTransactID > 0 Or iToTransactID > 0 Then
                    iRemitID = clsEagle.取證_依證(EagleClass.eTable.REMITTANCE, iFromTransactID, iToTransactID, EagleClass.eGetInteger.REMIT_ID)
                    chkAllOrganization.Enabled = False
                    fcbOrganization.Enabled = False
                    fcbFromAccountTypeWithAccount.Enabled = False
                    fcbFromAccountNo.Enabled = False
                    fcbToAccountTypeWithAccount.Enabled = False
                    fcbToAccountNo.Enabled = False
                Else
                    iRemitID = 0
                    chkAllOrganization.Enabled = True
                    fcbOrganization.Enabled = True
                    fcbFromAccountTypeWithAccount.Enabled = True
                    fcbFromAccountNo.Enabled = True
                    fcbToAccountTypeWithAccount.Enabled = True
                    fcbToAccountNo.Enabled = True
                End If

                If iRemitID > 0 Then
                End If

                ' The voucher or receipt status is looked up only for the active side's
                ' transaction, and the other flag is forced to False.
                Select Case reTransactType
                    Case eTransactType.PAY
                        bPayVoucherIssued = clsEagle.查交易_已憑單(iFromTransactID, 0)
                        bReceiptIssued = False
                    Case eTransactType.COLLECT
                        bReceiptIssued = clsEagle.查交易_已憑單(iToTransactID, 0)
                        bPayVoucherIssued = False
                End Select

                ' Setting the account and currency combos raises their handlers, which ignore the
                ' change because bToTextSub is True.
                Me.fcbFromAccountNo.SelectedValue = .piFromAccountID
                Me.fcbFromSymbol.SelectedValue = .piFromCurrencyID

                Me.numTransactDebit.Text = Format(.pmTransactDebit, mdiBusinessSuite2.FORMAT_CURRENCY)

                Me.fcbToAccountNo.SelectedValue = .piToAccountID
                Me.fcbToSymbol.SelectedValue = .piToCurrencyID
                Me.numTransactCredit.Text = Format(.pmTransactCredit, mdiBusinessSuite2.FORMAT_CURRENCY)


                ' Rates are recalculated from the instalment currency to each side's currency on
                ' the row's own dates, not the picker dates.
                Me.numFromExchangeRate.Text = Format(clsEagle.算日期之貨幣兌換率(riInstCurrencyID, .piFromCurrencyID, .pyFromTransactDate), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)
                Me.numToExchangeRate.Text = Format(clsEagle.算日期之貨幣兌換率(riInstCurrencyID, .piToCurrencyID, .pyToTransactDate), mdiBusinessSuite2.FORMAT_EXCHANGE_RATE)

                'Debit / Credit amount in Instalment Currency, on the Transaction Date.
                mThisInstDebit = Math.Round(clsEagle.算日期之貨幣兌換(.piFromCurrencyID, .pmSystemDebit, riInstCurrencyID, .pyFromTransactDate), mdiBusinessSuite2.DECIMAL_CURRENCY)
                ' Math.Round rounds halves to even by default. With DECIMAL_CURRENCY at 2, a
                ' converted 12.345 becomes 12.34 and 12.355 becomes 12.36.
                mThisInstCredit = Math.Round(clsEagle.算日期之貨幣兌換(.piToCurrencyID, .pmSystemCredit, riInstCurrencyID, .pyToTransactDate), mdiBusinessSuite2.DECIMAL_CURRENCY)

                Select Case reTransactType
                    Case eTransactType.PAY
                        ' A stored date earlier than the picker's MinDate is replaced by MinDate,
                        ' because the picker would reject it.
                        If .pyFromTransactDate > dteFromTransactDate.MinDate Then
                            dteFromTransactDate.Value = .pyFromTransactDate
                        Else
                            dteFromTransactDate.Value = dteFromTransactDate.MinDate
                        End If
                        txtFromTransactNo.Text = .psFromTransactNo
                        ' A description is shown only when the transaction exists; otherwise the
                        ' box is reset.
                        If iFromTransactID > 0 Then
                            dcbFromTransactionDescription.Text = .psFromTransactDescription
                        Else
                            dcbFromTransactionDescription.ResetBox()
                        End If
                        txtTransactNote.Text = .ptFromTransactNote
                    Case eTransactType.COLLECT
                        If .pyToTransactDate > dteToTransactDate.MinDate Then
                            dteToTransactDate.Value = .pyToTransactDate
                        Else
                            dteToTransactDate.Value = dteToTransactDate.MinDate
                        End If
                        txtToTransactNo.Text = .psToTransactNo
                        If iToTransactID > 0 Then
                            dcbToTransactionDescription.Text = .psToTransactDescription
                        Else
                            dcbToTransactionDescription.ResetBox()
                        End If
                        txtTransactNote.Text = .ptToTransactNote
                End Select
            Else
                ' With no visible rows only the transaction numbers are cleared; the other
                ' controls keep their values.
                txtFromTransactNo.Text = ""
                txtToTransactNo.Text = ""
            End If

            ' The same-currency flags are recomputed from the combos after the copy, because the
            ' account handlers that normally set them stayed idle during it.
            If CInt(Me.fcbFromSymbol.SelectedValue) = riInstCurrencyID Then
                bSameFromCurrency = True
            Else
                bSameFromCurrency = False
            End If

            If CInt(Me.fcbToSymbol.SelectedValue) = riInstCurrencyID Then
                bSameToCurrency = True
            Else
                bSameToCurrency = False
            End If

            bChequeOut = .pbChequeOut

            ' Limits are set last because they depend on iInstalmentID, this row's amounts, the
            ' rates and the same-currency flags set above.
            sbrSetBoxAmount_Limit()
        End With

        bDataChanged = False
        bToTextSub = False

    End Sub
    ''' <summary>
    ''' Totals every row of dtInstalment_Transact in the instalment currency. A side already in that
    ''' currency adds its TransactDebit or TransactCredit directly. A side in another currency
    ''' converts SystemDebit or SystemCredit on the row's date and rounds to DECIMAL_CURRENCY.
    ''' Example: rows of 300 in the instalment currency and 780 in a currency converting at 7.8 give
    ''' 300 + 100 = 400.
    ''' </summary>
    Private Sub sbrSumTotalTransactAmount()
        rdTotalInstDebit = 0
        rdTotalInstCredit = 0
        For Each rwInstalmentTransact In grdInstalment.DataSet.Tables("dtInstalment_Transact").Rows
            If CInt(rwInstalmentTransact("FromCurID")) = riInstCurrencyID Then
                rdTotalInstDebit = rdTotalInstDebit + CDec(rwInstalmentTransact("TransactDebit"))
            Else
                rdTotalInstDebit = rdTotalInstDebit + Math.Round(clsEagle.算日期之貨幣兌換(rwInstalmentTransact("FromCurID"), rwInstalmentTransact("SystemDebit"), riInstCurrencyID, rwInstalmentTransact("FromTransactDate")), mdiBusinessSuite2.DECIMAL_CURRENCY)
            End If

            If CInt(rwInstalmentTransact("ToCurID")) = riInstCurrencyID Then
                rdTotalInstCredit = rdTotalInstCredit + CDec(rwInstalmentTransact("TransactCredit"))
            Else
                rdTotalInstCredit = rdTotalInstCredit + Math.Round(clsEagle.算日期之貨幣兌換(rwInstalmentTransact("ToCurID"), rwInstalmentTransact("SystemCredit"), riInstCurrencyID, rwInstalmentTransact("ToTransactDate")), mdiBusinessSuite2.DECIMAL_CURRENCY)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets the amount box's limit and the related displays. New entry: the limit and default are
    ''' the unpaid balance, so an amount of 1000 with 400 paid gives 600 and 60 percent. Edit: this
    ''' row's amount is left out of the total, so with 400 paid including this row's 150 the limit
    ''' is 750, the amount shown 150 and the percent 15.
    ''' </summary>
    Private Sub sbrSetBoxAmount_Limit()

        Select Case reTransactType
            Case eTransactType.PAY
                If iInstalmentID <= 0 Then
                    With numPayCollect
                        .NumberMax = rmInstAmount - rdTotalInstDebit
                        .Digit = Format(rmInstAmount - rdTotalInstDebit, mdiBusinessSuite2.FORMAT_CURRENCY)
                    End With

                    ' Math.Abs keeps the percent positive when the total paid exceeds the
                    ' instruction amount; setting it rewrites numPayCollect through
                    ' nudDepositPercent_ValueChanged.
                    Me.nudDepositPercent.Value = (Math.Abs(rmInstAmount - rdTotalInstDebit) / rmInstAmount) * 100
                Else
                    With numPayCollect
                        .NumberMax = rmInstAmount - (rdTotalInstDebit - mThisInstDebit)
                        .Digit = Format(mThisInstDebit, mdiBusinessSuite2.FORMAT_CURRENCY)
                    End With

                    ' Math.Min keeps the percent at most 100 even when this row alone exceeds the
                    ' instruction amount.
                    Me.nudDepositPercent.Value = Math.Min((mThisInstDebit / rmInstAmount) * 100, 100D)
                End If
                ' The balance shown can go negative when more than the instruction amount has been
                ' paid.
                Me.pnlTotalInstalment.Text = clsEagle.譯句子("Total Paid: ") & Format(rdTotalInstDebit, mdiBusinessSuite2.FORMAT_CURRENCY)
                Me.pnlTotalBalance.Text = clsEagle.譯句子("Balance: ") & Format(rmInstAmount - rdTotalInstDebit, mdiBusinessSuite2.FORMAT_CURRENCY)
            Case eTransactType.COLLECT
                If iInstalmentID <= 0 Then
                    With numPayCollect
                        .NumberMax = rmInstAmount - rdTotalInstCredit
                        .Digit = Format(rmInstAmount - rdTotalInstCredit, mdiBusinessSuite2.FORMAT_CURRENCY)
                    End With
                    Me.nudDepositPercent.Value = (Math.Abs(rmInstAmount - rdTotalInstCredit) / rmInstAmount) * 100
                Else
                    With numPayCollect
                        .NumberMax = rmInstAmount - (rdTotalInstCredit - mThisInstCredit)
                        .Digit = Format(mThisInstCredit, mdiBusinessSuite2.FORMAT_CURRENCY)
                    End With
                    Me.nudDepositPercent.Value = Math.Min((mThisInstCredit / rmInstAmount) * 100, 100D)
                End If
                Me.pnlTotalInstalment.Text = clsEagle.譯句子("Total Received: ") & Format(rdTotalInstCredit, mdiBusinessSuite2.FORMAT_CURRENCY)
                Me.pnlTotalBalance.Text = clsEagle.譯句子("Balance: ") & Format(rmInstAmount - rdTotalInstCredit, mdiBusinessSuite2.FORMAT_CURRENCY)
        End Select

        ' Side amounts follow the balance. In new-entry mode SystemDebit's Digit is the remaining
        ' balance × the from rate, and numTransactDebit is the entered amount, multiplied by the
        ' rate only when the currencies differ. In edit mode only Digit is set, from this row's
        ' amount. Without an account both are zero. The credit side below follows the same rules.
        If CInt(fcbFromAccountNo.SelectedValue) > 0 Then
            If iInstalmentID <= 0 Then
                Me.numSystemDebit.Digit = Format((rmInstAmount - rdTotalInstDebit) * CDec(Me.numFromExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                If bSameFromCurrency = True Then
                    Me.numTransactDebit.Text = Format(CDec(Me.numPayCollect.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                Else
                    Me.numTransactDebit.Text = Format(CDec(Me.numPayCollect.Text) * CDec(Me.numFromExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                End If
            Else
                Me.numSystemDebit.Digit = Format(mThisInstDebit * CDec(Me.numFromExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                If bSameFromCurrency = True Then

                End If
            End If
        Else
            Me.numSystemDebit.Digit = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
            Me.numTransactDebit.Digit = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If

        If CInt(fcbToAccountNo.SelectedValue) > 0 Then
            If iInstalmentID <= 0 Then
                Me.numSystemCredit.Digit = Format((rmInstAmount - rdTotalInstCredit) * CDec(Me.numToExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                If bSameToCurrency = True Then
                    Me.numTransactCredit.Text = Format(CDec(Me.numPayCollect.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                Else
                    Me.numTransactCredit.Text = Format(CDec(Me.numPayCollect.Text) * CDec(Me.numToExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                End If
            Else
                Me.numSystemCredit.Digit = Format(mThisInstCredit * CDec(Me.numToExchangeRate.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
                If bSameToCurrency = True Then

                End If
            End If
        Else
            Me.numSystemCredit.Digit = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
            Me.numTransactCredit.Digit = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If

    End Sub
    ''' <summary>
    ''' Writes the new totals back to the instruction. Purchase and order get the plain total, bill
    ''' and invoice get the total plus rdInstDepositUsed, and buy and sale also receive the active
    ''' transaction number. Each positive instruction ID is updated, so this must run after
    ''' sbrSumTotalTransactAmount.
    ''' </summary>
    Private Sub sbrUpdateInstPayCollect()

        With clsEagle

            If riPurchaseInstID > 0 Then
                .更採購訂單指示_總押金(riPurchaseInstID, rdTotalInstDebit, EagleClass.ePOP.ALL)
            End If

            If riBillInstID > 0 Then
                .更供應商帳單指示付款_驗已付款(riBillInstID, rdTotalInstDebit + rdInstDepositUsed, 0, #1/1/2000#, EagleClass.ePOP.ALL)
            End If

            If riBuyInstID > 0 Then
                .更材料購買指示付錢_驗已付錢(riBuyInstID, txtFromTransactNo.Text, rdTotalInstDebit, EagleClass.ePOP.ALL)
            End If

            If riOrderInstID > 0 Then
                .更客戶訂單指示_總押金(riOrderInstID, rdTotalInstCredit, EagleClass.ePOP.ALL)
            End If

            If riInvoiceInstID > 0 Then
                .更客戶發票指示收款_驗已收款(0, riInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, Me.dteToTransactDate.Value.Date, rdTotalInstCredit + rdInstDepositUsed, EagleClass.ePOP.ALL)
            End If

            If riSaleInstID > 0 Then
                .更產品銷售指示收錢_驗已收錢(riSaleInstID, txtToTransactNo.Text, rdTotalInstCredit, EagleClass.ePOP.ALL)
            End If

        End With

    End Sub
    ''' <summary>
    ''' Returns True when the entry cannot be saved. And binds tighter than Or, so the checks are:
    ''' both descriptions blank, no account on either side, the same account on both sides, an error
    ''' in either transaction amount, or an overflowing entered amount. Otherwise the active side
    ''' must have an account, so a COLLECT with only a from account is still an error.
    ''' </summary>
    Private Function fxDataError() As Boolean

        If Me.dcbFromTransactionDescription.Text.Trim = "" And Me.dcbToTransactionDescription.Text.Trim = "" Or _
           CInt(Me.fcbFromAccountNo.SelectedValue) <= 0 And CInt(Me.fcbToAccountNo.SelectedValue) <= 0 Or CInt(fcbFromAccountNo.SelectedValue) = CInt(fcbToAccountNo.SelectedValue) Or _
           Me.numTransactDebit.IsError = True Or Me.numTransactCredit.IsError = True Or Me.numPayCollect.IsOverflow = True Then
            Return True
        Else
            Select Case reTransactType
                Case eTransactType.PAY
                    If CInt(Me.fcbFromAccountNo.SelectedValue) > 0 Then
                        Return False
                    Else
                        Return True
                    End If
                Case eTransactType.COLLECT
                    If CInt(Me.fcbToAccountNo.SelectedValue) > 0 Then
                        Return False
                    Else
                        Return True
                    End If
            End Select
        End If

    End Function
    ''' <summary>
    ''' Enables buttons from the current state, and does nothing while a row is copied, a reset runs
    ''' or Load is unfinished. Handlers call it after changing state, so button rules belong here.
    ''' </summary>
    Private Sub sbrDataGuard()

        If bToTextSub = False And bReset = False And bNotInitialize = True Then
            If bMultiCurrency = True Then
                Me.infMultiCurrencyWarning.Text = clsEagle.譯句子("Different Currency may cause variance after conversion. Manual adjustment may required.")
            Else
                Me.infMultiCurrencyWarning.ResetText()
            End If

            ' Edit mode turns Add and Edit Account off. Correct needs valid data, a non-zero
            ' amount on at least one side, and no printed cheque, voucher or receipt. Delete is
            ' blocked only by a voucher or receipt, because btnDelete_Click handles a printed
            ' cheque.
            If iInstalmentID > 0 Then
                btnEditAccount.Enabled = False
                btnAdd.Enabled = False

                If fxDataError() = False Then

                    If (Me.numTransactDebit.IsZero = True And Me.numTransactCredit.IsZero = True) Or bChequeOut = True Or bPayVoucherIssued = True Or bReceiptIssued = True Then
                        btnCorrect.Enabled = False
                    Else
                        btnCorrect.Enabled = True
                    End If
                Else
                    btnCorrect.Enabled = False
                End If
                If bPayVoucherIssued = True Or bReceiptIssued = True Then
                    btnDelete.Enabled = False
                Else
                    btnDelete.Enabled = True
                End If
            Else
                ' New-entry mode: Add follows fxDataError, and Correct and Delete are off.
                btnEditAccount.Enabled = True

                If fxDataError() = False Then
                    btnAdd.Enabled = True
                Else
                    btnAdd.Enabled = False
                End If

                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            End If

            ' Cheques are offered only for a new entry with a valid, non-zero amount. PAY also
            ' needs a from account with a cheque book and a payee: riToCompanyID above 0 or a
            ' non-empty rsUnregCompany. COLLECT needs only a to account. This overrides the state
            ' set in fcbFromAccountNo_SelectedIndexChanged.
            If Me.numPayCollect.NotError = True And Me.numPayCollect.NotZero = True And iInstalmentID <= 0 Then
                Select Case reTransactType
                    Case eTransactType.PAY
                        If CInt(Me.fcbFromAccountNo.SelectedValue) > 0 And clsEagle.查是否_依證(EagleClass.eTable.ACCOUNT, Me.fcbFromAccountNo.SelectedValue, 0, EagleClass.eGetBoolean.CHEQUE_BOOK) = True Then
                            If riToCompanyID <= 0 And rsUnregCompany = "" Then
                                Me.btnCheque.Enabled = False
                            Else
                                Me.btnCheque.Enabled = True
                            End If
                        Else
                            Me.btnCheque.Enabled = False
                        End If
                    Case eTransactType.COLLECT
                        If CInt(Me.fcbToAccountNo.SelectedValue) > 0 Then
                            Me.btnCheque.Enabled = True
                        Else
                            Me.btnCheque.Enabled = False
                        End If
                End Select
            Else
                Me.btnCheque.Enabled = False
            End If

            ' Vouchers need a saved instalment with a transaction, and the current organization
            ' selected.
            If iInstalmentID > 0 And (iFromTransactID > 0 Or iToTransactID > 0) And CInt(Me.fcbOrganization.SelectedValue) = mdiBusinessSuite2.ORGANIZATION_ID Then
                btnReceiptVoucher.Enabled = True
            Else
                btnReceiptVoucher.Enabled = False
            End If

        End If

    End Sub

#End Region

End Class
