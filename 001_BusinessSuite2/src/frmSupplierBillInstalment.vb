' Lets the user apply deposits held on purchase-order instalments toward one supplier bill
' instalment, recording each use as a transaction plus a linking instalment row through clsEagle.
' On load the form configures its helpers from MDI settings and selects riBillInstID in fcbBillNo.
' It then fills the upper grid with the purchase instalments for that bill and the lower grid with
' the instalments already recorded against it. Picking a row in either grid runs a sbrToText_*
' routine, which copies IDs into module fields, recomputes totals and sets the upper limit of
' numTransactCredit. Add, Correct and Delete write through clsEagle, reload the lower grid,
' recompute the bill's paid amount and store it. The flags bNotInitialize, bToTextSub, bReset and
' bCellChange keep event handlers from reacting to the form's own updates, and sbrDataGuard
' enables the buttons from those flags and the selected IDs.
Imports NebulaClassLibrary
Public Class frmSupplierBillInstalment : Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

#Region " Explanation "
    'PurInst:Purchase Order Instalment
    'FrTrns:From Transaction
    'InsID:Instalment ID
    'AccID:Account ID

#End Region

#Region " Variables Declaration "
    ''' <summary>
    ''' All database reads and writes go through clsEagle; callers read each call's outcome
    ''' afterwards from properties such as pbSuccess, pbExist and piTransactID. sbrApplyOption must
    ''' fill its connection settings before the first call.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' These IDs identify the current selection and are filled by the sbrToText_* routines and
    ''' sbrCalculatePurchaseDepositUsed. A value of 0 means nothing is selected, and sbrDataGuard
    ''' enables Add or Correct only when iPurchaseInstID and iAccountID are above zero.
    ''' </summary>
    Dim iAccountID, iPurchaseInstID, iTransactID, iInstalmentID As Integer
    ''' <summary>
    ''' Counts retries in btnAdd_Click while it generates a transaction number; the loop stops at
    ''' 10000.
    ''' </summary>
    Dim iCountAdd As Integer
    Dim sSymbol As String
    ''' <summary>
    ''' mTotalDepositForBill sums TransactDebit over the matching upper-grid rows, and
    ''' mDepositUsedForBill sums TransactCredit over the matching lower-grid rows. Their difference
    ''' is shown as the deposit balance that is still available for this bill.
    ''' </summary>
    Dim mTotalDepositForBill, mDepositUsedForBill As Decimal
    Dim mPurchaseInstDepositBalance As Decimal
    ''' <summary>
    ''' Set to True when a lower-grid row already links the selected purchase instalment, bill and
    ''' account. sbrDataGuard then offers Correct instead of Add.
    ''' </summary>
    Dim bDepositInInstalment As Boolean
    Dim rwPurchaseInstalment, rwInstalment As DataRow
    ''' <summary>
    ''' Stays False until Load has loaded both grids. Handlers that check it therefore ignore the
    ''' change events raised during that initial loading.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' Set by each grid's CurrentCellChanged handler, so the MouseUp that follows the same click
    ''' does not refresh a second time. MouseUp and Leave clear it again.
    ''' </summary>
    Dim bCellChange As Boolean
    ''' <summary>
    ''' Stays True while btnNext_Click clears the fields and moves the lower grid's row. This
    ''' suppresses that grid's refresh and keeps sbrDataGuard from changing the buttons.
    ''' </summary>
    Dim bReset As Boolean
    ''' <summary>
    ''' Stays True while a sbrToText_* routine writes into the controls. The TextChanged handlers
    ''' check it, so values written by the form are not taken as user edits.
    ''' </summary>
    Dim bToTextSub As Boolean
    ''' <summary>
    ''' Marks unsaved edits; the Closing handler checks it before letting the form close.
    ''' </summary>
    Dim bDataChanged As Boolean
    Dim mbrOkCancel, mbrYesNo As MsgBoxResult
    Dim ctlForm, ctlContainer As Control

    ''' <summary>
    ''' The caller sets these three fields before showing the form. riInstCurrencyID is the bill
    ''' instalment's currency and feeds the labels and exchange rates; riCompanyID goes into every
    ''' transaction write; riBillInstID preselects the bill and filters the totals.
    ''' </summary>
    Friend riInstCurrencyID As Integer
    Friend riCompanyID As Integer
    Friend riBillInstID As Integer
    'End of Receive
    Dim MDI As New mdiBusinessSuite2
#End Region

#Region " Procedure Declaration "
    Private Sub sbrVariable()
        ' Only when MDI.DESIGN is set does this show the current IDs in the title bar. Every
        ' routine that changes those IDs calls it afterwards.
        If MDI.DESIGN Then Me.Text = "PurInst:" & iPurchaseInstID & "   BillInst:" & riBillInstID & "   FrTrnID:" & iTransactID & "   InsID:" & iInstalmentID & "   AccID:" & iAccountID
    End Sub

    Private Sub sbrApplyOption()
        ' This copies connection and translation settings into both helpers. It must run before
        ' sbrApplyConfig and before any clsEagle call, which is why Load calls it first.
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

    Private Sub sbrApplyConfig()
        dteTransactDate.CustomFormat = MDI.FORMAT_DATE

        ' DisplayField is set before and after the organization filter, and then LoadDistinctData
        ' fills the description suggestions for that organization.
        With dcbTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        ' The bill list is restricted to bills of the organization that fall between the start and
        ' end dates that clsNebula returns for MDI.DATA_PERIOD.
        With fcbBillNo
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            If chkShowBillPaymentDone.Checked Then
            End If
            .FindByBill = FieldComboBox.eBoolean.Yes

            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.BillDebitNo
            .LoadDataSet()
        End With
        ' This only sets the column style and the organization filter; the grids' data is loaded
        ' later by the batReload_* routines.
        With grdPurchaseInstalment
            .ShowColumn = PurchaseInstalmentGrid.eGridStyle.PurchaseOrderInstalment_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .ShowColumn = PurchaseInstalmentGrid.eGridStyle.PurchaseOrderInstalment_Auto
        End With
        With grdInstalment
            .ShowColumn = InstalmentGrid.eGridStyle.DeductForBill_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        ' Each top-level control is passed to sbrScanControl, which handles its children itself.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Assigns each control's translated help text as its tooltip. The routine recurses only into
    ''' controls whose type appears in clsMDI.ContainerType, so children of other control types are
    ''' not visited.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(MyClass.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
#End Region

#Region " Form Method "
    ''' <summary>
    ''' The order matters. Options come before config, and translation comes before the currency
    ''' labels. Both grids are loaded before bNotInitialize is set, so the handlers fired by that
    ''' loading stay idle. The fields are filled from the grids' current rows only after that.
    ''' </summary>
    Private Sub frmPurchaseOrderDepositLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
        ' sSymbol, the currency key for riInstCurrencyID, is reused in the group box and balance
        ' labels below.
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, riInstCurrencyID, EagleClass.eGetString.CURRENCY_NAME)
        sSymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, riInstCurrencyID, EagleClass.eGetString.KEY)
        gbxSupplierBill.Text = clsEagle.譯句子("Supplier Bill (") & sSymbol & ")"
        lblCurrencyBalance.Text = clsEagle.譯句子("Balance in ") & sSymbol
        lblCurrencyCredit.Text = clsEagle.譯句子("Credit in ") & sSymbol

        ' bNotInitialize is still False here, so fcbBillNo_SelectedIndexChanged skips its reload
        ' and does not fill the bill amount boxes.
        fcbBillNo.SelectedValue = riBillInstID
        batReload_grdPurchaseInstalment_ByBillInst()
        batReload_grdInstalment_ByPurchaseBillInst()
        bNotInitialize = True

        If grdPurchaseInstalment.VisibleRowCount > 0 Then sbrToText_PurchaseInstalment()
        ' The lower grid is read after the upper one, so its transaction fields and IDs overwrite
        ' those that sbrToText_PurchaseInstalment set.
        If grdInstalment.VisibleRowCount > 0 Then sbrToText_InstalmentGrid()

        ' Filling the fields fires TextChanged handlers that set bDataChanged, so the flag is
        ' cleared here before the first button update.
        bDataChanged = False
        sbrDataGuard()
        sbrVariable()
        grdPurchaseInstalment.Focus()
    End Sub

    Private Sub frmPurchaseOrderDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' With unsaved edits, answering No cancels the close. In every other case the form's name
        ' is removed from MDI.FORM_OPEN_ARRAYLIST.
        If bDataChanged Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & MyClass.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                MDI.FORM_OPEN_ARRAYLIST.Remove(MyClass.Name)
            End If
        Else
            MDI.FORM_OPEN_ARRAYLIST.Remove(MyClass.Name)
        End If
    End Sub
