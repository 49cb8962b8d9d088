' Ties the customer-order form's controls to its state. Picking an order number loads that order's
' instruction through clsEagle into the header fields, then reloads the product-price and
' order-item grids. Edits to header and item fields only set the dirty flags bInstructionChanged
' and bItemChanged and call sbrDataGuard. Handlers share guard flags (bNotInitialize, bReset,
' bToTextSub, bReadInstruction, bTabSelect) that the code raises around its own programmatic
' changes, so handlers fired by those changes skip their work. Status checks through clsEagle.查已開始
' refuse discount, item and setting edits once invoicing has started, and put the stored values
' back.
Partial Class frmCustomerOrder
    Inherits System.Windows.Forms.Form

    Private Sub fcbOrderNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOrderNo.SelectedIndexChanged
        ' Only user-driven selections made after initialisation and outside batReset load an
        ' order; programmatic changes to the combo leave the form untouched.
        If fcbOrderNo.NotSystemChange And bNotInitialize And Not bReset Then
            iOrderInstID = clsNebula.翻無為零(fcbOrderNo.SelectedValue)
            '讀客戶訂單指示
            With clsEagle
                ' After this call the form reads the instruction's values from clsEagle's
                ' properties. bReadInstruction stays True until they are all copied, so the ship,
                ' payment, attention and date handlers fired by these assignments neither mark the
                ' instruction changed nor add fees.
                .讀客戶訂單指示(iOrderInstID)
                bReadInstruction = True
                ' A zero or negative id means no saved order, so ship and payment go back to the
                ' empty choice instead of taking clsEagle's values.
                If iOrderInstID <= 0 Then
                    fcbShipMethod.SelectedValue = 0
                    fcbPaymentMode.SelectedValue = 0
                Else
                    fcbShipMethod.SelectedValue = .piShipID
                    fcbPaymentMode.SelectedValue = .piPaymentID
                End If
                ' Because bReadInstruction is set, dteOrderDate_ValueChanged does not reload the
                ' customer list or shift the ETA when the date is set here.
                dteOrderDate.Value = .pyOrderDate
                ' Prices are reloaded at this point so the price filter sees the ship and payment
                ' values just set.
                batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
                numOrderInstAmount.Text = Format(.pmOrderInstAmount, FORMAT_CURRENCY)
                numOrderInstDeposit.Text = Format(.pmOrderInstDeposit, FORMAT_CURRENCY)
                With nudOrderDiscount
                    ' The discount is stored as a fraction and shown as a percentage: a stored
                    ' 0.05 displays as 5.
                    .Text = 0
                    .Value = clsEagle.pcOrderDiscount * 100
                End With
                With fcbOrderAttention
                    ' A person id of zero or less means the attention is free text, so the box is
                    ' cleared and the saved text is shown. The text is also kept in
                    ' sOrderAttention so a tab change can restore it.
                    If clsEagle.piOrderPerID <= 0 Then
                        .ResetBox()
                        sOrderAttention = clsEagle.psOrderAttention
                        .Text = sOrderAttention
                    Else
                        .SelectedValue = clsEagle.piOrderPerID
                    End If
                End With
                fcbDeliveryCustomer.SelectedValue = clsEagle.piDeliveryCusID
                txtDeliveryTo.Text = clsEagle.psDeliveryTo
                With fcbDeliveryAttention
                    ' Same free-text or person-id rule as the order attention, applied to the
                    ' delivery contact.
                    If clsEagle.piDeliveryPerID <= 0 Then
                        .ResetBox()
                        sDeliveryAttention = clsEagle.psDeliveryAttention
                        .Text = sDeliveryAttention
                    Else
                        .SelectedValue = clsEagle.piDeliveryPerID
                    End If
                End With
                txtDeliveryAddress.Text = .ptDeliveryAddress
                fcbInvoiceCustomer.SelectedValue = clsEagle.piInvoiceCusID
                txtInvoiceTo.Text = clsEagle.psInvoiceTo
                With fcbInvoiceAttention
                    ' Same rule again, applied to the invoice contact.
                    If clsEagle.piInvoicePerID <= 0 Then
                        .ResetBox()
                        sInvoiceAttention = clsEagle.psInvoiceAttention
                        .Text = sInvoiceAttention
                    Else
                        .SelectedValue = clsEagle.piInvoicePerID
                    End If
                End With
                txtInvoiceAddress.Text = .ptInvoiceAddress
                txtOrderRemark.Text = .ptOrderRemark
                chkInvoiceAfterInstClear.Checked = .pbInvoiceAfterInstClear
                ' The printed state is kept in a form field for the status panel in cmnHelp_Click.
                bOrderInstPrint = .pbOrderInstPrint
                bReadInstruction = False
            End With
            '載入產品價錢
            batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
            ' Copies the price grid's current row into the entry fields after the price reload
            ' that follows clearing bReadInstruction.
            sbrToText_ProductPriceGrid()

            ' The item grid is reloaded for this order, and its row is copied to the item fields
            ' only when it has visible rows.
            batReload_grdCustomerOrderByOrderInst()
            If grdCustomerOrder.VisibleRowCount > 0 Then
                sbrToText_CustomerOrderGrid()
            End If
            ' Loading an order is not an edit, so the dirty flag is cleared before sbrDataGuard
            ' and sbrVariable run.
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbShipMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbShipMethod.SelectedIndexChanged
        ' Skipped while an instruction is being read, so loading an order does not add a ship fee.
        If fcbShipMethod.NotSystemChange And Not bReadInstruction And bNotInitialize Then
            sbrAddFeeCharge_Ship()
            ' When bToTextSub is set, the price grid is left as it is and the change is only
            ' recorded as an instruction edit.
            If Not bToTextSub Then
                batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
                sbrToText_ProductPriceGrid()
                sbrDataGuard()
                sbrVariable()
            Else
                bInstructionChanged = True
            End If
        End If
    End Sub

    Private Sub fcbPaymentMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbPaymentMode.SelectedIndexChanged
        ' Same flow as the ship-method handler, adding the payment fee instead.
        If fcbPaymentMode.NotSystemChange And Not bReadInstruction And bNotInitialize Then
            sbrAddFeeCharge_Payment()
            If Not bToTextSub Then
                batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
                sbrToText_ProductPriceGrid()
                sbrDataGuard()
                sbrVariable()
            Else
                bInstructionChanged = True
            End If
        End If
    End Sub

    Private Sub fcbDeliveryCustomer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Acts only on user edits outside field selection, tab switching and instruction loading.
        ' It re-runs sbrDataGuard and sbrVariable without marking anything dirty.
        If fcbDeliveryCustomer.NotSystemChange _
        And Not bFieldSelect _
        And bNotInitialize _
        And Not bTabSelect _
        And Not bReadInstruction Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbInvoiceCustomer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same guard and calls as the delivery-customer handler.
        If fcbInvoiceCustomer.NotSystemChange _
        And Not bFieldSelect _
        And bNotInitialize _
        And Not bTabSelect _
        And Not bReadInstruction Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbOrderAttention_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOrderAttention.TextChanged, fcbOrderAttention.SelectedIndexChanged
        ' The text is captured whenever this guard passes, even during a reset or while loading,
        ' so sOrderAttention follows the box. Only user edits mark the instruction changed.
        If fcbOrderAttention.NotSystemChange _
        And bNotInitialize Then
            sOrderAttention = fcbOrderAttention.Text
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

    Private Sub fcbDeliveryAttention_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbDeliveryAttention.TextChanged, fcbDeliveryAttention.SelectedIndexChanged
        If fcbDeliveryAttention.NotSystemChange _
        And bNotInitialize Then
            ' Same capture-then-flag rule as the order attention, for the delivery contact.
            sDeliveryAttention = fcbDeliveryAttention.Text
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

    Private Sub fcbInvoiceAttention_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbInvoiceAttention.TextChanged, fcbInvoiceAttention.SelectedIndexChanged
        If fcbInvoiceAttention.NotSystemChange _
        And bNotInitialize Then
            ' Same capture-then-flag rule as the order attention, for the invoice contact.
            sInvoiceAttention = fcbInvoiceAttention.Text
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

    Private Sub txtSearchProductNameNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchProductNameNo.TextChanged
        If bNotInitialize Then
            With grdProductPrice
                ' Both filters are set together, so the chosen category stays in effect while the
                ' list is narrowed by product name or number.
                .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
                .ViewByProductNameNo = txtSearchProductNameNo.Text
            End With
            ' Refreshes the entry fields from the filtered grid's current row.
            sbrToText_ProductPriceGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub numOrderSurcharge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Marks the instruction changed only for edits made after the order combo has loaded and
        ' outside a reset.
        If fcbOrderNo.NotLoadDataSet _
        And Not bReset _
        And bNotInitialize Then
            bInstructionChanged = True
            sbrDataGuard()
        End If
    End Sub

    Private Sub numOrderSurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub numOrderInstruction_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOrderDiscount.ValueChanged
        ' A discount edit is accepted only until the instruction starts invoicing, and the status
        ' is checked on every user change.
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            With clsEagle
                If Not .查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.INVOICE) Then
                    sbrCalculateExtendedDiscountSum()
                    bInstructionChanged = True
                Else
                    MsgBox(.譯句子("Customer Order '" & fcbOrderNo.Text.Trim() & "' had start invoice, discount correction is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Correct Purchase Order"))
                    ' On refusal the stored instruction is read back and the discount restored
                    ' from it; for example, a stored 0.1 sets the box back to 10.
                    .讀客戶訂單指示(iOrderInstID)
                    With nudOrderDiscount
                        .Text = 0
                        .Value = clsEagle.pcOrderDiscount * 100
                    End With
                End If
            End With
        End If
        ' sbrDataGuard is called whether or not the guard above passed.
        sbrDataGuard()
    End Sub

    Private Sub numOrderItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numOrderQuantity.TextChanged, numOrderPrice.TextChanged, numOrderFee.TextChanged, nudOrderCharge.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            With clsEagle
                ' An iOrderID of zero is an item not yet saved and is always recalculated. A saved
                ' item is locked once that item has been invoiced.
                If iOrderID = 0 Or Not .查已開始(EagleClass.eTable.CUSTOMERORDER, iOrderID, EagleClass.eStarted.INVOICE) Then
                    sbrCalculateExtendedDiscountSum()
                    ' Item edits count as changes to an existing order only when an order is
                    ' loaded.
                    If iOrderInstID > 0 Then bItemChanged = True
                Else
                    MsgBox(.譯句子("Order Item '" & sProductNameNo & "' had invoiced, quantity and amount correction is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Correct Order Item"))
                    ' bReset keeps this handler from reacting to the fields that
                    ' sbrReadDataSet_CustomerOrderGrid rewrites and to the quantity restore from
                    ' dOrderQuantity.
                    bReset = True
                    sbrReadDataSet_CustomerOrderGrid()
                    numOrderQuantity.Digit = Format(dOrderQuantity, FORMAT_PRODUCT_QUANTITY)
                    bReset = False
                End If
            End With
        End If
        sbrDataGuard()
    End Sub

    Private Sub numOrderQuantity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numOrderQuantity.LostFocus
        ' bReset keeps numOrderItem_TextChanged from treating the reformatting as a user edit.
        bReset = True
        ' IsNumber guards CDec, which would throw on non-numeric text, so such text is left
        ' unformatted.
        If numOrderQuantity.IsNumber Then
            numOrderQuantity.Text = Format(CDec(numOrderQuantity.Text), FORMAT_PRODUCT_QUANTITY)
            ' The formatted value, not the raw typed text, is kept as the entered quantity.
            dEnterOrderQuantity = CDec(numOrderQuantity.Text)
        End If
        bReset = False
    End Sub

    Private Sub numOrderPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numOrderPrice.LostFocus
        bReset = True
        ' Same reformat-under-bReset rule as the quantity, using the unit-price format.
        If numOrderPrice.IsNumber Then numOrderPrice.Text = Format(CDec(numOrderPrice.Text), FORMAT_UNIT_PRICE)
        bReset = False
    End Sub

    Private Sub numOrderFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numOrderFee.LostFocus
        bReset = True
        ' Same reformat-under-bReset rule, using the currency format.
        If numOrderFee.IsNumber Then numOrderFee.Text = Format(CDec(numOrderFee.Text), FORMAT_CURRENCY)
        bReset = False
    End Sub

    Private Sub numOrderPrice_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numOrderPrice.DoubleClick
        ' Currency conversion is offered only in the Professional edition and only while the price
        ' field is editable.
        If Not numOrderPrice.ReadOnly And CStr(CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
            With New frmConvertCurrency
                .Text = clsEagle.譯句子("Convert Price")
                .infAmount.Text = lblOrderPrice.Text
                ' Converts into the instruction's currency at the rate as at the order date.
                ' Non-numeric price text starts the dialog from 0.
                .riToCurrencyID = iInstCurrencyID
                If numOrderPrice.IsNumber Then
                    .rdToAmount = CDec(numOrderPrice.Text)
                Else
                    .rdToAmount = 0
                End If
                .ryRateAsAt = dteOrderDate.Value.Date
                .rsAmountFormat = FORMAT_UNIT_PRICE
                .ShowDialog()
                ' The dialog's amount is written back once it closes, formatted as a unit price.
                numOrderPrice.Text = Format(.rdToAmount, FORMAT_UNIT_PRICE)
            End With
        End If
    End Sub

    Private Sub numOrderFee_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numOrderFee.DoubleClick
        ' Same conversion flow as the price, using the currency format for the fee.
        If Not numOrderFee.ReadOnly And CStr(CONFIG_HASHTABLE.Item("Edition")) = "Professional" Then
            With New frmConvertCurrency
                .Text = clsEagle.譯句子("Convert Fee")
                .infAmount.Text = lblOrderFee.Text
                .riToCurrencyID = iInstCurrencyID
                If numOrderFee.IsNumber Then
                    .rdToAmount = CDec(numOrderFee.Text)
                Else
                    .rdToAmount = 0
                End If
                .ryRateAsAt = dteOrderDate.Value.Date
                .rsAmountFormat = FORMAT_CURRENCY
                .ShowDialog()
                numOrderFee.Text = Format(.rdToAmount, FORMAT_CURRENCY)
            End With
        End If
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' The tutorial address is built from DOMAIN, PRODUCT_ID and PRODUCT_VERSION with a
            ' fixed topic. If the browser cannot start, the same address is shown so the user can
            ' open it by hand.
            Process.Start(DOMAIN & "/" & "?ProductID=" & PRODUCT_ID & _
                          "&Version=" & PRODUCT_VERSION & "&TopicID=152#Customer_Order")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & _
                   DOMAIN & "/" & "?ProductID=" & PRODUCT_ID & _
                   "&Version=" & PRODUCT_VERSION & "&TopicID=152#Customer_Order" & "' with other browser")
        End Try
    End Sub

    Private Sub chkInvoiceAfterInstClear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvoiceAfterInstClear.CheckedChanged
        With clsEagle
            ' Only user changes on a saved order (id above zero) are checked.
            If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction And iOrderInstID > 0 Then
                ' Turning the option on is refused once invoicing has started. Turning it off is
                ' always accepted as an instruction edit.
                If chkInvoiceAfterInstClear.Checked Then
                    If .查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.INVOICE) Then
                        MsgBox(.譯句子("Customer Order '" & fcbOrderNo.Text.Trim() & "' had start invoice, change setting is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Invoice After Customer Order Clear"))
                        ' bReset stops this handler's own revert from running the checks again.
                        bReset = True
                        chkInvoiceAfterInstClear.Checked = False
                        bReset = False
                    Else
                        bInstructionChanged = True
                    End If
                Else
                    bInstructionChanged = True
                End If
            End If
        End With
        sbrDataGuard()
    End Sub

    Private Sub dteOrderDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteOrderDate.ValueChanged
        If bNotInitialize And Not bReadInstruction Then
            bChangeDate = True
            ' With no items yet, the ETA is the order date plus the price grid's piDeliveryIn
            ' days; an order dated the 10th with piDeliveryIn 7 gets an ETA of the 17th.
            If grdCustomerOrder.VisibleRowCount = 0 Then dteOrderETA.Value = DateAdd(DateInterval.Day, grdProductPrice.piDeliveryIn, dteOrderDate.Value.Date)
            ' The customer list depends on the order date, so it is reloaded as at the new date.
            ' The previous customer is reselected when one had been chosen.
            iLastCustomerID = CInt(fcbCustomerWithOfferOrder.SelectedValue)
            With fcbCustomerWithOfferOrder
                .DisplayField = FieldComboBox.eField.CustomerWithOfferOrder
                .FindByORGANIZATION_ID = ORGANIZATION_ID
                .FindByDateAsAt = dteOrderDate.Value.Date
                .DisplayField = FieldComboBox.eField.CustomerWithOfferOrder
                .LoadDataSet()
                .ViewOrCustomerIDZero = True
            End With
            If iLastCustomerID > 0 Then
                fcbCustomerWithOfferOrder.SelectedValue = iLastCustomerID
            End If
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
            ' bChangeDate is raised only for the length of this reload.
            bChangeDate = False
            sbrDataGuard()
        End If
    End Sub

    Private Sub tbcCustomerOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcCustomerOrder.SelectedIndexChanged
        If bNotInitialize Then
            ' bTabSelect keeps the customer text handlers from reacting to the reselection below.
            bTabSelect = True
            ' Sets the combo back to the loaded order id.
            fcbOrderNo.SelectedValue = iOrderInstID
            With fcbOrderAttention
                ' A box with no selected person holds free text, which is restored from the saved
                ' string.
                If CInt(.SelectedValue) = 0 Then .ResetBox() : .Text = sOrderAttention
            End With
            With fcbDeliveryAttention
                If CInt(.SelectedValue) = 0 Then .ResetBox() : .Text = sDeliveryAttention
            End With
            With fcbInvoiceAttention
                If CInt(.SelectedValue) = 0 Then .ResetBox() : .Text = sInvoiceAttention
            End With
            bTabSelect = False
            sbrDataGuard()
        End If
    End Sub

    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderRemark.TextChanged, txtDeliveryAddress.TextChanged, txtInvoiceAddress.TextChanged, txtDeliveryTo.TextChanged, txtInvoiceTo.TextChanged
        ' Marks the instruction changed only for user edits to these text fields.
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            bInstructionChanged = True
        End If
    End Sub

    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteOrderETA.ValueChanged, txtOrderNote.TextChanged
        ' Item fields count only for a saved order. Unlike the instruction fields, they are still
        ' tracked while bReadInstruction is set.
        If bNotInitialize And Not bReset And Not bToTextSub And iOrderInstID > 0 Then
            bItemChanged = True
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' Nothing is applied when the dialog returns empty text.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, _
                                .rsAffectedControl, _
                                .rsNewText, _
                                .rsShortForm, _
                                .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
                ' With rbReverse set, both grids return to their automatic column styles and the
                ' form's controls are retranslated from TRANSLATE_DATASET.
                If .rbReverse Then
                    grdProductPrice.ShowColumn = ProductPriceGrid.eGridStyle.ProductPrice_Auto
                    grdCustomerOrder.ShowColumn = CustomerOrderGrid.eGridStyle.CustomerOrder_Auto
                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            ' The help title and note are read from clsEagle after 讀幫助 is called with the form's
            ' name.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                .Text = sProductNameNo
            End With
            ' The six status panels are filled only when the order has item rows; otherwise the
            ' dialog shows just the help text.
            If grdCustomerOrder.RowCount > 0 Then
                With .pnlStatus1
                    If CDec(numOrderInstDeposit.Text) > 0 Then
                        .Text = clsEagle.譯句子("Deposit Received")
                    Else
                        .Text = clsEagle.譯句子("No Deposit")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Deposit Received")
                End With
                With .pnlStatus2
                    If bOrderInstPrint Then
                        .Text = clsEagle.譯句子("Printed")
                    Else
                        .Text = clsEagle.譯句子("Not yet Print")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit or Deposit if Printed")
                End With
                With .pnlStatus3
                    If clsEagle.查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.DELIVERY) Then
                        .Text = clsEagle.譯句子("Start Delivery")
                    Else
                        .Text = clsEagle.譯句子("Not yet Delivery")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete, reduce Quantity lesser than Delivered Quantity or Deposit if start Delivery")
                End With
                With .pnlStatus4
                    ' The cleared state comes from 查是否_依證 on the instruction, with 0 passed as its
                    ' third argument.
                    If clsEagle.查是否_依證(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, 0, EagleClass.eGetBoolean.CLEARED) Then
                        .Text = clsEagle.譯句子("Order Cleared")
                    Else
                        .Text = clsEagle.譯句子("Order open")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete, reduce Quantity or Deposit if Cleared")
                End With
                With .pnlStatus5
                    If clsEagle.查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.INVOICE) Then
                        .Text = clsEagle.譯句子("Start Invoice")
                    Else
                        .Text = clsEagle.譯句子("Not yet Invoice")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Update Discount or Deposit if start Invoice")
                End With
                With .pnlStatus6
                    ' This panel checks the current item (iOrderID), not the whole instruction.
                    If clsEagle.查已開始(EagleClass.eTable.CUSTOMERORDER, iOrderID, EagleClass.eStarted.INVOICE) Then
                        .Text = clsEagle.譯句子("Item Invoice")
                    Else
                        .Text = clsEagle.譯句子("Item not yet Invoice")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Update Discount, Correct Price/Fee/Charge or Deposit if Item Invoiced")
                End With
            End If
            .ShowDialog()
        End With
    End Sub

    Private Sub batReset()
        ' bReset stays True until the end, so each guarded handler fired by these resets skips its
        ' work.
        bReset = True
        iPriceID = 0
        iOfferID = 0
        iProductID = 0
        iOrderID = 0
        ' The currency id resets to -1, while the other ids reset to 0.
        iInstCurrencyID = -1
        iOrderInstID = 0
        dEnterOrderQuantity = 0
        bMouseUpProductPrice = True
        bMouseUpCustomerOrder = False
        sProductNameNo = ""
        sOrderAttention = ""
        sDeliveryAttention = ""
        sInvoiceAttention = ""
        dteOrderDate.Value = Today
        ' The discount returns to the cOrderDiscount default.
        nudOrderDiscount.Text = 0
        nudOrderDiscount.Value = cOrderDiscount
        numOrderInstAmount.Text = Format(0, FORMAT_CURRENCY)
        numOrderInstDeposit.Text = Format(0, FORMAT_CURRENCY)
        txtDeliveryTo.ResetText()
        txtDeliveryAddress.ResetText()
        txtInvoiceTo.ResetText()
        txtInvoiceAddress.ResetText()
        txtOrderRemark.ResetText()

        fcbCategoryWithProduct.SelectedValue = 0
        With fcbCustomerWithOfferOrder
            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            .ResetBox()
        End With
        With fcbOrderNo
            .LoadDataSet()
            ' After reloading, order numbers are filtered by customer id -1, the same value used
            ' below for the attention lists and elsewhere in the form when no customer or order
            ' applies.
            .ViewByCustomerID = -1
        End With
        With fcbOrderAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
            sOrderAttention = ""
        End With
        With fcbDeliveryCustomer
            .SelectedValue = 0
        End With
        With fcbDeliveryAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
            sDeliveryAttention = ""
        End With
        With fcbInvoiceCustomer
            .SelectedValue = 0
        End With
        With fcbInvoiceAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
            sInvoiceAttention = ""
        End With
        fcbPaymentMode.SelectedValue = 0
        fcbShipMethod.SelectedValue = 0
        dDeliveryQuantity = 0
        ' The minimum order quantity restarts at 1 and the quantity field's minimum at 0.
        dProductMOQ = 1
        cProductTolerance = 0
        numOrderQuantity.NumberMin = 0

        ' The grids reload after every filter is cleared, so they match the empty selections.
        batReload_grdCustomerOrderByOrderInst()
        batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
        sbrToText_CustomerOrderGrid()
        sbrToText_ProductPriceGrid()
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        bOrderInstPrint = False
        bPriceInOrder = False
        ' Dirty flags and bReset are cleared last, after the reloads that fire handlers.
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub

    Private Sub batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
        With grdProductPrice
            ' A customer value of 0 means none is chosen, so all three filters become -1.
            If CInt(fcbCustomerWithOfferOrder.SelectedValue) = 0 Then
                .FindByCustomerID = -1
                .FindByPaymentID = -1
                .FindByShipID = -1
            Else
                .FindByCustomerID = fcbCustomerWithOfferOrder.SelectedValue
                ' Payment and ship narrow the prices only when locked and a saved order is loaded;
                ' otherwise -2 is passed.
                If bLockPayment And iOrderInstID > 0 Then
                    .FindByPaymentID = fcbPaymentMode.SelectedValue
                Else
                    '-2 is ignore CustomerPrice & its ERP
                    .FindByPaymentID = -2
                End If
                If bLockShip And iOrderInstID > 0 Then
                    .FindByShipID = fcbShipMethod.SelectedValue
                Else
                    '-2 is ignore CustomerPrice & its ERP
                    .FindByShipID = -2
                End If
            End If
            ' Offers are looked up as at the order date.
            .FindByOfferAsAt = dteOrderDate.Value.Date

            .LoadProductPrice()
            ' The category view is applied after loading, so it filters the freshly loaded rows.
            .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
        End With
    End Sub

    Private Sub batReload_grdCustomerOrderByOrderInst()
        With grdCustomerOrder
            ' A non-positive instruction id is passed as -1.
            If iOrderInstID <= 0 Then
                .FindByOrderInstID = -1
            Else
                .FindByOrderInstID = iOrderInstID
            End If
            .LoadCustomerOrder()
        End With
    End Sub

    Private Sub batView_fcbDeliveryAttention_GetDeliveryAddress_ByDeliveryCusID()
        With fcbDeliveryAttention
            ' Delivery contacts are listed for the chosen delivery customer, or for -1 when none
            ' is chosen.
            If CInt(fcbDeliveryCustomer.SelectedValue) = 0 Then
                .ViewByCustomerIDMid = -1
            Else
                .ViewByCustomerIDMid = fcbDeliveryCustomer.SelectedValue
            End If
            ' The contact selection is cleared unless the change came from a key-up event.
            If Not bKeyUpEvent Then
                .SelectedValue = 0
            End If
        End With
        ' The delivery address is cleared when no customer is chosen. Otherwise it is the
        ' customer's MAIL_ADDRESS, fetched with 取字串_依證.
        If CInt(fcbDeliveryCustomer.SelectedValue) = 0 Then
            txtDeliveryAddress.ResetText()
        Else
            txtDeliveryAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, fcbDeliveryCustomer.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If
    End Sub

End Class
