' Runs the edit buttons of the product sale form. The header buttons (next, settle, new, update,
' remove) act on the sale instruction held in iSaleInstID, and the item buttons (add, correct,
' delete) act on the sale line held in iSaleID. Each handler calls a method of clsEagle inside a
' With block and reads its pbSuccess or pbExist flag right after to choose the next step.
' Successful paths recompute totals with batCalculateTotal_CorrectSaleInstAmount_CollectionDone,
' reload the grids they affect, clear the change flags, and then call sbrDataGuard followed by
' sbrVariable before moving focus. Guards compare the grand total with the received amount, and
' the sale date with the ship-from-stock or collection dates, and show a message through 譯句子
' instead of saving when a guard fails.
Partial Public Class frmProductSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before clearing the form for a new sale, this offers to delete the current sale. It only
    ''' asks when that sale has no items and its id equals the value returned by 取最後證 for
    ''' PRODUCTSALEINSTRUCTION and the current organization.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles btnNext.Click
        Dim bContinue As Boolean = True
        With clsEagle
            ' if no sale item, ask remove
            If iSaleInstID > 0 And grdProductSale.RowCount = 0 And iSaleInstID = .取最後證( _
                        EagleClass.eTable.PRODUCTSALEINSTRUCTION, _
                        mdiBusinessSuite2.ORGANIZATION_ID) Then

                mbrYesNoCancel = MsgBox( _
                    .譯句子("Sale No '") & _
                    fcbSaleNo.Text & _
                    .譯句子("' have no item, do you want to remove it?"), _
                    MsgBoxStyle.YesNoCancel, _
                    .譯句子("Next Product Sale"))
                ' Yes deletes the sale with 除產品銷售指示 and then continues. No keeps the sale and
                ' continues. Cancel, or closing the box, sets bContinue to False, so the form
                ' stays on the current sale.
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除產品銷售指示(iSaleInstID, EagleClass.ePOP.All)
                    Case MsgBoxResult.No
                    Case Else
                        bContinue = False
                End Select
            End If

            If bContinue Then
                ' Clears the form, then runs the same sbrDataGuard and sbrVariable pair that ends
                ' the other handlers, and returns focus to the customer box.
                batReset()
                sbrDataGuard()
                sbrVariable()

                fcbCustomer.Focus()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Handles btnSaleSettled. It passes the sale id, collection number and amount text to
    ''' 更產品銷售指示收錢_驗已收錢. On success it copies the amount into the received field, so the form shows
    ''' the sale as fully received without a reload.
    ''' </summary>
    Private Sub btnBillSettled_Click(sender As Object, e As System.EventArgs) Handles btnSaleSettled.Click
        With clsEagle
            .更產品銷售指示收錢_驗已收錢(iSaleInstID, txtCollectionNo.Text, numSaleInstAmount.Text, _
                                     EagleClass.ePOP.All)
            If .pbSuccess Then
                numSaleInstReceived.Text = numSaleInstAmount.Text
                sbrDataGuard()
                sbrVariable()

                fcbCustomer.Focus()
            End If
        End With
    End Sub

    Private Sub btnNew_Click(sender As Object, e As System.EventArgs) Handles btnNew.Click
        ' Clears the collection-done filter before the new sale is created and selected.
        chkShowCollectionDone.Checked = False
        With clsEagle
            iCountAdd = 0
            ' Tries up to 300 times. Each pass takes a number from 取下號碼 (built from the prefix
            ' length, digit length and first sale number), shows it, and calls 新產品銷售指示 with
            ' ePOP.None. The loop ends when pbExist is False or the count reaches 300. Percent
            ' boxes are divided by 100, so 7 in nudSaleTax is sent as 0.07.
            Do
                iCountAdd += 1
                sSaleNo = .取下號碼( _
                    EagleClass.eTable.PRODUCTSALEINSTRUCTION, _
                    mdiBusinessSuite2.ORGANIZATION_ID, _
                    iPrefixLen, _
                    iDigitLen, _
                    sFirstSaleNo)
                fcbSaleNo.Text = sSaleNo
                .新產品銷售指示( _
                    fcbCustomer.SelectedValue, iCustomerCurID, _
                    fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, _
                    mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, _
                    sSaleNo, dteSaleDate.Value.Date, _
                    nudSaleTax.Value / 100, nudSaleGST.Value / 100, numSaleSurcharge.Text, _
                    nudSaleDiscount.Value / 100, _
                    fcbSaleAttention.SelectedValue, sSaleAttention, sSaleTo, txtSaleAddress.Text, _
                    fcbSendCustomer.SelectedValue, fcbSendAttention.SelectedValue, _
                    sSendAttention, txtSendTo.Text, txtSendAddress.Text, _
                    txtCollectionNo.Text, txtSaleRemark.Text, _
                    chkCustomerOffer.Checked, _
                    EagleClass.ePOP.None)
            Loop Until (Not .pbExist Or iCountAdd = 300)
            ' pbExist is still True only after all 300 tries have hit it. pbSuccess is checked
            ' separately below, so both the message and the success branch depend on the last
            ' pass.
            If .pbExist Then
                MsgBox(.譯句子("Error when attempt to Add Sale No"), MsgBoxStyle.OkOnly)
            End If

            If .pbSuccess Then
                ' The inner With targets fcbSaleNo, so the new id must be written out in full as
                ' clsEagle.piSaleInstID. The list is reloaded first so that the new number is
                ' present before it is selected.
                With fcbSaleNo
                    .LoadDataSet()
                    .SelectedValue = clsEagle.piSaleInstID
                End With
                bInstructionChanged = False
            End If

            sbrDataGuard()
            sbrVariable()

            grdProductPrice.Focus()
        End With
    End Sub

    ''' <summary>
    ''' Checks, in order, that a sale is selected, that the sale date is not after the earliest
    ''' ship-out or collection date, and that the recomputed grand total is neither negative nor
    ''' below the received amount. Only then does it save.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As System.EventArgs) Handles btnUpdate.Click
        With clsEagle
            If iSaleInstID > 0 Then
                Dim dteShipOut, dteCollection, dteEarliestDate As Date
                dteEarliestDate = #12/31/2078# ' date earliest
                ' When the date box is enabled, the bound becomes the earlier of the two dates
                ' from the two lookups. When it is disabled, the far bound set above stays, so the
                ' check below passes. For example, a ship-out on the 10th and a collection on the
                ' 5th give the 5th, so a sale date on the 6th is refused.
                If dteSaleDate.Enabled Then
                    ' sale date and ship due date and collection date earliest
                    dteShipOut = .取產品銷售指示_最早直接出倉日(iSaleInstID)
                    dteCollection = .取產品銷售指示_最早收錢日(iSaleInstID)
                    If dteShipOut < dteCollection Then
                        dteEarliestDate = dteShipOut
                    Else
                        dteEarliestDate = dteCollection
                    End If
                End If

                If dteSaleDate.Value.Date <= dteEarliestDate Then
                    Dim mbvCanUpdate As Boolean = False
                    Dim mdGrandTotal As Decimal
                    ' With items present, the grand total comes from 算項目_稅後總額 applied to the
                    ' subtotal from 算產品銷售指示_稅前小計, with discount, tax and GST as fractions plus the
                    ' surcharge text. An empty grid skips both total checks and allows the update.
                    If grdProductSale.VisibleRowCount > 0 Then
                        mdGrandTotal = .算項目_稅後總額( _
                            .算產品銷售指示_稅前小計(iSaleInstID), nudSaleDiscount.Value / 100, _
                            nudSaleTax.Value / 100, nudSaleGST.Value / 100, numSaleSurcharge.Text)
                        If mdGrandTotal < 0 Then
                            MsgBox(.譯句子("Grand Total ") & sCurrencySymbol & " " & _
                                     Format(mdGrandTotal, mdiBusinessSuite2.FORMAT_CURRENCY) & _
                                     " is lesser than zero.",
                                   MsgBoxStyle.OkOnly, _
                                   .譯句子("Update Product Sale"))
                        Else
                            ' Reloads the instruction so that pmSaleInstReceived holds the stored
                            ' amount for the licensed comparison below.
                            .讀產品銷售指示(iSaleInstID)
                            ' And binds tighter than Or. Without FinanceTool2Lic, the total is
                            ' compared with the received amount shown on screen; with it, the
                            ' total is compared with the stored pmSaleInstReceived. For example, a
                            ' total of 90 against a received amount of 100 blocks the save. The
                            ' message shows the on-screen figure in either case.
                            If Not CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) And mdGrandTotal < CDec(numSaleInstReceived.Text) _
                            Or CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) And mdGrandTotal < .pmSaleInstReceived Then
                                MsgBox(.譯句子("Grand Total ") & sCurrencySymbol & " " & _
                                         Format(mdGrandTotal, mdiBusinessSuite2.FORMAT_CURRENCY) & _
                                         .譯句子(" will less than Received amount ") & sCurrencySymbol & " " & _
                                         Format(CDec(numSaleInstReceived.Text), mdiBusinessSuite2.FORMAT_CURRENCY) & _
                                         .譯句子(" after Update."),
                                       MsgBoxStyle.OkOnly, _
                                       .譯句子("Update Product Sale"))
                            Else
                                mbvCanUpdate = True
                            End If
                        End If
                    Else
                        mbvCanUpdate = True
                    End If

                    If mbvCanUpdate Then
                        .更產品銷售指示(iSaleInstID, _
                                    fcbCustomer.SelectedValue, _
                                    fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, _
                                    mdiBusinessSuite2.EMPLOYEE_ID, dteSaleDate.Value.Date, _
                                    nudSaleTax.Value / 100, nudSaleGST.Value / 100, numSaleSurcharge.Text, _
                                    nudSaleDiscount.Value / 100, _
                                    fcbSaleAttention.SelectedValue, sSaleAttention, sSaleTo, txtSaleAddress.Text, _
                                    fcbSendCustomer.SelectedValue, fcbSendAttention.SelectedValue, _
                                    sSendAttention, txtSendTo.Text, txtSendAddress.Text, _
                                    txtCollectionNo.Text, txtSaleRemark.Text, _
                                    chkCustomerOffer.Checked, _
                                    EagleClass.ePOP.All)
                        If .pbSuccess Then
                            ' After a successful save, totals are recomputed before
                            ' bInstructionChanged is cleared and the form is refreshed.
                            batCalculateTotal_CorrectSaleInstAmount_CollectionDone()

                            bInstructionChanged = False

                            sbrDataGuard()
                            sbrVariable()

                            grdProductPrice.Focus()
                        End If
                    End If
                Else
                    MsgBox(.譯句子("Sale Date ") & Format(dteSaleDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & _
                           .譯句子(" MUST earlier than Ship from Stock or Collection Date ") & _
                           Format(dteEarliestDate, mdiBusinessSuite2.FORMAT_DATE),
                        MsgBoxStyle.OkOnly,
                        .譯句子("Update Product Sale"))
                End If
            Else
                MsgBox(.譯句子("Sale No not yet select."), MsgBoxStyle.OkCancel, .譯句子("Update Product Sale"))
            End If
        End With
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            ' Removal is allowed when FinanceTool2Lic is off, or when it is on and nothing has
            ' been received yet. Otherwise the message below refuses it.
            If iSaleInstID > 0 Then
                .讀產品銷售指示(iSaleInstID)
                If .pmSaleInstReceived = 0 And CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) _
                Or Not CBool(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic")) Then

                    mbrOkCancel = MsgBox(.譯句子("Sale No '") & _
                           fcbSaleNo.Text & .譯句子("' will be Removed permanently!"),
                         MsgBoxStyle.OkCancel, .譯句子("Remove Product Sale"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        ' Deletes every line of the sale first. For each row of dtSaleDetail with
                        ' ShipFromStock set, the stock method is called with the row's SaleID and
                        ' with zeros and empty texts before 刪產品銷售 removes that row. The header
                        ' record is handled only after the grid reload below.
                        If grdProductSale.VisibleRowCount > 0 Then
                            dsSaleDetail = .選產品銷售(iSaleInstID)
                            For Each rwSaleDetail In dsSaleDetail.Tables("dtSaleDetail").Rows
                                If rwSaleDetail("ShipFromStock") Then
                                    .維產品貨倉_依直接出倉(0, rwSaleDetail("SaleID"), dteProductStoreDate.Value, _
                                                          0, 0, 0, 0, 0, "", "", EagleClass.ePOP.All)
                                End If
                                .刪產品銷售(rwSaleDetail("SaleID"), EagleClass.ePOP.All)
                            Next
                        End If
                        ' Recomputes totals and reloads both grids, so the empty-grid check that
                        ' follows sees the state after the deletions.
                        batCalculateTotal_CorrectSaleInstAmount_CollectionDone()
                        batReload_grdProductPriceByCustomerIDPriceAsAt()
                        sbrToText_ProductPriceGrid()
                        batReload_grdProductSaleBySaleInst()
                        If grdProductSale.VisibleRowCount = 0 Then
                            ' When the id is below the 取最後證 value, the user is asked whether to
                            ' delete the header; otherwise Yes is assumed. For example, with a
                            ' last value of 42, sale 40 prompts, while sale 42 is removed without
                            ' a question.
                            If iSaleInstID < .取最後證( _
                                    EagleClass.eTable.PRODUCTSALEINSTRUCTION, _
                                    mdiBusinessSuite2.ORGANIZATION_ID) Then

                                mbrYesNo = MsgBox( _
                                        .譯句子("Remove '") & _
                                        fcbSaleNo.Text & _
                                        .譯句子("' will cause inconsecutive. It is recommended to reserve this number for future use.") & _
                                        Chr(13) & Chr(10) & .譯句子("Remove anyway?"), _
                                        MsgBoxStyle.YesNo, _
                                        .譯句子("Remove Product Sale"))
                            Else
                                mbrYesNo = MsgBoxResult.Yes
                            End If
                            If mbrYesNo = MsgBoxResult.Yes Then
                                .除產品銷售指示(iSaleInstID, EagleClass.ePOP.All)
                                If .pbSuccess Then
                                    ' Reloads the sale number list so the removed number
                                    ' disappears, then clears the form.
                                    fcbSaleNo.LoadDataSet()
                                    batReset()
                                End If
                            End If
                        Else
                            ' If lines remain, the header is kept and the current sale line is
                            ' copied to the text boxes.
                            sbrToText_ProductSaleGrid()
                        End If
                        bItemChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        fcbCustomer.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Product Sale '") & _
                           fcbSaleNo.Text & .譯句子("' had start collection. Remove is not allowed."),
                         MsgBoxStyle.OkOnly, _
                         .譯句子("Remove Product Sale"))
                End If
            Else
                MsgBox(.譯句子("Sale No not yet select."),
                       MsgBoxStyle.OkCancel, .譯句子("Remove Product Sale"))
            End If
        End With
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' A zero entered quantity falls back to the quantity box text.
            If dEnterSaleQuantity = 0 Then
                dEnterSaleQuantity = numSaleQuantity.Text
            End If

            ' Any one of four conditions lets the item through: negative stock allowed, not
            ' shipping from stock, an intangible item, or quantity within stock. Because Or does
            ' not short-circuit, 算產品存貨 runs every time. For example, a stock of 5 and a quantity
            ' of 8 for a shipped tangible item, with negative stock disallowed, shows the message
            ' below.
            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or Not chkShipFromStock.Checked Or bIntangibleItem _
               Or dEnterSaleQuantity <= .算產品存貨(iProductID) Then

                ' Intangible items are always saved with False for shipping from stock, whatever
                ' the checkbox shows.
                If bIntangibleItem Then
                    .積產品銷售(iSaleInstID, iProductID, dEnterSaleQuantity, _
                                 numSalePrice.Text, numSaleFee.Text, nudSaleCharge.Value / 100, _
                                 txtSaleNote.Text, False, _
                                 EagleClass.ePOP.All)
                Else
                    .積產品銷售(iSaleInstID, iProductID, dEnterSaleQuantity, _
                                 numSalePrice.Text, numSaleFee.Text, nudSaleCharge.Value / 100, _
                                 txtSaleNote.Text, chkShipFromStock.Checked, _
                                 EagleClass.ePOP.All)
                End If

                If .pbSuccess Then
                    batCalculateTotal_CorrectSaleInstAmount_CollectionDone()

                    ' For shipped tangible items, the new line is reread with 讀產品銷售(.piSaleID) so
                    ' that pdSaleQuantity holds its stored quantity. That quantity is then sent to
                    ' the stock method with the sale number and the "Ship from Stock" label. The
                    ' price grid is reloaded only in this case.
                    If chkShipFromStock.Checked And Not bIntangibleItem Then
                        .讀產品銷售(.piSaleID)
                        .維產品貨倉_依直接出倉(0, .piSaleID, dteProductStoreDate.Value, _
                                              mdiBusinessSuite2.EMPLOYEE_ID, iProductID, mdiBusinessSuite2.ORGANIZATION_ID, _
                                              0, .pdSaleQuantity, fcbSaleNo.Text, "Ship from Stock", EagleClass.ePOP.All)

                        batReload_grdProductPriceByCustomerIDPriceAsAt()
                        With grdProductPrice
                            If .VisibleRowCount > 0 Then
                                ' After the reload, the previous row index goes through 修超出為正整數
                                ' with the last valid index RowCount - 1 before it is set as the
                                ' current row.
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                            End If
                        End With
                    End If

                    batReload_grdProductSaleBySaleInst()
                    With grdProductSale
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End If
                    End With

                    ' The bMouseUp flags decide which grid's values go to the text boxes and which
                    ' grid takes focus. When both are set, the sale grid is focused last.
                    If bMouseUpProductPrice Then
                        sbrToText_ProductPriceGrid()
                    End If
                    If bMouseUpProductSale Then
                        sbrToText_ProductSaleGrid()
                    End If
                    bItemChanged = False

                    sbrDataGuard()
                    sbrVariable()

                    If bMouseUpProductPrice Then
                        grdProductPrice.Focus()
                    End If
                    If bMouseUpProductSale Then
                        grdProductSale.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Insufficient Stock for Sale."), MsgBoxStyle.OkOnly, .譯句子("Add Sale Item"))
            End If
        End With
    End Sub

    Private Sub btnCorrect_Click(sender As Object, e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            .讀產品銷售指示(iSaleInstID)
            ' Checks that the total after correction is not below the received amount. The change
            ' is the new line total minus the stored one. For example, a stored amount of 100 and
            ' a received amount of 95, with the line going from 90 to 80, gives 90 < 95, so the
            ' message at the end is shown. With nothing received, the correction is always
            ' allowed.
            If .pmSaleInstReceived > 0 Then
                mAmountChanged = CDec(numSaleDiscountSum.Text) - mSaleDiscountSum
                If .pmSaleInstAmount + mAmountChanged >= .pmSaleInstReceived Then
                    bAmountMoreThanCollected = True
                Else
                    bAmountMoreThanCollected = False
                End If
            Else
                bAmountMoreThanCollected = True
            End If
            ' prevent correct total less than collected
            If bAmountMoreThanCollected Then
                ' The ship-from-stock date must not be before the sale date, unless the item is
                ' not being shipped from stock.
                If dteProductStoreDate.Value.Date >= dteSaleDate.Value.Date _
                Or Not chkShipFromStock.Checked Then
                    bStockChanged = False
                    dProductStock = .算產品存貨(iProductID)
                    ' For an item already shipped from stock, only the increase is checked against
                    ' stock. For example, stored quantity 5
                    ' and new quantity 8 give 3. A decrease gives a negative number, which always
                    ' passes the stock test.
                    dQuantityOut = CDec(numSaleQuantity.Text) - dSaleQuantity
                    ' Branches on bShipFromStock, the stored state, and the checkbox, the new
                    ' state. For a line not shipped before, intangible or unchecked items are just
                    ' updated. A newly ticked item must fit its full new quantity in stock, and
                    ' that quantity is then recorded through the stock method.
                    If Not bShipFromStock Then
                        If bIntangibleItem Or Not chkShipFromStock.Checked Then
                            .改產品銷售(iSaleID, numSaleQuantity.Text, numSalePrice.Text,
                                        numSaleFee.Text, nudSaleCharge.Value / 100,
                                        txtSaleNote.Text, chkShipFromStock.Checked, EagleClass.ePOP.All)
                        Else
                            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or CDec(numSaleQuantity.Text) <= dProductStock Then
                                .改產品銷售(iSaleID, numSaleQuantity.Text, numSalePrice.Text,
                                            numSaleFee.Text, nudSaleCharge.Value / 100,
                                            txtSaleNote.Text, chkShipFromStock.Checked, EagleClass.ePOP.All)

                                If .pbSuccess Then
                                    .維產品貨倉_依直接出倉(0, iSaleID, dteProductStoreDate.Value,
                                                          mdiBusinessSuite2.EMPLOYEE_ID, iProductID, mdiBusinessSuite2.ORGANIZATION_ID,
                                                          0, numSaleQuantity.Text, fcbSaleNo.Text, "Ship from Stock", EagleClass.ePOP.All)
                                    If .pbSuccess Then
                                        bStockChanged = True
                                    End If
                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock for Increase Sale."), MsgBoxStyle.OkOnly, .譯句子("Correct Sale Item"))
                            End If
                        End If
                    Else
                        ' with ship from stock
                        If chkShipFromStock.Checked Then
                            ' Already shipped and still ticked: only the increase dQuantityOut is
                            ' tested against stock, but the whole new quantity is passed to the
                            ' stock method.
                            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or dQuantityOut <= dProductStock Then
                                .改產品銷售(iSaleID, numSaleQuantity.Text, numSalePrice.Text,
                                            numSaleFee.Text, nudSaleCharge.Value / 100,
                                            txtSaleNote.Text, chkShipFromStock.Checked, EagleClass.ePOP.All)

                                If .pbSuccess Then
                                    .維產品貨倉_依直接出倉(0, iSaleID, dteProductStoreDate.Value, _
                                                          mdiBusinessSuite2.EMPLOYEE_ID, iProductID, mdiBusinessSuite2.ORGANIZATION_ID, _
                                                          0, numSaleQuantity.Text, fcbSaleNo.Text, "Ship from Stock", EagleClass.ePOP.All)
                                    If .pbSuccess Then
                                        bStockChanged = True
                                    End If
                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock for Increase Sale."), MsgBoxStyle.OkOnly, .譯句子("Correct Sale Item"))
                            End If
                        Else

                            ' Already shipped but now unticked: the line is updated, then the
                            ' stock method is called with zeros and empty texts, the same form
                            ' used in the remove and delete paths.
                            .改產品銷售(iSaleID, numSaleQuantity.Text, numSalePrice.Text,
                                        numSaleFee.Text, nudSaleCharge.Value / 100,
                                        txtSaleNote.Text, chkShipFromStock.Checked, EagleClass.ePOP.All)
                            If .pbSuccess Then
                                .維產品貨倉_依直接出倉(0, iSaleID, dteProductStoreDate.Value, _
                                                      0, 0, 0, 0, 0, "", "", EagleClass.ePOP.All)
                                If .pbSuccess Then
                                    bStockChanged = True
                                End If
                            End If
                        End If
                    End If

                    ' Reads the flag left by the last call in whichever branch ran. The price grid
                    ' is reloaded only when a stock call succeeded.
                    If .pbSuccess Then
                        batCalculateTotal_CorrectSaleInstAmount_CollectionDone()
                        If bStockChanged Then
                            batReload_grdProductPriceByCustomerIDPriceAsAt()
                            With grdProductPrice
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                                End If
                            End With
                        End If

                        batReload_grdProductSaleBySaleInst()
                        With grdProductSale
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                            End If
                        End With
                        sbrToText_ProductSaleGrid()
                        bItemChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        grdProductPrice.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Ship from Stock Date ") & Format(dteProductStoreDate.Value, mdiBusinessSuite2.FORMAT_DATE) & .譯句子(" must be later or equal with Sale Date ") & _
                            Format(dteSaleDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE), MsgBoxStyle.OkOnly, .譯句子("Correct Sale Item"))
                End If
            Else
                MsgBox(.譯句子("Grand Total ") & sCurrencySymbol & " " & Format(.pmSaleInstAmount + mAmountChanged, mdiBusinessSuite2.FORMAT_CURRENCY) & _
                      .譯句子(" will less than Received amount ") & sCurrencySymbol & " " & Format(.pmSaleInstReceived, mdiBusinessSuite2.FORMAT_CURRENCY) & .譯句子(" after Correct."),
                       MsgBoxStyle.OkOnly, .譯句子("Correct Sale Item"))
            End If
        End With
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            .讀產品銷售指示(iSaleInstID)
            ' Checks whether removing this line's total leaves the sale at or above the received
            ' amount. For example, an amount of 100 with a line of 30 and a received amount of 80
            ' gives 70 < 80, so deletion is refused.
            If .pmSaleInstReceived > 0 Then
                If .pmSaleInstAmount - mSaleDiscountSum >= .pmSaleInstReceived Then
                    bAmountMoreThanCollected = True
                Else
                    bAmountMoreThanCollected = False
                End If
            Else
                bAmountMoreThanCollected = True
            End If

            If bAmountMoreThanCollected Then
                mbrOkCancel = MsgBox(.譯句子("Product '") & sProductNameNo & Chr(13) & Chr(10) & _
                                     .譯句子("' will be Deleted permanently!"),
                                     MsgBoxStyle.OkCancel, clsEagle.譯句子("Delete Sale Item"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    ' For shipped tangible lines, the stock method is called with zeros and empty
                    ' texts before 刪產品銷售 removes the line.
                    If bShipFromStock And Not bIntangibleItem Then
                        .維產品貨倉_依直接出倉(0, iSaleID, dteProductStoreDate.Value, _
                                              0, 0, 0, 0, 0, "", "", EagleClass.ePOP.All)
                    End If
                    .刪產品銷售(iSaleID, EagleClass.ePOP.All)

                    If bShipFromStock And Not bIntangibleItem Then
                        batReload_grdProductPriceByCustomerIDPriceAsAt()
                        With grdProductPrice
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                            End If
                        End With
                    End If

                    If .pbSuccess Then
                        batCalculateTotal_CorrectSaleInstAmount_CollectionDone()
                        batReload_grdProductSaleBySaleInst()

                        ' After the reload, the current sale line is shown if any remain;
                        ' otherwise the text boxes take the price grid's values.
                        If grdProductSale.VisibleRowCount > 0 Then
                            sbrToText_ProductSaleGrid()
                        Else
                            sbrToText_ProductPriceGrid()
                        End If
                        bItemChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        grdProductPrice.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Grand Total ") & sCurrencySymbol & " " & Format(.pmSaleInstAmount - mSaleDiscountSum, mdiBusinessSuite2.FORMAT_CURRENCY) & _
                      .譯句子(" will less than Received amount ") & sCurrencySymbol & " " & Format(.pmSaleInstReceived, mdiBusinessSuite2.FORMAT_CURRENCY) & .譯句子(" after Delete."),
                       MsgBoxStyle.OkOnly, .譯句子("Delete Sale Item"))
            End If
        End With
    End Sub

End Class
