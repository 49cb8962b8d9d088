' Moves the selected row of the quotation cost grid or of the buy-item grid into the item edit
' controls, recomputes the line totals, and enables or disables the form's buttons to match the
' current state. Both fill routines keep bToTextSub set for their whole run, and sbrDataGuard does
' nothing while it is set. Filling from the cost grid first converts prices into the supplier
' currency where needed. It then calls sbrReadDataSet_MaterialBuyGrid, which looks in the buy
' table for a row with the same material, cost, fee and charge so that an existing buy item is
' reused. Quantity limits come from the minimum order quantity, current stock and the
' ship-to-stock option, and sbrCalculateExtendedDiscountSum derives the extended and discounted
' totals from the edit boxes.
Partial Public Class frmMaterialBuy
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents gbxItem As System.Windows.Forms.GroupBox
    Friend WithEvents numBuyExtended As RalleTro.NumberBox
    Friend WithEvents nudBuyCharge As RalleTro.NumberUpDown
    Friend WithEvents numBuyDiscountSum As RalleTro.NumberBox
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnPay As System.Windows.Forms.Button
    Friend WithEvents pnlMaterialNameNo As System.Windows.Forms.StatusBarPanel

    ''' <summary>
    ''' Unformatted discounted total of the current buy item: zeroed before each search of the buy
    ''' table and then taken from the matched row, or from the buy grid when filling from it.
    ''' </summary>
    Private mBuyDiscountSum As Decimal
    '避免 callback transfer to variable 送入null參數,兒數字歸零
    '防止self eventchanged
    Private rwMaterialBuy As DataRow
