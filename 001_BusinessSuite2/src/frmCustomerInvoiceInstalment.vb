''' <summary>
''' Lets the user apply a deposit held on a customer order instalment against a customer invoice
''' instalment, recording each use as a transaction linked by an instalment record. On load, and
''' whenever the invoice selection or a grid row changes, the two grids reload and the sbrToText
''' routines copy the current row into the edit fields. Those routines also set the shared selection
''' fields (order instalment, account, transaction and instalment IDs), sum the available and used
''' deposit, and cap the debit amount. sbrDataGuard then enables Add, Correct or Delete from that
''' state, and each button writes through clsEagle, reloads the instalment grid and recomputes the
''' invoice's received amount. The flags bNotInitialize, bToTextSub, bReset and bCellChange stop
''' change handlers from reacting while code itself fills controls or moves grid rows.
''' </summary>
Public Class frmCustomerInvoiceInstalment
    ''' <summary>
    ''' Every database read and write on this form goes through this object. Its outcomes are then
    ''' read back from its properties, such as pbSuccess, pbExist and piTransactID, right after each
    ''' call.
    ''' </summary>
    Private clsEagle As EagleClass = New EagleClass
    Private clsNebula As NebulaClassLibrary.NebulaClass = New NebulaClassLibrary.NebulaClass
    Private clsMDI As clsMDIClass = New clsMDIClass
    ''' <summary>
    ''' Current selection state. The sbrToText routines and sbrCalculateOrderDepositUsed assign it;
    ''' sbrDataGuard and the Add, Correct and Delete buttons read it. iCountAdd only counts
    ''' transaction-number attempts in btnAdd_Click.
    ''' </summary>
    Private iOrderInstID, iTransactID, iInstalmentID, iCountAdd, iAccountID As Integer
    ''' <summary>
    ''' The first two are sums recalculated from the grid rows on every row change; their difference
    ''' is the deposit balance shown for the invoice.
    ''' </summary>
    Private mTotalDepositForInvoice, mDepositUsedForInvoice, mOrderInstDepositBalance As Decimal
    Private sSymbol As String
    Private rwOrderInstalment, rwInstalment As DataRow
    ''' <summary>
    ''' bNotInitialize becomes True only at the end of Load, so handlers guarded by it ignore the
    ''' setup phase. bToTextSub marks code-driven filling of fields, and bReset marks the clearing
    ''' done by Next.
    ''' </summary>
    Private bNotInitialize, bCellChange, bReset, bToTextSub, bDataChanged, bDepositInInstalment As Boolean
    Private mbrOkCancel, mbrYesNo As MsgBoxResult
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Nothing in this form ever assigns these. They must be set before the form loads, or every
    ''' lookup and save here uses zero for company, invoice instalment and currency.
    ''' </summary>
    Friend riCompanyID, riInvoiceInstID, riInstCurrencyID As Integer
    ''' <summary>
    ''' Every connection, format, period and organization setting used by this form is read from
    ''' this instance.
    ''' </summary>
    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2

    Private Sub sbrVariable()
        ' Only in design mode, the title bar shows the current IDs, so a developer can watch the
        ' selection state change while moving through the grids.
        If MDI.DESIGN Then
            Me.Text = "OrdInst:" & iOrderInstID & "   InvoiceInst:" & riInvoiceInstID & "   FrTrnID:" & iTransactID & "   InsID:" & iInstalmentID & "   AccID:" & iAccountID
        End If
    End Sub

    Private Sub sbrApplyOption()
        ' Copies the connection and translation settings into both helper objects. Load runs this
        ' first because every later lookup, translation and help call depends on these settings.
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

        With dcbTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        With fcbInvoiceNo
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            ' Limits the invoice list to the start and end dates that clsNebula derives from the
            ' current data period. An invoice outside that period is not offered for selection.
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
        End With

        With grdOrderInstalment
            .ShowColumn = OrderInstalmentGrid.eGridStyle.CustomerOrderInstalment_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .ShowColumn = OrderInstalmentGrid.eGridStyle.CustomerOrderInstalment_Auto
        End With

        With grdInstalment
            .ShowColumn = InstalmentGrid.eGridStyle.DeductForInvoice_Auto
        End With
    End Sub

    Private Sub sbrControlSetting()
        ' The ctlForm field doubles as the loop variable. Each top-level control is passed to the
        ' recursive scanner.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Each control gets a tooltip from the help text stored for this form and control
            ' name, translated before display. Controls whose type appears in clsMDI.ContainerType
            ' are scanned recursively, so controls nested in panels and group boxes get tooltips
            ' too.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
                For Each ctlContainer In ctlAllControl.Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub frmPurchaseOrderDepositLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '.................................................................
        'Original Name : frmPurchaseOrderDepositLite_Load
        'Date Create   : 2004-12-21
        'Function      : Open form
        '.................................................................

        sbrApplyOption()
        ' The settings must be applied before configuration, because the combo boxes and grids
        ' load data as soon as they are configured.
        sbrApplyConfig()

        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' Both the currency name and its key come from the currency table, keyed by
        ' riInstCurrencyID. The key becomes the symbol appended to the captions, for example
        ' "Customer Invoice (" & sSymbol & ")".
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, riInstCurrencyID, EagleClass.eGetString.CURRENCY_NAME)
        sSymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, riInstCurrencyID, EagleClass.eGetString.KEY)

        gbxCustomerInvoice.Text = clsEagle.譯句子("Customer Invoice (") & sSymbol & ")"

        lblCurrencyBalance.Text = clsEagle.譯句子("Balance in ") & sSymbol
        lblCurrencyDebit.Text = clsEagle.譯句子("Debit in ") & sSymbol

        ' Preselects the invoice instalment passed in, then loads both grids with that ID as their
        ' filter before any field is filled.
        fcbInvoiceNo.SelectedValue = riInvoiceInstID
        batReload_grdOrderInstalment_ByInvoiceInst()
        batReload_grdInstalment_ByPurchaseInvoiceInst()

        ' The flag is raised only after the grids have loaded. Selection and change events fired
        ' during loading therefore do nothing, and the first fill below is the one that counts.
        bNotInitialize = True
        ' Rows are copied into the fields only when a grid actually shows rows; with nothing to
        ' show, the fields keep their design-time values.
        If grdOrderInstalment.VisibleRowCount > 0 Then sbrToText_OrderInstalment()
        If grdInstalment.VisibleRowCount > 0 Then sbrToText_InstalmentGrid()
        ' Filling the fields raises change events. The flag is cleared afterwards so that opening
        ' the form never counts as an unsaved edit.
        bDataChanged = False

        sbrDataGuard()
        sbrVariable()
        grdOrderInstalment.Focus()
    End Sub

    Private Sub frmPurchaseOrderDepositLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '.................................................................
        'Original Name : frmPurchaseOrderDepositLite_Closing
        'Date Create   : 2004-12-21
        'Function      : If Need To Save Data
        '.................................................................

        If bDataChanged Then
            ' The user is warned only when bDataChanged is set. Answering No cancels the close and
            ' keeps the edits; answering Yes closes and drops them.
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), _
             MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                ' The form's name is removed from the MDI's list of open forms only when the close
                ' actually goes ahead, so a cancelled close leaves the entry in place.
                MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

    Private Sub grdOrderInstalment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrderInstalment.CurrentCellChanged
        '.................................................................
        'Summary Name : grdOrderInstalment_CurrentCellChanged
        'Date Create  : 2004-12-21
        'Function     : On Grid Move On Another Row
        '.................................................................

        If grdOrderInstalment.NotLoadDataSet And bNotInitialize Then
            ' The flag tells the MouseUp that follows a click not to repeat the same refresh.
            ' MouseUp and Leave clear it again.
            bCellChange = True
            sbrToText_OrderInstalment()
            batReload_grdInstalment_ByPurchaseInvoiceInst()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdPurchaseDeposit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdOrderInstalment.MouseUp
        '.................................................................
        'Summary Name : grdPurchaseDeposit_MouseUp
        'Date Create  : 2004-12-21
        'Function     : On Mouse Up Grid And Change Another Row
        '.................................................................

        If Not bCellChange Then
            ' Covers a click that does not change the current cell, such as clicking the row
            ' already selected. The fields are then refreshed from that row.
            sbrToText_OrderInstalment()
            batReload_grdInstalment_ByPurchaseInvoiceInst()
            sbrDataGuard()
            sbrVariable()
        End If
        ' The flag is reset after every mouse-up, so each CurrentCellChanged suppresses at most
        ' one MouseUp refresh.
        bCellChange = False
    End Sub

    Private Sub grdInstalment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInstalment.CurrentCellChanged
        '.................................................................
        'Summary Name : grdInstalment_CurrentCellChanged
        'Date Create  : 2005-07-24
        'Function     : On Grid Move On Another Row
        '.................................................................

        If grdInstalment.NotLoadDataSet And Not bReset And bNotInitialize Then
            ' bReset keeps this from firing while btnNext_Click moves the current row, so Next can
            ' clear the fields without the row change refilling them.
            bCellChange = True
            sbrToText_InstalmentGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdInstalment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdInstalment.MouseUp
        '.................................................................
        'Summary Name : grdInstalment_MouseUp
        'Date Create  : 2005-07-24
        'Function     : On Mouse Up Grid And Change Another Row
        '.................................................................

        If Not bCellChange Then
            ' Unlike the order grid's MouseUp, this refresh does not reload any grid; it only
            ' re-reads the clicked instalment row.
            sbrToText_InstalmentGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdPurchaseDeposit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrderInstalment.Leave, grdInstalment.Leave
        '.................................................................
        'Summary Name : grdPurchaseDeposit_Leave
        'Date Create  : 2004-12-21
        'Function     : On Leave Grid
        '.................................................................

        bCellChange = False
    End Sub

    Private Sub fcbInvoiceNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbInvoiceNo.SelectedIndexChanged
        '.................................................................
        'Original Name : fcbInvoiceNo_SelectedIndexChanged
        'Date Create   : 2005-08-10
        'Function      : Load Instalment Data to Grid
        '.................................................................

        If fcbInvoiceNo.NotSystemChange And bNotInitialize Then
            ' Runs only for a selection the user makes. A value set from code, such as in Load,
            ' leaves NotSystemChange false and skips this reload.
            With clsEagle
                ' Reads the selected invoice instalment into clsEagle. The amount and received
                ' totals are then taken from its pm properties.
                .讀客戶發票指示(CInt(fcbInvoiceNo.SelectedValue))

                numInvoiceInstAmount.Text = Format(.pmInvoiceInstAmount, MDI.FORMAT_CURRENCY)
                numInvoiceInstReceived.Text = Format(.pmInvoiceInstReceived, MDI.FORMAT_CURRENCY)
                ' Example: an amount of 1000 with 300 received shows a balance of 700. The same
                ' subtraction is repeated in numInvoiceInstReceived_TextChanged whenever the
                ' received text changes.
                numInvoiceInstBalance.Text = Format(.pmInvoiceInstAmount - .pmInvoiceInstReceived, MDI.FORMAT_CURRENCY)
            End With

            ' The order grid must be reloaded and copied into the fields before the instalment
            ' grid reloads, since the IDs set by sbrToText_OrderInstalment decide which instalment
            ' rows are later matched.
            batReload_grdOrderInstalment_ByInvoiceInst()
            sbrToText_OrderInstalment()
            batReload_grdInstalment_ByPurchaseInvoiceInst()
            bNotInitialize = True
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub dcbTransactionDescription_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dcbTransactionDescription.TextChanged, dcbTransactionDescription.SelectedIndexChanged
        '.................................................................
        'Original Name : dcbTransactionDescription_SelectedIndexChanged
        'Date Create   : 2004-06-10
        'Function      : On Change Combox Selection
        '.................................................................

        If dcbTransactionDescription.NotSystemChange And bNotInitialize And Not bToTextSub Then
            ' Only a user edit counts as a change: code filling the box inside an sbrToText
            ' routine has bToTextSub set and is ignored.
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    Private Sub numInvoiceInstReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numInvoiceInstReceived.TextChanged
        '.................................................................
        'Original Name : numInvoiceInstReceived_TextChanged
        'Date Create   : 2005-08-10
        'Function      : On Change Text in TextBox
        '.................................................................

        If bNotInitialize Then
            ' Recomputes the balance as amount minus received. This works only if both boxes hold
            ' text that CDec can convert.
            numInvoiceInstBalance.Text = Format(CDec(numInvoiceInstAmount.Text) - CDec(numInvoiceInstReceived.Text), MDI.FORMAT_CURRENCY)
        End If
    End Sub

    Private Sub numTransactDebit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTransactDebit.TextChanged
        '.................................................................
        'Original Name : numTransactDebit_TextChanged
        'Date Create   : 2005-04-12
        'Function      : On Change Text in TextBox
        '.................................................................

        If numTransactDebit.IsNumber Then
            ' Converts the typed debit using the exchange rate shown, for example 100 × 2 = 200 in
            ' the invoice currency. Non-numeric input shows zero instead.
            numCurrencyDebit.Text = Format(CDec(numTransactDebit.Text) * CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)
        Else
            numCurrencyDebit.Text = Format(0, MDI.FORMAT_CURRENCY)
        End If

        ' Unlike the other change handlers, this one is not guarded by bNotInitialize or
        ' bToTextSub. Every text change here, including one made by code, marks the form as
        ' changed.
        bDataChanged = True
        sbrDataGuard()
    End Sub

    Private Sub numTransactDebit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTransactDebit.LostFocus
        '.................................................................
        'Original Name : numTransactDebit_LostFocus
        'Date Create   : 2005-04-12
        'Function      : On Change Text in TextBox
        '.................................................................

        If numTransactDebit.IsNumber Then numTransactDebit.Text = Format(CDec(numTransactDebit.Text), MDI.FORMAT_CURRENCY)
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        '.................................................................
        'Original Name : lnkTutorial_LinkClicked
        'Date Create   : 2003-04-22
        'Function      : Open Webbrowser
        '.................................................................

        Try
            ' Opens the tutorial page for this product, version and topic in the default browser.
            ' If that fails, the same address is shown so the user can open it elsewhere.
            System.Diagnostics.Process.Start(MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Customer_Order_Deposit")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & MDI.DOMAIN & "/?ProductID=" & MDI.PRODUCT_ID & "&Version=" & MDI.PRODUCT_VERSION & "&TopicID=154#Customer_Order_Deposit' with other browser")
        End Try
    End Sub

    Private Sub chkCollectionDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        '.................................................................
        'Original Name : chkCollectionDone_CheckedChanged
        'Date Create   : 2005-08-10
        'Function      : 選是否重新讀Grid
        '.................................................................

        If bNotInitialize Then
            With fcbInvoiceNo
                ' The Show Collection Done check box switches the invoice list between finished
                ' and unfinished instalments.
                If chkShowCollectionDone.Checked Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.InvoiceNo
                .LoadDataSet()
                ' Clearing the selection to 0 makes both reload routines apply their no-invoice
                ' filters, so the grids are emptied until a new invoice is picked.
                .SelectedValue = 0
                batReload_grdOrderInstalment_ByInvoiceInst()
                sbrToText_OrderInstalment()
                batReload_grdInstalment_ByPurchaseInvoiceInst()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
            End With
        End If
    End Sub

    Private Sub General_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteTransactDate.ValueChanged, txtTransactNo.TextChanged, txtTransactNote.TextChanged
        '.................................................................
        'Original Name : General_TextChanged
        'Date Create   : 2004-02-18
        'Function      : On Change Text in TextBox
        '.................................................................

        If bNotInitialize And Not bToTextSub Then
            ' Shared by the date, number and note fields. Edits count only after initialization,
            ' and only when they do not come from an sbrToText routine.
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        '.................................................................
        'Function Name : cmnChangeLabel_Click
        'Date Create   : 2005-01-04
        'Function      : Label 改寫
        '.................................................................

        Dim fcChangeLabel As frmChangeLabel = New frmChangeLabel
        With fcChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' The dialog's results are applied only when it returns new text. Otherwise nothing on
            ' the form changes.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET

                ' When labels are reversed, the grid column styles are set again and the whole
                ' form is retranslated, so the grids pick up the restored headings.
                If .rbReverse Then
                    grdOrderInstalment.ShowColumn = OrderInstalmentGrid.eGridStyle.CustomerOrderInstalment_Auto
                    grdInstalment.ShowColumn = InstalmentGrid.eGridStyle.DeductForInvoice_Auto

                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        '.................................................................
        'Function Name : cmnHelp_Click
        'Date Create   : 2002-10-09
        'Function      : Call Help Form
        '.................................................................

        Dim frmNewHelp As frmHelp = New frmHelp
        With frmNewHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                ' The help panel shows the invoice number from the instalment grid when it has
                ' one, and otherwise falls back to the order grid's invoice number.
                If grdInstalment.psInvoiceNo = "" Then
                    .Text = grdOrderInstalment.psInvoiceNo
                Else
                    .Text = grdInstalment.psInvoiceNo
                End If
            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batReload_grdOrderInstalment_ByInvoiceInst()
        '.................................................................
        'Original Name : batReload_grdOrderInstalment_ByInvoiceInst
        'Date Create   : 2005-08-10
        'Function      : Load Instalment Data to Grid
        '.................................................................

        With grdOrderInstalment
            ' When no invoice is selected (value 0), the grid is given -1 as its invoice filter
            ' instead of 0.
            If CInt(fcbInvoiceNo.SelectedValue) = 0 Then
                .FindByInvoiceInstID = -1
            Else
                .FindByInvoiceInstID = CInt(fcbInvoiceNo.SelectedValue)
            End If
            .LoadOrderInstalment()
        End With
    End Sub

    Private Sub batReload_grdInstalment_ByPurchaseInvoiceInst()
        '.................................................................
        'Original Name : batReload_grdInstalment_ByPurchaseInvoiceInst
        'Date Create   : 2005-08-10
        'Function      : Load Instalment Data to Grid
        '.................................................................

        With grdInstalment
            If CInt(fcbInvoiceNo.SelectedValue) = 0 Then
                .FindByOrderInstID = -1
                .FindByInvoiceInstID = -1
            Else
                ' With an invoice selected, the order filter is set to the fixed value -3 while
                ' the invoice filter carries the selected ID.
                .FindByOrderInstID = -3
                .FindByInvoiceInstID = CInt(fcbInvoiceNo.SelectedValue)
            End If
            .LoadInstalment()
        End With
    End Sub

    '+---------------------------------------------------------------------------+
    '|                                Button Section                             |
    '+---------------------------------------------------------------------------+

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        '.................................................................
        'Function Name : Next_Click
        'Date Create   : 2002-11-09
        'Function      : To Move To Next Record, But Not Update Previous Data !
        '.................................................................

        With clsEagle

            ' While bReset is set, sbrDataGuard and grdInstalment_CurrentCellChanged do nothing.
            ' Clearing the fields and moving the row below therefore neither refill the fields nor
            ' toggle the buttons.
            bReset = True
            dteTransactDate.Value = Today
            txtTransactNo.ResetText()
            numTransactDebit.Text = Format(0, MDI.FORMAT_CURRENCY)
            txtTransactNote.ResetText()
            dcbTransactionDescription.ResetBox()

            With grdInstalment
                ' Moves to the last instalment row when any row is visible. The move does not
                ' refill the fields, because bReset is still set.
                If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            End With

            ' The guard runs again once bReset is cleared, so the buttons reflect the blank entry.
            bDataChanged = False
            bReset = False
            sbrDataGuard()
            sbrVariable()
            grdOrderInstalment.Focus()

        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        '.................................................................
        'Function Name : btnAdd_Click
        'Date Create   : 2002-11-09
        'Function      : To Add New Records To Database
        '.................................................................

        With clsEagle
            iCountAdd = 0
            ' With a blank transaction number, one is generated from "t" plus the current time
            ' down to the second. The insert is repeated while clsEagle reports that the number
            ' already exists, up to 10000 attempts.
            If Trim(txtTransactNo.Text) = "" Then
                Do
                    iCountAdd = iCountAdd + 1
                    txtTransactNo.Text = ("t" & Now.ToString("yyMMddHHmmss"))
                    .增交易(iAccountID, riCompanyID, 0, MDI.EMPLOYEE_ID, dteTransactDate.Value.Date, txtTransactNo.Text, dcbTransactionDescription.Text, CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), txtTransactNote.Text, True, EagleClass.ePOP.NONE)
                Loop Until (Not .pbExist) Or (iCountAdd = 10000)

                ' The error is shown only when the attempt limit is reached. Even then, the code
                ' below still checks pbSuccess from the last attempt.
                If iCountAdd = 10000 Then MsgBox(.譯句子("Error when attempt to Add Deposit"))
            Else
                ' A number the user typed is used as is, with a single insert attempt and ePOP.ALL
                ' instead of ePOP.NONE.
                .增交易(iAccountID, riCompanyID, 0, MDI.EMPLOYEE_ID, dteTransactDate.Value.Date, txtTransactNo.Text, dcbTransactionDescription.Text, CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), txtTransactNote.Text, True, EagleClass.ePOP.ALL)
            End If
            ' The new transaction ID is taken from clsEagle before the success check, so
            ' iTransactID changes even when the insert failed.
            iTransactID = .piTransactID
            If .pbSuccess Then
                ' Creates the instalment record that links the new transaction to the current
                ' order instalment and invoice instalment. It runs only after a successful insert.
                .增攤付(0, 0, 0, iOrderInstID, riInvoiceInstID, 0, iTransactID, iTransactID, EagleClass.ePOP.ALL)

                ' A new description the list does not yet contain triggers a reload, so it becomes
                ' selectable next time.
                If Not dcbTransactionDescription.Items.Contains(dcbTransactionDescription.Text) Then dcbTransactionDescription.LoadDistinctData()

                With grdInstalment
                    .LoadInstalment()
                    ' Selects the last row after reloading, which the code assumes is the newly
                    ' added instalment.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                End With

                ' The received total is recomputed through clsEagle for this invoice instalment in
                ' its currency. The result is formatted and then passed straight into the update
                ' call on the next line.
                numInvoiceInstReceived.Text = Format(.算客戶發票指示_指示貨幣_已收款額(riInvoiceInstID, riInstCurrencyID), MDI.FORMAT_CURRENCY)
                .更客戶發票指示收款_驗已收款(0, CInt(fcbInvoiceNo.SelectedValue), MDI.ORGANIZATION_ID, dteTransactDate.Value.Date, CDec(numInvoiceInstReceived.Text), EagleClass.ePOP.ALL)

                sbrToText_InstalmentGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdOrderInstalment.Focus()
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        '.................................................................
        'Function Name : Correct_Click
        'Date Create   : 2002-11-09
        'Function      : To Correct Current Change
        '.................................................................

        With clsEagle
            ' Updates the current transaction in place, with the typed debit passed for all four
            ' amount arguments, the same as when adding.
            .改交易(iTransactID, iAccountID, riCompanyID, 0, MDI.EMPLOYEE_ID, dteTransactDate.Value.Date, txtTransactNo.Text, dcbTransactionDescription.Text, CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), CDec(numTransactDebit.Text), txtTransactNote.Text, EagleClass.ePOP.ALL)

            If .pbSuccess Then
                If Not dcbTransactionDescription.Items.Contains(dcbTransactionDescription.Text) Then dcbTransactionDescription.LoadDistinctData()

                With grdInstalment
                    .LoadInstalment()
                    ' After the reload, the row index is passed to clsNebula together with the
                    ' last valid index before becoming the current row. This covers a reload that
                    ' returns fewer rows.
                    If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With

                numInvoiceInstReceived.Text = Format(.算客戶發票指示_指示貨幣_已收款額(riInvoiceInstID, riInstCurrencyID), MDI.FORMAT_CURRENCY)
                .更客戶發票指示收款_驗已收款(0, CInt(fcbInvoiceNo.SelectedValue), MDI.ORGANIZATION_ID, dteTransactDate.Value.Date, CDec(numInvoiceInstReceived.Text), EagleClass.ePOP.ALL)

                sbrToText_InstalmentGrid()
                bDataChanged = False
                sbrDataGuard()
                sbrVariable()
                grdOrderInstalment.Focus()
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '.................................................................
        'Function Name : Delete_Click
        'Date Create   : 2002-11-09
        'Function      : To Remove Current Change
        '.................................................................

        With clsEagle
            ' The confirmation shows the transaction number and date of the current instalment
            ' row. Only OK continues.
            mbrOkCancel = MsgBox(.譯句子("Transaction No '") & _
             grdInstalment.psToTransactNo & "' on " & _
             grdInstalment.pyToTransactDate & .譯句子(" will be Deleted permanently!"), _
             MsgBoxStyle.OkCancel, .譯句子("Delete use of deposit"))
            If mbrOkCancel = MsgBoxResult.Ok Then
                ' The instalment link is deleted first. The transaction itself is deleted only if
                ' that succeeds, so a failed first step leaves both records in place.
                .刪攤付(iInstalmentID, EagleClass.ePOP.ALL)
                If .pbSuccess Then
                    ' The outcome of the transaction delete is not checked; the grid reload and
                    ' received-total update follow regardless.
                    .刪交易(iTransactID, EagleClass.ePOP.ALL)

                    With grdInstalment
                        .LoadInstalment()
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With

                    numInvoiceInstReceived.Text = Format(.算客戶發票指示_指示貨幣_已收款額(riInvoiceInstID, riInstCurrencyID), MDI.FORMAT_CURRENCY)
                    .更客戶發票指示收款_驗已收款(0, CInt(fcbInvoiceNo.SelectedValue), MDI.ORGANIZATION_ID, dteTransactDate.Value.Date, CDec(numInvoiceInstReceived.Text), EagleClass.ePOP.ALL)

                    sbrToText_InstalmentGrid()
                    bDataChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    grdOrderInstalment.Focus()
                End If
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        '.................................................................
        'Function Name : Exit_Click
        'Date Create   : 2002-11-09
        'Function      : To Exit Form
        '.................................................................

        Me.Close()
    End Sub

    '+--------------------------------------------------------------+
    '|    To Assign Text to Form From Current Instalment Record     |
    '+--------------------------------------------------------------+

    Private Sub sbrToText_OrderInstalment()
        '.................................................................
        'Original Name : sbrToText_OrderInstalment
        'Date Create   : 2005-08-07
        'Function      : For SbrDisplay Value From pm() Variable
        '.................................................................

        bToTextSub = True

        With grdOrderInstalment
            ' TransferToVariable copies the current grid row into the grid's pi, ps and pm
            ' properties, which are read below.
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Available Deposit: ")
            iOrderInstID = .piOrderInstID
            iAccountID = .piAccountID
            ' The description defaults to "Use Deposit from Order No" plus the order number.
            ' Because bToTextSub is set, this does not count as a user edit.
            dcbTransactionDescription.Text = clsEagle.譯句子("Use Deposit from Order No ") & .psOrderNo

            ' The total must be summed first; the used amount is recomputed only when the
            ' instalment grid has rows. With no rows, mDepositUsedForInvoice keeps whatever value
            ' it last held.
            sbrCalculateTotalOrderDeposit()
            If grdInstalment.VisibleRowCount > 0 Then sbrCalculateOrderDepositUsed()
            numTotalDepositForInvoice.Text = Format(mTotalDepositForInvoice, MDI.FORMAT_CURRENCY)
            numDepositUsedForInvoice.Text = Format(mDepositUsedForInvoice, MDI.FORMAT_CURRENCY)
            ' Example: a total deposit of 500 with 200 used leaves a balance of 300 available for
            ' this invoice.
            numDepositBalanceForInvoice.Text = Format(mTotalDepositForInvoice - mDepositUsedForInvoice, MDI.FORMAT_CURRENCY)
            ' The order instalment's deposit balance for this account and currency is computed
            ' through clsEagle as a total minus an amount used, rounded to MDI.DECIMAL_CURRENCY
            ' places.
            mOrderInstDepositBalance = Math.Round(clsEagle.算客戶訂單指示_戶口_指示貨幣_總攤付(iOrderInstID, iAccountID, riInstCurrencyID) - clsEagle.算客戶訂單指示_戶口_指示貨幣_攤付已使用(iOrderInstID, iAccountID, riInstCurrencyID), MDI.DECIMAL_CURRENCY)

            ' When the deposit currency differs from the invoice currency, a rate is fetched for
            ' the two currencies and the deposit's transaction date. Otherwise the rate is 1.
            If .piCurrencyID <> riInstCurrencyID Then
                numExchangeRate.Text = Format(clsEagle.算日期之貨幣兌換率(.piCurrencyID, riInstCurrencyID, .pyTransactDate), MDI.FORMAT_EXCHANGE_RATE)
                ' The debit cap is the smaller of the deposit balance and the invoice balance
                ' converted back at the rate. Example: a deposit balance of 500, an invoice
                ' balance of 800 and a rate of 2 give min(500, 400) = 400, rounded to currency
                ' decimals.
                numTransactDebit.NumberMax = Math.Round(Math.Min(CDec(numDepositBalanceForInvoice.Text), _
                 CDec(numInvoiceInstBalance.Text) / CDec(numExchangeRate.Text)), MDI.DECIMAL_CURRENCY)
                numTransactDebit.Digit = Format(Math.Min(CDec(numDepositBalanceForInvoice.Text), _
                 CDec(numInvoiceInstBalance.Text) / CDec(numExchangeRate.Text)), MDI.FORMAT_CURRENCY)
                ' The balance box shows the deposit balance multiplied by the rate, matching the
                ' label "Balance in" plus the invoice symbol.
                numCurrencyBalance.Text = Format(CDec(numDepositBalanceForInvoice.Text) * CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)

                gbxOrderDepositUse.Text = clsEagle.譯句子("Order Deposit Use (") & .psSymbol & ")"
            Else
                numExchangeRate.Text = Format(1, MDI.FORMAT_EXCHANGE_RATE)
                numTransactDebit.NumberMax = Math.Round(Math.Min(CDec(numDepositBalanceForInvoice.Text), _
                 CDec(numInvoiceInstBalance.Text)), MDI.DECIMAL_CURRENCY)
                numTransactDebit.Digit = Format(Math.Min(CDec(numDepositBalanceForInvoice.Text), _
                 CDec(numInvoiceInstBalance.Text)), MDI.FORMAT_CURRENCY)
                numCurrencyBalance.Text = numDepositBalanceForInvoice.Text

                gbxOrderDepositUse.Text = clsEagle.譯句子("Order Deposit Use")
            End If
        End With

        ' Filling the fields fires change events that set bDataChanged. It is cleared here, and
        ' bToTextSub is lowered only afterwards.
        bDataChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrToText_InstalmentGrid()
        '.................................................................
        'Original Name : sbrToText_InstalmentGrid
        'Date Create   : 2005-08-07
        'Function      : For SbrDisplay Value From pm() Variable
        '.................................................................

        bToTextSub = True

        With grdInstalment
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Collection / Instalment: ")
            ' The transaction ID is taken from the grid even when it shows no rows. The order and
            ' account IDs are taken only when a row is visible, so an empty grid keeps those from
            ' the order grid.
            iTransactID = .piFromTransactID
            If .VisibleRowCount > 0 Then
                iOrderInstID = .piOrderInstID
                iAccountID = .piFromAccountID
            End If
            iInstalmentID = .piInstalmentID

            ' sbrCalculateOrderDepositUsed overwrites iTransactID and iInstalmentID with its own
            ' matches, or with 0 when none match. The values copied just above last only until
            ' this call.
            sbrCalculateTotalOrderDeposit()
            sbrCalculateOrderDepositUsed()
            numTotalDepositForInvoice.Text = Format(mTotalDepositForInvoice, MDI.FORMAT_CURRENCY)
            numDepositUsedForInvoice.Text = Format(mDepositUsedForInvoice, MDI.FORMAT_CURRENCY)
            numDepositBalanceForInvoice.Text = Format(mTotalDepositForInvoice - mDepositUsedForInvoice, MDI.FORMAT_CURRENCY)
            mOrderInstDepositBalance = Math.Round(clsEagle.算客戶訂單指示_戶口_指示貨幣_總攤付(iOrderInstID, iAccountID, riInstCurrencyID) - clsEagle.算客戶訂單指示_戶口_指示貨幣_攤付已使用(iOrderInstID, iAccountID, riInstCurrencyID), MDI.DECIMAL_CURRENCY)

            If .piToCurrencyID <> riInstCurrencyID Then
                numExchangeRate.Text = Format(clsEagle.算日期之貨幣兌換率(.piToCurrencyID, riInstCurrencyID, .pyToTransactDate), MDI.FORMAT_EXCHANGE_RATE)
                ' For an existing use, the record's own amount is added back on top of the
                ' remaining room, so a correction can keep or raise it. Example at rate 1: 150 +
                ' min(200, 300) = 350. This branch reads pmTransactDebit; the same-currency branch
                ' reads pmTransactCredit.
                numTransactDebit.NumberMax = Math.Round(.pmTransactDebit + _
                 Math.Min(CDec(numDepositBalanceForInvoice.Text), CDec(numInvoiceInstBalance.Text) / CDec(numExchangeRate.Text)), MDI.DECIMAL_CURRENCY)
                numTransactDebit.Digit = Format(.pmTransactDebit, MDI.FORMAT_CURRENCY)
                numCurrencyBalance.Text = Format(CDec(numDepositBalanceForInvoice.Text) * CDec(numExchangeRate.Text), MDI.FORMAT_CURRENCY)

                gbxOrderDepositUse.Text = clsEagle.譯句子("Order Deposit Use (") & .psToSymbol & ")"
            Else
                numExchangeRate.Text = Format(1, MDI.FORMAT_EXCHANGE_RATE)
                numTransactDebit.NumberMax = Math.Round(.pmTransactCredit + _
                 Math.Min(CDec(numDepositBalanceForInvoice.Text), CDec(numInvoiceInstBalance.Text)), MDI.DECIMAL_CURRENCY)
                numTransactDebit.Digit = Format(.pmTransactCredit, MDI.FORMAT_CURRENCY)
                numCurrencyBalance.Text = Format(CDec(numDepositBalanceForInvoice.Text), MDI.FORMAT_CURRENCY)

                gbxOrderDepositUse.Text = clsEagle.譯句子("Order Deposit Use")
            End If

            ' The note is set from the grid row last, after the calculation above has already
            ' written a matched row's note into the same box.
            txtTransactNote.Text = .ptToTransactNote
        End With

        bDataChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrCalculateTotalOrderDeposit()
        '.................................................................
        'Function Name : sbrCalculateTotalOrderDeposit
        'Date Create   : 2005-04-06
        'Function      : Loop the whole grid Order Instalment and Sum up column Transact Credit
        '.................................................................

        mTotalDepositForInvoice = 0
        ' Sums TransactCredit over every order instalment row whose order instalment, invoice
        ' instalment and account all match the current selection. Rows that match on only some of
        ' these are skipped.
        For Each rwOrderInstalment In grdOrderInstalment.DataSet.Tables("dtCustomerOrder_Instalment").Rows
            ' riInvoiceInstID is compared here, not the invoice currently chosen in fcbInvoiceNo.
            ' The sums therefore stay tied to the invoice instalment the form was opened with.
            If iOrderInstID = CInt(rwOrderInstalment("OrderInstID")) And riInvoiceInstID = CInt(rwOrderInstalment("InvoiceInstID")) And _
             iAccountID = CInt(rwOrderInstalment("AccountID")) Then
                mTotalDepositForInvoice = mTotalDepositForInvoice + CDec(rwOrderInstalment("TransactCredit"))
            End If
        Next
    End Sub

    Private Sub sbrCalculateOrderDepositUsed()
        '.................................................................
        'Function Name : sbrCalculateOrderDepositUsed
        'Date Create   : 2005-04-06
        'Function      : Loop the whole grid Instalment and Sum up column Transact Debit
        '.................................................................

        bDepositInInstalment = False
        ' The IDs, the sum and the date, number and note fields are reset before scanning. No
        ' matching row therefore leaves zero IDs and blank fields, and sbrDataGuard then offers
        ' Add.
        iTransactID = 0
        iInstalmentID = 0
        mDepositUsedForInvoice = 0
        dteTransactDate.Value = Today
        txtTransactNo.ResetText()
        txtTransactNote.ResetText()
        If grdInstalment.RowCount > 0 Then
            For Each rwInstalment In grdInstalment.DataSet.Tables("dtInstalment_Transact").Rows
                ' A row counts only if its order instalment, invoice instalment and source account
                ' all match the current selection.
                If iOrderInstID = CInt(rwInstalment("OrderInstID")) And riInvoiceInstID = CInt(rwInstalment("InvoiceInstID")) And _
                 iAccountID = CInt(rwInstalment("FromAccID")) Then
                    bDepositInInstalment = True
                    iTransactID = CInt(rwInstalment("FromTransactID"))
                    iInstalmentID = CInt(rwInstalment("InstalmentID"))
                    ' Debits accumulate over all matching rows. The IDs and field texts are
                    ' overwritten on each match, so with several matches the last row in the table
                    ' decides what is shown and edited.
                    mDepositUsedForInvoice = mDepositUsedForInvoice + CDec(rwInstalment("TransactDebit"))
                    dteTransactDate.Value = CDate(rwInstalment("FromTransactDate"))
                    txtTransactNo.Text = CStr(rwInstalment("FromTransactNo"))
                    dcbTransactionDescription.Text = CStr(rwInstalment("FromTransactDescription"))
                    txtTransactNote.Text = CStr(rwInstalment("FromTransactNote"))
                End If
            Next
        End If
    End Sub

    '+-----------------------------------------------------------------------+
    '|                       DATA GUARD IMPLEMENTATION                       |
    '+-----------------------------------------------------------------------+
    Private Function fxDataError() As Boolean
        '.................................................................
        'Function Name : fxDataError
        'Date Create   : 2003-02-03
        'Function      : To Check Whether Data Can be Saved
        '.................................................................

        '.................................................................
        'False ='s the data looks good.  True ='s the data does not meet
        'the requirements, so disable the Insert button.
        '.................................................................

        If dcbTransactionDescription.Text.Trim = "" Or numTransactDebit.IsError Then Return True
        ' True is returned when the description is blank or the debit box reports an error; False
        ' means the entry can be saved.
        Return False

    End Function

    Private Sub sbrDataGuard()
        '.................................................................
        'Original Name : sbrDataGuard
        'Date Create   : 2004-02-03
        'Function      : To Enable Or Disable Save Button
        '.................................................................

        If Not bToTextSub And Not bReset And bNotInitialize Then
            ' Saving also requires a positive order instalment, invoice instalment and account ID.
            ' Missing any of them disables Add and Correct, even when the fields are valid.
            If fxDataError() = False And iOrderInstID > 0 And riInvoiceInstID > 0 And iAccountID > 0 Then
                ' Once a matching instalment exists, only Correct is offered, plus Delete when its
                ' ID is positive. Example: with iInstalmentID = 7, Correct and Delete are on and
                ' Add is off.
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
                ' With invalid data, Add and Correct are both disabled, yet Delete still follows
                ' iInstalmentID. An existing use can therefore be deleted even while its fields do
                ' not validate.
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                If iInstalmentID > 0 Then btnDelete.Enabled = True Else btnDelete.Enabled = False
            End If
        End If
    End Sub
End Class