#End Region

#Region " Grid Change / Mouse Up "
    Private Sub grdPurchaseInstalment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPurchaseInstalment.CurrentCellChanged
        ' This runs only when the grid's NotLoadDataSet is True and the form is initialized. A new
        ' purchase-instalment row changes which lower-grid rows match, so the totals and the
        ' buttons are refreshed.
        If grdPurchaseInstalment.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_PurchaseInstalment()
            batReload_grdInstalment_ByPurchaseBillInst()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdPurchaseDeposit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPurchaseInstalment.MouseUp
        ' A click that leaves the current cell unchanged raises no CurrentCellChanged, so
        ' bCellChange is still False and the refresh runs here instead.
        If bCellChange = False Then
            sbrToText_PurchaseInstalment()
            batReload_grdInstalment_ByPurchaseBillInst()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdInstalment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInstalment.CurrentCellChanged
        ' bReset is also checked here, because btnNext_Click moves this grid's current row while
        ' it clears the fields.
        If grdInstalment.NotLoadDataSet And bReset = False And bNotInitialize Then
            bCellChange = True
            sbrToText_InstalmentGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdInstalment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdInstalment.MouseUp
        If bCellChange = False Then
            sbrToText_InstalmentGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdPurchaseDeposit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPurchaseInstalment.Leave, grdInstalment.Leave
        ' Clears a flag that may be left over, so the next click in either grid is not skipped.
        bCellChange = False
    End Sub
