' Runs the button clicks of the purchase order form: updating the purchase instruction, adding,
' correcting and deleting items, removing the whole order, recording a deposit, printing and
' closing. Most handlers work inside a With clsEagle block. They first re-read the stored
' instruction or item, so that checks compare against current deposit and receive figures, then
' call a clsEagle write method and test .pbSuccess before changing the screen. After an item
' write, the instruction total is recomputed, shown in numPurchaseInstAmount and stored back from
' that text. The item grid is then reloaded, the change flags are cleared, and sbrDataGuard and
' then sbrVariable are called.
Imports NebulaClassLibrary

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region " Controls "
#End Region

#Region " Global Variable "

#End Region


#Region " Update Instruction "

    ''' <summary>
    ''' Saves the instruction fields on screen, but only if the purchase date is not after the
    ''' earlier of the expected deposit and receive dates, and the grand total stays at or above
    ''' zero and any deposit already taken.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        With clsEagle
            'With figure out deposit date

            Dim dteDeposit As Date = #12/31/2078# 'initialise implicitly by 12AM 31Dec2078 so current Date.Value.Date always less than or same as
            ' When the purchase date picker is disabled, the far-future default is kept, so the
            ' date check below always passes.
            If dtePurchaseDate.Enabled Then
                Dim dteExpectedDeposit As Date = .取採購訂單指示_最早付款日(iPurchaseInstID)
                Dim dteExpectedReceive As Date = .取採購訂單指示_最早接收日(iPurchaseInstID)

                ' The earlier of the two dates becomes the limit. For example, with a deposit date
                ' of 5 Mar and a receive date of 1 Mar, the limit is 1 Mar, so a purchase date of
                ' 2 Mar is rejected while 1 Mar is accepted.
                If dteExpectedDeposit < dteExpectedReceive Then
                    dteDeposit = dteExpectedDeposit
                Else
                    dteDeposit = dteExpectedReceive
                End If
            End If
            'With figure out deposit date

            'With Update Purchase Order instruction
            If dtePurchaseDate.Value.Date <= dteDeposit Then
                ' Stays False unless the total checks pass, so a failed check shows its message
                ' and skips the save.
                Dim bProceed As Boolean = False

                If grdPurchaseOrder.VisibleRowCount > 0 Then
                    ' The discount control holds a percentage, so a value of 5 is passed as 0.05.
                    Dim cGrandTotal As Decimal = .算項目_稅後總額(.算採購訂單指示_稅後小計(iPurchaseInstID), nudPurchaseDiscount.Value / 100, 0)

                    If cGrandTotal >= 0 Then
                        ' Re-reads the instruction so that .pmPurchaseInstDeposit below holds the
                        ' stored deposit rather than an older value.
                        .讀採購訂單指示(iPurchaseInstID)

                        ' The comparison is inclusive, so a total exactly equal to the deposit is
                        ' still allowed.
                        If cGrandTotal >= .pmPurchaseInstDeposit Then
                            bProceed = True
                        Else
                            MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " & Format(cGrandTotal, FORMAT_CURRENCY) & " will less than Deposit amount " & sCurrencySymbol & " " & Format(.pmPurchaseInstDeposit, FORMAT_CURRENCY) & " after updating."), , .譯句子("Update Purchase Order"))
                        End If
                    Else
                        MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " & Format(cGrandTotal, FORMAT_CURRENCY) & " is lesser than zero."), , .譯句子("Update Purchase Order"))
                    End If
                Else
                    'without PO item, no discount
                    bProceed = True
                End If

                If bProceed Then
                    ' All instruction fields are written in one call. The date is passed with its
                    ' time part stripped, and the discount is passed as a fraction.
                    .更採購訂單指示(iPurchaseInstID, fcbPurchaseAttention.SelectedValue, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, EMPLOYEE_ID, dtePurchaseDate.Value.Date, 0, nudPurchaseDiscount.Value / 100, sPurchaseAttention, iShipOrgID, fcbShipAttention.SelectedValue, sShipAttention, txtShipTo.Text, txtShipAddress.Text, iBillOrgID, fcbBillAttention.SelectedValue, sBillAttention, txtBillTo.Text, txtBillAddress.Text, txtPurchaseRemark.Text, chkBillAfterInstClear.Checked, EagleClass.ePOP.ALL)

                    If .pbSuccess Then
                        ' The total is recomputed after the save because the new discount changes
                        ' it. It is parsed back from the formatted text in the next call, so the
                        ' stored amount matches what is displayed.
                        numPurchaseInstAmount.Text = Format(.算採購訂單指示稅後總額(iPurchaseInstID), FORMAT_CURRENCY)

                        .更採購訂單指示_總額(iPurchaseInstID, CDec(numPurchaseInstAmount.Text), EagleClass.ePOP.ALL)

                        ' The flag is cleared before sbrDataGuard runs, so that call sees no
                        ' pending instruction edits.
                        sbrSaveParameter()

                        bInstructionChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        grdMaterialCost.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Purchase Date " & Format(dtePurchaseDate.Value.Date, FORMAT_DATE) & " MUST earlier than Deposit or Receive Date " & Format(dteDeposit, FORMAT_DATE)), MsgBoxStyle.OkOnly, .譯句子("Update Purchase Order"))
            End If
            'With Update Purchase Order instruction
        End With
    End Sub
