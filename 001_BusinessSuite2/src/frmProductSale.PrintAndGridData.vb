' Handles the sale form's buttons that open child dialogs for the customer, the printed sheet and
' instalment receipts, and refreshes this form's combo boxes, grids and flags from what those
' dialogs return. It also copies the current price-grid or sale-grid row into the item entry
' controls, finds a matching existing sale line, adds a sale line from a scanned bar code, keeps
' payment and shipping fees and charges in step with the chosen mode, and validates entries. All
' routines share form-level state such as iSaleInstID, iProductID, bProductInSale, dSaleQuantity
' and the change flags. Order matters: the price-grid copy fills price, fee and charge before
' looking for a matching sale line, and its quantity limits depend on what that lookup finds.
Imports Microsoft.Win32

Imports Microsoft.VisualBasic.Strings 'to manage strings
Imports Microsoft.VisualBasic.DateAndTime 'to manage date and time
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic

Imports NebulaClassLibrary 'for classes
Imports RalleTro 'for controls

Partial Public Class frmProductSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the company editor modally in customer mode. The customer list is reloaded and
    ''' re-selected only when the editor reports rbChanged, so cancelling leaves the current
    ''' customer untouched.
    ''' </summary>
    Private Sub btnEditCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCompany.Click
        Dim lfrmNew As New frmBasicCompany
        With lfrmNew
            .Icon = Me.Icon

            .reCompanyType = frmBasicCompany.eCompanyType.Customer
            .ShowDialog()
        End With
        If lfrmNew.rbChanged Then
            fcbFieldWithCustomer.SelectedValue = 0
            With fcbCustomer
                .LoadDataSet()
                ' The index and view are reset before the new ID is assigned, so the selection
                ' comes from lfrmNew.riCustomerID and not from a leftover position in the reloaded
                ' list.
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByFieldID = 0
                .SelectedValue = lfrmNew.riCustomerID
            End With
            sbrDataGuard()
            sbrVariable()
            btnNew.Focus()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its result properties have been read.
        lfrmNew.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the sale sheet with this instruction's customer, instruction and attention IDs already
    ''' set. The lookup keys and the print button on the sheet are disabled, so the sheet can only
    ''' show this sale.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim lfrmNew As New frmProductSaleSheet
        With lfrmNew
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Product Sale for ") & fcbSaleNo.Text
            .riCustomerID = fcbCustomer.SelectedValue
            .riSaleInstID = iSaleInstID
            .riSalePerID = fcbSaleAttention.SelectedValue
            .riSendPerID = fcbSendAttention.SelectedValue

            'to disable changing of the lookup key fields
            .fcbCustomerWithSale.Enabled = False
            .fcbSaleNo.Enabled = False
            .aynSalePrint.Enabled = False  'disable button
            .ShowDialog()
        End With
        ' Runs only when the sheet reports that it printed; the sale grid is reloaded because
        ' printing may have changed its rows.
        If lfrmNew.rbPrinted Then
            bSaleInstPrint = True  'to print after Save
            chkUseBarCode.Checked = False

            Call batReload_grdProductSaleBySaleInst()

            With grdProductSale
                If .VisibleRowCount > 0 Then
                    ' Guarded by VisibleRowCount so an empty grid is not given a current row; the
                    ' previous RowIndex and the last index RowCount - 1 are passed in, and the
                    ' result becomes the current row.
                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End If
            End With

            sbrToText_ProductSaleGrid()
        End If
        lfrmNew.Dispose()

        ' Runs whether or not anything printed: the instruction is read again, and each attention
        ' combo with no person ID (0 or less) is cleared and refilled with the free-text attention
        ' stored on the record.
        With clsEagle
            .讀產品銷售指示(iSaleInstID)
            With fcbSaleAttention
                If clsEagle.piSalePerID <= 0 Then
                    .ResetBox()
                    sSaleAttention = clsEagle.psSaleAttention
                    .Text = sSaleAttention
                End If
            End With
            With fcbSendAttention
                If clsEagle.piSendPerID <= 0 Then
                    .ResetBox()
                    sSendAttention = clsEagle.psSendAttention
                    .Text = sSendAttention
                End If
            End With
        End With

        ' Both change flags are cleared before sbrDataGuard runs, so the guard sees the
        ' instruction and item as unchanged after the sheet closes.
        bInstructionChanged = False
        bItemChanged = False
        sbrDataGuard()
        btnNext.Focus()
    End Sub

    ''' <summary>
    ''' With bFinanceToolLic, the instalment dialog records the receipts and its total credit
    ''' becomes the received amount. Without it, the amount typed into numSaleInstReceived is stored
    ''' directly.
    ''' </summary>
    Private Sub btnReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceive.Click
        If bFinanceToolLic Then
            Dim lfrmNewIns As New frmInstalment
            With lfrmNewIns
                .Icon = Me.Icon
                .riSaleInstID = iSaleInstID
                ' The dialog needs the customer's company ID, so it is looked up from the selected
                ' customer ID.
                .riFromCompanyID = clsEagle.取證_依證(EagleClass.eTable.CUSTOMER, _
                    fcbCustomer.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID)
                .riPersonID = fcbSaleAttention.SelectedValue

                .riInstCurrencyID = iCustomerCurID
                .dteFromTransactDate.Value = dteSaleDate.Value.Date
                ' MinDate is the sale date, so the end of the transaction range cannot be moved to
                ' a date before the sale.
                .dteToTransactDate.MinDate = dteSaleDate.Value.Date
                .dteToTransactDate.Value = dteSaleDate.Value.Date
                .txtToTransactNo.Text = txtCollectionNo.Text
                .dcbToTransactionDescription.Text = clsEagle.譯句子("Receive for Sale No# ") & fcbSaleNo.Text
                .rmInstAmount = numSaleInstAmount.Text
                .pnlGrandTotal.Text = clsEagle.譯句子("Grand Total: ") & numSaleInstAmount.Text
                .pnlCurrency.Text = clsEagle.譯句子("Currency: ") & sCurrencySymbol
                .ShowDialog()
                ' The taxed total is recalculated after the dialog and rounded to DECIMAL_CURRENCY
                ' places. Then the dialog's rdTotalInstCredit is formatted into the received box
                ' and written back with the collection number.
                mSaleTaxedTotal = Math.Round(clsEagle.算產品銷售指示稅後小計(iSaleInstID), mdiBusinessSuite2.DECIMAL_CURRENCY)
                numSaleInstReceived.Text = Format(.rdTotalInstCredit, mdiBusinessSuite2.FORMAT_CURRENCY)
                clsEagle.更產品銷售指示收錢_驗已收錢(iSaleInstID, txtCollectionNo.Text, numSaleInstReceived.Text, EagleClass.ePOP.ALL)
                .Dispose()
            End With
        Else
            With clsEagle
                .更產品銷售指示收錢_驗已收錢(iSaleInstID, txtCollectionNo.Text, numSaleInstReceived.Text, EagleClass.ePOP.ALL)
            End With
            ' Only the unlicensed path clears bInstructionChanged, because there the typed
            ' received amount has just been saved.
            bInstructionChanged = False
        End If
        sbrDataGuard()
        sbrVariable()
        btnPrint.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#Region "Sub Routines For Event, Not For Module 4"

    ''' <summary>
    ''' Applies the payment mode's fee and charge as differences, not totals. mPaymentFee and
    ''' cPaymentCharge hold what is already applied, so switching modes replaces the old amounts
    ''' instead of adding to them. Example: surcharge 10.00, old fee 2.00, new fee 5.00 gives 13.00.
    ''' </summary>
    Private Sub sbrAddFeeCharge_Payment()
        With clsEagle
            .讀付款(fcbPaymentMode.SelectedValue)
            If Not (mPaymentFee = .pmPaymentFee) And numSaleFee.IsNumber Then
                numSaleSurcharge.Text = Format(CDec(numSaleSurcharge.Text) + (.pmPaymentFee - mPaymentFee), mdiBusinessSuite2.FORMAT_CURRENCY)
                mPaymentFee = .pmPaymentFee
            End If

            ' The charge is a fraction while nudSaleDiscount shows percent, so the difference is
            ' multiplied by 100: an old charge of 0.02 and a new one of 0.05 raise the discount by
            ' 3.
            If cPaymentCharge <> .pcPaymentCharge Then
                nudSaleDiscount.Value = nudSaleDiscount.Value + _
                    ((.pcPaymentCharge - cPaymentCharge) * 100)
                cPaymentCharge = .pcPaymentCharge
            End If
        End With
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Same difference scheme as the payment routine. The shipping amounts are tracked in their own
    ''' mShipFee and cShipCharge, so payment and shipping adjustments can each be replaced without
    ''' disturbing the other.
    ''' </summary>
    Private Sub sbrAddFeeCharge_Ship()
        With clsEagle
            .讀運送(fcbShipMethod.SelectedValue)
            If Not (mShipFee = .pmShipFee) And numSaleFee.IsNumber Then
                numSaleSurcharge.Text = Format(CDec(numSaleSurcharge.Text) + (.pmShipFee - mShipFee), mdiBusinessSuite2.FORMAT_CURRENCY)
                mShipFee = .pmShipFee
            End If

            If cShipCharge <> .pcShipCharge Then
                nudSaleDiscount.Value = nudSaleDiscount.Value + _
                    ((.pcShipCharge - cShipCharge) * 100)
                cShipCharge = .pcShipCharge
            End If
        End With
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Loads the current price-grid row into the item controls. bToTextSub is raised for the whole
    ''' fill and lowered at the end, and bItemChanged is cleared because the values come from the
    ''' grid and not from the user.
    ''' </summary>
    Private Sub sbrToText_ProductPriceGrid()
        bToTextSub = True
        With grdProductPrice
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Offer No: ") & .psOfferNo

            iProductID = .piProductID
            sProductNameNo = .psProductNameNo
            ' Shipping and payment defaults come from the offer only for an unsaved instruction
            ' (iSaleInstID = 0); a saved one keeps its own choices.
            If .VisibleRowCount > 0 And iSaleInstID = 0 Then
                fcbShipMethod.SelectedValue = .piShipID
                fcbPaymentMode.SelectedValue = .piPaymentID
            End If
            bIntangibleItem = .pbIntangibleItem
            ' The store date is the sale date plus piDeliveryIn days; a DeliveryIn of 3 gives the
            ' date three days after the sale.
            dteProductStoreDate.Value = DateAdd(DateInterval.Day, _
                CDbl(grdProductPrice.piDeliveryIn), dteSaleDate.Value.Date)

            ' Price and fee are converted to the customer's currency at the sale date only when
            ' this is not a customer offer and the currencies differ. Otherwise the offer's
            ' amounts are shown as they are.
            If (chkCustomerOffer.Checked = False) And _
                    (.piCurrencyID <> iCustomerCurID) Then
                numSalePrice.Text = Format(clsEagle.算日期之貨幣兌換(.piCurrencyID, _
                    .pmPrice, iCustomerCurID, dteSaleDate.Value.Date), _
                    mdiBusinessSuite2.FORMAT_UNIT_PRICE)
                numSaleFee.Text = Format(clsEagle.算日期之貨幣兌換(.piCurrencyID, _
                    .pmProductFee, iCustomerCurID, dteSaleDate.Value.Date), _
                    mdiBusinessSuite2.FORMAT_CURRENCY)
            Else
                numSalePrice.Text = Format(.pmPrice, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
                numSaleFee.Text = Format(.pmProductFee, mdiBusinessSuite2.FORMAT_CURRENCY)
            End If
            With nudSaleCharge
                .Text = "0"
                ' The charge is stored as a fraction, so 0.05 shows as 5.
                .Value = grdProductPrice.pcProductCharge * 100  'to show in percent
            End With
            ' Tax and GST are set only for an unsaved instruction. A customer offer supplies
            ' fractions that are scaled to percent, while cOfferTax and cOfferGST are assigned
            ' unscaled.
            If iSaleInstID <= 0 Then
                With nudSaleTax
                    .Text = "0"
                    If chkCustomerOffer.Checked = True Then
                        .Value = grdProductPrice.pcOfferTax * 100
                    Else
                        .Value = cOfferTax
                    End If
                End With
                With nudSaleGST
                    .Text = "0"
                    If chkCustomerOffer.Checked = True Then
                        .Value = grdProductPrice.pcOfferGST * 100
                    Else
                        .Value = cOfferGST
                    End If
                End With
            End If

            ' Must come after price, fee and charge are filled, because the sale-line lookup
            ' matches on exactly those values and sets bProductInSale and dSaleQuantity used
            ' below.
            sbrReadDataSet_ProductSaleGrid()

            ' With Inventory2Lic, an intangible item cannot ship from stock, so the date and
            ' checkbox are disabled and unchecked. For tangible items the checkbox gets the
            ' SHIP_FROM_STOCK default only when no existing sale line matched; a match already set
            ' it from that line.
            If mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic") Then
                If bIntangibleItem = True Then
                    dteProductStoreDate.Enabled = False
                    chkShipFromStock.Enabled = False
                    chkShipFromStock.Checked = False
                Else
                    dteProductStoreDate.Enabled = True
                    chkShipFromStock.Enabled = True
                    If bProductInSale = False Then
                        chkShipFromStock.Checked = mdiBusinessSuite2.SHIP_FROM_STOCK
                    End If
                End If
            End If

            If .VisibleRowCount > 0 Then
                If iSaleInstID <= 0 Then
                    fcbPaymentMode.SelectedValue = .piPaymentID
                    fcbShipMethod.SelectedValue = .piShipID
                End If
                dProductStock = clsEagle.算產品存貨(iProductID)
                numSaleQuantity.NumberMin = .pdProductMOQ
                ' The entered quantity is reset only when a product not yet in the sale was picked
                ' with the mouse.
                If bProductInSale = False And bMouseUpProductPrice Then
                    dEnterSaleQuantity = 0
                End If
                ' Shipping a tangible item from stock caps the quantity at the available stock.
                ' For an existing line its booked quantity is added back: a line of 4 with 6 left
                ' in stock allows up to 10.
                If (chkShipFromStock.Checked = True) And _
                        (bIntangibleItem = False) Then
                    If bProductInSale Then
                        numSaleQuantity.NumberMax = dSaleQuantity + dProductStock
                        numSaleQuantity.Digit = Format(dSaleQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    Else
                        numSaleQuantity.NumberMax = dProductStock
                        numSaleQuantity.Digit = Format(.pdProductMOQ, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    End If
                Else
                    ' Without the stock limit, the maximum is a large fixed value and only the MOQ
                    ' minimum applies.
                    numSaleQuantity.NumberMax = 9999999999999.99D
                    If bProductInSale Then
                        numSaleQuantity.Digit = Format(dSaleQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    Else
                        numSaleQuantity.Digit = Format(.pdProductMOQ, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    End If
                End If
            Else
                ' With no offer rows, the limits are opened to 0 and the large maximum and the
                ' quantity defaults to 1.
                numSaleQuantity.NumberMax = 9999999999999.99D
                numSaleQuantity.NumberMin = 0
                numSaleQuantity.Digit = Format(1, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            End If

            ' Recomputed now because price, fee, charge and quantity may all have changed above.
            sbrCalculateExtendedDiscountSum()
            txtSaleNote.Text = .ptPriceNote
            pnlProductNameNo.Text = clsEagle.譯縮寫("Product: ") & sProductNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
        End With

        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Loads the current sale line into the item controls. Unlike the price-grid path, the extended
    ''' and discount sums are taken from the stored line and not recalculated.
    ''' </summary>
    Private Sub sbrToText_ProductSaleGrid()
        bToTextSub = True
        With grdProductSale
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Sale Item: ")

            iSaleID = .piSaleID
            iProductID = .piProductID
            sProductNameNo = .psProductNameNo
            bShipFromStock = .pbShipFromStock
            bIntangibleItem = .pbIntangibleItem
            ' This only sets bProductInSale; it is reset to False in
            ' sbrReadDataSet_ProductSaleGrid.
            If .VisibleRowCount > 0 Then
                bProductInSale = True
            End If
            numSalePrice.Text = Format(.pmSalePrice, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            numSaleFee.Text = Format(.pmSaleFee, mdiBusinessSuite2.FORMAT_CURRENCY)
            With nudSaleCharge
                .Text = "0"
                .Value = grdProductSale.pcSaleCharge * 100
                'to show in percent
            End With
            ' With Inventory2Lic, an existing line's own ship-from-stock flag is shown and
            ' intangible items disable the controls. An empty grid falls back to the
            ' SHIP_FROM_STOCK default with the controls enabled.
            If mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic") Then
                If .VisibleRowCount > 0 Then
                    dteProductStoreDate.Enabled = Not bIntangibleItem
                    chkShipFromStock.Enabled = Not bIntangibleItem
                    chkShipFromStock.Checked = .pbShipFromStock
                Else
                    dteProductStoreDate.Enabled = True
                    chkShipFromStock.Enabled = True
                    chkShipFromStock.Checked = mdiBusinessSuite2.SHIP_FROM_STOCK
                End If
            End If

            If .VisibleRowCount > 0 Then
                dSaleQuantity = .pdSaleQuantity
                dProductStock = clsEagle.算產品存貨(iProductID)
                ' The minimum quantity is looked up from the customer, the product and the sale
                ' date, not from the grid row.
                dProductMOQ = clsEagle.取產品最少售賣數(fcbCustomer.SelectedValue, _
                    iProductID, dteSaleDate.Value.Date)
                numSaleQuantity.NumberMin = dProductMOQ
                dteProductStoreDate.Value = clsEagle.取產品銷售_直接出倉日(iSaleID)
                ' As in the price-grid path, the line's own quantity is added to the stock when
                ' shipping from stock, because that quantity is already taken out of stock.
                If chkShipFromStock.Checked = True And bIntangibleItem = False Then
                    numSaleQuantity.NumberMax = dSaleQuantity + dProductStock
                Else
                    numSaleQuantity.NumberMax = 9999999999999.99D
                End If
                numSaleQuantity.Digit = Format(dSaleQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            Else
                ' An empty grid only resets the shown quantity to 1; NumberMin and NumberMax keep
                ' their previous values.
                numSaleQuantity.Digit = Format(1, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            End If
            dQuantityOut = 0
            txtSaleNote.Text = .ptSaleNote

            numSaleExtended.Text = Format(.pmSaleExtended, mdiBusinessSuite2.FORMAT_CURRENCY)
            mSaleDiscountSum = .pmSaleDiscountSum
            numSaleDiscountSum.Text = Format(.pmSaleDiscountSum, mdiBusinessSuite2.FORMAT_CURRENCY)

            If grdProductSale.VisibleRowCount > 0 Then
                pnlProductNameNo.Text = clsEagle.譯縮寫("Product: ") & sProductNameNo
                pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
            End If
        End With

        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Adds a sale line from the scanned bar code, but only after initialization. The first price
    ''' row whose ItemBarCode equals codItemBarCode is handled and the routine then exits, whether
    ''' or not the line was added.
    ''' </summary>
    Private Sub sbrReadDataSet_ProductPriceGrid()
        If bNotInitialize Then
            If grdProductPrice.RowCount > 0 Then
                For Each rwPrc In grdProductPrice.DataSet.Tables("dtProduct_Price_Store").Rows
                    If codItemBarCode.Text = CStr(rwPrc("ItemBarCode")) Then
                        With clsEagle
                            If grdProductSale.RowCount > 0 Then
                                ' Single quotes are doubled for the Select filter, so O'Brien
                                ' becomes O''Brien. A product not yet in the sale gets its MOQ as
                                ' the quantity, while one already in the sale gets 1 for this
                                ' scan.
                                If grdProductSale.DataSet.Tables(0).Select("ItemBarCode='" & _
                                        Replace(CStr(rwPrc("ItemBarCode")), "'", "''") & "'").Length = 0 Then
                                    dSaleQuantity = rwPrc("ProductMOQ")
                                Else
                                    dSaleQuantity = 1
                                End If
                            Else
                                dSaleQuantity = rwPrc("ProductMOQ")
                            End If
                            ' The stock check is skipped when negative stock is allowed, when not
                            ' shipping from stock, or for an intangible item. Otherwise the
                            ' quantity must not exceed the product's current stock.
                            If (mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK = True) Or _
                                    (chkShipFromStock.Checked = False) Or _
                                    (CBool(rwPrc("IntangibleItem"))) Or _
                                    (dSaleQuantity <= .算產品存貨(rwPrc("ProductID"))) Then
                                'Add sale item from Stock by ShipFromStock
                                If CBool(rwPrc("IntangibleItem")) Then
                                    ' Intangible items are passed False for ship-from-stock here,
                                    ' whatever the checkbox shows.
                                    .積產品銷售(iSaleInstID, rwPrc("ProductID"), _
                                        dSaleQuantity, rwPrc("Price"), _
                                        rwPrc("ProductFee"), rwPrc("ProductCharge"), _
                                        txtSaleNote.Text, _
                                        False, EagleClass.ePOP.ALL)
                                Else
                                    .積產品銷售(iSaleInstID, rwPrc("ProductID"), _
                                        dSaleQuantity, rwPrc("Price"), _
                                        rwPrc("ProductFee"), rwPrc("ProductCharge"), _
                                        txtSaleNote.Text, _
                                        chkShipFromStock.Checked, EagleClass.ePOP.ALL)
                                End If

                                ' After a successful add, totals are corrected. For a tangible
                                ' item shipped from stock, the new line is read back to get its
                                ' quantity, a stock movement is recorded, and the price grid is
                                ' reloaded because its stock figures have changed.
                                If .pbSuccess Then
                                    batCalculateTotal_CorrectSaleInstAmount_CollectionDone()
                                    If chkShipFromStock.Checked = True And _
                                            Not CBool(rwPrc("IntangibleItem")) Then
                                        .讀產品銷售(.piSaleID)
                                        .維產品貨倉_依直接出倉(0, .piSaleID, _
                                            dteProductStoreDate.Value, mdiBusinessSuite2.EMPLOYEE_ID, _
                                            rwPrc("ProductID"), _
                                            mdiBusinessSuite2.ORGANIZATION_ID, _
                                            0, .pdSaleQuantity, fcbSaleNo.Text, _
                                            "Ship from Stock", EagleClass.ePOP.ALL)

                                        Call batReload_grdProductPriceByCustomerIDPriceAsAt()
                                        With grdProductPrice
                                            If .VisibleRowCount > 0 Then
                                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                                            End If
                                        End With
                                    End If

                                    ' The sale grid is reloaded to show the new or grown line, and
                                    ' the current row is kept within the reloaded rows.
                                    Call batReload_grdProductSaleBySaleInst()

                                    With grdProductSale
                                        If .VisibleRowCount > 0 Then
                                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                                        End If
                                    End With

                                    bItemChanged = False
                                    sbrVariable()
                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock for Sale."), _
                                    MsgBoxStyle.OkOnly, .譯句子("Add Sale Item"))
                            End If
                        End With
                        ' Leaves after the first matching bar code, so duplicate bar codes in the
                        ' price table are never processed twice.
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks for an existing sale line with the same product, price, fee and charge. The defaults
    ''' are set first, so when nothing matches, bProductInSale is False, iSaleID and the quantity
    ''' and discount sum are 0, and bShipFromStock takes the configured default.
    ''' </summary>
    Private Sub sbrReadDataSet_ProductSaleGrid()
        If bNotInitialize Then
            bProductInSale = False
            iSaleID = 0
            dSaleQuantity = 0
            mSaleDiscountSum = 0

            bShipFromStock = mdiBusinessSuite2.SHIP_FROM_STOCK

            If grdProductSale.RowCount > 0 Then
                For Each rwProductSale In grdProductSale.DataSet.Tables("dtProductSale").Rows
                    ' Values are compared as decimals parsed from the controls' text, and the
                    ' charge is compared in percent: a stored 0.05 matches a control showing 5.
                    If iProductID = CInt(rwProductSale("ProductID")) And _
                            CDec(numSalePrice.Text) = CDec(rwProductSale("SalePrice")) And _
                            CDec(numSaleFee.Text) = CDec(rwProductSale("SaleFee")) And _
                            nudSaleCharge.Value = CDec(rwProductSale("SaleCharge")) * 100 Then
                        bProductInSale = True
                        iSaleID = rwProductSale("SaleID")
                        dSaleQuantity = rwProductSale("SaleQuantity")
                        mSaleDiscountSum = rwProductSale("SaleDiscountSum")

                        ' The checkbox follows the matched line. Only a ship-from-stock line has
                        ' its store date read, and both branches stop at the first match.
                        chkShipFromStock.Checked = rwProductSale("ShipFromStock")
                        bShipFromStock = chkShipFromStock.Checked
                        If bShipFromStock = False Then
                            Exit For
                        Else
                            dteProductStoreDate.Value = clsEagle.取產品銷售_直接出倉日(iSaleID)
                        End If
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The sums are calculated only when all seven inputs hold numbers; otherwise both show zero.
    ''' Percent controls are divided by 100 to pass fractions, so a discount of 10 is sent as 0.10.
    ''' </summary>
    Private Sub sbrCalculateExtendedDiscountSum()
        If nudSaleDiscount.IsNumber And nudSaleTax.IsNumber And nudSaleGST.IsNumber And numSaleQuantity.IsNumber And numSalePrice.IsNumber And numSaleFee.IsNumber And nudSaleCharge.IsNumber Then
            numSaleExtended.Text = Format(clsEagle.算項目_稅前小計(numSalePrice.Text, numSaleFee.Text, nudSaleCharge.Value / 100, numSaleQuantity.Text, EagleClass.eTaxType.GOOD), mdiBusinessSuite2.FORMAT_CURRENCY)
            numSaleDiscountSum.Text = Format(clsEagle.算項目_稅後折扣小計(numSalePrice.Text, _
                numSaleFee.Text, nudSaleCharge.Value / 100, numSaleQuantity.Text, _
                nudSaleDiscount.Value / 100, nudSaleTax.Value / 100, nudSaleGST.Value / 100), _
                mdiBusinessSuite2.FORMAT_CURRENCY)
        Else
            numSaleExtended.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
            numSaleDiscountSum.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
    End Sub

    ''' <summary>
    ''' True when any instruction-level entry is invalid. A received amount that overflows counts as
    ''' an error only without bFinanceToolLic, since with that licence the amount comes from the
    ''' instalment dialog.
    ''' </summary>
    Private Function fxInstructionDataError() As Boolean
        If nudSaleTax.IsError Or nudSaleGST.IsError Or numSaleSurcharge.IsError Or nudSaleDiscount.IsError Or numSaleInstReceived.NotNumber Or (bFinanceToolLic = False And numSaleInstReceived.IsOverflow) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True when the quantity is not a number, when price, fee or charge is in error, or when the
    ''' discount sum overflows its control.
    ''' </summary>
    Private Function fxItemDataError() As Boolean
        If numSaleQuantity.NotNumber Or numSalePrice.IsError Or numSaleFee.IsError Or nudSaleCharge.IsError _
                Or numSaleDiscountSum.IsOverflow Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

End Class