#End Region

#Region " Combo Change "
    Private Sub fcbBillNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbBillNo.SelectedIndexChanged
        ' The bill amount and paid amount come from clsEagle after the bill is read, and the
        ' balance is amount minus paid; for example, 500.00 and 120.00 give 380.00. Both grids are
        ' then reloaded for the new bill.
        If fcbBillNo.NotSystemChange And bNotInitialize Then
            With clsEagle
                .讀供應商帳單指示(CInt(fcbBillNo.SelectedValue))
                numBillInstAmount.Text = Format(.pmBillInstAmount, MDI.FORMAT_CURRENCY)
                numBillInstPaid.Text = Format(.pmBillInstPaid, MDI.FORMAT_CURRENCY)
                numBillInstBalance.Text = Format(.pmBillInstAmount - .pmBillInstPaid, MDI.FORMAT_CURRENCY)
            End With
            batReload_grdPurchaseInstalment_ByBillInst()
            sbrToText_PurchaseInstalment()
            batReload_grdInstalment_ByPurchaseBillInst()
            bNotInitialize = True
            ' The reload overwrote the edit fields, so they are not counted as unsaved changes.
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub dcbTransactionDescription_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbTransactionDescription.SelectedIndexChanged, dcbTransactionDescription.TextChanged
        ' Handles both selection and typed text. The bToTextSub check keeps descriptions written
        ' by sbrToText_PurchaseInstalment or sbrCalculatePurchaseDepositUsed from counting as
        ' edits.
        If dcbTransactionDescription.NotSystemChange And bNotInitialize And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub
#End Region

#Region " Number Box Change "
    Private Sub numBillInstPaid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numBillInstPaid.TextChanged
        If bNotInitialize Then
            ' Keeps the balance equal to amount minus paid whenever the paid box changes,
            ' including after Add, Correct or Delete rewrite it. CDec needs both boxes to hold
            ' numeric text.
            numBillInstBalance.Text = Format(CDec(numBillInstAmount.Text) - CDec(numBillInstPaid.Text), MDI.FORMAT_CURRENCY)
        End If
    End Sub

    Private Sub numTransactCredit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTransactCredit.TextChanged
        ' Converts the credit into the bill instalment's currency at the shown rate; for example,
        ' 100.00 at a rate of 7.8 gives 780.00. Text that is not a number shows 0.
        If numTransactCredit.IsNumber Then
            numCurrencyCredit.Text = Format(CDec(numTransactCredit.Text) * CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)
        Else
            numCurrencyCredit.Text = Format(0, MDI.FORMAT_CURRENCY)
        End If
        ' This is set even when the form itself writes the box. The sbrToText_* routines and
        ' btnNext_Click set bDataChanged back to False after they finish writing.
        bDataChanged = True
        sbrDataGuard()
    End Sub

    Private Sub numTransactCredit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTransactCredit.LostFocus
        ' Reformats the entry to MDI.FORMAT_CURRENCY only once the user leaves the box, so typing
        ' is not reformatted on every keystroke.
        If numTransactCredit.IsNumber Then
            numTransactCredit.Text = Format(CDec(numTransactCredit.Text), MDI.FORMAT_CURRENCY)
        End If
    End Sub
