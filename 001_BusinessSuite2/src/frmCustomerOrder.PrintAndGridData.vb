' Partial form class for editing a customer order. It runs the deposit and print dialogs, copies
' the selected product-price row or order-item row into the item editor, recalculates the item
' totals, and enables or disables controls to match the current state. sbrToText_ProductPriceGrid
' and sbrToText_CustomerOrderGrid set bToTextSub while they load, so sbrDataGuard makes no changes
' until loading ends. sbrToText_ProductPriceGrid must call sbrReadDataSet_CustomerOrderGrid before
' sbrCalculateExtendedDiscountSum, so that values already stored for that price replace the offer
' defaults. iOrderInstID, iPriceID, iOrderID and bOrderInstPrint are shared state, and together
' they decide in sbrDataGuard which actions are allowed.
Partial Public Class frmCustomerOrder
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Eagle & Nebula Library "

#End Region

#Region " Variable "

    '77    次要Key
    '=cboOfferNo.SelectedValue
    '=cboProductNameNo.SelectedValue

    '來自父表單frmCustomerOrderControl

    '從grdProductPrice.psOfferTax讀入，只為公式計算用，不顯示，不供使用者修改
    '從grdProductPrice.psOfferGST讀入，只為公式計算用，不顯示，不供使用者修改

    '7010
    '輸入的訂單數量，須與MOQ比較，看是否out of range

    '1.
    '在反應fcbPaymentMode.SelectedValueChanged()時，先辨明是否是在sbrToText_CustomerOrderInstructionGrid()
    '(此時bLockPayment = False)或是使用者選擇後(此時bLockPayment = True)所反應的。
    '2.
    '在btnNext.Click須恢復為False
    '1.
    '在反應fcbShipMethod.SelectedValueChanged()時，先辨明是否是在sbrToText_CustomerOrderInstructionGrid()(此時bLockShip = False)或是使用者選擇後(此時bLockShip = True)所反應的。
    '2.
    '在btnNext.Click須恢復為False

    '只在sbrReset()、sbrToText_CustomerOrderInstructionGrid()中初始值是True
    '在btnNext.Click須恢復為False
    '主要是用在sbrRead_CustomerGrid_CustomerContact()，不要使ComboBox的Sorted屬性造成在讀資料時速度緩慢
    '只在sbrReset()中初始值是True，預防sbrToText_CustomerOrderInstructionGrid()中發生TextChanged事件(仍不會影響變數的變動或剛與載入時的TextChanged事件作區別)
    '解決RalleTro.NumberUpDown發生新值與舊值相同的TextChanged事件
#End Region

#Region " Database Variable "

    'grdCustomerOrder.DataSet.tables("dtCustomerOrder_Price")

#End Region