#End Region

#Region " Remove Purchase Item "
    ''' <summary>
    ''' Deletes the whole purchase order. This is allowed only when no deposit has been paid and no
    ''' receiving has started on the instruction. Items that have not started receiving are deleted
    ''' first, and the instruction itself is removed only if no items remain.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            'With removal allowed
            .讀採購訂單指示(iPurchaseInstID)
            ' An exact-zero check, so any deposit at all, even a small one, blocks removal.
            If .pmPurchaseInstDeposit = 0 Then
                If Not .查已開始(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, EagleClass.eStarted.RECEIVE) Then
                    mbrOkCancel = MsgBox(.譯句子("PO # '") & fcbPurchaseNo.Text & .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Purchase Order"))
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        'With take off any amount
                        If grdPurchaseOrder.VisibleRowCount > 0 Then
                            ' Each row returned in the dtPurchaseID table is deleted one at a
                            ' time. If any of these deletes fails, the remaining items stay and
                            ' the grid check further down keeps the instruction.
                            dsPurchaseID = .選採購訂單_沒開始接收(iPurchaseInstID)

                            For Each rwPurchaseID In dsPurchaseID.Tables("dtPurchaseID").Rows
                                .刪採購訂單(CInt(rwPurchaseID("PurchaseID")), EagleClass.ePOP.ALL)
                            Next

                            ' Recomputed because deleted items no longer count, and stored back
                            ' from the displayed text in the same way as the other handlers.
                            numPurchaseInstAmount.Text = Format(.算採購訂單指示稅後總額(iPurchaseInstID), FORMAT_CURRENCY)

                            .更採購訂單指示_總額(iPurchaseInstID, CDec(numPurchaseInstAmount.Text), EagleClass.ePOP.ALL)
                        End If
                        'With take off any amount

                        batReload_grdPurchaseOrderByPurchaseInst()

                        ' The grid is reloaded first, so this count reflects what is really left
                        ' after the deletes.
                        If grdPurchaseOrder.VisibleRowCount <= 0 Then
                            'With if instruction inconsecutive, don't remove instruction, enforced customisation by user
                            sbrToText_MaterialCostGrid()

                            ' When this instruction is older than the value returned for the
                            ' organisation, removing it would leave a gap in the numbering, so the
                            ' user must confirm. Otherwise it is treated as Yes without asking.
                            If iPurchaseInstID < .取最後證(EagleClass.eTable.PURCHASEORDERINSTRUCTION, ORGANIZATION_ID) Then
                                mbrYesNo = MsgBox(.譯句子("Remove '") & fcbPurchaseNo.Text & "' will cause inconsecutive. It is recommended to reserve this number for future use." & vbNewLine & .譯句子("Remove anyway?"), MsgBoxStyle.YesNo, .譯句子("Remove Purchase Order"))
                            Else
                                mbrYesNo = MsgBoxResult.Yes
                            End If

                            'With remove parent
                            If mbrYesNo = MsgBoxResult.Yes Then
                                .除採購訂單指示(iPurchaseInstID, EagleClass.ePOP.ALL)

                                If .pbSuccess Then
                                    ' Both combo boxes are reloaded so that the removed number and
                                    ' supplier entries disappear before batReset clears the form.
                                    fcbSupplierWithQuotePurchase.LoadDataSet()
                                    fcbPurchaseNo.LoadDataSet()

                                    batReset()
                                End If
                            End If
                            'With remove parent
                            'With if instruction inconsecutive, don't remove instruction, enforced customisation by user
                        Else
                            sbrToText_PurchaseOrderGrid()
                        End If

                        bItemChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        fcbSupplierWithQuotePurchase.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Purchase Order '" & fcbPurchaseNo.Text & "' had start receiving, removal is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Remove Purchase Order"))
                End If
            Else
                MsgBox(.譯句子("Purchase Order '" & fcbPurchaseNo.Text & "' had paid deposit, removal is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Remove Purchase Order"))
            End If
            'With removal allowed
        End With
    End Sub

#End Region

#Region " Add Purchase Item "
    ''' <summary>
    ''' Adds a purchase item for the selected material cost, but only if the quantity meets the
    ''' material's minimum order quantity.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' A zero value means nothing was carried over, so the quantity falls back to the text
            ' box value.
            If dEnterPurchaseQuantity = 0 Then
                dEnterPurchaseQuantity = CDec(numPurchaseQuantity.Text)
            End If

            ' Inclusive check: with a minimum of 100, a quantity of 100 is added and 99 is
            ' rejected.
            If dEnterPurchaseQuantity >= dMaterialMOQ Then
                .積採購訂單(iPurchaseInstID, iCostID, dEnterPurchaseQuantity, CDec(numPurchaseCost.Text), CDec(numPurchaseFee.Text), nudPurchaseCharge.Value / 100, dtePurchaseETA.Value.Date, txtPurchaseNote.Text, EagleClass.ePOP.ALL)

                If .pbSuccess Then
                    ' Called after the item is added so that the instruction's cleared status
                    ' takes the new item into account before the total is refreshed.
                    .驗採購訂單指示_已收清(iPurchaseInstID, EagleClass.ePOP.ALL)

                    numPurchaseInstAmount.Text = Format(.算採購訂單指示稅後總額(iPurchaseInstID), FORMAT_CURRENCY)

                    .更採購訂單指示_總額(iPurchaseInstID, CDec(numPurchaseInstAmount.Text), EagleClass.ePOP.ALL)

                    batReload_grdPurchaseOrderByPurchaseInst()
                    With grdPurchaseOrder
                        If .VisibleRowCount > 0 Then
                            ' Runs only when rows are visible. It passes the current RowIndex and
                            ' the last index, RowCount - 1, to clsNebula.修超出為正整數 and selects the
                            ' row it returns.
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End If
                    End With

                    ' Each flag is checked on its own, so whichever grid was last clicked gets its
                    ' text boxes refreshed and later regains focus.
                    If bMouseUpMaterialCost Then sbrToText_MaterialCostGrid()
                    If bMouseUpPurchaseOrder Then sbrToText_PurchaseOrderGrid()

                    bItemChanged = False

                    sbrDataGuard()
                    sbrVariable()

                    If bMouseUpMaterialCost Then grdMaterialCost.Focus()
                    If bMouseUpPurchaseOrder Then grdPurchaseOrder.Focus()
                End If
            Else
                MsgBox(.譯句子("Purchase Quantity " & Format(CDec(numPurchaseQuantity.Text), FORMAT_MATERIAL_QUANTITY) & " less than MOQ " & Format(dMaterialMOQ, FORMAT_MATERIAL_QUANTITY) & "."), , .譯句子("Correct Purchase Item"))
            End If
        End With
    End Sub

#End Region

#Region " Correct Purchase Item "
    ''' <summary>
    ''' Saves changes to the selected purchase item. The new quantity must be at least both the
    ''' minimum order quantity and the quantity already received. The cost, fee, charge and ETA must
    ''' not duplicate another item in the instruction. After any deposit, the grand total must not
    ''' fall below it.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle

            'With fetch latest Purchase Order
            .讀採購訂單(iPurchaseID)
            'With fetch latest Purchase Order

            'With If purchase order is not fully incoming and last incoming Date
            If CDec(numPurchaseQuantity.Text) >= System.Math.Max(dMaterialMOQ, .pdClearQuantity) Then
                'With If other Purchase Order with same info already existed
                If Not .查採購訂單_重複(iPurchaseID, iPurchaseInstID, iCostID, CDec(numPurchaseCost.Text), CDec(numPurchaseFee.Text), nudPurchaseCharge.Value / 100, dtePurchaseETA.Value.Date) Then
                    'With fetch latest Purchase Order Instruction
                    .讀採購訂單指示(iPurchaseInstID)
                    'With fetch latest Purchase Order Instruction

                    'With counter check, if Purchase Order Instruction is not pay deposit yet 
                    If .pmPurchaseInstDeposit > 0 Then
                        'With check original and changed amount
                        mAmountChanged = CDec(numPurchaseDiscountSum.Text) - mPurchaseDiscountSum
                        'amount changed will cause on adding 1 cent (0.01), so check with GE
                        If CDec(numPurchaseInstAmount.Text) + mAmountChanged >= .pmPurchaseInstDeposit Then
                            bAmountMoreThanDeposit = True
                        Else
                            bAmountMoreThanDeposit = False
                        End If
                        'With check original and changed amount
                    Else
                        ' With no deposit taken, no total check is needed.
                        bAmountMoreThanDeposit = True
                    End If
                    'With counter check, if Purchase Order Instruction is not pay deposit yet 

                    'With amount will not less than deposit
                    If bAmountMoreThanDeposit Then
                        'Update Purchase Order
                        .改採購訂單(iPurchaseID, CDec(numPurchaseQuantity.Text), CDec(numPurchaseCost.Text), CDec(numPurchaseFee.Text), nudPurchaseCharge.Value / 100, dtePurchaseETA.Value.Date, txtPurchaseNote.Text, EagleClass.ePOP.ALL)

                        If .pbSuccess Then
                            ' The item's cleared status is checked first with the material
                            ' tolerance, then the instruction's, so the instruction sees the
                            ' updated item.
                            .驗採購訂單_已收清(iPurchaseID, cMaterialTolerance, EagleClass.ePOP.ALL)

                            .驗採購訂單指示_已收清(iPurchaseInstID, EagleClass.ePOP.ALL)

                            numPurchaseInstAmount.Text = Format(.算採購訂單指示稅後總額(iPurchaseInstID), FORMAT_CURRENCY)

                            .更採購訂單指示_總額(iPurchaseInstID, CDec(numPurchaseInstAmount.Text), EagleClass.ePOP.ALL)

                            batReload_grdPurchaseOrderByPurchaseInst()
                            With grdPurchaseOrder
                                If .VisibleRowCount > 0 Then
                                    .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                                End If
                            End With

                            sbrToText_PurchaseOrderGrid()

                            bItemChanged = False

                            sbrDataGuard()
                            sbrVariable()

                            grdMaterialCost.Focus()
                        End If
                    Else
                        MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " & Format(CDec(numPurchaseInstAmount.Text) + mAmountChanged, FORMAT_CURRENCY) & " will less than Deposit amount " & sCurrencySymbol & " " & Format(.pmPurchaseInstDeposit, FORMAT_CURRENCY) & " after correction."), , .譯句子("Correct Purchase Item"))
                    End If
                    'With amount will not less than deposit
                Else
                    MsgBox(.譯句子("Purchase Item '") & sMaterialNameNo & .譯句子("' with same Cost already exist, duplicated Purchase Item is not allow."), , .譯句子("Correct Purchase Item"))
                End If
                'With If other Purchase Order with same info already existed
            ElseIf dMaterialMOQ > .pdClearQuantity Then
                MsgBox(.譯句子("Purchase Quantity " & Format(CDec(numPurchaseQuantity.Text), FORMAT_MATERIAL_QUANTITY) & " less than MOQ " & Format(dMaterialMOQ, FORMAT_MATERIAL_QUANTITY) & "."), 0, .譯句子("Correct Purchase Item"))
            Else
                MsgBox(.譯句子("Purchase Quantity " & Format(CDec(numPurchaseQuantity.Text), FORMAT_MATERIAL_QUANTITY) & " will less than Receive Quantity " & Format(.pdClearQuantity, FORMAT_MATERIAL_QUANTITY) & " after correction."), 0, .譯句子("Correct Purchase Item"))
            End If
            'With if purchase order already received

        End With
    End Sub
#End Region

#Region " Delete Purchase Order "
    ''' <summary>
    ''' Deletes the selected purchase item. This is allowed only when nothing has been received for
    ''' it and, if a deposit exists, the instruction amount minus this item's discount sum still
    ''' covers the deposit.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            'With Latest Purchase Order
            .讀採購訂單(iPurchaseID)
            'With Latest Purchase Order

            'With if already receive material
            If .pdClearQuantity = 0 Then
                'With Latest Purchase Order Instruction
                .讀採購訂單指示(iPurchaseInstID)
                'With Latest Purchase Order Instruction

                'With if Purchase Order Instruction had pay deposit
                If .pmPurchaseInstDeposit > 0 Then
                    'With check original and changed amount

                    'lesser GE will cause on adding 1 cent, so change to check equal
                    If .pmPurchaseInstAmount - mPurchaseDiscountSum >= .pmPurchaseInstDeposit Then
                        bAmountMoreThanDeposit = True
                    Else
                        bAmountMoreThanDeposit = False
                    End If
                    'With check original and changed amount
                Else
                    bAmountMoreThanDeposit = True
                End If
                'With if Purchase Order Instruction had pay deposit


                If bAmountMoreThanDeposit Then
                    'With ask confirmation
                    mbrOkCancel = MsgBox(.譯句子("Material '") & sMaterialNameNo & .譯句子("' will be Deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Purchase Item"))
                    'With ask confirmation

                    'With remove child
                    If mbrOkCancel = MsgBoxResult.Ok Then
                        .刪採購訂單(iPurchaseID, EagleClass.ePOP.ALL)

                        If .pbSuccess Then
                            .驗採購訂單指示_已收清(iPurchaseInstID, EagleClass.ePOP.ALL)

                            numPurchaseInstAmount.Text = Format(.算採購訂單指示稅後總額(iPurchaseInstID), FORMAT_CURRENCY)

                            .更採購訂單指示_總額(iPurchaseInstID, CDec(numPurchaseInstAmount.Text), EagleClass.ePOP.ALL)

                            batReload_grdPurchaseOrderByPurchaseInst()

                            ' When the last item is gone, the material cost grid supplies the text
                            ' boxes instead.
                            If grdPurchaseOrder.VisibleRowCount > 0 Then
                                sbrToText_PurchaseOrderGrid()
                            Else
                                sbrToText_MaterialCostGrid()
                            End If

                            bItemChanged = False

                            sbrDataGuard()
                            sbrVariable()

                            grdMaterialCost.Focus()
                        End If
                    End If
                    'With remove child
                Else
                    MsgBox(.譯句子("Grand Total " & sCurrencySymbol & " " & Format(CDec(numPurchaseInstAmount.Text) - mPurchaseDiscountSum, FORMAT_CURRENCY) & " will less than Deposit amount " & sCurrencySymbol & " " & Format(.pmPurchaseInstDeposit, FORMAT_CURRENCY) & " after deletion."), , .譯句子("Delete Purchase Item"))
                End If
            Else
                MsgBox(.譯句子("Purchase Item '" & sMaterialNameNo & "' had start receiving, deletion is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Delete Purchase Item"))
            End If
            'With if already receive material

        End With
    End Sub
#End Region

#Region " Purchase Deposit "
    ''' <summary>
    ''' Opens the instalment form to record a deposit for the instruction. This requires a positive
    ''' instruction amount and no billing started yet. The deposit shown afterwards is the total
    ''' taken from that form once it closes.
    ''' </summary>
    Private Sub btnDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchaseDeposit.Click
        With clsEagle
            .讀採購訂單指示(iPurchaseInstID)

            ' A zero or negative amount leaves nothing to take a deposit against.
            If .pmPurchaseInstAmount > 0 Then
                If Not .查已開始(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, EagleClass.eStarted.BILL) Then
                    'With Supplier info
                    .讀供應商(fcbSupplierWithQuotePurchase.SelectedValue)
                    'With Supplier info

                    Dim frm As New frmInstalment
                    With frm
                        .Icon = Icon

                        .riPurchaseInstID = iPurchaseInstID
                        .riToCompanyID = clsEagle.piCompanyID
                        .riPersonID = fcbPurchaseAttention.SelectedValue
                        .riInstCurrencyID = clsEagle.piCurrencyID
                        ' MinDate is set before Value so that the assigned purchase date always
                        ' lies inside the allowed range, and no earlier transaction date can be
                        ' chosen.
                        .dteFromTransactDate.MinDate = dtePurchaseDate.Value.Date
                        .dteFromTransactDate.Value = dtePurchaseDate.Value.Date
                        .dcbFromTransactionDescription.Text = clsEagle.譯句子("Deposit for PO# ") & fcbPurchaseNo.Text
                        .rmInstAmount = CDec(numPurchaseInstAmount.Text)
                        .pnlGrandTotal.Text = clsEagle.譯句子("Grand Total: ") & numPurchaseInstAmount.Text
                        .pnlCurrency.Text = clsEagle.譯句子("Currency: ") & sCurrencySymbol

                        .ShowDialog()

                        'display deposit after ShowDialog
                        numPurchaseInstDeposit.Text = Format(.rdTotalInstDebit + .rdTotalInstCredit, FORMAT_CURRENCY)
                        .Dispose()

                    End With

                    sbrDataGuard()
                    sbrVariable()

                    btnPrint.Focus()
                Else
                    MsgBox(.譯句子("Purchase Order '" & fcbPurchaseNo.Text & "' had start bill, edit deposit is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Edit Deposit"))
                End If
            Else
                MsgBox(.譯句子("Purchase Order '" & fcbPurchaseNo.Text & "' has no value, deposit is not applicable."), MsgBoxStyle.OkOnly, .譯句子("Edit Deposit"))
            End If

        End With
    End Sub
#End Region

#Region " Print "
    ''' <summary>
    ''' Shows the printable sheet fixed to this instruction, then reloads the instruction and
    ''' refreshes the attention fields from it.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim frm As New frmPurchaseOrderSheet
        With frm
            .Icon = Icon

            .Text = clsEagle.譯句子("Purchase Order for ") & fcbPurchaseNo.Text
            .riSupplierID = fcbSupplierWithQuotePurchase.SelectedValue
            .riPurchaseInstID = iPurchaseInstID
            .riPurchasePerID = fcbPurchaseAttention.SelectedValue
            .riShipPerID = fcbShipAttention.SelectedValue
            .riBillPerID = fcbBillAttention.SelectedValue

            ' The selectors on the sheet are disabled so that it can only show the instruction
            ' passed in.
            .fcbSupplierWithQuotePurchase.Enabled = False
            .fcbPurchaseNo.Enabled = False
            .aynPurchaseInstClear.Enabled = False
            .aynPurchaseInstPrint.Enabled = False

            .ShowDialog()
        End With

        ' The print flag is only ever set here, never cleared, so a closed sheet without printing
        ' leaves it as it was.
        If frm.rbPrinted Then bPurchaseInstPrint = True
        frm.Dispose()

        With clsEagle
            .讀採購訂單指示(iPurchaseInstID)

            With fcbPurchaseAttention
                ' A person ID of zero or less means no linked person, so the box is reset and
                ' shows the stored free-text attention instead.
                If clsEagle.piPurchasePerID <= 0 Then
                    .ResetBox()

                    sPurchaseAttention = clsEagle.psPurchaseAttention

                    .Text = sPurchaseAttention
                End If
            End With

            With fcbShipAttention
                If clsEagle.piShipPerID <= 0 Then
                    .ResetBox()

                    sShipAttention = clsEagle.psShipAttention

                    .Text = sShipAttention
                End If
            End With

            With fcbBillAttention
                If clsEagle.piBillPerID <= 0 Then
                    .ResetBox()

                    sBillAttention = clsEagle.psBillAttention

                    .Text = sBillAttention
                End If
            End With

            ' Both flags are cleared before sbrDataGuard. Unlike the other handlers, sbrVariable
            ' is not called here.
            bInstructionChanged = False
            bItemChanged = False

            sbrDataGuard()
        End With
    End Sub

#End Region

#Region " Exit "
    ''' <summary>
    ''' Close goes through the form's normal closing events, so any closing handler the form has
    ''' still runs.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region
End Class