#Region "sub to text "
    ''' <summary>
    ''' Fills the item controls from the selected quotation cost row. Prices, fee and charge must be
    ''' set before sbrReadDataSet_MaterialBuyGrid runs, because that routine compares exactly those
    ''' boxes against the buy rows.
    ''' </summary>
    Private Sub sbrToText_MaterialCostGrid()
        '打開入庫數
        bToTextSub = True
        With grdMaterialCost
            '防止給grid表格帶來動態的改變
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Quotation No: ") & .psQuoteNo
            iMaterialID = .piMaterialID
            sMaterialNameNo = .psMaterialNameNo
            ' Shipping method and payment mode are copied from the quotation only while no buy
            ' instruction exists yet (iBuyInstID <= 0); an existing instruction keeps its own
            ' choices.
            If .VisibleRowCount > 0 And iBuyInstID <= 0 Then
                fcbShipMethod.SelectedValue = .piShipID
                fcbPaymentMode.SelectedValue = .piPaymentID
            End If
            bIntangibleItem = .pbIntangibleItem
            ' The warehouse date is the buy date plus the quotation's ship-in days, e.g. buy day D
            ' with piShipIn 7 gives D + 7.
            dteWarehouseDate.Value = DateAdd(DateInterval.Day, grdMaterialCost.piShipIn, dteBuyDate.Value.Date)
            ' The quotation cost and fee are converted at the buy date's rate only when the
            ' quotation currency differs from the supplier currency and the supplier-quote box is
            ' unchecked; otherwise they are shown as quoted.
            If chkSupplierQuote.Checked = False And .piCurrencyID <> iSupplierCurID Then
                numBuyCost.Text = Format(clsEagle.算日期之貨幣兌換 _
                                         (.piCurrencyID, .pmCost, iSupplierCurID, dteBuyDate.Value.Date), FORMAT_UNIT_COST)
                numBuyFee.Text = Format(clsEagle.算日期之貨幣兌換 _
                                                 (.piCurrencyID, .pmMaterialFee, iSupplierCurID, dteBuyDate.Value.Date), FORMAT_CURRENCY)
            Else
                numBuyCost.Text = Format(.pmCost, FORMAT_UNIT_COST)
                numBuyFee.Text = Format(.pmMaterialFee, FORMAT_CURRENCY)
            End If
            With nudBuyCharge
                .Text = CStr(0)
                ' Charges and taxes are held as fractions and shown as percentages, so 0.05
                ' becomes 5.
                .Value = grdMaterialCost.pcMaterialCharge * 100
            End With
            ' Tax and GST are seeded from the quotation only for a new instruction, so rates
            ' already on an existing instruction are not overwritten.
            If iBuyInstID <= 0 Then
                With nudBuyTax
                    .Text = CStr(0)
                    .Value = grdMaterialCost.pcQuoteTax * 100
                End With
                With nudBuyGST
                    .Text = CStr(0)
                    .Value = grdMaterialCost.pcQuoteGST * 100
                End With

            End If
            ' Must follow the cost, fee and charge assignments above; it sets bMaterialInBuy,
            ' iBuyID and dBuyQuantity, which the quantity logic below depends on.
            sbrReadDataSet_MaterialBuyGrid()
            ' The ship-to-stock controls are only touched when the Inventory2Lic configuration
            ' flag is true.
            If CBool(CONFIG_HASHTABLE("Inventory2Lic")) = True Then

                If bIntangibleItem Then
                    dteWarehouseDate.Enabled = False
                    chkShipToStock.Enabled = False
                    chkShipToStock.Checked = False
                Else
                    dteWarehouseDate.Enabled = True
                    chkShipToStock.Enabled = True
                    ' When the material already matches a buy row, the checkbox was just set from
                    ' that row and is left alone; otherwise it takes the SHIP_TO_STOCK default.
                    If bMaterialInBuy = False Then
                        chkShipToStock.Checked = SHIP_TO_STOCK
                    End If
                End If
            End If

            If .VisibleRowCount > 0 Then
                If iBuyInstID <= 0 Then
                    fcbPaymentMode.SelectedValue = .piPaymentID
                    fcbShipMethod.SelectedValue = .piShipID
                End If
                dMaterialStock = clsEagle.算材料庫存(iMaterialID)
                ' The entered quantity is cleared only for a material not yet in the buy and only
                ' when bMouseUpMaterialCost is set.
                If bMaterialInBuy = False And bMouseUpMaterialCost = True Then
                    dEnterBuyQuantity = 0
                End If
                If chkShipToStock.Checked = True And Not bIntangibleItem Then
                    If bMaterialInBuy Then
                        ' When shipping to stock, the lower limit keeps enough quantity so the
                        ' stock cannot go negative. Example: bought 100, MOQ 20, stock 85: 85 >=
                        ' 80, so the minimum is 20. With stock 50, the minimum becomes 100 - 50 =
                        ' 50.
                        If dMaterialStock >= dBuyQuantity - .pdMaterialMOQ Then
                            '庫存數量能滿足夠買一個moq，則一個moq
                            numBuyQuantity.NumberMin = .pdMaterialMOQ
                        Else
                            numBuyQuantity.NumberMin = dBuyQuantity - dMaterialStock
                        End If
                        numBuyQuantity.Digit = Format(dBuyQuantity, FORMAT_MATERIAL_QUANTITY)
                    Else
                        numBuyQuantity.NumberMin = .pdMaterialMOQ
                        numBuyQuantity.Digit = Format(.pdMaterialMOQ, FORMAT_MATERIAL_QUANTITY)
                    End If

                Else
                    numBuyQuantity.NumberMin = .pdMaterialMOQ
                    If bMaterialInBuy Then
                        numBuyQuantity.Digit = Format(dBuyQuantity, FORMAT_MATERIAL_QUANTITY)
                    Else

                        numBuyQuantity.Digit = Format(.pdMaterialMOQ, FORMAT_MATERIAL_QUANTITY)
                    End If
                End If

            Else
                ' An empty cost grid leaves no MOQ to enforce, so the minimum drops to zero and
                ' the quantity shows 1.
                numBuyQuantity.NumberMin = Decimal.Zero
                numBuyQuantity.Digit = Format(1, FORMAT_MATERIAL_QUANTITY)
            End If
            ' Totals are recomputed only after quantity, cost, fee and rates are all in place.
            sbrCalculateExtendedDiscountSum()
            txtBuyNote.Text = .ptCostNote
            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & sMaterialNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign

        End With
        bItemChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Fills the item controls from the selected buy-item row. Unlike the cost-grid fill, it takes
    ''' cost, fee and charge as stored on the buy, with no currency conversion.
    ''' </summary>
    Private Sub sbrToText_MaterialBuyGrid()
        bToTextSub = True
        With grdMaterialBuy
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Buy Item:")
            iBuyID = .piBuyID
            iMaterialID = .piMaterialID
            sMaterialNameNo = .psMaterialNameNo
            bShipToStock = .pbShipToStock
            bIntangibleItem = .pbIntangibleItem
            If .VisibleRowCount > 0 Then
                ' A visible buy row means the shown item is already part of the buy, which the
                ' quantity logic in sbrToText_MaterialCostGrid relies on.
                bMaterialInBuy = True

            End If
            numBuyCost.Text = Format(.pmBuyCost, FORMAT_UNIT_COST)
            numBuyFee.Text = Format(.pmBuyFee, FORMAT_CURRENCY)
            With nudBuyCharge
                .Text = CStr(0)
                .Value = grdMaterialBuy.pcBuyCharge * 100
            End With
            If CBool(CONFIG_HASHTABLE("Inventory2Lic")) = True Then
                ' With a row shown, the checkbox mirrors the stored ship-to-stock value and is
                ' locked for intangible items; with no rows it falls back to the SHIP_TO_STOCK
                ' default.
                If .VisibleRowCount > 0 Then
                    dteWarehouseDate.Enabled = Not bIntangibleItem
                    chkShipToStock.Enabled = Not bIntangibleItem
                    chkShipToStock.Checked = .pbShipToStock
                Else
                    dteWarehouseDate.Enabled = True
                    chkShipToStock.Enabled = True
                    chkShipToStock.Checked = SHIP_TO_STOCK
                End If
            End If
            If .VisibleRowCount > 0 Then
                dBuyQuantity = .pdBuyQuantity
                '因表格尚有未存入資料庫之存貨,將出庫數放置剛吧數之上
                dMaterialStock = clsEagle.算材料庫存(iMaterialID)
                ' The MOQ is looked up for the selected supplier, material and buy date rather
                ' than taken from the grid.
                dMaterialMOQ = clsEagle.取材料最少購買數(CInt(fcbSupplier.SelectedValue), iMaterialID, dteBuyDate.Value.Date)
                dteWarehouseDate.Value = clsEagle.取材料購買_直接入庫日(iBuyID)
                If chkShipToStock.Checked = True And Not bIntangibleItem Then
                    ' Same lower-limit rule as the cost-grid fill, using the looked-up MOQ and the
                    ' row's bought quantity.
                    If dMaterialStock >= .pdBuyQuantity - dMaterialMOQ Then
                        '庫存數量能滿足夠買一個moq，則一個moq
                        numBuyQuantity.NumberMin = dMaterialMOQ
                    Else
                        numBuyQuantity.NumberMin = .pdBuyQuantity - dMaterialStock
                    End If

                Else
                    numBuyQuantity.NumberMin = dMaterialMOQ
                End If
                numBuyQuantity.Digit = Format(dBuyQuantity, FORMAT_MATERIAL_QUANTITY)
                '按遞入庫數量測一個numup
            Else
                numBuyQuantity.Digit = Format(1, FORMAT_MATERIAL_QUANTITY)

            End If
            ' Nothing has been removed yet when a buy row is freshly loaded, so the outgoing
            ' quantity starts at zero.
            dQuantityOut = 0
            txtBuyNote.Text = .ptBuyNote
            numBuyExtended.Text = Format(.pmBuyExtended, FORMAT_CURRENCY)
            mBuyDiscountSum = .pmBuyDiscountSum
            numBuyDiscountSum.Text = Format(.pmBuyDiscountSum, FORMAT_CURRENCY)
            If grdMaterialBuy.VisibleRowCount > 0 Then
                pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & sMaterialNameNo
                pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
            End If
        End With
        bItemChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Recomputes the extended (pre-tax) and discounted totals from the edit boxes and the quantity
    ''' taken off the stored buy. Any box that does not hold a number zeroes all three results
    ''' instead of raising an error.
    ''' </summary>
    Private Sub sbrCalculateExtendedDiscountSum()
        If nudBuyDiscount.IsNumber And nudBuyTax.IsNumber And nudBuyGST.IsNumber _
            And numBuyQuantity.IsNumber And numBuyCost.IsNumber _
            And numBuyFee.IsNumber And nudBuyCharge.IsNumber Then
            numBuyExtended.Text = Format(clsEagle.算項目_稅前小計(CDec(numBuyCost.Text), CDec(numBuyFee.Text), _
                                         nudBuyCharge.Value / 100, CDec(numBuyQuantity.Text), EagleClass.eTaxType.GOOD), FORMAT_CURRENCY)
            numBuyDiscountSum.Text = Format(clsEagle.算項目_稅後折扣小計(CDec(numBuyCost.Text), CDec(numBuyFee.Text), _
                                            nudBuyCharge.Value / 100, CDec(numBuyQuantity.Text), _
                                            nudBuyDiscount.Value / 100, nudBuyTax.Value / 100, nudBuyGST.Value / 100), FORMAT_CURRENCY)
            ' dQuantityOut is how much the quantity dropped from the stored buy quantity, e.g.
            ' stored 100 and box 60 gives 40; an increase gives a negative value.
            dQuantityOut = dBuyQuantity - CDec(numBuyQuantity.Text)
        Else
            numBuyExtended.Text = Format(0, FORMAT_CURRENCY)
            numBuyDiscountSum.Text = Format(0, FORMAT_CURRENCY)
            dQuantityOut = 0
        End If
    End Sub
    ''' <summary>
    ''' Searches the buy table for an existing item matching the current material, cost, fee and
    ''' charge. The first match supplies the buy ID, quantity, discounted total and ship-to-stock
    ''' flag; with no match, all of these keep the reset values set just above.
    ''' </summary>
    Private Sub sbrReadDataSet_MaterialBuyGrid() '存貨基本盤
        ' Runs only once bNotInitialize is True; before that, none of the buy state is touched.
        If bNotInitialize Then
            bMaterialInBuy = False
            iBuyID = 0
            dBuyQuantity = 0
            mBuyDiscountSum = 0
            bShipToStock = SHIP_TO_STOCK
            If grdMaterialBuy.RowCount > 0 Then

                ' rwMaterialBuy is the loop variable here, so after Exit For it still holds the
                ' matched row.
                For Each rwMaterialBuy In grdMaterialBuy.DataSet.Tables("dtMaterialBuy").Rows

                    ' The charge is stored as a fraction and the box shows a percentage, hence the
                    ' multiplication by 100 before comparing.
                    If iMaterialID = CInt(rwMaterialBuy("MaterialID")) And CDec(numBuyCost.Text) = CDec(rwMaterialBuy("BuyCost")) _
                        And CDec(numBuyFee.Text) = CDec(rwMaterialBuy("BuyFee")) _
                        And nudBuyCharge.Value = CDec(rwMaterialBuy("BuyCharge")) * 100 Then
                        bMaterialInBuy = True
                        iBuyID = CInt(rwMaterialBuy("BuyID"))
                        dBuyQuantity = CDec(rwMaterialBuy("BuyQuantity"))
                        mBuyDiscountSum = CDec(rwMaterialBuy("BuyDiscountSum"))
                        chkShipToStock.Checked = CBool(rwMaterialBuy("ShipToStock"))
                        bShipToStock = chkShipToStock.Checked
                        ' The warehouse date is only reloaded for items shipped to stock;
                        ' otherwise the date already shown is kept.
                        If bShipToStock = True Then
                            dteWarehouseDate.Value = clsEagle.取材料購買_直接入庫日(iBuyID)
                        End If
                        Exit For
                    End If
                Next


            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the ship-to-stock controls for an intangible or physical material. While
    ''' LOCK_SHIP_TO_STOCK is True, the checkbox is still checked or unchecked but its enabled state
    ''' is left as it is.
    ''' </summary>
    Private Sub sbrDisableShipToStock(ByVal _IntangibleMaterial As Boolean)
        'INVENTORY SYSTEM
        If CBool(CONFIG_HASHTABLE("Inventory2Lic")) = True Then
            dteWarehouseDate.Enabled = Not _IntangibleMaterial
            chkShipToStock.Checked = Not _IntangibleMaterial
            If LOCK_SHIP_TO_STOCK = False Then
                chkShipToStock.Enabled = Not _IntangibleMaterial
            End If
        End If
    End Sub
