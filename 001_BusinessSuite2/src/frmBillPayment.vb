''' <summary>
''' Lets the user pick a supplier's outstanding or settled bill instalments and record payments
''' against them. Load applies connection settings and config, loads the grid, and only then sets
''' bNotInitialize so that change handlers start to act. Every selection change (field, supplier,
''' due date, done checkbox, grid row) follows the same sequence: batReload_grdBillPaymentBySupplier
''' reloads the grid, sbrToText_BillPaymentGrid copies the current row into fields and labels, and
''' sbrDataGuard enables Pay and shows Settle. The flags bReset, bToTextSub, bFieldSelect and
''' bCellChange stop handlers from running while the code itself is changing controls, and
''' bDataChanged drives the unsaved-changes prompt when the form closes. Payment goes through
''' frmInstalment when the FinanceTool2Lic config is set, and otherwise posts numPayAmount directly
''' through clsEagle.
''' </summary>
Public Class frmBillPayment
    Inherits System.Windows.Forms.Form
#Region "    Data    "
    'CLASS
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' Used only for the start and end dates of DATA_PERIOD that bound the grid's bill dates.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    'VARIABLE 
    Private iSupplierCurID As Integer
    ''' <summary>
    ''' Instalment id of the grid's current row, set in sbrToText_BillPaymentGrid and passed to the
    ''' summary, pay and settle calls.
    ''' </summary>
    Private iBillInstID As Integer
    ''' <summary>
    ''' Bill number of the current row; it goes into the transaction description that frmInstalment
    ''' shows.
    ''' </summary>
    Private sBillNo As String

    ''' <summary>
    ''' Current row's instalment amount; without the licence it is also the upper limit of
    ''' numPayAmount.
    ''' </summary>
    Private mBillInstAmount As Decimal
    ''' <summary>
    ''' Total deposit for the instalment in its own currency, rounded to DECIMAL_CURRENCY.
    ''' </summary>
    Private mBillInstDeposit As Decimal
    ''' <summary>
    ''' Deposit already used up to the due date; any value above zero blocks Pay when the licence is
    ''' absent.
    ''' </summary>
    Private mBillInstDepositUsed As Decimal
    ''' <summary>
    ''' Paid amount with deposit usage taken out, e.g. paid 600 with 200 deposit used shows 400.
    ''' </summary>
    Private mBillInstNormalPaid As Decimal
    ''' <summary>
    ''' Balance of the current row; sbrDataGuard uses it with mBillInstAmount to decide whether
    ''' Settle is shown.
    ''' </summary>
    Private mBillInstBalance As Decimal
    ''' <summary>
    ''' Instalment amount minus deposit used; zero means the deposit covered everything, and
    ''' fxDataError then blocks Pay.
    ''' </summary>
    Private mBillInstAmountAfterDeposit As Decimal

    ''' <summary>
    ''' Supplier-wide totals up to the due date, each rounded to DECIMAL_CURRENCY in
    ''' batCalculateSummaryToTextBox.
    ''' </summary>
    Private mTotalBillAmount As Decimal
    Private mTotalDepositUsed As Decimal
    Private mTotalBillBalance As Decimal

    Private mAdjustmentLimit As Decimal

    'FLAG
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set while the field combo resets the supplier combo, so the supplier handler does not also
    ''' reload the grid.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' Set when CurrentCellChanged has already refreshed the fields, so the MouseUp that follows
    ''' does not repeat the work; MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True during btnNext_Click, which suppresses the grid, text and date handlers and
    ''' sbrDataGuard until the reset is complete.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while code writes to controls, so the TextChanged and ValueChanged handlers do not
    ''' treat those writes as user edits.
    ''' </summary>
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Checked in the Closing handler to ask before discarding unsaved changes.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Copied from config; chooses between the frmInstalment pay path and the direct pay path, and
    ''' changes the guard rules.
    ''' </summary>
    Private bFinanceToolLic As Boolean

    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    ''' <summary>
    ''' Loop variables for the control scan. Recursion reassigns ctlContainer, but each For Each
    ''' keeps its own enumerator.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

#End Region

#Region "    Variable    "
    ''' <summary>
    ''' Separate instance used for FORMAT_CURRENCY and CURRENCY_ID; the other settings are read
    ''' through the type name.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2
#End Region

#Region " Parameters suppose to Debug.Write but Msg "
    ''' <summary>
    ''' Puts the changed flag, organisation and pay limits into the caption, but only when DESIGN is
    ''' on.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then Text = _
        "Chg'd:" & bDataChanged & _
        "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID & _
        "  Max:" & Format(numPayAmount.NumberMax, MDI.FORMAT_CURRENCY) & _
        "  Min:" & Format(numPayAmount.NumberMin, MDI.FORMAT_CURRENCY)
    End Sub
#End Region

#Region "    Form Layer     "

    ''' <summary>
    ''' Must run before any clsEagle or clsMDI data call, which is why Load calls it first.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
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
    ''' Sets the date format, the licence mode and the filters for both combos and the grid from
    ''' shared settings.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDueBy.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        ' CBool on a missing hashtable entry (Nothing) gives False, so the licence mode is off
        ' unless the key is set.
        If CBool(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("FinanceTool2Lic")) Then
            ' With the licence, the amount is entered in frmInstalment, so this box is
            ' display-only and skipped by Tab.
            numPayAmount.ReadOnly = True
            numPayAmount.TabStop = False
            bFinanceToolLic = True
        Else
            numPayAmount.ReadOnly = False
            bFinanceToolLic = False
        End If

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        ' The supplier combo initially lists suppliers whose bill payments are not done;
        ' chkPaidBill_CheckedChanged switches this filter.
        With fcbSupplierWithBillDebit
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        ' The grid only shows bills dated inside the current data period of the organisation.
        With grdBillPayment
            .ShowColumn = BillPaymentGrid.eGridStyle.BillPayment_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByBillPaymentDone = BillPaymentGrid.eBoolean.No
            .FindFromBillDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillBillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .ShowColumn = BillPaymentGrid.eGridStyle.BillPayment_Auto
        End With
    End Sub

    ''' <summary>
    ''' Walks every top-level control and sets tooltips from help text.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Sets the translated help tooltip, then recurses into the controls of any control whose type
    ''' is listed in ContainerType.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            Me.ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助((Me.Name), (.Name))))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Order matters: settings and config first, then load the grid, then set bNotInitialize so the
    ''' row copy and guard run once with handlers now live.
    ''' </summary>
    Private Sub frmBillPaymentLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        iSupplierCurID = -1
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        batReload_grdBillPaymentBySupplier()
        bNotInitialize = True
        sbrToText_BillPaymentGrid()
        ' Cleared after the first row copy so that loading never counts as an unsaved change.
        bDataChanged = False
        sbrDataGuard()

        sbrVariable()

        fcbSupplierWithBillDebit.Focus()
    End Sub

    ''' <summary>
    ''' Answering No cancels the close. In every other case the form's name is removed from the
    ''' open-forms list so it can be opened again.
    ''' </summary>
    Private Sub frmBillPaymentLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If bDataChanged Then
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

#End Region

#Region "   User Defined Function (UDF)     "
    ''' <summary>
    ''' Skipped while the grid is loading its data set, during a reset, or before Load has finished.
    ''' </summary>
    Private Sub grdBillPayment_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBillPayment.CurrentCellChanged
        If grdBillPayment.NotLoadDataSet And Not bReset And bNotInitialize Then
            bCellChange = True
            sbrToText_BillPaymentGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Clicking the cell that is already current raises no CurrentCellChanged, so MouseUp refreshes
    ''' unless CurrentCellChanged just did.
    ''' </summary>
    Private Sub grdBillPayment_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdBillPayment.MouseUp
        If Not bCellChange Then
            sbrToText_BillPaymentGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    Private Sub grdBillPayment_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBillPayment.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Resets the supplier combo to its first entry filtered by the chosen field; bFieldSelect
    ''' keeps the supplier handler from reacting to that change.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If fcbFieldWithSupplier.NotSystemChange And bNotInitialize Then
            bFieldSelect = True
            With fcbSupplierWithBillDebit
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then .SelectedValue = 0
            End With

            batReload_grdBillPaymentBySupplier()
            batResetEditingColumn()
            bFieldSelect = False
            sbrDataGuard()
            sbrVariable()

            ' Cleared last because resetting the editing controls above can raise change events.
            bDataChanged = False
        End If
    End Sub
    ''' <summary>
    ''' A supplier value of 0 means no supplier; currency is set to -1 and the currency label keeps
    ''' only its caption.
    ''' </summary>
    Private Sub fcbSupplierWithBill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithBillDebit.SelectedIndexChanged
        If fcbSupplierWithBillDebit.NotSystemChange And Not bFieldSelect And bNotInitialize Then
            batResetEditingColumn()
            If CInt(fcbSupplierWithBillDebit.SelectedValue) = 0 Then
                clsEagle.讀供應商(-1)
                iSupplierCurID = -1
                pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
            Else
                clsEagle.讀供應商(fcbSupplierWithBillDebit.SelectedValue)
                ' Currency comes from the supplier record read on the line above, before the
                ' summary that uses it.
                iSupplierCurID = clsEagle.piCurrencyID
                batCalculateSummaryToTextBox()
                pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & _
                clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iSupplierCurID, EagleClass.eGetString.CURRENCY_NAME)
            End If

            batReload_grdBillPaymentBySupplier()
            sbrToText_BillPaymentGrid()
            sbrDataGuard()
            sbrVariable()

            bDataChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the typed amount as unsaved and re-runs the guard so Pay tracks what the user types.
    ''' </summary>
    Private Sub numPayAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPayAmount.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub
    ''' <summary>
    ''' Reformats a valid number to the currency format when the user leaves the box; non-numeric
    ''' text is left as typed.
    ''' </summary>
    Private Sub numPayAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPayAmount.LostFocus
        If numPayAmount.IsNumber Then
            numPayAmount.Text = Format(CDec(numPayAmount.Text), MDI.FORMAT_CURRENCY)
        End If
    End Sub
    ''' <summary>
    ''' Opens the Bill Payment help topic in the default browser. If that fails, it shows the
    ''' address to open by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=151#Bill_Payment")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                  "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=151#Bill_Payment' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Not gated by any flag. It zeroes the pay amount, reloads the supplier list for done or
    ''' not-done bills, keeps the field filter, and reloads the grid.
    ''' </summary>
    Private Sub chkPaidBill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBillPaymentDone.CheckedChanged
        numPayAmount.Text = Format(0, MDI.FORMAT_CURRENCY)
        With fcbSupplierWithBillDebit
            If chkBillPaymentDone.Checked Then
                .FindByDone = FieldComboBox.eBoolean.Yes
            Else
                .FindByDone = FieldComboBox.eBoolean.No
            End If
            .DisplayField = FieldComboBox.eField.SupplierWithBillDebit
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
        End With
        batReload_grdBillPaymentBySupplier()
        sbrToText_BillPaymentGrid()
        sbrDataGuard()
        bDataChanged = False
    End Sub
    ''' <summary>
    ''' The due date is the upper bound of payment dates, so changing it reloads the grid and
    ''' recomputes the row values and totals.
    ''' </summary>
    Private Sub dteDueBy_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDueBy.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            batReload_grdBillPaymentBySupplier()
            sbrToText_BillPaymentGrid()
            batCalculateSummaryToTextBox()
            sbrDataGuard()
            sbrVariable()
            bDataChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Marks unsaved changes under the same conditions as numPayAmount_TextChanged.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize And Not bReset And Not bToTextSub Then bDataChanged = True
    End Sub

    ''' <summary>
    ''' When the dialog returns new text, it retranslates the affected controls and refreshes
    ''' clsEagle's translation set. On reverse, it reapplies the grid columns and retranslates the
    ''' whole form.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET

                If .rbReverse Then
                    grdBillPayment.ShowColumn = BillPaymentGrid.eGridStyle.BillPayment_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Help dialog status panels repeat the reasons fxDataError blocks Pay: deposit covers the full
    ''' amount, or deposit is used without the licence.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As frmHelp
        frmHelp = New frmHelp
        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .pnlName.Text = grdBillPayment.psBillNo
            If grdBillPayment.RowCount > 0 Then
                With .pnlStatus1
                    If mBillInstAmountAfterDeposit = 0 Then
                        .Text = clsEagle.譯句子("Full Payment in advance")
                    Else
                        .Text = clsEagle.譯句子("Not advance full Payment")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can’t Pay if full Payment made by Deposit or advance.")
                End With
                With .pnlStatus2
                    If (Not bFinanceToolLic) And mBillInstDepositUsed > 0 Then
                        .Text = clsEagle.譯句子("Deposit or advance")
                        .ToolTipText = clsEagle.譯句子("Finance Tool module require to Pay with Deposit or advance.")
                    Else
                        .Text = ""
                        .ToolTipText = ""
                    End If
                End With
            Else
                .pnlStatus1.Text = ""
                .pnlStatus1.ToolTipText = ""
            End If
            .ShowDialog()
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Builds the grid filter from the done checkbox, supplier and due date, then loads it.
    ''' Supplier 0 becomes -1; otherwise the supplier totals are recomputed first.
    ''' </summary>
    Private Sub batReload_grdBillPaymentBySupplier()
        With grdBillPayment
            If chkBillPaymentDone.Checked Then
                .FindByBillPaymentDone = BillPaymentGrid.eBoolean.Yes
            Else
                .FindByBillPaymentDone = BillPaymentGrid.eBoolean.No
            End If

            If CInt(fcbSupplierWithBillDebit.SelectedValue) = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = fcbSupplierWithBillDebit.SelectedValue
                batCalculateSummaryToTextBox()
            End If

            ' Fixed lower bound, so every payment up to the due date (date part only) is included.
            .FindFromPaymentDate = New Date(2000, 1, 1)
            .FindTillPaymentDate = dteDueBy.Value.Date
            .LoadBillPayment()
        End With
    End Sub

#End Region

#Region "   Data Layer      "
    ''' <summary>
    ''' Recomputes three supplier totals for the current instalment, due date and done state, each
    ''' rounded to DECIMAL_CURRENCY. bToTextSub is held during the calls so any events raised are
    ''' not taken as edits.
    ''' </summary>
    Private Sub batCalculateSummaryToTextBox()
        bToTextSub = True

        mTotalBillAmount = Math.Round(clsEagle.算供應商帳單_付費日_稅後總額(fcbSupplierWithBillDebit.SelectedValue, iBillInstID, _
                                  mdiBusinessSuite2.ORGANIZATION_ID, dteDueBy.Value.Date, _
                                  chkBillPaymentDone.Checked), mdiBusinessSuite2.DECIMAL_CURRENCY)
        mTotalDepositUsed = Math.Round(clsEagle.算供應商帳單指示_指示貨幣_付費日_已使用攤付(fcbSupplierWithBillDebit.SelectedValue, iBillInstID, _
                               mdiBusinessSuite2.ORGANIZATION_ID, dteDueBy.Value.Date, _
                               chkBillPaymentDone.Checked, iSupplierCurID), mdiBusinessSuite2.DECIMAL_CURRENCY)
        mTotalBillBalance = Math.Round(clsEagle.算供應商帳單指示_付費日_總餘額(fcbSupplierWithBillDebit.SelectedValue, iBillInstID, _
                               mdiBusinessSuite2.ORGANIZATION_ID, dteDueBy.Value.Date, chkBillPaymentDone.Checked), mdiBusinessSuite2.DECIMAL_CURRENCY)

        bToTextSub = False
    End Sub

#End Region

#Region "    TextBox Layer      "

    ''' <summary>
    ''' Sets the due date back to today, reduces the labels to their captions and sets the pay
    ''' amount to zero.
    ''' </summary>
    Private Sub batResetEditingColumn()
        dteDueBy.Value = Today
        pnlBillInstAmount.Text = clsEagle.譯縮寫("Bill Amount: ")
        pnlBillInstDepositUsed.Text = clsEagle.譯縮寫("Deposit Used: ")
        pnlBillInstPaid.Text = clsEagle.譯縮寫("Bill Paid: ")
        pnlBillInstBalance.Text = clsEagle.譯縮寫("Bill Balance: ")
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        With numPayAmount
            .Digit = Format(0, MDI.FORMAT_CURRENCY)
        End With
    End Sub
    ''' <summary>
    ''' bReset is held for the whole reset so cell, text and date events are ignored; the guard runs
    ''' once at the end on the new state.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        bReset = True
        iSupplierCurID = -1
        sBillNo = ""
        btnBillSettled.Visible = False
        With fcbSupplierWithBillDebit
            .LoadDataSet()
            If .SelectedIndex > 0 Then .SelectedIndex = 0
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            .SelectedValue = 0
        End With

        batReload_grdBillPaymentBySupplier()
        batResetEditingColumn()

        bDataChanged = False
        bReset = False
        sbrDataGuard()
        sbrVariable()
        fcbSupplierWithBillDebit.Focus()
    End Sub
    ''' <summary>
    ''' Posts the full instalment amount with supplier 0 and a fixed date. Settle is only visible
    ''' for foreign-currency rows with a balance of 5% or less.
    ''' </summary>
    Private Sub btnBillSettled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBillSettled.Click
        With clsEagle

            .更供應商帳單指示付款_驗已付款(iBillInstID, mBillInstAmount, 0, New Date(2000, 1, 1), EagleClass.ePOP.ALL)
            If .pbSuccess Then
                batReload_grdBillPaymentBySupplier()
                batCalculateSummaryToTextBox()
                sbrToText_BillPaymentGrid()
                bDataChanged = False
                sbrDataGuard()
                fcbSupplierWithBillDebit.Focus()
            End If
        End With
    End Sub
    ''' <summary>
    ''' If a deposit balance remains, asks whether to continue; otherwise the answer is taken as
    ''' Yes.
    ''' </summary>
    Private Sub btnPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPay.Click
        If clsEagle.查供應商帳單指示_有押金餘額(iBillInstID, chkBillPaymentDone.Checked) Then
            mbrYesNo = MsgBox(clsEagle.譯句子("This Bill No still have balance Deposit, you can use it at Supplier Bill." & Chr(13) & Chr(10) _
                & "Continue anyway?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Instalment / Payment"))
        Else
            mbrYesNo = MsgBoxResult.Yes
        End If
        If mbrYesNo = MsgBoxResult.Yes Then
            If bFinanceToolLic Then
                clsEagle.讀供應商(fcbSupplierWithBillDebit.SelectedValue)
                ' The licence path pre-fills the instalment dialog, e.g. bill 1000 with 200
                ' deposit used gives an amount of 800. The grid reloads after the dialog however
                ' it was closed.
                With New frmInstalment
                    .Icon = Icon
                    .riBillInstID = iBillInstID
                    .riToCompanyID = clsEagle.piCompanyID
                    .riPersonID = 0
                    .riInstCurrencyID = iSupplierCurID
                    .dcbFromTransactionDescription.Text = clsEagle.譯句子("Pay for Bill No# ") & sBillNo
                    .nudDepositPercent.Value = 100
                    .rmInstAmount = mBillInstAmountAfterDeposit
                    .rdInstDepositUsed = mBillInstDepositUsed
                    .pnlGrandTotal.Text = clsEagle.譯句子("Grand Total: ") & Format(mBillInstAmountAfterDeposit, MDI.FORMAT_CURRENCY)
                    .pnlCurrency.Text = clsEagle.譯句子("Currency: ") & clsEagle.取字串_依證(EagleClass.eTable.SUPPLIER, fcbSupplierWithBillDebit.SelectedValue, EagleClass.eGetString.CURRENCY_NAME)
                    .ShowDialog()
                    batReload_grdBillPaymentBySupplier()
                    sbrToText_BillPaymentGrid()
                    batCalculateSummaryToTextBox()
                    .Dispose()
                End With
            Else
                With clsEagle
                    ' The direct path posts numPayAmount's text as the amount, with the due date
                    ' as the payment date; the grid reloads only if the update succeeded.
                    .更供應商帳單指示付款_驗已付款(iBillInstID, numPayAmount.Text, fcbSupplierWithBillDebit.SelectedValue, dteDueBy.Value.Date, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        batReload_grdBillPaymentBySupplier()
                        sbrToText_BillPaymentGrid()
                        batCalculateSummaryToTextBox()
                    End If
                End With
            End If
            bDataChanged = False
            sbrDataGuard()
            sbrVariable()
            fcbSupplierWithBillDebit.Focus()
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' TransferToVariable loads the current row into the grid's p* properties, which are then
    ''' copied into the form fields. Deposit usage is looked up for the instalment with supplier 0
    ''' at the due date.
    ''' </summary>
    Private Sub sbrToText_BillPaymentGrid()
        bToTextSub = True
        With grdBillPayment
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Bill Item: ")
            iBillInstID = .piBillInstID
            iSupplierCurID = .piCurrencyID
            sBillNo = .psBillNo
            mBillInstAmount = .pmBillInstAmount
            mBillInstDeposit = Math.Round(clsEagle.算供應商帳單指示_指示貨幣_總攤付(iBillInstID, iSupplierCurID), mdiBusinessSuite2.DECIMAL_CURRENCY)
            mBillInstDepositUsed = Math.Round(clsEagle.算供應商帳單指示_指示貨幣_付費日_已使用攤付(0, iBillInstID, mdiBusinessSuite2.ORGANIZATION_ID, dteDueBy.Value.Date, chkBillPaymentDone.Checked, iSupplierCurID), mdiBusinessSuite2.DECIMAL_CURRENCY)
            mBillInstNormalPaid = .pmBillInstPaid - mBillInstDepositUsed
            mBillInstBalance = .pmBillInstBalance
            mBillInstAmountAfterDeposit = mBillInstAmount - mBillInstDepositUsed

            With numPayAmount
                ' Without the licence the amount box is limited to 0 through the bill amount; with
                ' the licence the limits are left as they are.
                If Not bFinanceToolLic Then
                    .NumberMax = mBillInstAmount
                    .NumberMin = 0
                End If
                .Digit = Format(mBillInstAmount, MDI.FORMAT_CURRENCY)
            End With

            With pnlBillInstAmount

                .Text = clsEagle.譯縮寫("Bill Amount: ") & Format(mBillInstAmount, MDI.FORMAT_CURRENCY)
            End With
            With pnlBillInstDepositUsed
                .Text = clsEagle.譯縮寫("Deposit Used: ") & Format(mBillInstDepositUsed, MDI.FORMAT_CURRENCY)
            End With
            With pnlBillInstPaid
                .Text = clsEagle.譯縮寫("Bill Paid: ") & Format(mBillInstNormalPaid, MDI.FORMAT_CURRENCY)
            End With
            With pnlBillInstBalance

                ' Shows the balance read from the grid, the same value stored in mBillInstBalance.
                .Text = clsEagle.譯縮寫("Bill Balance: ") & Format(grdBillPayment.pmBillInstBalance, MDI.FORMAT_CURRENCY)
            End With
        End With
        bDataChanged = False
        bToTextSub = False
    End Sub
#End Region

#Region "    Data Guard      "
    ''' <summary>
    ''' Returns True when the amount is not a number, when deposit covers the whole instalment, or,
    ''' without the licence, when the amount exceeds its limit or any deposit was used. For example,
    ''' amount 500 with limit 400 and no licence returns True.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If numPayAmount.NotNumber Or _
            mBillInstAmountAfterDeposit = 0 Or _
            (Not bFinanceToolLic And (numPayAmount.IsOverflow Or mBillInstDepositUsed > 0)) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Does nothing while fields are being written, during a reset, or before Load has finished.
    ''' With no visible rows, Pay is disabled and Settle is hidden.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReset And bNotInitialize Then
            If grdBillPayment.VisibleRowCount <= 0 Then
                btnBillSettled.Visible = False
                btnPay.Enabled = False
            ElseIf bFinanceToolLic Then
                If Not fxDataError() Then
                    ' Runs only after fxDataError's NotNumber check has passed. Amounts of zero or
                    ' more enable Pay; negative amounts disable it.
                    Select Case CDec(numPayAmount.Text)
                        Case Is > 0
                            btnPay.Enabled = True
                        Case 0
                            btnPay.Enabled = True
                        Case Is < 0
                            btnPay.Enabled = False
                    End Select
                Else
                    btnPay.Enabled = False
                End If
                ' Settle requires a currency other than the home currency and a non-zero amount
                ' and balance, which also keeps the division from being by zero.
                If Not (MDI.CURRENCY_ID = iSupplierCurID) And Not (mBillInstAmount = 0) And Not (mBillInstBalance = 0) Then
                    ' Balance as a share of the amount, e.g. 40 of 1000 is 0.04 and shows Settle,
                    ' while 60 of 1000 is 0.06 and hides it.
                    If mBillInstBalance / mBillInstAmount <= 0.05 Then
                        btnBillSettled.Visible = True
                    Else
                        btnBillSettled.Visible = False
                    End If
                Else
                    btnBillSettled.Visible = False
                End If
            Else
                ' Without the licence Settle is never shown, and Pay depends only on fxDataError.
                btnBillSettled.Visible = False
                If Not fxDataError() Then
                    btnPay.Enabled = True
                Else
                    btnPay.Enabled = False
                End If
            End If
        End If
    End Sub
#End Region
End Class
