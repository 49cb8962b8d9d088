''' <summary>
''' Lists a customer's invoice instalments in grdInvoiceCollection and records a collection against
''' the instalment in the selected row. The field and customer combos, the collection-done checkbox
''' and the due-by date feed batReload_grdInvoiceCollectionByCustomer, which sets the grid's filters
''' and reloads it. sbrToText_InvoiceCollectionGrid then copies the current row into the form-level
''' amount fields and panels, and sbrDataGuard reads those fields to enable btnCollect and show
''' btnInvoiceSettled. The flags bNotInitialize, bReset, bToTextSub, bFieldSelect and bCellChange
''' are shared by the event handlers so that changes made by code are not treated as user edits.
''' Collection goes through frmInstalment when the FinanceTool2Lic config entry is true, or straight
''' through clsEagle otherwise, and either path reloads the grid and clears bDataChanged.
''' </summary>
Public Class frmInvoiceCollection

#Region " Global Variable "
    ''' <summary>
    ''' Gets its connection and translation settings in sbrApplyOption, then serves translation,
    ''' customer reads, the amount calculations and the collection update.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New BusinessSuite2.clsMDIClass

    ''' <summary>
    ''' Currency of the current customer or grid row, with -1 meaning no customer is selected. Set
    ''' from the grid row in sbrToText_InvoiceCollectionGrid and from the customer record when a
    ''' customer is picked; sbrDataGuard compares it with mdiBusinessSuite2.CURRENCY_ID.
    ''' </summary>
    Private iCustomerCurID As Integer

    ''' <summary>
    ''' Instalment id of the current grid row, assigned only in sbrToText_InvoiceCollectionGrid and
    ''' passed to every clsEagle calculation, the collection update and frmInstalment.
    ''' </summary>
    Private iInvoiceInstID As Integer

    Dim sInvoiceNo As String

    ''' <summary>
    ''' Figures for the current instalment, refreshed from the grid row by
    ''' sbrToText_InvoiceCollectionGrid.
    ''' </summary>
    Dim mInvoiceInstAmount As Decimal
    Dim mInvoiceInstDeposit As Decimal
    Dim mInvoiceInstDepositUsed As Decimal
    Dim mInvoiceInstNormalReceived As Decimal
    Dim mInvoiceInstBalance As Decimal
    ''' <summary>
    ''' Instalment amount minus deposit used: an amount of 1000 with 400 of deposit used gives 600.
    ''' A value of 0 means the deposit covers the whole instalment, and fxDataError then blocks
    ''' collection.
    ''' </summary>
    Dim mInvoiceInstAmountAfterDeposit As Decimal

    ''' <summary>
    ''' Customer-level totals up to the due-by date, filled by batCalculateSummaryToTextBox and
    ''' rounded to DECIMAL_CURRENCY.
    ''' </summary>
    Dim mTotalInvoiceAmount As Decimal
    Dim mTotalDepositUsed As Decimal
    Dim mTotalInvoiceBalance As Decimal
    Private mAdjustmentLimit As Decimal

    ''' <summary>
    ''' Stays False until Load has done its first grid load, so handlers fired while the form is
    ''' being built do nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set while the field combo is handled, so the customer combo's SelectedIndexChanged raised by
    ''' that reset is ignored.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' Set by CurrentCellChanged so that the MouseUp following the same click does not refresh the
    ''' row a second time.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' True while btnNext resets the form; the date, text and cell handlers and sbrDataGuard all
    ''' skip their work during that time.
    ''' </summary>
    Private bReset As Boolean
    ''' <summary>
    ''' True while code writes amounts into controls, so TextChanged and ValueChanged do not count
    ''' those writes as user edits.
    ''' </summary>
    Private bToTextSub As Boolean

    ''' <summary>
    ''' Set only by user edits to the collect amount (or Particular_Changed). Closing asks for
    ''' confirmation while it is True.
    ''' </summary>
    Private bDataChanged As Boolean
    ''' <summary>
    ''' Copy of the FinanceTool2Lic config entry. It chooses between the frmInstalment and direct
    ''' collection paths and the validation rules in fxDataError.
    ''' </summary>
    Private bFinanceToolLic As Boolean
    Private mbrOkCancel As MsgBoxResult
    Private mbrYesNo As MsgBoxResult

    ''' <summary>
    ''' Loop variables for the tooltip scan in sbrControlSetting and sbrScanControl.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

    Private MDI As New mdiBusinessSuite2

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only in design mode, puts the changed flag, organisation and collect-amount bounds into the
    ''' window title for inspection.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then

            Me.Text = "Chg'd:" & bDataChanged & _
                "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID & _
                "  Max:" & Format(numCollectAmount.NumberMax, mdiBusinessSuite2.FORMAT_CURRENCY) & _
                "  Min:" & Format(numCollectAmount.NumberMin, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
    End Sub

    ''' <summary>
    ''' Copies connection and translation settings from mdiBusinessSuite2 into both helper objects.
    ''' It must run before any clsEagle or clsMDI call, which is why Load calls it first.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = MDIBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = MDIBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub

    ''' <summary>
    ''' Applies the licence setting to the amount box and sets the filters of the field combo, the
    ''' customer combo and the grid.
    ''' </summary>
    Private Sub sbrApplyConfig()

        dteDueBy.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        ' A missing key yields Nothing, which CBool turns into False. With the licence, the amount
        ' box is read-only because the amount is entered in frmInstalment.
        If CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) Then
            numCollectAmount.ReadOnly = True
            numCollectAmount.TabStop = False
            bFinanceToolLic = True
        Else
            numCollectAmount.ReadOnly = False
            bFinanceToolLic = False
        End If

        With Me.fcbFieldWithCustomer
            .DisplayField = BusinessSuite2.FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = BusinessSuite2.FieldComboBox.eCompanyGroup.Customer
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = BusinessSuite2.FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        ' Lists customers whose invoices are printed and not done; chkCollectionDone later
        ' switches FindByDone and reloads this combo.
        With Me.fcbCustomerWithInvoice
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CustomerWithInvoice
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = BusinessSuite2.FieldComboBox.eBoolean.Yes
            .FindByDone = BusinessSuite2.FieldComboBox.eBoolean.No
            .DisplayField = BusinessSuite2.FieldComboBox.eField.CustomerWithInvoice
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        ' The grid starts with uncollected instalments whose invoice date lies between the start
        ' and end of the data period given by clsNebula.
        With grdInvoiceCollection
            .ShowColumn = InvoiceCollectionGrid.eGridStyle.InvoiceCollection_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByCollectionDone = BusinessSuite2.InvoiceCollectionGrid.eBoolean.No
            .FindFromInvoiceDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillInvoiceDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .ShowColumn = BusinessSuite2.InvoiceCollectionGrid.eGridStyle.InvoiceCollection_Auto
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a translated help tooltip on the control, then recurses into it when its exact runtime
    ''' type appears in clsMDI.ContainerType. A subclass of a listed type is not recursed into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                'Container Control
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Order matters here. Options come before config, and the first grid reload runs while
    ''' bNotInitialize is still False so the combo and grid handlers stay quiet. Only after that is
    ''' the flag set, so sbrToText_InvoiceCollectionGrid and sbrDataGuard can act on the loaded row.
    ''' </summary>
    Private Sub frmInvoiceCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call sbrApplyOption()
        Call sbrApplyConfig()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()

        Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        iCustomerCurID = -1
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        Call batReload_grdInvoiceCollectionByCustomer()
        bNotInitialize = True
        Call sbrToText_InvoiceCollectionGrid()
        ' Clears any change flag raised while the controls were filled for the first time.
        bDataChanged = False
        Call sbrDataGuard()
        Call sbrVariable()
        Me.fcbCustomerWithInvoice.Focus()
    End Sub

    ''' <summary>
    ''' Asks before discarding edits. Answering No cancels the close; otherwise the form's name is
    ''' removed from the shared open-form list only when the close actually goes ahead.
    ''' </summary>
    Private Sub frmInvoiceCollection_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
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

    ''' <summary>
    ''' Refreshes the amounts for the new row only when the grid is not loading its data set, no
    ''' reset is running and Load has finished. It sets bCellChange for MouseUp.
    ''' </summary>
    Private Sub grdInvoiceCollection_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInvoiceCollection.CurrentCellChanged
        If grdInvoiceCollection.NotLoadDataSet And Not bReset And bNotInitialize Then
            bCellChange = True
            Call sbrToText_InvoiceCollectionGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes on a click that did not change the current cell, such as clicking the row already
    ''' selected, and always clears bCellChange for the next click.
    ''' </summary>
    Private Sub grdInvoiceCollection_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdInvoiceCollection.MouseUp
        If Not bCellChange Then
            Call sbrToText_InvoiceCollectionGrid()
            Call sbrDataGuard()
            Call sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Clears a bCellChange flag left over from a cell change that was not followed by MouseUp in
    ''' the grid, so the next click is not skipped.
    ''' </summary>
    Private Sub grdInvoiceCollection_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInvoiceCollection.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Opens the tutorial page in the default browser; if that throws, the same address is shown so
    ''' the user can open it by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=152#Invoice_Collection")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=152#Invoice_Collection' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Narrows the customer combo to the chosen field and reloads the grid. bFieldSelect keeps the
    ''' customer handler from running for the combo changes made here.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If fcbFieldWithCustomer.NotSystemChange And bNotInitialize Then
            bFieldSelect = True

            With fcbCustomerWithInvoice
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                ' A real field (value > 0) selects the value-0 entry, which
                ' batReload_grdInvoiceCollectionByCustomer maps to customer filter -1.
                If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With

            Call batReload_grdInvoiceCollectionByCustomer()
            Call batResetEditingColumn()
            bFieldSelect = False
            Call sbrDataGuard()
            Call sbrVariable()
            bDataChanged = False
        End If
    End Sub

    ''' <summary>
    ''' When a customer is picked, clears the editing panels, reads the customer's currency, reloads
    ''' the grid and copies the first row and totals into the form.
    ''' </summary>
    Private Sub fcbCustomerWithInvoice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithInvoice.SelectedIndexChanged
        If fcbCustomerWithInvoice.NotSystemChange And Not bFieldSelect And bNotInitialize Then
            Call batResetEditingColumn()
            With clsEagle
                ' Value 0 is the no-customer entry: the customer is read with -1 and the currency
                ' panel is left without a name.
                If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
                    .讀客戶(-1)
                    iCustomerCurID = -1
                    pnlCurrency.Text = .譯縮寫("Currency: ")
                Else
                    .讀客戶(CInt(fcbCustomerWithInvoice.SelectedValue))
                    iCustomerCurID = .piCurrencyID
                    pnlCurrency.Text = .譯縮寫("Currency: ") & .取字串_依證(EagleClass.eTable.CURRENCY, iCustomerCurID, EagleClass.eGetString.CURRENCY_NAME)
                End If
            End With

            Call batReload_grdInvoiceCollectionByCustomer()
            Call sbrToText_InvoiceCollectionGrid()
            Call batCalculateSummaryToTextBox()
            Call sbrDataGuard()
            Call sbrVariable()
            bDataChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Only user typing marks the form dirty; the buttons are re-evaluated after each change so
    ''' Collect follows the amount typed.
    ''' </summary>
    Private Sub numCollectAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numCollectAmount.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            bDataChanged = True
            Call sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Reformatting the text raises TextChanged again, which passes through the same guard.
    ''' </summary>
    Private Sub numCollectAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numCollectAmount.LostFocus
        If numCollectAmount.IsNumber Then numCollectAmount.Text = Format(CDec(numCollectAmount.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
    End Sub

    ''' <summary>
    ''' Switches between collected and uncollected instalments: zeroes the amount, reloads the
    ''' customer combo with the matching done filter, reapplies the field filter and reloads the
    ''' grid. This handler does not check bNotInitialize.
    ''' </summary>
    Private Sub chkCollectedInvoice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCollectionDone.CheckedChanged
        numCollectAmount.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)

        With fcbCustomerWithInvoice
            If chkCollectionDone.Checked Then
                .FindByDone = FieldComboBox.eBoolean.Yes
            Else
                .FindByDone = FieldComboBox.eBoolean.No
            End If
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .LoadDataSet()
            .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
        End With


        Call batReload_grdInvoiceCollectionByCustomer()
        Call sbrDataGuard()
        bDataChanged = False
    End Sub

    ''' <summary>
    ''' A new due-by date changes the grid's collection-date upper bound and the totals, so
    ''' everything is reloaded; it is not counted as a user edit.
    ''' </summary>
    Private Sub dteDueBy_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDueBy.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            Call batReload_grdInvoiceCollectionByCustomer()
            Call sbrToText_InvoiceCollectionGrid()
            Call batCalculateSummaryToTextBox()
            Call sbrDataGuard()
            Call sbrVariable()
            bDataChanged = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the form dirty under the same guards as the amount box.
    ''' </summary>
    Private Sub Particular_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize And Not bReset And Not bToTextSub Then bDataChanged = True
    End Sub

    ''' <summary>
    ''' Lets the user relabel controls on this form. A non-empty result is applied to the affected
    ''' controls, and a reversal also rebuilds the grid columns and retranslates the whole form.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Re-assigns the shared translation dataset so later clsEagle translations use it
                ' after the label change.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdInvoiceCollection.ShowColumn = InvoiceCollectionGrid.eGridStyle.InvoiceCollection_Auto
                    Call clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog with this form's help title and note, the current invoice number, and
    ''' status lines that explain why Collect may be disabled.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                .Text = grdInvoiceCollection.psInvoiceNo
            End With

            If grdInvoiceCollection.RowCount > 0 Then
                With .pnlStatus1
                    ' Nothing is left after the deposit, which matches the case where fxDataError
                    ' blocks collection.
                    If mInvoiceInstAmountAfterDeposit = 0 Then
                        .Text = clsEagle.譯句子("Full Collection in advance")
                    Else
                        .Text = clsEagle.譯句子("Not advance full Collection")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can’t Collect if full Collection made by Deposit or advance.")
                End With

                With .pnlStatus2
                    ' Mirrors fxDataError: without the licence, any deposit used blocks
                    ' collection.
                    If Not bFinanceToolLic And mInvoiceInstDepositUsed > 0 Then
                        .Text = clsEagle.譯句子("Deposit or advance")
                        .ToolTipText = clsEagle.譯句子("Finance Tool module require to Collect payment with Deposit or advance.")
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
    ''' Builds the grid filter from the checkbox, the customer combo and the due-by date, then
    ''' reloads the grid. Customer value 0 becomes -1. The totals for a selected customer are
    ''' computed before LoadInvoiceCollection, using the iInvoiceInstID held at that moment.
    ''' </summary>
    Private Sub batReload_grdInvoiceCollectionByCustomer()
        With grdInvoiceCollection
            If chkCollectionDone.Checked Then
                .FindByCollectionDone = InvoiceCollectionGrid.eBoolean.Yes
            Else
                .FindByCollectionDone = InvoiceCollectionGrid.eBoolean.No
            End If
            If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
                .FindByCustomerID = -1
            Else
                .FindByCustomerID = CInt(fcbCustomerWithInvoice.SelectedValue)
                Call batCalculateSummaryToTextBox()
            End If

            .FindFromCollectionDate = #1/1/2000#
            ' Only the date part is used, so rows due later on the same day are still included.
            .FindTillCollectionDate = dteDueBy.Value.Date

            .LoadInvoiceCollection()
        End With
    End Sub

    ''' <summary>
    ''' Computes the three customer totals through clsEagle, each rounded to DECIMAL_CURRENCY
    ''' places; with 2 places, 1234.5678 becomes 1234.57. bToTextSub is raised for the duration.
    ''' </summary>
    Private Sub batCalculateSummaryToTextBox()
        bToTextSub = True

        mTotalInvoiceAmount = Math.Round(clsEagle.算客戶發票指示_收款日_稅後總額(CInt(fcbCustomerWithInvoice.SelectedValue), iInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, Me.dteDueBy.Value.Date, Me.chkCollectionDone.Checked), mdiBusinessSuite2.DECIMAL_CURRENCY)
        mTotalDepositUsed = Math.Round(clsEagle.算客戶發票指示_指示貨幣_收款日_攤付已使用(CInt(fcbCustomerWithInvoice.SelectedValue), iInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, Me.dteDueBy.Value.Date, True, Me.chkCollectionDone.Checked, iCustomerCurID), mdiBusinessSuite2.DECIMAL_CURRENCY)
        mTotalInvoiceBalance = Math.Round(clsEagle.算客戶發票指示_收款日_總餘額(CInt(fcbCustomerWithInvoice.SelectedValue), iInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, Me.dteDueBy.Value.Date, Me.chkCollectionDone.Checked), mdiBusinessSuite2.DECIMAL_CURRENCY)

        bToTextSub = False
    End Sub

    Private Sub batResetEditingColumn()
        ' If the date differs, ValueChanged fires and reloads the grid unless bReset or bToTextSub
        ' is set; btnNext sets bReset around this call.
        dteDueBy.Value = Today
        pnlInvoiceInstAmount.Text = clsEagle.譯縮寫("Invoice Amount: ")
        pnlInvoiceInstDeposit.Text = clsEagle.譯縮寫("Deposit Used: ")
        pnlInvoiceInstReceived.Text = clsEagle.譯縮寫("Invoice Received: ")
        pnlInvoiceInstBalance.Text = clsEagle.譯縮寫("Invoice Balance: ")
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        With numCollectAmount
            .Digit = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        End With
    End Sub

    ''' <summary>
    ''' Clears the form for the next customer. bReset is held True across the combo, grid and date
    ''' changes so their handlers do nothing. sbrDataGuard runs after bReset is cleared, because it
    ''' does nothing while bReset is True.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        bReset = True

        iCustomerCurID = -1
        btnInvoiceSettled.Visible = False

        With fcbCustomerWithInvoice
            .LoadDataSet()
            If .SelectedIndex > 0 Then .SelectedIndex = 0
            .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
            .SelectedValue = 0
        End With

        Call batReload_grdInvoiceCollectionByCustomer()
        Call batResetEditingColumn()
        bDataChanged = False
        bReset = False
        Call sbrDataGuard()
        Call sbrVariable()
        Me.fcbCustomerWithInvoice.Focus()
    End Sub

    ''' <summary>
    ''' Records a collection of the full instalment amount dated today, then refreshes the grid,
    ''' totals and amounts only when clsEagle reports success.
    ''' </summary>
    Private Sub btnInvoiceSettled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvoiceSettled.Click

        With clsEagle

            .更客戶發票指示收款_驗已收款(CInt(fcbCustomerWithInvoice.SelectedValue), iInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, Today, mInvoiceInstAmount, EagleClass.ePOP.ALL)


            If .pbSuccess Then
                Call batReload_grdInvoiceCollectionByCustomer()
                Call batCalculateSummaryToTextBox()
                Call sbrToText_InvoiceCollectionGrid()
                bDataChanged = False
                Call sbrDataGuard()
                Me.fcbCustomerWithInvoice.Focus()
            End If

        End With
    End Sub

    Private Sub btnCollect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCollect.Click

        ' Warns when the instalment still holds unused deposit; with no deposit left the
        ' collection goes ahead without a prompt.
        If clsEagle.查客戶發票指示_有押金餘額(iInvoiceInstID, True, chkCollectionDone.Checked) Then
            mbrYesNo = MsgBox(clsEagle.譯句子("This Invoice No still have balance Deposit, you can use it at Customer Invoice." & vbNewLine & "Continue anyway?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Instalment / Collection"))
        Else
            mbrYesNo = MsgBoxResult.Yes
        End If

        If mbrYesNo = MsgBoxResult.Yes Then
            If bFinanceToolLic Then
                ' Reads the customer so piCompanyID can be passed to frmInstalment.
                clsEagle.讀客戶(CInt(fcbCustomerWithInvoice.SelectedValue))

                Dim frmInstal As New frmInstalment
                With frmInstal
                    .Icon = Me.Icon
                    .riInvoiceInstID = iInvoiceInstID
                    .riFromCompanyID = clsEagle.piCompanyID
                    .riPersonID = 0
                    .riInstCurrencyID = iCustomerCurID
                    .dcbToTransactionDescription.Text = clsEagle.譯句子("Collection for Invoice No# ") & sInvoiceNo
                    ' Pre-fills the instalment dialog with the amount left after deposit. The
                    ' dialog result is not checked, so the grid and totals are reloaded whenever
                    ' it closes.
                    .nudDepositPercent.Value = 100
                    .rmInstAmount = mInvoiceInstAmountAfterDeposit
                    .rdInstDepositUsed = mInvoiceInstDepositUsed
                    .pnlGrandTotal.Text = clsEagle.譯句子("Grand Total: ") & Format(mInvoiceInstAmountAfterDeposit, mdiBusinessSuite2.FORMAT_CURRENCY)
                    .pnlCurrency.Text = clsEagle.譯句子("Currency: ") & clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iCustomerCurID, EagleClass.eGetString.CURRENCY_NAME)
                    .ShowDialog()

                    Call batReload_grdInvoiceCollectionByCustomer()
                    Call sbrToText_InvoiceCollectionGrid()
                    Call batCalculateSummaryToTextBox()
                    .Dispose()
                End With
            Else
                ' Posts the typed amount on the due-by date. btnCollect is enabled only when
                ' fxDataError has found the text to be a number.
                clsEagle.更客戶發票指示收款_驗已收款(CInt(fcbCustomerWithInvoice.SelectedValue), iInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, dteDueBy.Value.Date, CDec(numCollectAmount.Text), EagleClass.ePOP.ALL)


                If clsEagle.pbSuccess Then
                    Call batReload_grdInvoiceCollectionByCustomer()
                    Call sbrToText_InvoiceCollectionGrid()
                    Call batCalculateSummaryToTextBox()
                End If
            End If

            bDataChanged = False
            Call sbrDataGuard()
            Call sbrVariable()
            Me.fcbCustomerWithInvoice.Focus()

        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' TransferToVariable loads the current row into the grid's properties, which are copied into
    ''' the form fields. Deposit-derived values are then computed: with 1000 invoiced, 700 received
    ''' and 200 of deposit used, normal received is 500 and the amount after deposit is 800.
    ''' </summary>
    Private Sub sbrToText_InvoiceCollectionGrid()
        bToTextSub = True
        With grdInvoiceCollection
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Invoice Item: ")

            iInvoiceInstID = .piInvoiceInstID
            iCustomerCurID = .piCurrencyID

            sInvoiceNo = .psInvoiceNo

            mInvoiceInstAmount = .pmInvoiceInstAmount
            mInvoiceInstDeposit = Math.Round(clsEagle.算客戶發票指示_指示貨幣_總攤付(iInvoiceInstID, iCustomerCurID), mdiBusinessSuite2.DECIMAL_CURRENCY)
            mInvoiceInstDepositUsed = Math.Round(clsEagle.算客戶發票指示_指示貨幣_收款日_攤付已使用(0, iInvoiceInstID, mdiBusinessSuite2.ORGANIZATION_ID, dteDueBy.Value.Date, True, chkCollectionDone.Checked, iCustomerCurID), mdiBusinessSuite2.DECIMAL_CURRENCY)
            mInvoiceInstNormalReceived = .pmInvoiceInstReceived - mInvoiceInstDepositUsed
            mInvoiceInstBalance = .pmInvoiceInstBalance
            mInvoiceInstAmountAfterDeposit = mInvoiceInstAmount - mInvoiceInstDepositUsed

            With numCollectAmount
                ' With the licence the bounds are left as they are. Either way, Digit shows the
                ' full instalment amount as the default collect amount.
                If bFinanceToolLic Then
                Else
                    .NumberMax = mInvoiceInstAmount
                    .NumberMin = 0
                End If
                .Digit = Format(mInvoiceInstAmount, mdiBusinessSuite2.FORMAT_CURRENCY)
            End With

            pnlInvoiceInstAmount.Text = clsEagle.譯縮寫("Invoice Amount: ") & Format(mInvoiceInstAmount, mdiBusinessSuite2.FORMAT_CURRENCY)
            pnlInvoiceInstDeposit.Text = clsEagle.譯縮寫("Deposit Used: ") & Format(mInvoiceInstDepositUsed, mdiBusinessSuite2.FORMAT_CURRENCY)
            pnlInvoiceInstReceived.Text = clsEagle.譯縮寫("Invoice Received: ") & Format(mInvoiceInstNormalReceived, mdiBusinessSuite2.FORMAT_CURRENCY)
            pnlInvoiceInstBalance.Text = clsEagle.譯縮寫("Invoice Balance: ") & Format(.pmInvoiceInstBalance, mdiBusinessSuite2.FORMAT_CURRENCY)
        End With
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Returns True when the amount is not a number or the deposit covers the whole instalment.
    ''' Without the licence it also returns True when IsOverflow reports the amount outside
    ''' NumberMin..NumberMax or when any deposit has been used.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If numCollectAmount.NotNumber Or mInvoiceInstAmountAfterDeposit = 0 Or (Not bFinanceToolLic And (numCollectAmount.IsOverflow Or mInvoiceInstDepositUsed > 0)) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Sets the state of the Collect and Settled buttons from the current row. It does nothing
    ''' during a reset or before Load has finished, and with no visible rows it hides Settled and
    ''' disables Collect.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bReset And bNotInitialize Then
            If grdInvoiceCollection.VisibleRowCount <= 0 Then
                btnInvoiceSettled.Visible = False
                btnCollect.Enabled = False
                Exit Sub
            End If

            If bFinanceToolLic Then
                If Not fxDataError() Then
                    ' With the licence, a zero or positive amount enables Collect and a negative
                    ' one disables it.
                    Select Case CDec(numCollectAmount.Text)
                        Case Is > 0
                            btnCollect.Enabled = True
                        Case Is = 0
                            btnCollect.Enabled = True
                        Case Is < 0
                            btnCollect.Enabled = False
                    End Select
                Else
                    btnCollect.Enabled = False
                End If

                ' Settled is shown only for a foreign-currency instalment with non-zero amount and
                ' balance whose balance-to-amount ratio is at most 0.05. An amount of 1000 with a
                ' balance of 40 gives 0.04 and shows it; a balance of 60 gives 0.06 and hides it.
                If Not (mdiBusinessSuite2.CURRENCY_ID = iCustomerCurID) And mInvoiceInstAmount <> 0 And mInvoiceInstBalance <> 0 Then
                    If (mInvoiceInstBalance / mInvoiceInstAmount) <= 0.05 Then
                        btnInvoiceSettled.Visible = True
                    Else
                        btnInvoiceSettled.Visible = False
                    End If
                Else
                    btnInvoiceSettled.Visible = False
                End If
            Else
                ' Without the licence Settled is never shown, and Collect follows fxDataError
                ' alone.
                btnInvoiceSettled.Visible = False
                If Not fxDataError() Then
                    btnCollect.Enabled = True
                Else
                    btnCollect.Enabled = False
                End If
            End If
        End If
    End Sub

End Class