#Region " Overtype in Form1.vb "

    Private Sub btnOrderDeposit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderDeposit.Click
        Dim clsEagle As EagleClass = Me.clsEagle
        clsEagle.讀客戶訂單指示(iOrderInstID)
        ' A deposit is offered only when the instruction amount, read after 讀客戶訂單指示 is called with
        ' iOrderInstID, is above zero. Otherwise the "has no value" message is shown.
        If clsEagle.pmOrderInstAmount > 0 Then
            ' Deposits can no longer be edited once 查已開始 reports that invoicing has started for
            ' this instruction.
            If Not clsEagle.查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.INVOICE) Then
                clsEagle.讀客戶(fcbCustomerWithOfferOrder.SelectedValue)
                Dim frmChildForm As New frmInstalment
                With frmChildForm
                    .Icon = Me.Icon
                    .riOrderInstID = iOrderInstID
                    .riFromCompanyID = clsEagle.piCompanyID
                    .riPersonID = fcbOrderAttention.SelectedValue
                    .riInstCurrencyID = clsEagle.piCurrencyID
                    ' Both date pickers start no earlier than the order date, and the end date
                    ' starts on it, so instalments cannot be dated before the order.
                    .dteFromTransactDate.MinDate = dteOrderDate.Value.Date
                    .dteToTransactDate.MinDate = dteOrderDate.Value.Date
                    .dteToTransactDate.Value = dteOrderDate.Value.Date
                    .dcbToTransactionDescription.Text = clsEagle.譯句子("Deposit for CO# ") & fcbOrderNo.Text.Trim
                    .rmInstAmount = CDec(Me.numOrderInstAmount.Text)
                    .pnlGrandTotal.Text = clsEagle.譯句子("Grand Total: ") & numOrderInstAmount.Text
                    .pnlCurrency.Text = clsEagle.譯句子("Currency: ") & sCurrencySymbol
                    .ShowDialog()
                    ' The deposit total is the sum of the dialog's debit and credit totals. They
                    ' are read after ShowDialog returns and before Dispose, because the child form
                    ' is needed to read them.
                    numOrderInstDeposit.Text = Format((.rdTotalInstDebit + .rdTotalInstCredit), mdiBusinessSuite2.FORMAT_CURRENCY)
                    .Dispose()
                End With
                ' The button states and derived values are refreshed after the deposit may have
                ' changed.
                sbrDataGuard()
                sbrVariable()
                btnPrint.Focus()
            Else
                MsgBox(clsEagle.譯句子("Customer Order '" & fcbOrderNo.Text.Trim & "' had start invoice, edit deposit is not allowed."), MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, clsEagle.譯句子("Edit Deposit"))
            End If
        Else
            MsgBox(clsEagle.譯句子("Customer Order '" & fcbOrderNo.Text.Trim & "' has no value, deposit is not applicable."), MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, clsEagle.譯句子("Edit Deposit"))
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The sheet opens with its customer, order and print-flag controls disabled, so it can
        ' only print this order for the attention persons passed in.
        Dim frmChildForm As New frmCustomerOrderSheet
        With frmChildForm
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Customer Order for ") & fcbOrderNo.Text.Trim
            .riCustomerID = fcbCustomerWithOfferOrder.SelectedValue
            .riOrderInstID = iOrderInstID
            .riOrderPerID = fcbOrderAttention.SelectedValue
            .riDeliveryPerID = fcbDeliveryAttention.SelectedValue
            .riInvoicePerID = fcbInvoiceAttention.SelectedValue
            .fcbCustomerWithOfferOrder.Enabled = False
            .fcbOrderNo.Enabled = False
            .aynOrderInstPrint.Enabled = False
            .ShowDialog()
        End With

        ' rbPrinted is read before Dispose below. A printed order sets bOrderInstPrint, and
        ' sbrDataGuard then locks every editing control on this form.
        If frmChildForm.rbPrinted Then
            bOrderInstPrint = True
            batReload_grdCustomerOrderByOrderInst()
            With grdCustomerOrder
                ' After the reload, the current row is set from the old RowIndex and RowCount - 1
                ' through clsNebula, and only when rows are visible.
                If .VisibleRowCount > 0 Then .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End With
            sbrToText_CustomerOrderGrid()
        End If
        frmChildForm.Dispose()

        ' The instruction is read again after printing. Any attention combo whose stored person ID
        ' is zero or less is reset and shows the stored free-text name instead. For example,
        ' piOrderPerID = 0 puts psOrderAttention into fcbOrderAttention.
        With clsEagle
            .讀客戶訂單指示(iOrderInstID)
            With fcbOrderAttention
                If clsEagle.piOrderPerID <= 0 Then
                    .ResetBox()
                    sOrderAttention = clsEagle.psOrderAttention
                    .Text = sOrderAttention
                End If
            End With
            With fcbDeliveryAttention
                If clsEagle.piDeliveryPerID <= 0 Then
                    .ResetBox()
                    sDeliveryAttention = clsEagle.psDeliveryAttention
                    .Text = sDeliveryAttention
                End If
            End With
            With fcbInvoiceAttention
                If clsEagle.piInvoicePerID <= 0 Then
                    .ResetBox()
                    sInvoiceAttention = clsEagle.psInvoiceAttention
                    .Text = sInvoiceAttention
                End If
            End With
        End With

        ' Printing finishes the edit, so both change flags are cleared before the buttons are
        ' re-evaluated.
        bInstructionChanged = False
        bItemChanged = False

        sbrDataGuard()
        btnNext.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Private Subroutine "