#End Region

#Region "subs to guard data"
    ''' <summary>
    ''' True when any instruction-level box is in error. An overflowing paid amount only counts when
    ''' the finance tool licence is off.
    ''' </summary>
    Private Function fxInstructionDataError() As Boolean
        If nudBuyTax.IsError Or nudBuyGST.IsError Or numBuySurcharge.IsError _
            Or nudBuyDiscount.IsError _
            Or numBuyInstPaid.NotNumber _
       Or (bFinanceToolLic = False And numBuyInstPaid.IsOverflow) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when any item-level box is in error, when the quantity is not a number, or when the
    ''' discounted total overflows.
    ''' </summary>
    Private Function fxItemDataError() As Boolean
        If numBuyQuantity.NotNumber Or numBuyCost.IsError _
            Or numBuyFee.IsError _
       Or nudBuyCharge.IsError _
            Or numBuyDiscountSum.IsOverflow Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Sets the enabled and visible state of the header, item and action controls. It acts only
    ''' outside a fill, instruction read or reset, and only after initialisation.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bToTextSub = False And bReadInstruction = False And bReset = False And bNotInitialize = True Then

            ' Without an instruction, only header fields and btnNew are available, and the item
            ' group stays disabled until an instruction exists.
            If iBuyInstID <= 0 Then
                'Supplier can be deleted if order is wrong or has not been paid.
                If CInt(fcbSupplier.SelectedValue) > 0 Then
                    chkSupplierQuote.Enabled = True
                Else
                    chkSupplierQuote.Enabled = False
                End If
                fcbFieldWithSupplier.Enabled = True
                fcbSupplier.Enabled = True
                btnEditCompany.Enabled = True
                chkShowBillPaymentDone.Enabled = True
                btnPay.Enabled = False
                btnBuySettled.Visible = False

                btnNext.Enabled = False
                ' A new instruction needs at least one quotation row and valid instruction fields.
                If grdMaterialCost.RowCount > 0 And Not fxInstructionDataError() Then
                    btnNew.Enabled = True
                Else
                    btnNew.Enabled = False
                End If
                btnUpdate.Enabled = False
                btnRemove.Enabled = False

                gbxItem.Enabled = False
                btnAdd.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                chkSupplierQuote.Enabled = True
                fcbFieldWithSupplier.Enabled = False
                btnEditCompany.Enabled = False
                chkShowBillPaymentDone.Enabled = False
                btnNext.Enabled = True
                btnNew.Enabled = False
                btnRemove.Enabled = True

                gbxItem.Enabled = True

                If grdMaterialBuy.VisibleRowCount > 0 Then
                    ' Example: amount 1000, paid 960, foreign supplier currency: 40 / 1000 = 0.04,
                    ' which is at most 0.05, so btnBuySettled is shown. With nothing left to pay,
                    ' it stays hidden.
                    If bFinanceToolLic And CDec(numBuyInstAmount.Text) <> Decimal.Zero Then
                        '是
                        If CURRENCY_ID <> iSupplierCurID _
                        And CDec(numBuyInstAmount.Text) - CDec(numBuyInstPaid.Text) <> Decimal.Zero _
                        And ((CDec(numBuyInstAmount.Text) - CDec(numBuyInstPaid.Text)) / CDec(numBuyInstAmount.Text)) <= 0.05 Then
                            btnBuySettled.Visible = True
                        Else
                            btnBuySettled.Visible = False
                        End If
                    Else
                        '否
                        btnBuySettled.Visible = False
                    End If

                    If Not fxInstructionDataError() Then
                        btnPay.Enabled = True

                    Else
                        btnPay.Enabled = False

                    End If

                Else
                    btnBuySettled.Visible = False
                    btnPay.Enabled = False
                End If

                'fcbFieldWithSupplier only opens trading company if it is supplied by that company
                If CInt(fcbSupplier.SelectedValue) <= 0 Then

                    fcbSupplier.Enabled = True
                Else
                    fcbSupplier.Enabled = False
                End If
                If Not fxInstructionDataError() Then
                    btnUpdate.Enabled = True

                Else
                    btnUpdate.Enabled = False

                End If

                ' Adding needs valid item fields and a quotation row to add from; correcting also
                ' needs iBuyID > 0, meaning the item matched an existing buy row.
                If Not fxItemDataError() Then
                    If grdMaterialCost.VisibleRowCount > 0 Then
                        btnAdd.Enabled = True
                    Else
                        btnAdd.Enabled = False
                    End If
                    If iBuyID > 0 Then

                        btnCorrect.Enabled = True

                    Else
                        btnCorrect.Enabled = False

                    End If

                Else
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                End If

                ' Deletion depends only on an existing buy item and stays available even while the
                ' item fields are in error.
                If iBuyID > 0 Then

                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If

            End If
        End If
    End Sub
#End Region
End Class
