' Handles the edit buttons of the customer order form, at two levels: the order instruction
' (create, update, remove, move on to the next order) and its order items (add, correct, delete).
' Each handler calls a clsEagle method and then reads the results that call leaves on clsEagle,
' such as pbSuccess, pbExist, piOrderInstID, pmOrderInstDeposit or pdClearQuantity, so the read or
' write call must run before those properties are tested. After any item change, the order's
' after-tax total is recomputed, shown in numOrderInstAmount, written back through 更客戶訂單指示_總額, and
' the item grid is reloaded. Successful handlers finish the same way: clear the matching dirty
' flag, run sbrDataGuard and then sbrVariable, and move focus. The handlers share state through
' form fields such as iOrderInstID, iOrderID, iPriceID and bReset.
Imports NebulaClassLibrary
Imports RalleTro
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmCustomerOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Points the invoice-attention combo at the chosen invoice customer and fills the invoice
    ''' address. A selected customer value of 0 sets the combo's view to -1 and clears the address
    ''' box.
    ''' </summary>
    Private Sub batView_fcbInvoiceAttention_GetInvoiceAddress_ByInvoiceCustomer() 'VB60 V7 routine converted 20130417
        With fcbInvoiceAttention
            If CInt(fcbInvoiceCustomer.SelectedValue) = 0 Then
                .ViewByCustomerIDMid = -1
            Else
                .ViewByCustomerIDMid = fcbInvoiceCustomer.SelectedValue
            End If
            ' Outside a key-up event the attention selection goes back to 0, so an attention
            ' picked under the previous customer does not stay selected. During typing the current
            ' pick is kept.
            If Not bKeyUpEvent Then
                .SelectedValue = 0
            End If

        End With

        If CInt(fcbInvoiceCustomer.SelectedValue) = 0 Then
            txtInvoiceAddress.ResetText()
        Else
            ' The address is read from the Customer table by the selected customer id, using the
            ' MAIL_ADDRESS field.
            txtInvoiceAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.Customer, fcbInvoiceCustomer.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If

    End Sub

    ''' <summary>
    ''' Starts a fresh order. A saved order (iOrderInstID &gt; 0) with no items in the grid triggers
    ''' a prompt. Yes deletes that order instruction, No keeps it, and Cancel or closing the dialog
    ''' aborts, leaving the current order on screen.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click 'VB60 V3 routine name changed 20130417

        ' Starts as True, so when no prompt is needed the form is still reset.
        Dim bSuccess As Boolean = True

        With clsEagle
            If iOrderInstID > 0 And grdCustomerOrder.RowCount = 0 Then
                mbrYesNoCancel =
                    MsgBox(.譯句子("Order No '" & fcbOrderNo.Text.Trim & "' have no item, do you want to remove it?"), _
                            MsgBoxStyle.YesNoCancel, .譯句子("Next Customer Order"))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除客戶訂單指示(iOrderInstID, EagleClass.ePOP.ALL)
                    Case MsgBoxResult.No
                        'do nothing
                    Case Else
                        bSuccess = False
                End Select

            End If
        End With

        If bSuccess Then
            ' batReset clears the form first, so the parameters, guards and variables that follow
            ' are applied to a blank form.
            batReset()

            sbrApplyParameter()
            sbrDataGuard()
            sbrVariable()

            fcbCustomerWithOfferOrder.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Creates an order instruction from the header controls. With a blank order number, candidate
    ''' numbers are generated and tried until one does not already exist. With a typed number, a
    ''' single call is made. On success, the new order is selected, the price grid is loaded, and
    ''' focus moves to it for adding items.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With clsEagle
            If Trim(fcbOrderNo.Text) = "" Then 'no order number given then generate one
                ' iSecondAdd is passed before it is incremented, so the attempts use offsets 0, 1,
                ' 2 and so on. The loop stops after the attempt with offset 299, because
                ' iSecondAdd then reaches 300.
                iSecondAdd = 0
                Do
                    sOrderNo = "c" & clsNebula.編自動日期碼(dteOrderDate.Value, iSecondAdd)
                    iSecondAdd += 1
                    ' The combo shows each candidate as it is tried, so after the loop it holds
                    ' the last number attempted.
                    fcbOrderNo.Text = sOrderNo
                    ' The discount control holds a percentage and is divided by 100, so 5 becomes
                    ' 0.05. The amount argument is passed as 0.00 here. Generated numbers pass
                    ' ePOP.NONE, while a typed number below passes ePOP.ALL.
                    .新客戶訂單指示(fcbCustomerWithOfferOrder.SelectedValue,
                        fcbOrderAttention.SelectedValue, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue,
                        mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID,
                        sOrderNo, dteOrderDate.Value.Date, 0.00,
                        nudOrderDiscount.Value / 100, sOrderAttention,
                        fcbDeliveryCustomer.SelectedValue, fcbDeliveryAttention.SelectedValue, sDeliveryAttention, txtDeliveryTo.Text, txtDeliveryAddress.Text,
                        fcbInvoiceCustomer.SelectedValue, fcbInvoiceAttention.SelectedValue, sInvoiceAttention, txtInvoiceTo.Text, txtInvoiceAddress.Text,
                        txtOrderRemark.Text, chkInvoiceAfterInstClear.Checked, EagleClass.ePOP.NONE)

                Loop Until Not .pbExist Or iSecondAdd = 300

                ' When all 300 tries clash the message is shown, but the pbSuccess check below
                ' still runs on the result of the last attempt.
                If .pbExist Then
                    MsgBox(.譯句子("Error when attempt to create Customer Order No"))
                End If
            Else
                'check exist row in database?
                .新客戶訂單指示(fcbCustomerWithOfferOrder.SelectedValue,
                    fcbOrderAttention.SelectedValue, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue,
                    mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID,
                    fcbOrderNo.Text, dteOrderDate.Value.Date, 0.00,
                    nudOrderDiscount.Value / 100, sOrderAttention,
                    fcbDeliveryCustomer.SelectedValue, fcbDeliveryAttention.SelectedValue, sDeliveryAttention, txtDeliveryTo.Text, txtDeliveryAddress.Text,
                    fcbInvoiceCustomer.SelectedValue, fcbInvoiceAttention.SelectedValue, sInvoiceAttention, txtInvoiceTo.Text, txtInvoiceAddress.Text,
                    txtOrderRemark.Text, chkInvoiceAfterInstClear.Checked, EagleClass.ePOP.ALL)
            End If

            ' piOrderInstID is read only after a successful create. The new id is kept in
            ' iOrderInstID for every later item and update call.
            If .pbSuccess Then

                iOrderInstID = .piOrderInstID

                ' The order-number combo is reloaded so the new order is in its list, filtered to
                ' the current customer, and then selected by id. bReset is True only for this
                ' span.
                With fcbOrderNo
                    bReset = True
                    .LoadDataSet()
                    .ViewByCustomerID = fcbCustomerWithOfferOrder.SelectedValue
                    .SelectedValue = iOrderInstID
                    bReset = False
                End With

                ' The product price grid is loaded for the new order's customer, payment and
                ' shipping before its current row is copied into the entry controls.
                batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()

                sbrToText_ProductPriceGrid()

                sbrSaveParameter() 'registry
                bInstructionChanged = False 'record for check dirty
                ' bInstructionChanged is cleared before sbrDataGuard and sbrVariable run, so both
                ' see the saved state.
                sbrDataGuard()
                sbrVariable()

                grdProductPrice.Focus()

            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves header changes to the current order. The order number must not be blank. The order
    ''' date must not fall after the earlier of the order's earliest payment date and earliest
    ''' delivery date. When the order has items, the recomputed grand total must be at least zero
    ''' and at least the deposit already received.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click 'VB60 V4 routine name changed 20130417

        With clsEagle
            If Trim(fcbOrderNo.Text) <> "" Then
                Dim dteEarliestPaymentDate, dteDeliveryDate, dteEarliestDeliveryDate As DateTime

                ' A far-future sentinel is used. When the date picker is disabled, the date limit
                ' is skipped in practice.
                dteEarliestDeliveryDate = #12/31/2078# 'set given date to latest date
                If dteOrderDate.Enabled Then 'only change date if it allow to change which is confirmed unapproved
                    dteEarliestPaymentDate = .取客戶訂單指示_最早收款日(iOrderInstID)

                    dteDeliveryDate = .取客戶訂單指示_最早交貨日(iOrderInstID)
                    'conver earliest Deposit and delivery date to earliest date
                    If dteEarliestPaymentDate < dteDeliveryDate Then
                        dteEarliestDeliveryDate = dteEarliestPaymentDate
                    Else
                        dteEarliestDeliveryDate = dteDeliveryDate
                    End If
                End If

                ' Uses <=, so an order date equal to the limit is accepted.
                If dteOrderDate.Value.Date <= dteEarliestDeliveryDate Then
                    Dim dCurrentTotal As Decimal
                    Dim bAllowUpdate As Boolean

                    bAllowUpdate = False
                    If grdCustomerOrder.VisibleRowCount > 0 Then
                        ' The grand total is computed from the order's after-tax subtotal and the
                        ' discount fraction, for example 10 becomes 0.1. This lets the deposit
                        ' check use the value the header change would produce.
                        dCurrentTotal = .算項目_稅後總額(.算客戶訂單指示_稅後小計(iOrderInstID), nudOrderDiscount.Value / 100, 0.00)
                        If dCurrentTotal >= 0 Then
                            ' This loads pmOrderInstDeposit, which the next line compares against,
                            ' so it must come first.
                            .讀客戶訂單指示(iOrderInstID)
                            If dCurrentTotal < .pmOrderInstDeposit Then
                                MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " _
                                & Format(dCurrentTotal, mdiBusinessSuite2.FORMAT_CURRENCY) _
                                & " will less than Deposit amount " _
                                & sCurrencySymbol & " " _
                                & Format(.pmOrderInstDeposit, mdiBusinessSuite2.FORMAT_CURRENCY) _
                                & " after updating."), _
                                MsgBoxStyle.OkOnly, .譯句子("Update Customer Order"))
                            Else
                                bAllowUpdate = True
                            End If
                        Else
                            MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " _
                            & Format(dCurrentTotal, mdiBusinessSuite2.FORMAT_CURRENCY) _
                            & " is lesser than zero."), _
                            MsgBoxStyle.OkOnly, .譯句子("Update Customer Order"))
                        End If
                    Else
                        ' With no items there is no total to protect, so the update is allowed.
                        bAllowUpdate = True
                    End If

                    If bAllowUpdate Then
                        .更客戶訂單指示(iOrderInstID, fcbCustomerWithOfferOrder.SelectedValue, fcbOrderAttention.SelectedValue, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue,
                                        mdiBusinessSuite2.EMPLOYEE_ID, fcbOrderNo.Text, dteOrderDate.Value.Date, 0.00,
                                        nudOrderDiscount.Value / 100, sOrderAttention,
                                        fcbDeliveryCustomer.SelectedValue, fcbDeliveryAttention.SelectedValue, sDeliveryAttention, txtDeliveryTo.Text, txtDeliveryAddress.Text,
                                        fcbInvoiceCustomer.SelectedValue, fcbInvoiceAttention.SelectedValue, sInvoiceAttention, txtInvoiceTo.Text, txtInvoiceAddress.Text,
                                        txtOrderRemark.Text, chkInvoiceAfterInstClear.Checked, EagleClass.ePOP.ALL)
                        ' After a successful update, the combo is reloaded and reselected so a
                        ' changed number or customer shows at once. The stored total is then
                        ' refreshed.
                        If .pbSuccess Then
                            With fcbOrderNo
                                bReset = True
                                .LoadDataSet()
                                .ViewByCustomerID = fcbCustomerWithOfferOrder.SelectedValue
                                .SelectedValue = iOrderInstID
                                bReset = False
                            End With

                            ' The total is formatted for display first, and that formatted text is
                            ' what gets passed to 更客戶訂單指示_總額.
                            numOrderInstAmount.Text = Format(clsEagle.算客戶訂單指示稅後總額(iOrderInstID), mdiBusinessSuite2.FORMAT_CURRENCY)
                            .更客戶訂單指示_總額(iOrderInstID, numOrderInstAmount.Text, EagleClass.ePOP.ALL)

                            sbrSaveParameter()
                            bInstructionChanged = False
                            sbrDataGuard()
                            sbrVariable()

                            grdProductPrice.Focus()
                        End If
                    End If
                Else
                    ' The message shows the computed limit date, that is, the earlier of the
                    ' deposit and delivery dates.
                    MsgBox(.譯句子("Order Date " & Format(dteOrderDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE) _
                                    & " MUST earlier than Deposit or Delivery Date " & Format(dteEarliestDeliveryDate, mdiBusinessSuite2.FORMAT_DATE)), _
                                 MsgBoxStyle.OkOnly, .譯句子("Update Customer Order"))
                End If
            Else
                MsgBox(.譯句子("Order No NUST NOT blank."), MsgBoxStyle.OkOnly, .譯句子("Update Customer Order"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Removes a whole order. It requires a zero deposit and requires that delivery has not started
    ''' for the order. After confirmation, each order item returned by 選客戶訂單_沒開始交貨 is deleted and
    ''' the total is refreshed. The order instruction itself is removed only if the reloaded grid is
    ''' then empty. Otherwise the remaining items are shown.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click 'VB60 V8 routine name changed 20130417

        With clsEagle

            ' This fresh read supplies pmOrderInstDeposit for the test below, instead of relying
            ' on what the form last displayed.
            .讀客戶訂單指示(iOrderInstID) 'VB60 V4 changed 20130417

            If .pmOrderInstDeposit = 0 Then
                If Not .查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.Delivery) Then
                    mbrOkCancel = MsgBox(.譯句子("Order No '" & fcbOrderNo.Text.Trim & "' will be Removed permanently!"), _
                                        MsgBoxStyle.OkCancel, .譯句子("Remove Customer Order"))

                    If mbrOkCancel = MsgBoxResult.Ok Then
                        If grdCustomerOrder.VisibleRowCount > 0 Then
                            dsOrderID = clsEagle.選客戶訂單_沒開始交貨(iOrderInstID)

                            ' Each row of the table "dtOrderID" supplies one OrderID to delete.
                            For Each rwOrderID In dsOrderID.Tables("dtOrderID").Rows
                                .刪客戶訂單(rwOrderID("OrderID"), EagleClass.ePOP.ALL)
                            Next

                            numOrderInstAmount.Text = Format(.算客戶訂單指示稅後總額(iOrderInstID), mdiBusinessSuite2.FORMAT_CURRENCY)
                            .更客戶訂單指示_總額(iOrderInstID, numOrderInstAmount.Text, EagleClass.ePOP.ALL)

                        End If

                        batReload_grdCustomerOrderByOrderInst()
                        ' Rows still present after the reload are items the selection did not
                        ' return. In that case the order is kept and those items are displayed.
                        If grdCustomerOrder.VisibleRowCount <= 0 Then

                            sbrToText_ProductPriceGrid()

                            .除客戶訂單指示(iOrderInstID, EagleClass.ePOP.ALL)

                            If .pbSuccess Then
                                ' Both combos are reloaded so the removed order drops out of their
                                ' lists, then the form is reset.
                                fcbCustomerWithOfferOrder.LoadDataSet()
                                fcbOrderNo.LoadDataSet()
                                batReset()
                            End If
                        Else
                            sbrToText_CustomerOrderGrid()
                        End If

                        bItemChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        fcbCustomerWithOfferOrder.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Customer Order '" & fcbOrderNo.Text.Trim & "' had start Delivery, removal is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Remove Customer Order"))
                End If
            Else
                MsgBox(.譯句子("Customer Order '" & fcbOrderNo.Text.Trim & "' had received deposit, removal is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Remove Customer Order"))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Adds an item for the selected price to the current order, if the quantity meets the
    ''' product's minimum order quantity. On success, it re-checks the order, refreshes the stored
    ''' total, reloads the item grid with the last row selected, and returns focus to whichever grid
    ''' last received a mouse-up.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click 'VB60 V11 routine

        With clsEagle

            If dEnterOrderQuantity = 0 Then  'product without measurement 
                dEnterOrderQuantity = numOrderQuantity.Text
            End If

            ' For example, with an MOQ of 100, a quantity of 99 is rejected and 100 is accepted.
            If dEnterOrderQuantity >= dProductMOQ Then
                ' The charge control is a percentage, so it is divided by 100 like the order
                ' discount.
                .積客戶訂單(iOrderInstID, iPriceID, dEnterOrderQuantity,
                                numOrderPrice.Text, numOrderFee.Text, nudOrderCharge.Value / 100,
                                dteOrderETA.Value.Date, txtOrderNote.Text, False, EagleClass.ePOP.ALL)

                If .pbSuccess Then
                    ' The order is checked after the item is stored, so that check includes the
                    ' new item.
                    .驗客戶訂單指示_已清完(iOrderInstID, EagleClass.ePOP.ALL)

                    numOrderInstAmount.Text = Format(.算客戶訂單指示稅後總額(iOrderInstID), mdiBusinessSuite2.FORMAT_CURRENCY)
                    .更客戶訂單指示_總額(iOrderInstID, numOrderInstAmount.Text, EagleClass.ePOP.ALL)

                    batReload_grdCustomerOrderByOrderInst()

                    With grdCustomerOrder
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1) 'last Row
                        End If
                    End With

                    ' When bMouseUpProductPrice is set, the price-grid fill runs after the
                    ' item-grid fill, so its values are the last ones written.
                    sbrToText_CustomerOrderGrid()
                    If bMouseUpProductPrice Then sbrToText_ProductPriceGrid()
                    If bMouseUpCustomerOrder Then sbrToText_CustomerOrderGrid()

                    bItemChanged = False

                    sbrDataGuard()
                    sbrVariable()

                    If bMouseUpProductPrice Then grdProductPrice.Focus()
                    If bMouseUpCustomerOrder Then grdCustomerOrder.Focus()
                End If
            Else
                MsgBox(.譯句子("Order Quantity " & Format(CDec(numOrderQuantity.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) _
                            & " less than MOQ " & Format(dProductMOQ, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) & "."), _
                         MsgBoxStyle.OkOnly, .譯句子("Add Order Item"))
            End If

        End With

    End Sub

    ''' <summary>
    ''' Changes the selected item. The new quantity must be at least the larger of the MOQ and the
    ''' quantity already delivered. It must not duplicate another item with the same price, fee,
    ''' charge and ETA. The order total after the change must stay at or above any deposit received.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click 'VB60 V5 routine name changed 20130417

        With clsEagle
            ' This reload supplies pdClearQuantity for the quantity test. For example, with an MOQ
            ' of 100 and 150 delivered, at least 150 is required.
            .讀客戶訂單(iOrderID) 'get latest data

            If CDec(numOrderQuantity.Text) >= Math.Max(dProductMOQ, .pdClearQuantity) Then
                If Not .查客戶訂單_重複(iOrderID, iOrderInstID, iPriceID, numOrderPrice.Text, numOrderFee.Text, nudOrderCharge.Value / 100, dteOrderETA.Value.Date) Then
                    'added 20090916
                    .讀客戶訂單指示(iOrderInstID) 'load current data
                    If .pmOrderInstDeposit > 0 Then
                        ' The total change is the new discount sum minus the one saved when the
                        ' item was loaded. For example, an order of 1000 whose item sum falls from
                        ' 200 to 150 projects to 950. Against a deposit of 1000, that is refused.
                        mAmountChanged = CDec(numOrderDiscountSum.Text) - mOrderDiscountSum
                        If CDec(numOrderInstAmount.Text) + mAmountChanged >= .pmOrderInstDeposit Then
                            bAmountMoreThanDeposit = True
                        Else
                            bAmountMoreThanDeposit = False
                        End If
                    Else
                        ' With no deposit, any resulting total is allowed.
                        bAmountMoreThanDeposit = True
                    End If

                    If bAmountMoreThanDeposit Then
                        .改客戶訂單(iOrderID, numOrderQuantity.Text, numOrderPrice.Text, numOrderFee.Text, nudOrderCharge.Value / 100, dteOrderETA.Value.Date, txtOrderNote.Text, False, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            ' The item is checked with the product tolerance before the order, so
                            ' the order check sees the item's updated state.
                            .驗客戶訂單_已清完(iOrderID, cProductTolerance, EagleClass.ePOP.ALL)
                            .驗客戶訂單指示_已清完(iOrderInstID, EagleClass.ePOP.ALL)

                            numOrderInstAmount.Text = Format(.算客戶訂單指示稅後總額(iOrderInstID), mdiBusinessSuite2.FORMAT_CURRENCY)
                            .更客戶訂單指示_總額(iOrderInstID, numOrderInstAmount.Text, EagleClass.ePOP.ALL)

                            batReload_grdCustomerOrderByOrderInst()
                            With grdCustomerOrder
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1) 'last Row
                                End If
                            End With

                            sbrToText_CustomerOrderGrid()

                            bItemChanged = False
                            sbrDataGuard()
                            sbrVariable()

                            grdProductPrice.Focus()
                        End If
                    Else
                        'added 20090916
                        MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " _
                                       & Format(CDec(numOrderInstAmount.Text) + mAmountChanged, mdiBusinessSuite2.FORMAT_CURRENCY) _
                                       & " will less than Deposit amount " _
                                       & sCurrencySymbol & " " _
                                       & Format(.pmOrderInstDeposit, mdiBusinessSuite2.FORMAT_CURRENCY) _
                                       & " after correction."), _
                               MsgBoxStyle.OkOnly, .譯句子("Correct Sale Item"))
                    End If
                Else
                    MsgBox(.譯句子("Order Item '") & sProductNameNo & .譯句子("' with same Price already exist, duplicated Order Item is not allow."), _
                           MsgBoxStyle.OkOnly, .譯句子("Correct Order Item"))
                End If

            Else
                ' Picks the message for whichever limit applied. If the MOQ is larger, the MOQ
                ' message is shown. If the delivered quantity is equal or larger, the delivery
                ' message is shown.
                If dProductMOQ > .pdClearQuantity Then
                    MsgBox(.譯句子("Order Quantity " & Format(CDec(numOrderQuantity.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) _
                                   & " less than MOQ " & Format(dProductMOQ, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) & "."), _
                            MsgBoxStyle.OkOnly, .譯句子("Correct Order Item"))
                Else
                    MsgBox(.譯句子("Order Quantity " & Format(CDec(numOrderQuantity.Text), mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) _
                                   & " will less than Delivery Quantity " & Format(.pdClearQuantity, mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY) _
                                   & " after correction."), _
                            MsgBoxStyle.OkOnly, .譯句子("Correct Order Item"))
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected item, but only when none of it has been delivered (pdClearQuantity =
    ''' 0). When a deposit exists, the order amount minus this item's sum must stay at or above that
    ''' deposit.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click 'VB60 V4 routine name changed 20130417

        With clsEagle
            .讀客戶訂單(iOrderID) 'get latest data

            If .pdClearQuantity = 0 Then
                If CDec(numOrderInstDeposit.Text) > 0 Then
                    ' For example, an amount of 1000 with an item sum of 300 leaves 700. Against a
                    ' deposit of 800, the deletion is refused.
                    If CDec(numOrderInstAmount.Text) - mOrderDiscountSum >= CDec(numOrderInstDeposit.Text) Then
                        bAmountMoreThanDeposit = True
                    Else
                        bAmountMoreThanDeposit = False
                    End If
                Else
                    bAmountMoreThanDeposit = True
                End If

                If bAmountMoreThanDeposit Then
                    ' ChrW(13) puts the warning text on a new line under the product name.
                    mbrOkCancel = MsgBox(.譯句子("Product: " & sProductNameNo & ChrW(13) & .譯句子("will be Deleted permanently!")), _
                                         MsgBoxStyle.OkCancel, .譯句子("Delete Order Item"))

                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪客戶訂單(iOrderID, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            ' The order is checked again after the deletion, and its stored total
                            ' is refreshed from the remaining items.
                            .驗客戶訂單指示_已清完(iOrderInstID, EagleClass.ePOP.ALL)

                            numOrderInstAmount.Text = Format(.算客戶訂單指示稅後總額(iOrderInstID), mdiBusinessSuite2.FORMAT_CURRENCY)
                            .更客戶訂單指示_總額(iOrderInstID, numOrderInstAmount.Text, EagleClass.ePOP.ALL)

                            batReload_grdCustomerOrderByOrderInst()

                            ' If items remain, the entry controls are filled from the item grid.
                            ' If the order is now empty, they are filled from the product price
                            ' grid so a new item can be entered.
                            If grdCustomerOrder.VisibleRowCount > 0 Then
                                sbrToText_CustomerOrderGrid()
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
                    'added 20090916
                    MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " _
                                  & Format(CDec(numOrderInstAmount.Text) - mOrderDiscountSum, mdiBusinessSuite2.FORMAT_CURRENCY) _
                                  & " will less than Deposit amount " _
                                  & sCurrencySymbol & " " _
                                  & numOrderInstDeposit.Text & " after deletion."), _
                          MsgBoxStyle.OkOnly, .譯句子("Delete Order Item"))
                End If

            Else
                MsgBox(.譯句子("Order Item '" & sProductNameNo & "' had start Delivery, deletion is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Delete Order Item"))
            End If
        End With
    End Sub

End Class