#Region " Add & Change Payment & Ship from Order Instruction COmbo Box "

    ''' <summary>
    ''' Reacts to a new payment mode. The mode's fee is taken into mPaymentFee, and any change in
    ''' its charge is moved into the order discount.
    ''' </summary>
    Private Sub sbrAddFeeCharge_Payment()
        Dim clsEagle As EagleClass = Me.clsEagle
        clsEagle.讀付款(fcbPaymentMode.SelectedValue)
        ' Not binds tighter than And here, so the fee is updated only when it differs from the
        ' stored fee and the fee box holds a number.
        If Not mPaymentFee = clsEagle.pmPaymentFee And numOrderFee.IsNumber Then
            mPaymentFee = clsEagle.pmPaymentFee
        End If
        If cPaymentCharge <> clsEagle.pcPaymentCharge Then
            ' Only the change in charge is applied, scaled by 100 to percent. For example, going
            ' from a charge of 0.02 to 0.05 adds 3 to nudOrderDiscount. Storing the new charge
            ' next keeps a later switch from applying it twice.
            nudOrderDiscount.Value = nudOrderDiscount.Value + (clsEagle.pcPaymentCharge - cPaymentCharge) * 100
            cPaymentCharge = clsEagle.pcPaymentCharge
        End If
        ' Only the local reference is cleared; Me.clsEagle stays in use.
        clsEagle = Nothing

        sbrVariable()
    End Sub

    ''' <summary>
    ''' The same steps as the payment routine, using the ship method's fee and charge with mShipFee
    ''' and cShipCharge.
    ''' </summary>
    Private Sub sbrAddFeeCharge_Ship()
        Dim clsEagle As EagleClass = Me.clsEagle
        clsEagle.讀運送(fcbShipMethod.SelectedValue)
        If Not mShipFee = clsEagle.pmShipFee And numOrderFee.IsNumber Then
            mShipFee = clsEagle.pmShipFee
        End If
        If cShipCharge <> clsEagle.pcShipCharge Then
            ' Example: going from a ship charge of 0.05 to 0 lowers nudOrderDiscount by 5.
            nudOrderDiscount.Value = nudOrderDiscount.Value + (clsEagle.pcShipCharge - cShipCharge) * 100
            cShipCharge = clsEagle.pcShipCharge
        End If
        clsEagle = Nothing

        sbrVariable()
    End Sub

#End Region

