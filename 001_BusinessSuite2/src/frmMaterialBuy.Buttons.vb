' Handles the button actions of the material buying form: updating or removing a whole buying
' instruction, adding, correcting or deleting one bought item, editing suppliers and recording
' payments. Each handler checks its preconditions against amounts already paid, dates and material
' stock, calls the clsEagle methods that change the data, and checks .pbSuccess before going on.
' After a successful change, the handlers recalculate the instruction totals, reload the affected
' grids and reselect rows in them. They then reset the change flags (bInstructionChanged,
' bItemChanged, bReadInstruction) and call sbrDataGuard and sbrVariable, so the form's controls
' match the new state.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmMaterialBuy
    Inherits System.Windows.Forms.Form
#Region "Button"
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        With clsEagle
            ' Acts as the limit for the buying date. If the date picker is disabled, it stays at
            ' this far-future value, so the check below passes for any realistic date.
            Dim dyBefore As DateTime = #12/31/2078#
            ' An update needs a loaded instruction (iBuyInstID > 0) and a non-blank supplier sale
            ' number. Otherwise only the warning at the end is shown.
            If iBuyInstID > 0 And Trim(fcbBuyNo.Text) <> "" Then
                If dteBuyDate.Enabled Then
                    Dim dyDirect As Date = .取材料購買指示_最早直接入庫日(iBuyInstID)
                    Dim dyPayment As Date = .取材料購買指示_最早付錢日(iBuyInstID)
                    ' Takes the earlier of the two dates as the limit. For example, a direct-entry
                    ' date of 5 March and a payment date of 2 March give a limit of 2 March, so
                    ' the buying date must be on or before 2 March.
                    If dyDirect < dyPayment Then
                        dyBefore = dyDirect
                    Else
                        dyBefore = dyPayment
                    End If
                End If
                If dteBuyDate.Value.Date <= dyBefore Then
                    Dim bProceed As Boolean = False
                    ' With no item rows there is nothing to total, so the grand-total checks are
                    ' skipped and the update goes ahead.
                    If grdMaterialBuy.VisibleRowCount > 0 Then
                        ' The percentage spinners hold whole percents, so they are divided by 100.
                        ' A tax value of 7 is passed as 0.07.
                        Dim cWholeGrand As Decimal = clsEagle.算項目_稅後總額(clsEagle.算材料購買指示_稅前小計(iBuyInstID), nudBuyDiscount.Value / 100, nudBuyTax.Value / 100, nudBuyGST.Value / 100, numBuySurcharge.Text)
                        If cWholeGrand >= 0 Then
                            clsEagle.讀材料購買指示(iBuyInstID)
                            ' And binds tighter than Or. The test therefore reads as: without the
                            ' FinanceTool2Lic licence, compare against the paid text box; with the
                            ' licence, compare against the stored paid amount that was just read.
                            ' In either case, a grand total below the amount paid blocks the
                            ' update.
                            If Not CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) And (cWholeGrand < CDec(numBuyInstPaid.Text)) Or CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) And cWholeGrand < .pmBuyInstPaid Then
                                MsgBox(clsEagle.譯句子("Grand Total ") & sCurrencySymbol & " " & Format(cWholeGrand, FORMAT_CURRENCY) & clsEagle.譯句子(" will less than Paid amount ") & sCurrencySymbol & " " & Format(CDec(numBuyInstPaid.Text), FORMAT_CURRENCY) & clsEagle.譯句子(" after Update."), MsgBoxStyle.OkOnly, clsEagle.譯句子("Update Material Buying"))
                            Else
                                bProceed = True
                            End If
                        Else
                            MsgBox(clsEagle.譯句子("Grand Total ") & sCurrencySymbol & " " & Format(cWholeGrand, FORMAT_CURRENCY) & clsEagle.譯句子(" is lesser than zero."), MsgBoxStyle.OkOnly, clsEagle.譯句子("Update Material Buying"))
                        End If
                    Else
                        bProceed = True
                    End If
                    If bProceed Then
                        ' Saves all header fields in one call. The percentages are again divided
                        ' by 100, and the trimmed sale number and the date part only of the buying
                        ' date are stored.
                        .更材料購買指示(iBuyInstID, fcbSupplier.SelectedValue, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, EMPLOYEE_ID, sBuyFrom, fcbBuyNo.Text.Trim, dteBuyDate.Value.Date, nudBuyTax.Value / 100, nudBuyGST.Value / 100, numBuySurcharge.Text, nudBuyDiscount.Value / 100, iReceptionOrgID, fcbReceptionAttention.SelectedValue, sReceptionAttention, txtReceivedBy.Text, txtReceptionAddress.Text, txtPaymentNo.Text, txtBuyRemark.Text, chkSupplierQuote.Checked, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            ' Runs only after a successful header update, so warehouse references
                            ' tied to this instruction pick up the possibly changed sale number.
                            .更改材料倉庫參考_依材料購買指示(iBuyInstID, fcbBuyNo.Text.Trim, EagleClass.ePOP.ALL)
                            With fcbBuyNo
                                ' bReset stays True while the sale-number combo reloads, filters
                                ' by supplier and reselects this instruction. It is cleared only
                                ' after the reselection.
                                bReset = True
                                .LoadDataSet()
                                .ViewBySupplierID = fcbSupplier.SelectedValue
                                .SelectedValue = iBuyInstID
                                bReset = False
                            End With
                            ' Totals are recalculated before the parameters and variables are
                            ' refreshed, so those refreshes see the corrected amounts.
                            batCalculateTotal_CorrectBuyInstAmount_PaymentDone()
                            sbrApplyParameter()
                            bInstructionChanged = False
                            sbrDataGuard()
                            sbrVariable()
                            grdMaterialCost.Focus()
                        End If
                    End If
                Else
                    MsgBox(.譯句子("Buying Date ") & Format(dteBuyDate.Value.Date, FORMAT_DATE) & .譯句子(" MUST earlier than Ship to Stock or Payment Date " & Format(dyBefore, FORMAT_DATE)), MsgBoxStyle.OkOnly, .譯句子("Update Material Buying"))
                End If
            Else
                MsgBox(.譯句子("Supplier Sale No NUST NOT blank."), MsgBoxStyle.OkOnly, .譯句子("Update Material Buying"))
            End If
        End With
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            If iBuyInstID > 0 Then
                .讀材料購買指示(iBuyInstID)
                ' Removal is allowed when the FinanceTool2Lic licence is off, or when it is on and
                ' the stored paid amount is exactly zero.
                If (.pmBuyInstPaid = 0 And CBool(CONFIG_HASHTABLE("FinanceTool2Lic"))) Or Not CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
                    ' Unless negative stock is allowed, every item of the instruction must still
                    ' have stock available for ORGANIZATION_ID. This is the stock check that the
                    ' "Insufficient Stock for return" message refers to.
                    If ALLOW_NEGATIVE_MATERIAL_STOCK Or .查材料購買指示_全有庫存(iBuyInstID, ORGANIZATION_ID) Then
                        mbrOkCancel = MsgBox(.譯句子("Supplier Sale No '") & fcbBuyNo.Text.Trim & .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Material Buying"))
                        If mbrOkCancel = MsgBoxResult.Ok Then
                            If grdMaterialBuy.VisibleRowCount > 0 Then
                                dsBuyDetail = .選材料購買(iBuyInstID)
                                ' For each detail row, rows flagged ShipToStock first get the
                                ' direct-entry call with zero values, and only then is the buy row
                                ' deleted. Keeping this order ties the warehouse entry to a BuyID
                                ' that still exists.
                                For Each rwBuyDetail In dsBuyDetail.Tables("dtBuyDetail").Rows
                                    If rwBuyDetail("ShipToStock") Then
                                        .維材料倉庫_依直接入庫(0, rwBuyDetail("BuyID"), dteWarehouseDate.Value, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)
                                    End If
                                    .刪材料購買(rwBuyDetail("BuyID"), EagleClass.ePOP.ALL)
                                Next rwBuyDetail
                                batCalculateTotal_CorrectBuyInstAmount_PaymentDone()
                            End If
                            ' The grids are reloaded whether or not items were deleted, so the
                            ' emptiness test below reflects the database.
                            batReload_grdMaterialCostBySupplierQuoteAsAt()
                            sbrToText_MaterialCostGrid()
                            batReload_grdMaterialBuyByBuyInst()
                            ' The instruction header is removed only once no item rows remain. If
                            ' rows are still visible, the item text fields are refreshed from the
                            ' grid instead.
                            If grdMaterialBuy.VisibleRowCount <= 0 Then
                                .除材料購買指示(iBuyInstID, EagleClass.ePOP.ALL)
                                If .pbSuccess Then
                                    fcbBuyNo.LoadDataSet()
                                    batReset()
                                End If
                            Else
                                sbrToText_MaterialBuyGrid()
                            End If
                            bItemChanged = False
                            sbrDataGuard()
                            fcbSupplier.Focus()
                        End If
                    Else
                        MsgBox(.譯句子("Insufficient Stock for return."), MsgBoxStyle.OkOnly, .譯句子("Remove Material Buying"))
                    End If
                Else
                    MsgBox(.譯句子("Supplier Sale No '") & fcbBuyNo.Text.Trim & .譯句子("' had start payment, Remove is not allow."), MsgBoxStyle.OkCancel, .譯句子("Remove Material Buying"))
                End If
            Else
                MsgBox(.譯句子("Supplier Sale No not yet select."), MsgBoxStyle.OkCancel, .譯句子("Remove Material Buying"))
            End If
        End With
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With clsEagle
            ' A quantity already set in dEnterBuyQuantity wins. The text box is read only when the
            ' value is zero.
            If dEnterBuyQuantity = 0 Then
                dEnterBuyQuantity = numBuyQuantity.Text
            End If
            ' Intangible items always pass False for ship-to-stock, whatever the check box shows.
            If bIntangibleItem Then
                .積材料購買(iBuyInstID, iMaterialID, dEnterBuyQuantity, numBuyCost.Text, numBuyFee.Text, nudBuyCharge.Value / 100, txtBuyNote.Text, False, EagleClass.ePOP.ALL)
            Else
                .積材料購買(iBuyInstID, iMaterialID, dEnterBuyQuantity, numBuyCost.Text, numBuyFee.Text, nudBuyCharge.Value / 100, txtBuyNote.Text, chkShipToStock.Checked, EagleClass.ePOP.ALL)
            End If
            If .pbSuccess Then
                batCalculateTotal_CorrectBuyInstAmount_PaymentDone()
                If chkShipToStock.Checked And Not bIntangibleItem Then
                    ' Reads the new buy row back through .piBuyID to get its stored quantity
                    ' (.pdBuyQuantity), and that quantity is posted to the warehouse.
                    .讀材料購買(.piBuyID)
                    .維材料倉庫_依直接入庫(0, .piBuyID, dteWarehouseDate.Value, EMPLOYEE_ID, iMaterialID, ORGANIZATION_ID, .pdBuyQuantity, 0, fcbBuyNo.Text, .譯句子("Ship to Stock"), EagleClass.ePOP.ALL)
                    batReload_grdMaterialCostBySupplierQuoteAsAt()
                    With grdMaterialCost
                        If .VisibleRowCount > 0 Then
                            ' After the reload, the current row is recomputed from the old row
                            ' index with RowCount - 1 as the bound passed to clsNebula.修超出為正整數.
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End If
                    End With
                End If

                batReload_grdMaterialBuyByBuyInst()
                With grdMaterialBuy
                    If .VisibleRowCount > 0 Then
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                    End If
                End With

                ' The text fields and focus follow whichever grid last had a mouse-up, so the user
                ' stays on the grid they were using.
                If bMouseUpMaterialCost Then sbrToText_MaterialCostGrid()
                If bMouseUpMaterialBuy Then sbrToText_MaterialBuyGrid()
                bReadInstruction = False
                bItemChanged = False
                sbrDataGuard()
                sbrVariable()
                If bMouseUpMaterialCost Then grdMaterialCost.Focus()
                If bMouseUpMaterialBuy Then grdMaterialBuy.Focus()
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With clsEagle
            .讀材料購買指示(iBuyInstID)
            ' With a payment already made, the corrected total must not fall below it. The change
            ' is the new discount sum minus the stored one. For example, 120 - 100 = 20; with an
            ' instruction amount of 500 this gives 520, which is allowed against a paid amount of
            ' 510.
            If .pmBuyInstPaid > 0 Then
                mAmountChanged = CDec(numBuyDiscountSum.Text) - mBuyDiscountSum
                bAmountMoreThanPaid = CDec(numBuyInstAmount.Text) + mAmountChanged >= .pmBuyInstPaid
            Else
                ' Nothing paid yet, so any corrected amount is accepted.
                bAmountMoreThanPaid = True
            End If

            If bAmountMoreThanPaid Then
                ' The ship-to-stock date must be on or after the buying date, but this only
                ' matters when the check box is ticked.
                If dteWarehouseDate.Value.Date >= dteBuyDate.Value.Date Or Not chkShipToStock.Checked Then
                    bStockChanged = False
                    Dim bStockRefused As Boolean = False
                    ' bShipToStock holds the item's state before correction. If the item was not
                    ' stocked, the correction is saved and, if the box is now ticked, the quantity
                    ' is posted to the warehouse.
                    If Not bShipToStock Then
                        .改材料購買(iBuyID, numBuyQuantity.Text, numBuyCost.Text, numBuyFee.Text, nudBuyCharge.Value / 100, txtBuyNote.Text, chkShipToStock.Checked, EagleClass.ePOP.ALL)

                        If chkShipToStock.Checked Then
                            If .pbSuccess Then
                                .維材料倉庫_依直接入庫(0, iBuyID, dteWarehouseDate.Value, EMPLOYEE_ID, iMaterialID, ORGANIZATION_ID, numBuyQuantity.Text, 0, fcbBuyNo.Text, .譯句子("Ship to Stock"), EagleClass.ePOP.ALL)
                                If .pbSuccess Then
                                    bStockChanged = True
                                End If
                            End If
                        End If
                    Else
                        dMaterialStock = clsEagle.算材料庫存(iMaterialID)
                        If chkShipToStock.Checked Then
                            ' For an item already in stock that stays in stock, dQuantityOut must
                            ' not exceed the current stock, unless negative stock is allowed.
                            If ALLOW_NEGATIVE_MATERIAL_STOCK Or dQuantityOut <= dMaterialStock Then
                                .改材料購買(iBuyID, numBuyQuantity.Text, numBuyCost.Text, numBuyFee.Text, nudBuyCharge.Value / 100, txtBuyNote.Text, chkShipToStock.Checked, EagleClass.ePOP.ALL)
                                If .pbSuccess Then
                                    .維材料倉庫_依直接入庫(0, iBuyID, dteWarehouseDate.Value, EMPLOYEE_ID, iMaterialID, ORGANIZATION_ID, numBuyQuantity.Text, 0, fcbBuyNo.Text, .譯句子("Ship to Stock"), EagleClass.ePOP.ALL)
                                    If .pbSuccess Then
                                        bStockChanged = True
                                    End If
                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock or the bought Material had stocked out."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Buying"))
                                bStockRefused = True
                            End If
                        Else
                            ' An item is being taken out of stock, so its bought quantity from the
                            ' grid must still be available. The warehouse call with zero arguments
                            ' follows a successful save.
                            If ALLOW_NEGATIVE_MATERIAL_STOCK Or grdMaterialBuy.pdBuyQuantity <= dMaterialStock Then
                                .改材料購買(iBuyID, numBuyQuantity.Text, numBuyCost.Text, numBuyFee.Text, nudBuyCharge.Value / 100, txtBuyNote.Text, chkShipToStock.Checked, EagleClass.ePOP.ALL)
                                If .pbSuccess Then
                                    .維材料倉庫_依直接入庫(0, iBuyID, dteWarehouseDate.Value, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)
                                    If .pbSuccess Then
                                        bStockChanged = True
                                    End If
                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock or the bought Material had stocked out."), MsgBoxStyle.OkOnly, .譯句子("Correct Material Buying"))
                                bStockRefused = True
                            End If
                        End If
                    End If
                    ' .pbSuccess reflects the last clsEagle call. bStockRefused stops the refresh
                    ' when the stock check showed a message and nothing was saved.
                    If .pbSuccess And Not bStockRefused Then
                        batCalculateTotal_CorrectBuyInstAmount_PaymentDone()
                        ' The material cost grid is reloaded only when a warehouse posting
                        ' succeeded. The buying grid is always reloaded.
                        If bStockChanged Then
                            batReload_grdMaterialCostBySupplierQuoteAsAt()
                            With grdMaterialCost
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                                End If
                            End With
                        End If
                        batReload_grdMaterialBuyByBuyInst()
                        With grdMaterialBuy
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                            End If
                        End With
                        sbrToText_MaterialBuyGrid()
                        bReadInstruction = False
                        bItemChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdMaterialCost.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Ship to Stock Date ") & Format(dteWarehouseDate.Value, FORMAT_DATE) & .譯句子(" must be later or equal with Buying Date " & Format(dteBuyDate.Value.Date, FORMAT_DATE)), MsgBoxStyle.OkOnly, .譯句子("Correct Buy Item"))
                End If
            Else
                MsgBox(.譯句子("Grand Total ") & sCurrencySymbol & " " & Format(CDec(numBuyInstAmount.Text) + mAmountChanged, FORMAT_CURRENCY) & .譯句子(" will less than Paid amount ") & sCurrencySymbol & " " & Format(.pmBuyInstPaid, FORMAT_CURRENCY) & .譯句子(" after Correct."), MsgBoxStyle.OkOnly, .譯句子("Correct Buy Item"))
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With clsEagle
            .讀材料購買指示(iBuyInstID)
            If .pmBuyInstPaid > 0 Then
                ' Deleting removes mBuyDiscountSum from the instruction amount. For example, 500 -
                ' 100 = 400 against a paid amount of 450 is refused with the message below.
                bAmountMoreThanPaid = CDec(numBuyInstAmount.Text) - mBuyDiscountSum >= .pmBuyInstPaid
            Else
                bAmountMoreThanPaid = True
            End If

            If bAmountMoreThanPaid Then
                mbrOkCancel = MsgBox("'" & sMaterialNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Buying Item"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    dMaterialStock = clsEagle.算材料庫存(iMaterialID)
                    ' Stock is checked only for stocked, tangible items, unless negative stock is
                    ' allowed. The current stock must cover the quantity that was bought.
                    If ALLOW_NEGATIVE_MATERIAL_STOCK Or Not bShipToStock Or bIntangibleItem Or dMaterialStock >= dBuyQuantity Then
                        If bShipToStock And Not bIntangibleItem Then
                            ' The warehouse call with zero arguments is made before the buy row is
                            ' deleted, and only for stocked, tangible items.
                            .維材料倉庫_依直接入庫(0, iBuyID, dteWarehouseDate.Value, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)
                        End If
                        .刪材料購買(iBuyID, EagleClass.ePOP.ALL)
                        If bShipToStock And Not bIntangibleItem Then
                            batReload_grdMaterialCostBySupplierQuoteAsAt()
                            With grdMaterialCost
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                                End If
                            End With
                        End If
                        ' The success flag checked here comes from the delete call. After a failed
                        ' delete, only the stock grid may have been reloaded.
                        If .pbSuccess Then
                            batCalculateTotal_CorrectBuyInstAmount_PaymentDone()
                            batReload_grdMaterialBuyByBuyInst()
                            ' When the last item is gone, the text fields are filled from the cost
                            ' grid, because the buying grid has no row to show.
                            If grdMaterialBuy.VisibleRowCount > 0 Then
                                sbrToText_MaterialBuyGrid()
                            Else
                                sbrToText_MaterialCostGrid()
                            End If
                            bReadInstruction = False
                            bItemChanged = False
                            sbrDataGuard()
                            sbrVariable()
                            grdMaterialCost.Focus()
                        End If
                    Else
                        MsgBox(.譯句子("Insufficient Stock or the Received Material had stocked out."), MsgBoxStyle.OkOnly, .譯句子("Delete Buying Item"))
                    End If
                End If
            Else
                MsgBox(.譯句子("Grand Total ") & sCurrencySymbol & " " & Format(CDec(numBuyInstAmount.Text) - mBuyDiscountSum, FORMAT_CURRENCY) & .譯句子(" will less than Paid amount ") & sCurrencySymbol & " " & Format(.pmBuyInstPaid, FORMAT_CURRENCY) & .譯句子(" after Delete."), MsgBoxStyle.OkOnly, .譯句子("Delete Buy Item"))
            End If
        End With
    End Sub

    Private Sub btnEditCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCompany.Click
        Dim frmCom As New frmBasicCompany
        With frmCom
            .Icon = Me.Icon
            ' Opens the company editor limited to suppliers and waits for it to close.
            .reCompanyType = BusinessSuite2.frmBasicCompany.eCompanyType.Supplier
            .ShowDialog()
        End With
        ' rbChanged tells whether the dialog saved anything. Only then is the supplier list
        ' rebuilt.
        If frmCom.rbChanged Then
            ' Clears the field filter and the combo's own filters first, so the supplier returned
            ' in riSupplierID can be selected even if a filter would hide it.
            fcbFieldWithSupplier.SelectedValue = 0
            With fcbSupplier
                .LoadDataSet()
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = 0
                .SelectedValue = frmCom.riSupplierID
            End With
            sbrDataGuard()
            sbrVariable()
            btnNew.Focus()
        End If
        ' The dialog is disposed after its result properties have been read, whether or not
        ' anything changed.
        frmCom.Dispose()
    End Sub

    Private Sub btnPay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With the finance tool licence, payments are entered as instalments in a modal dialog.
        ' Without it, the paid amount typed on this form is saved directly.
        If bFinanceToolLic Then
            Dim frmInstal As New frmInstalment
            With frmInstal
                .Icon = Me.Icon
                .riBuyInstID = iBuyInstID
                .riToCompanyID = clsEagle.取證_依證(EagleClass.eTable.SUPPLIER, fcbSupplier.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID)
                .riPersonID = 0
                ' A supplier value of 0 means an unregistered company. Its combo text is passed
                ' on, but a bare "()" is turned into an empty name.
                If CInt(fcbSupplier.SelectedValue) = 0 Then
                    If fcbSupplier.Text.Trim = "()" Then
                        .rsUnregCompany = ""
                    Else
                        .rsUnregCompany = fcbSupplier.Text.Trim
                    End If
                End If
                .riInstCurrencyID = iSupplierCurID
                ' MinDate is set before Value, so the payment date starts at the buying date and
                ' cannot be set earlier.
                .dteFromTransactDate.MinDate = dteBuyDate.Value.Date
                .dteFromTransactDate.Value = dteBuyDate.Value.Date
                .txtFromTransactNo.Text = txtPaymentNo.Text
                .dcbFromTransactionDescription.Text = clsEagle.譯句子("Payment for Sale NO# ") & fcbBuyNo.Text.Trim
                .rmInstAmount = numBuyInstAmount.Text
                .pnlGrandTotal.Text = clsEagle.譯句子("Grand Total: ") & numBuyInstAmount.Text
                .pnlCurrency.Text = clsEagle.譯句子("Currency: ") & sCurrencySymbol
                .ShowDialog()
                ' The taxed subtotal is recalculated and rounded to DECIMAL_CURRENCY places after
                ' the dialog closes, when payments may have changed.
                mBuyTaxedTotal = Math.Round(clsEagle.算材料購買指示稅後小計(iBuyInstID), DECIMAL_CURRENCY)
                ' The paid box takes the dialog's total instalment debit, and that value is then
                ' saved through 更材料購買指示付錢_驗已付錢.
                numBuyInstPaid.Text = Format(.rdTotalInstDebit, FORMAT_CURRENCY)
                clsEagle.更材料購買指示付錢_驗已付錢(iBuyInstID, txtPaymentNo.Text, numBuyInstPaid.Text, EagleClass.ePOP.ALL)
                .Dispose()
            End With
        Else
            With clsEagle
                .更材料購買指示付錢_驗已付錢(iBuyInstID, txtPaymentNo.Text, numBuyInstPaid.Text, EagleClass.ePOP.ALL)
            End With
            ' Only the branch without the licence clears bInstructionChanged.
            bInstructionChanged = False
        End If
        sbrDataGuard()
        sbrVariable()
        btnNext.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
#End Region
End Class