#End Region

#Region " Link Click "
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        ' Opens the tutorial page in the default browser. If that fails, the message shows the
        ' address so the user can open it by hand.
        Try
            Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Purchase_Order_Deposit")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Purchase_Order_Deposit' with other browser")
        End Try
    End Sub
#End Region

#Region " CheckBox "
    Private Sub chkBillPaymentDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize Then
            With fcbBillNo
                If chkShowBillPaymentDone.Checked Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.BillDebitNo
                .LoadDataSet()
                .SelectedValue = 0
                batReload_grdPurchaseInstalment_ByBillInst()
                sbrToText_PurchaseInstalment()
                batReload_grdInstalment_ByPurchaseBillInst()
                sbrDataGuard()
                sbrVariable()
            End With
        End If
    End Sub
#End Region

#Region " General_TextChanged "
    Private Sub General_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransactNo.TextChanged, dteTransactDate.ValueChanged, txtTransactNote.TextChanged
        If bNotInitialize And bToTextSub = False Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub
#End Region

#Region " Command Menu Click "
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog made no change. Otherwise the new label is
            ' applied to the affected controls, and the translation set is reassigned to clsEagle.
            If .rsNewText = "" Then
            Else
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                ' When rbReverse is set, the grid styles are set again and the whole form is
                ' retranslated.
                If .rbReverse Then
                    grdPurchaseInstalment.ShowColumn = PurchaseInstalmentGrid.eGridStyle.PurchaseOrderInstalment_Auto
                    grdInstalment.ShowColumn = InstalmentGrid.eGridStyle.PayInstalment_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(MyClass.Name, MyClass.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                ' The help panel shows the lower grid's bill number, or the upper grid's when the
                ' lower one has none.
                If grdInstalment.psBillNo = "" Then
                    .Text = grdPurchaseInstalment.psBillNo
                Else
                    .Text = grdInstalment.psBillNo
                End If
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

#Region " Reload Function "
    Private Sub batReload_grdPurchaseInstalment_ByBillInst()
        With grdPurchaseInstalment
            ' When no bill is selected (value 0), the filter is given -1 instead of 0.
            If CInt(fcbBillNo.SelectedValue) = 0 Then
                .FindByBillInstID = -1
            Else
                .FindByBillInstID = CInt(fcbBillNo.SelectedValue)
            End If
            .LoadPurchaseInstalment()
        End With
    End Sub

    Private Sub batReload_grdInstalment_ByPurchaseBillInst()
        With grdInstalment
            ' With no bill selected, both filters get -1. With a bill selected, the
            ' purchase-instalment filter gets -3 and the bill filter gets the selected bill ID.
            If CInt(fcbBillNo.SelectedValue) = 0 Then
                .FindByPurchaseInstID = -1
                .FindByBillInstID = -1
            Else
                .FindByPurchaseInstID = -3
                .FindByBillInstID = CInt(fcbBillNo.SelectedValue)
            End If
            .LoadInstalment()
        End With
    End Sub
#End Region

#Region " Button Click "
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        With clsEagle
            ' bReset is raised before the fields are cleared. Otherwise the lower grid's row
            ' change and sbrDataGuard would react halfway through the reset.
            bReset = True
            dteTransactDate.Value = Today
            txtTransactNo.ResetText()
            numTransactCredit.Text = Format(0, MDI.FORMAT_CURRENCY)
            numExchangeRate.Text = Format(1, MDI.FORMAT_EXCHANGE_RATE)
            txtTransactNote.ResetText()
            dcbTransactionDescription.ResetBox()
            With grdInstalment
                ' Moves the lower grid to its last row, if it has any rows.
                If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            End With

            bDataChanged = False
            bReset = False
            ' The description is now empty, so fxDataError reports an error and sbrDataGuard
            ' leaves Add and Correct disabled until a description is entered.
            sbrDataGuard()
            sbrVariable()
            grdPurchaseInstalment.Focus()
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            iCountAdd = 0
            ' When no number is typed, one is built from "t" plus the current time to the second.
            ' The write is retried until pbExist reports no clash, or until 10000 attempts have
            ' been made.
            If Trim(txtTransactNo.Text) = "" Then
                Do
                    iCountAdd += 1
                    txtTransactNo.Text = "t" & Now.ToString("yyMMddHHmmss")
                    .增交易(iAccountID, riCompanyID, 0, MDI.EMPLOYEE_ID, dteTransactDate.Value.Date, txtTransactNo.Text, dcbTransactionDescription.Text, CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), txtTransactNote.Text, True, EagleClass.ePOP.NONE)
                Loop Until .pbExist = False Or iCountAdd = 10000
                If iCountAdd = 10000 Then MsgBox(.譯句子("Error when attempt to Add Deposit"))
            Else
                .增交易(iAccountID, riCompanyID, 0, MDI.EMPLOYEE_ID, dteTransactDate.Value.Date, txtTransactNo.Text, dcbTransactionDescription.Text, CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), txtTransactNote.Text, True, EagleClass.ePOP.ALL)
            End If
            ' The new transaction's ID is read before the success check and is passed to 增攤付 below
            ' in both transaction positions.
            iTransactID = .piTransactID
            If .pbSuccess Then
                .增攤付(iPurchaseInstID, riBillInstID, 0, 0, 0, 0, iTransactID, iTransactID, EagleClass.ePOP.ALL)
                ' The description list is reloaded only when the text is new, so the next use
                ' offers it as a choice.
                If dcbTransactionDescription.Items.Contains(dcbTransactionDescription.Text) = False Then dcbTransactionDescription.LoadDistinctData()
                With grdInstalment
                    .LoadInstalment()
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                End With
                ' The bill's paid amount is recomputed in the instalment currency and then stored
                ' through 更供應商帳單指示付款_驗已付款. Writing numBillInstPaid also refreshes the balance box
                ' through its TextChanged handler.
                numBillInstPaid.Text = Format(.算供應商帳單指示_指示貨幣_已付款額(riBillInstID, riInstCurrencyID), MDI.FORMAT_CURRENCY)
                .更供應商帳單指示付款_驗已付款(CInt(fcbBillNo.SelectedValue), CDec(numBillInstPaid.Text), 0, #1/1/2000#, EagleClass.ePOP.ALL)
                ' Refilling from the lower grid recomputes the used total and the credit limit
                ' after the new row is included.
                sbrToText_InstalmentGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdPurchaseInstalment.Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rewrites the selected transaction iTransactID with the current field values. After the
    ''' reload, the follow-up steps are the same as in btnAdd_Click.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            .改交易(iTransactID, iAccountID, riCompanyID, 0, MDI.EMPLOYEE_ID, dteTransactDate.Value.Date, txtTransactNo.Text, dcbTransactionDescription.Text, CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), CDec(numTransactCredit.Text), txtTransactNote.Text, EagleClass.ePOP.ALL)
            If .pbSuccess Then
                If dcbTransactionDescription.Items.Contains(dcbTransactionDescription.Text) = False Then dcbTransactionDescription.LoadDistinctData()
                With grdInstalment
                    .LoadInstalment()
                    ' The row to keep selected is computed by a clsNebula call from the previous
                    ' RowIndex and the last valid index, RowCount − 1.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With
                numBillInstPaid.Text = Format(.算供應商帳單指示_指示貨幣_已付款額(riBillInstID, riInstCurrencyID), MDI.FORMAT_CURRENCY)
                .更供應商帳單指示付款_驗已付款(CInt(fcbBillNo.SelectedValue), CDec(numBillInstPaid.Text), 0, #1/1/2000#, EagleClass.ePOP.ALL)
                sbrToText_InstalmentGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdPurchaseInstalment.Focus()
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            ' The prompt takes the transaction number and date from the lower grid's current row.
            mbrOkCancel = MsgBox(.譯句子("Transaction No '") & grdInstalment.psFromTransactNo & "' on " & grdInstalment.pyFromTransactDate & .譯句子(" will be Deleted permanently!!"), MsgBoxStyle.OkCancel, .譯句子("Delete use of deposit"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                ' The instalment link is deleted first, and the transaction itself is deleted only
                ' if that succeeded. If the link deletion fails, both records remain.
                .刪攤付(iInstalmentID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    .刪交易(iTransactID, EagleClass.ePOP.ALL)
                    With grdInstalment
                        .LoadInstalment()
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With
                    numBillInstPaid.Text = Format(.算供應商帳單指示_指示貨幣_已付款額(riBillInstID, riInstCurrencyID), MDI.FORMAT_CURRENCY)
                    .更供應商帳單指示付款_驗已付款(CInt(fcbBillNo.SelectedValue), CDec(numBillInstPaid.Text), 0, #1/1/2000#, EagleClass.ePOP.ALL)
                    sbrToText_InstalmentGrid()
                    bDataChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    grdPurchaseInstalment.Focus()
                End If
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing goes through the Closing handler, so unsaved edits still prompt.
        MyClass.Close()
    End Sub
#End Region

#Region " TextToVariable "
    ''' <summary>
    ''' Copies the current upper-grid row into the IDs and fields, then recomputes totals and
    ''' limits. The description defaults to the translated prefix plus the row's purchase number.
    ''' </summary>
    Private Sub sbrToText_PurchaseInstalment()
        bToTextSub = True
        With grdPurchaseInstalment
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Available Deposit: ")
            iPurchaseInstID = .piPurchaseInstID
            iAccountID = .piAccountID
            dcbTransactionDescription.Text = clsEagle.譯句子("Use Deposit from PO#") & .psPurchaseNo
            sbrCalculateTotalPurchaseDeposit()
            ' The used total is recomputed only when the lower grid has rows.
            If grdInstalment.VisibleRowCount > 0 Then sbrCalculatePurchaseDepositUsed()
            numTotalDepositForBill.Text = Format(mTotalDepositForBill, MDI.FORMAT_CURRENCY)
            numDepositUsedForBill.Text = Format(mDepositUsedForBill, MDI.FORMAT_CURRENCY)
            numDepositBalanceForBill.Text = Format(mTotalDepositForBill - mDepositUsedForBill, MDI.FORMAT_CURRENCY)
            ' The balance is total minus used for this purchase instalment and account in the
            ' instalment currency, rounded to MDI.DECIMAL_CURRENCY.
            mPurchaseInstDepositBalance = Math.Round(clsEagle.算採購訂單指示_戶口_指示貨幣_總攤付(iPurchaseInstID, iAccountID, riInstCurrencyID) - clsEagle.算採購訂單指示_戶口_指示貨幣_已使用攤付(iPurchaseInstID, iAccountID, riInstCurrencyID), MDI.DECIMAL_CURRENCY)
            ' When the deposit's currency differs from the bill's, the rate is taken at the
            ' deposit's transaction date. The maximum credit is then the smaller of the deposit
            ' balance and the bill balance divided by the rate. For example, a deposit balance of
            ' 1000 and a bill balance of 390 at a rate of 7.8 give min(1000, 50) = 50.
            If .piCurrencyID <> riInstCurrencyID Then
                numExchangeRate.Text = Format(clsEagle.算日期之貨幣兌換率(.piCurrencyID, riInstCurrencyID, .pyTransactDate), MDI.FORMAT_EXCHANGE_RATE)
                numTransactCredit.NumberMax = Math.Round(Math.Min(CDec(numDepositBalanceForBill.Text), CDec(numBillInstBalance.Text) / CDec(numExchangeRate.Text)), MDI.DECIMAL_CURRENCY)
                numTransactCredit.Digit = Format(Math.Min(CDec(numDepositBalanceForBill.Text), CDec(numBillInstBalance.Text) / CDec(numExchangeRate.Text)), MDI.FORMAT_CURRENCY)

                numCurrencyBalance.Text = Format(CDec(numDepositBalanceForBill.Text) * CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)
                gbxPurchaseDepositUse.Text = clsEagle.譯句子("Purchase Deposit Use (") & .psSymbol & ")"
            Else
                numExchangeRate.Text = Format(1, MDI.FORMAT_EXCHANGE_RATE)
                ' In the same currency the rate is 1 and the maximum is min(deposit balance, bill
                ' balance); for example, min(1000, 390) = 390.
                numTransactCredit.NumberMax = Math.Round((Math.Min(CDec(numDepositBalanceForBill.Text), CDec(numBillInstBalance.Text))), MDI.DECIMAL_CURRENCY)
                numTransactCredit.Digit = Format(Math.Min(CDec(numDepositBalanceForBill.Text), CDec(numBillInstBalance.Text)), MDI.FORMAT_CURRENCY)

                numCurrencyBalance.Text = numDepositBalanceForBill.Text
                gbxPurchaseDepositUse.Text = clsEagle.譯句子("Purchase Deposit Use")
            End If
        End With
        ' The fields written above fire handlers that set bDataChanged, so it is cleared before
        ' bToTextSub is lowered.
        bDataChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Copies the current lower-grid row into the IDs and fields. The IDs for purchase instalment
    ''' and account change only when the grid has rows, and the used total is always recomputed.
    ''' </summary>
    Private Sub sbrToText_InstalmentGrid()
        bToTextSub = True
        With grdInstalment
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Payment / Instalment: ")
            iTransactID = .piToTransactID
            If .VisibleRowCount > 0 Then
                iPurchaseInstID = .piPurchaseInstID
                iAccountID = .piToAccountID
            End If
            iInstalmentID = .piInstalmentID
            sbrCalculateTotalPurchaseDeposit()
            ' This call resets iTransactID and iInstalmentID, then sets them from the last
            ' matching row, or leaves them at 0 if no row matches. That replaces the values read
            ' from the grid just above.
            sbrCalculatePurchaseDepositUsed()
            numTotalDepositForBill.Text = Format(mTotalDepositForBill, MDI.FORMAT_CURRENCY)
            numDepositUsedForBill.Text = Format(mDepositUsedForBill, MDI.FORMAT_CURRENCY)
            numDepositBalanceForBill.Text = Format(mTotalDepositForBill - mDepositUsedForBill, MDI.FORMAT_CURRENCY)
            mPurchaseInstDepositBalance = Math.Round(clsEagle.算採購訂單指示_戶口_指示貨幣_總攤付(iPurchaseInstID, iAccountID, riInstCurrencyID) - clsEagle.算採購訂單指示_戶口_指示貨幣_已使用攤付(iPurchaseInstID, iAccountID, riInstCurrencyID), MDI.DECIMAL_CURRENCY)
            If .piFromCurrencyID <> riInstCurrencyID Then
                numExchangeRate.Text = Format(clsEagle.算日期之貨幣兌換率(.piFromCurrencyID, riInstCurrencyID, .pyFromTransactDate), MDI.FORMAT_EXCHANGE_RATE)
                ' The row's existing credit is added back, because the used total already includes
                ' it. For example, an existing credit of 200, a deposit balance of 300 and a bill
                ' balance of 100 (same currency) give 200 + min(300, 100) = 300.
                numTransactCredit.NumberMax = Math.Round(.pmTransactCredit + Math.Min(CDec(numDepositBalanceForBill.Text), CDec(numBillInstBalance.Text) / CDec(numExchangeRate.Text)), MDI.DECIMAL_CURRENCY)
                numTransactCredit.Digit = Format(.pmTransactCredit, MDI.FORMAT_CURRENCY)

                numCurrencyBalance.Text = Format(CDec(numDepositBalanceForBill.Text) * CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)
                gbxPurchaseDepositUse.Text = clsEagle.譯句子("Purchase Deposit Use (") & .psFromSymbol & ")"
            Else
                numExchangeRate.Text = Format(1, MDI.FORMAT_EXCHANGE_RATE)
                numTransactCredit.NumberMax = Math.Round(.pmTransactCredit + Math.Min(CDec(numDepositBalanceForBill.Text), CDec(numBillInstBalance.Text)), MDI.DECIMAL_CURRENCY)
                numTransactCredit.Digit = Format(.pmTransactCredit, MDI.FORMAT_CURRENCY)

                numCurrencyBalance.Text = Format(CDec(numDepositBalanceForBill.Text), MDI.FORMAT_CURRENCY)
                gbxPurchaseDepositUse.Text = clsEagle.譯句子("Purchase Deposit Use")
            End If
            txtTransactNote.Text = .ptToTransactNote
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub
#End Region

#Region " Employee Function "
    ''' <summary>
    ''' Scans every row of the upper grid's table, not only visible ones. It adds TransactDebit
    ''' where purchase instalment, riBillInstID and account all match; for example, matches of 300
    ''' and 200 give 500.
    ''' </summary>
    Private Sub sbrCalculateTotalPurchaseDeposit()
        mTotalDepositForBill = 0

        For Each rwPurchaseInstalment In grdPurchaseInstalment.DataSet.Tables("dtPurchaseOrder_Instalment").Rows()
            With rwPurchaseInstalment
                If iPurchaseInstID = CInt(.Item("PurchaseInstID")) And riBillInstID = CInt(.Item("BillInstID")) And iAccountID = CInt(.Item("AccountID")) Then mTotalDepositForBill += CDec(.Item("TransactDebit"))
            End With
        Next
    End Sub

    Private Sub sbrCalculatePurchaseDepositUsed()
        ' The edit fields are reset first, so they stay at these defaults when no lower-grid row
        ' matches.
        bDepositInInstalment = False
        iTransactID = 0
        iInstalmentID = 0
        mDepositUsedForBill = 0
        dteTransactDate.Value = Today
        txtTransactNo.ResetText()
        txtTransactNote.ResetText()
        If grdInstalment.RowCount > 0 Then
            For Each rwInstalment In grdInstalment.DataSet.Tables("dtInstalment_Transact").Rows()
                With rwInstalment
                    ' With several matching rows the credits are summed, but the IDs and edit
                    ' fields keep the values of the last matching row.
                    If iPurchaseInstID = CInt(.Item("PurchaseInstID")) And riBillInstID = CInt(.Item("BillInstID")) And iAccountID = CInt(.Item("ToAccID")) Then
                        bDepositInInstalment = True
                        iTransactID = CInt(.Item("ToTransactID"))
                        iInstalmentID = CInt(.Item("InstalmentID"))
                        mDepositUsedForBill += CDec(.Item("TransactCredit"))
                        dteTransactDate.Value = CDate(.Item("ToTransactDate"))
                        txtTransactNo.Text = CStr(.Item("ToTransactNo"))
                        ' This writes into controls, so callers run it while bToTextSub is True to
                        ' keep it from counting as an edit.
                        dcbTransactionDescription.Text = CStr(.Item("ToTransactDescription"))
                        txtTransactNote.Text = CStr(.Item("ToTransactNote"))
                    End If
                End With
            Next
        End If
    End Sub

    Private Function fxDataError() As Boolean
        ' Input is invalid when the description is blank or the credit box reports an error.
        If dcbTransactionDescription.Text.Trim = "" Or numTransactCredit.IsError Then Return True
        Return False
    End Function

    Private Sub sbrDataGuard()
        ' Does nothing while fields are being filled or reset, or before initialization, so the
        ' buttons keep their state through those steps.
        If bToTextSub = False And bReset = False And bNotInitialize Then
            ' With valid input and all three IDs set, an existing usage enables Correct, plus
            ' Delete when an instalment ID is known. Without an existing usage only Add is
            ' enabled.
            If fxDataError() = False And iPurchaseInstID > 0 And riBillInstID > 0 And iAccountID > 0 Then
                If bDepositInInstalment Then
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = True
                    If iInstalmentID > 0 Then btnDelete.Enabled = True Else btnDelete.Enabled = False
                Else
                    btnAdd.Enabled = True
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                End If
            Else
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                ' Delete still depends only on iInstalmentID, so an existing link can be removed
                ' even while the entry fields are invalid.
                If iInstalmentID > 0 Then btnDelete.Enabled = True Else btnDelete.Enabled = False
            End If
        End If
    End Sub
#End Region

End Class