#Region " Variable to Text "

    Private Sub sbrToText_ProductPriceGrid()
        ' While this flag is True, sbrDataGuard changes no controls.
        bToTextSub = True

        Dim aGrd As ProductPriceGrid = Me.grdProductPrice
        With aGrd
            ' The grid's row is moved into its ps/pi/pd/pc/pm properties first, and every read
            ' below depends on that.
            .TransferToVariable()
            '    SubKey
            .CaptionText = clsEagle.譯句子("Offer No: ") & .psOfferNo
            iPriceID = .piPriceID
            '77 SubKey
            iProductID = .piProductID
            iOfferID = .piOfferID
            '    Variable
            sProductNameNo = .psProductNameNo
            dProductMOQ = .pdProductMOQ
            cProductTolerance = .pcProductTolerance
            '    NumberBox
            Me.numOrderPrice.Text = Format(.pmPrice, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            Me.numOrderFee.Text = Format(.pmProductFee, mdiBusinessSuite2.FORMAT_CURRENCY)
            '    NumberUpDown
            With Me.nudOrderCharge
                .Text = CStr(0)
                ' Charge is shown as a percent: a pcProductCharge of 0.05 gives 5.
                .Value = CDec(grdProductPrice.pcProductCharge * 100)
            End With
            '    ComboBox
            If .VisibleRowCount > 0 And iOrderInstID <= 0 And bLockShip Then
                Me.fcbShipMethod.SelectedValue = .piShipID
            End If
            If .VisibleRowCount > 0 And iOrderInstID <= 0 And bLockPayment Then
                Me.fcbPaymentMode.SelectedValue = .piPaymentID
            End If
            '    DataSet
            sbrReadDataSet_CustomerOrderGrid()

            If Not bPriceInOrder And bMouseUpProductPrice Then
                '解決在move btnNext之後，使cboOrderTitle改變，SelectValue無法解析為Position $$
                dEnterOrderQuantity = 0
            End If
            '    DateTimePicker
            Me.dteOrderETA.Value = DateAdd(DateInterval.Day, .piDeliveryIn, Me.dteOrderDate.Value.Date)
            '    NumberBox
            If .VisibleRowCount > 0 Then
                ' The lowest quantity allowed is the larger of MOQ and the already cleared
                ' quantity. With MOQ 100 and 150 cleared, the minimum is 150, so the order cannot
                ' drop below what has cleared.
                Me.numOrderQuantity.NumberMin = Math.Max(.pdProductMOQ, dDeliveryQuantity)
            End If
            ' The quantity shown is at least the MOQ. When no order row matched, dOrderQuantity
            ' was reset to 0, so the MOQ itself appears.
            Me.numOrderQuantity.Digit = Format(Math.Max(.pdProductMOQ, dOrderQuantity), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            ' Tax and GST are stored before the calculation on the next line, which reads them.
            cOfferTax = .pcOfferTax
            cOfferGST = .pcOfferGST

            sbrCalculateExtendedDiscountSum()
            '    TextBox
            Me.txtOrderNote.Text = .ptPriceNote
            Me.pnlProductNameNo.Text = clsEagle.譯縮寫("Selected Product: ") & sProductNameNo
            Me.pnlTax.Text = clsEagle.譯縮寫("Tax: ") & Format(cOfferTax, mdiBusinessSuite2.FORMAT_PERCENT)
            Me.pnlGST.Text = clsEagle.譯縮寫("GST: ") & Format(cOfferGST, mdiBusinessSuite2.FORMAT_PERCENT)
            Me.pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
        End With

        ' The editor now holds grid values, not user edits, so the item is marked unchanged.
        bItemChanged = False
        bToTextSub = False
    End Sub

    Private Sub sbrToText_CustomerOrderGrid()
        bToTextSub = True

        Dim aGrd As CustomerOrderGrid = Me.grdCustomerOrder
        With aGrd
            .TransferToVariable()
            '    SubKey
            .CaptionText = clsEagle.譯句子("Order Item: ")
            ' Loads an existing order item rather than an offer price. Totals come from the stored
            ' row instead of being recalculated.
            iPriceID = .piPriceID
            '77 SubKey
            iOrderID = .piOrderID
            '    Variable
            sProductNameNo = .psProductNameNo
            ' Product, offer and bPriceInOrder are taken only when the grid has visible rows;
            ' otherwise the earlier values stay.
            If .VisibleRowCount > 0 Then
                iProductID = .piProductID
                iOfferID = .piOfferID
                bPriceInOrder = True
            End If
            dOrderQuantity = .pdOrderQuantity
            dDeliveryQuantity = .pdClearQuantity
            dProductMOQ = .pdProductMOQ
            cProductTolerance = .pcProductTolerance
            '    NumberBox
            Me.numOrderPrice.Text = Format(.pmOrderPrice, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            Me.numOrderFee.Text = Format(.pmOrderFee, mdiBusinessSuite2.FORMAT_CURRENCY)
            '    Number Up Down
            With Me.nudOrderCharge
                .Text = CStr(0)
                ' Same percent scaling as the price grid: a stored pcOrderCharge of 0.03 shows as
                ' 3.
                .Value = CDec(grdCustomerOrder.pcOrderCharge * 100)
            End With

            Me.dteOrderETA.Value = .pyOrderETA

            If .VisibleRowCount > 0 Then
                Me.numOrderQuantity.NumberMin = Math.Max(.pdProductMOQ, dDeliveryQuantity)
            End If
            ' Unlike the price-grid path, the stored order quantity is shown as is, without the
            ' MOQ floor.
            Me.numOrderQuantity.Digit = Format(.pdOrderQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            cOfferTax = .pcOfferTax
            cOfferGST = .pcOfferGST
            '    NumberBox (Number Format)
            Me.numOrderExtended.Text = Format(.pmOrderExtended, mdiBusinessSuite2.FORMAT_CURRENCY)
            ' mOrderDiscountSum keeps the stored discount sum for use outside the text box.
            mOrderDiscountSum = .pmOrderDiscountSum
            Me.numOrderDiscountSum.Text = Format(.pmOrderDiscountSum, mdiBusinessSuite2.FORMAT_CURRENCY)
            '    TextBox
            Me.txtOrderNote.Text = .ptOrderNote
            '    Status Bar
            If .VisibleRowCount > 0 Then
                Me.pnlProductNameNo.Text = clsEagle.譯縮寫("Selected Product: ") & sProductNameNo
                Me.pnlTax.Text = clsEagle.譯縮寫("Tax: ") & Format(cOfferTax, mdiBusinessSuite2.FORMAT_PERCENT)
                Me.pnlGST.Text = clsEagle.譯縮寫("GST: ") & Format(cOfferGST, mdiBusinessSuite2.FORMAT_PERCENT)
                Me.pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
            End If

        End With

        bItemChanged = False
        bToTextSub = False
    End Sub

#End Region

#Region " Read DataSet "

    Private Sub sbrReadDataSet_CustomerOrderGrid()
        ' Does nothing until bNotInitialize is True, so earlier values stay in place before then.
        If bNotInitialize Then
            ' Item state is cleared first. A price not yet on the order therefore leaves a
            ' new-line state: no order ID, and zero quantities and discount sum.
            bPriceInOrder = False
            iOrderID = 0
            dOrderQuantity = 0
            dDeliveryQuantity = 0
            mOrderDiscountSum = 0
            With grdCustomerOrder
                If .RowCount > 0 Then
                    ' A linear scan over the rows. The first row whose PriceID equals iPriceID
                    ' wins, and Exit For stops the search.
                    For Each rwCustomerOrder In .DataSet.Tables("dtCustomerOrder_Price").Rows
                        If iPriceID = CInt(rwCustomerOrder("PriceID")) Then
                            bPriceInOrder = True
                            iOrderID = rwCustomerOrder("OrderID")
                            dOrderQuantity = rwCustomerOrder("OrderQuantity")
                            dDeliveryQuantity = rwCustomerOrder("ClearQuantity")
                            Me.numOrderPrice.Text = Format(CDec(rwCustomerOrder("OrderPrice")), mdiBusinessSuite2.FORMAT_UNIT_PRICE)
                            Me.numOrderFee.Text = Format(CDec(rwCustomerOrder("OrderFee")), mdiBusinessSuite2.FORMAT_UNIT_PRICE)
                            With Me.nudOrderCharge
                                .Text = CStr(0)
                                ' The stored charge fraction becomes a percent, for example 0.02
                                ' becomes 2.
                                .Value = CDec(rwCustomerOrder("OrderCharge")) * 100
                            End With
                            mOrderDiscountSum = rwCustomerOrder("OrderDiscountSum")
                            Me.txtOrderNote.Text = rwCustomerOrder("OrderNote")
                            Exit For
                        End If
                    Next
                End If
            End With
        End If
    End Sub

#End Region

#Region " Data Calculation "

    Private Sub sbrCalculateExtendedDiscountSum()
        ' All five inputs must hold numbers. If any does not, both totals show zero instead of a
        ' partial result.
        If Me.nudOrderDiscount.IsNumber And Me.numOrderQuantity.IsNumber And Me.numOrderPrice.IsNumber And Me.numOrderFee.IsNumber And Me.nudOrderCharge.IsNumber Then
            ' Percent controls are divided by 100 before the call, so a charge of 5 is passed as
            ' 0.05. The extended total uses eTaxType.GOOD, and the discount sum also applies the
            ' discount fraction, cOfferTax and cOfferGST.
            Me.numOrderExtended.Text = Format(clsEagle.算項目_稅前小計(Me.numOrderPrice.Text, Me.numOrderFee.Text, Me.nudOrderCharge.Value / 100, Me.numOrderQuantity.Text, EagleClass.eTaxType.GOOD), mdiBusinessSuite2.FORMAT_CURRENCY)
            Me.numOrderDiscountSum.Text = Format(clsEagle.算項目_稅後折扣小計(Me.numOrderPrice.Text, Me.numOrderFee.Text, Me.nudOrderCharge.Value / 100, Me.numOrderQuantity.Text, Me.nudOrderDiscount.Value / 100, cOfferTax, cOfferGST), mdiBusinessSuite2.FORMAT_CURRENCY)
        Else
            Me.numOrderExtended.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
            Me.numOrderDiscountSum.Text = Format(0, mdiBusinessSuite2.FORMAT_CURRENCY)
        End If
    End Sub

#End Region

#Region " Data Error "

    Private Function fxInstructionDataError() As Boolean
        ' Only the order discount is checked for instruction-level errors.
        If Me.nudOrderDiscount.IsError Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function fxItemDataError() As Boolean
        ' Quantity fails whenever it is not a number. Price, fee and charge fail only on IsError,
        ' and the discount sum fails only on overflow.
        If Me.numOrderQuantity.NotNumber Or Me.numOrderPrice.IsError Or Me.numOrderFee.IsError Or Me.nudOrderCharge.IsError Or Me.numOrderDiscountSum.IsOverflow Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region " Data Guard "

    Private Sub sbrDataGuard()
        ' Controls change only when no load or reset is running and the form has been initialized.
        ' Otherwise they keep their current state.
        If Not bToTextSub And Not bReadInstruction And Not bReset And bNotInitialize Then
            '由於bReset解決了bToTextSub及bReadInstruction在不同Order Instruction時設定不豫
            '由於bNotInitialize解決了不同Customer、不同Offer但是同訂單的各欄位未清空
            If iOrderInstID <= 0 Then
                Me.fcbFieldWithCustomer.Enabled = True
                Me.fcbCustomerWithOfferOrder.Enabled = True
                Me.fcbOrderNo.Enabled = True
                Me.chkInvoiceAfterInstClear.Enabled = True
                Me.btnNext.Enabled = False
                Me.btnOrderDeposit.Enabled = False
                If CInt(fcbCustomerWithOfferOrder.SelectedValue) > 0 And grdProductPrice.RowCount > 0 And Not fxInstructionDataError() Then
                    Me.btnNew.Enabled = True
                Else
                    Me.btnNew.Enabled = False
                End If
                Me.btnUpdate.Enabled = False
                Me.btnRemove.Enabled = False
                Me.gbxOrderItem.Enabled = False
                Me.btnAdd.Enabled = False
                Me.btnCorrect.Enabled = False
                Me.btnDelete.Enabled = False
                Me.btnPrint.Enabled = False
            Else
                Me.fcbFieldWithCustomer.Enabled = False
                Me.fcbCustomerWithOfferOrder.Enabled = False
                Me.btnNext.Enabled = True
                Me.btnNew.Enabled = False
                ' Editing stays open only until the order is printed.
                If Not bOrderInstPrint Then
                    Me.fcbOrderNo.Enabled = True
                    Me.chkInvoiceAfterInstClear.Enabled = True
                    Me.btnRemove.Enabled = True
                    Me.gbxOrderItem.Enabled = True
                    If Me.grdCustomerOrder.VisibleRowCount > 0 Then
                        Me.btnPrint.Enabled = True
                    Else
                        Me.btnPrint.Enabled = False
                    End If
                    ' A deposit needs a valid instruction, an amount above zero, and
                    ' RIGHT_FINANCE_TOOL of at least 3.
                    If Not fxInstructionDataError() And CDec(Me.numOrderInstAmount.Text) > 0 And mdiBusinessSuite2.RIGHT_FINANCE_TOOL >= 3 Then
                        Me.btnOrderDeposit.Enabled = True
                    Else
                        Me.btnOrderDeposit.Enabled = False
                    End If
                    If Not fxInstructionDataError() Then
                        Me.btnUpdate.Enabled = True
                    Else
                        Me.btnUpdate.Enabled = False
                    End If
                    ' Add needs a selected price and Correct needs an existing order line. Both
                    ' also need item data free of errors.
                    If Not fxItemDataError() Then
                        If iPriceID > 0 Then
                            Me.btnAdd.Enabled = True
                        Else
                            Me.btnAdd.Enabled = False
                        End If
                        If iOrderID > 0 Then
                            Me.btnCorrect.Enabled = True
                        Else
                            Me.btnCorrect.Enabled = False
                        End If
                    Else
                        Me.btnAdd.Enabled = False
                        Me.btnCorrect.Enabled = False
                    End If
                    ' Delete depends only on an existing order line, so a line can be removed even
                    ' while the item fields hold errors.
                    If iOrderID > 0 Then
                        Me.btnDelete.Enabled = True
                    Else
                        Me.btnDelete.Enabled = False
                    End If
                Else
                    ' Once printed, every editing action is disabled; only Next, enabled above,
                    ' and Exit remain usable.
                    Me.fcbOrderNo.Enabled = False
                    Me.chkInvoiceAfterInstClear.Enabled = False
                    Me.btnOrderDeposit.Enabled = False
                    Me.btnNew.Enabled = False
                    Me.btnUpdate.Enabled = False
                    Me.btnRemove.Enabled = False
                    Me.gbxOrderItem.Enabled = False
                    Me.btnAdd.Enabled = False
                    Me.btnCorrect.Enabled = False
                    Me.btnDelete.Enabled = False
                    Me.btnPrint.Enabled = False
                End If
            End If
        End If
    End Sub

#End Region

#End Region

End Class
