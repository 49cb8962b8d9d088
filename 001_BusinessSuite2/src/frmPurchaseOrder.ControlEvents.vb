' Handles the purchase-order form's control events: user edits either mark the order header as
' changed (bInstructionChanged), mark the current line as changed (bItemChanged), or reload the
' material-cost grid filtered by supplier, ship method, payment mode, quote date and category. A
' shared set of form flags (bNotInitialize, bReset, bToTextSub, bReadInstruction) gates the
' handlers, so values written by code rather than typed by the user do not cascade into
' recalculation or change marks. Code that writes into controls raises bReset around the write.
' Discount, quantity and amount edits are rolled back when clsEagle's started check against BILL
' returns True. batReset, Next and New drive the order lifecycle, and sbrDataGuard and sbrVariable
' usually run last so dependent state follows the new values.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "  1 Form Initialize  "


    ''' <summary>
    ''' Handles both SelectedIndexChanged and TextChanged, so free-typed text is captured as well as
    ''' picked entries. The stored sBillAttention is what the tab-switch handler writes back when
    ''' the box has no selected record.
    ''' </summary>
    Private Sub fcbBillAttention_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbBillAttention.SelectedIndexChanged, fcbBillAttention.TextChanged

        If fcbBillAttention.NotSystemChange Then
            ' The text is captured whenever the form is initialised, even during reset or reading,
            ' but the header is only marked changed outside those states.
            If bNotInitialize Then
                sBillAttention = fcbBillAttention.Text
                If Not bFieldSelect Then 'Not set to False if operating SelectByField
                    If Not bReset Then
                        If Not bReadInstruction Then
                            bInstructionChanged = True
                        End If
                    End If
                End If
            End If
        End If

    End Sub


#End Region

#Region "Instruction"


    ''' <summary>
    ''' Ship method only affects the cost grid when chkLockShip is checked and the order is saved,
    ''' because batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory uses it as
    ''' FindByShipID only then. After the reload, the text fields are re-read from the grid's
    ''' current row before the guard and variable refresh.
    ''' </summary>
    Private Sub fcbShipMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbShipMethod.SelectedIndexChanged

        If fcbShipMethod.NotSystemChange Then
            If Not bReadInstruction Then
                ' bToTextSub is raised while text is filled from grid rows, so this reload does
                ' not run again in response to its own refresh.
                If Not bToTextSub Then 'to avoid SelectedIndexChanged text by subroutine
                    If bNotInitialize Then
                        batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
                        sbrToText_MaterialCostGrid()
                        sbrDataGuard()
                        sbrVariable()
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region "Payment"


    ''' <summary>
    ''' Same sequence as the ship-method handler. Here the payment mode feeds FindByPaymentID when
    ''' chkLockPayment is checked on a saved order.
    ''' </summary>
    Private Sub fcbPaymentMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbPaymentMode.SelectedIndexChanged

        If fcbPaymentMode.NotSystemChange Then
            If Not bReadInstruction Then
                If Not bToTextSub Then
                    If bNotInitialize Then
                        batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
                        sbrToText_MaterialCostGrid()
                        sbrDataGuard()
                        sbrVariable()
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region "Purchase Item Fill Result"


    ''' <summary>
    ''' Narrows the already-loaded cost grid through its view properties only. LoadMaterialCost is
    ''' not called, so typing filters the rows in memory, and the selected row is then re-read into
    ''' the text fields.
    ''' </summary>
    Private Sub txtSearchMaterialNameNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged

        If bNotInitialize Then
            With grdMaterialCost
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByMaterialNameNo = txtSearchMaterialNameNo.Text
            End With

            sbrToText_MaterialCostGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

#End Region

#Region "Purchase Item"


    Private Sub numPurchaseSurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


#End Region


#Region "Purchase Item Refresh"


    ''' <summary>
    ''' Despite its name, this handler is wired only to nudPurchaseDiscount.ValueChanged. When the
    ''' started check for the order instruction against BILL returns True, the instruction is
    ''' re-read and its stored discount is put back. Otherwise the extended sums are recomputed and
    ''' the header is marked changed.
    ''' </summary>
    Private Sub numPurchaseInstruction_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPurchaseDiscount.ValueChanged

        If bNotInitialize Then
            If Not bReset Then
                If Not bToTextSub Then
                    If Not bReadInstruction Then
                        With clsEagle
                            If .查已開始(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, EagleClass.eStarted.BILL) Then
                                MsgBox(.譯句子("Purchase Order '" & fcbPurchaseNo.Text & "' had start billing, discount correction is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Correct Purchase Order"))
                                .讀採購訂單指示(iPurchaseInstID)
                                ' bReset stays True during the restore, so the ValueChanged fired
                                ' by the writes below returns early instead of re-prompting.
                                bReset = True
                                With nudPurchaseDiscount
                                    ' Text is zeroed before Value is set, the same way batReset
                                    ' does it. Worked example: a stored pcPurchaseDiscount of 0.05
                                    ' shows as Value 5.
                                    .Text = 0
                                    .Value = clsEagle.pcPurchaseDiscount * 100
                                End With
                                bReset = False
                            Else
                                sbrCalculateExtendedDiscountSum()

                                bInstructionChanged = True
                            End If
                        End With
                    End If
                End If
            End If
        End If

        ' Runs even when the guards skipped everything else, so the guard state always follows the
        ' current discount.
        sbrDataGuard()

    End Sub


    ''' <summary>
    ''' One handler serves quantity, cost and fee text plus the charge value. A line that has no id
    ''' yet (iPurchaseID = 0) can always be edited. A saved line is refused once its own started
    ''' check against BILL returns True.
    ''' </summary>
    Private Sub numPurchaseItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchaseQuantity.TextChanged, numPurchaseCost.TextChanged, numPurchaseFee.TextChanged, nudPurchaseCharge.ValueChanged

        If bNotInitialize Then
            If Not bReset Then
                If Not bToTextSub Then
                    If Not bReadInstruction Then
                        With clsEagle
                            If iPurchaseID = 0 Or Not .查已開始(EagleClass.eTable.PURCHASEORDER, iPurchaseID, EagleClass.eStarted.BILL) Then
                                sbrCalculateExtendedDiscountSum()

                                ' With no saved header (iPurchaseInstID = 0) the sums are still
                                ' recomputed, but no line is marked for update.
                                If iPurchaseInstID > 0 Then
                                    bItemChanged = True
                                End If
                            Else
                                MsgBox(.譯句子("Purchase Item '" & sMaterialNameNo & "' had billed, quantity and amount correction is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Correct Purchase Item"))

                                bReset = True
                                ' The rollback reloads the line values from the grid and rewrites
                                ' the quantity from dPurchaseQuantity. Both steps run under
                                ' bReset, so they do not re-enter this handler.
                                sbrReadDataSet_PurchaseOrderGrid()
                                numPurchaseQuantity.Digit = Format(dPurchaseQuantity, FORMAT_MATERIAL_QUANTITY)
                                bReset = False
                            End If
                        End With
                    End If
                End If
            End If
        End If

        sbrDataGuard()

    End Sub


#End Region


    ''' <summary>
    ''' Reformats the quantity on exit and records it in dEnterPurchaseQuantity. bReset keeps the
    ''' reformat from triggering numPurchaseItem_TextChanged. Non-numeric text is left as typed, and
    ''' dEnterPurchaseQuantity keeps its previous value.
    ''' </summary>
    Private Sub numPurchaseQuantity_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchaseQuantity.LostFocus

        bReset = True

        If numPurchaseQuantity.IsNumber Then
            numPurchaseQuantity.Text = Format(CDec(numPurchaseQuantity.Text), FORMAT_MATERIAL_QUANTITY)
            dEnterPurchaseQuantity = CDec(numPurchaseQuantity.Text)
        End If

        bReset = False

    End Sub


    ''' <summary>
    ''' Same pattern as the quantity exit, using FORMAT_UNIT_COST and without storing the value in a
    ''' variable.
    ''' </summary>
    Private Sub numPurchaseCost_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchaseCost.LostFocus

        bReset = True

        If numPurchaseCost.IsNumber Then
            numPurchaseCost.Text = Format(CDec(numPurchaseCost.Text), FORMAT_UNIT_COST)
        End If

        bReset = False

    End Sub


    ''' <summary>
    ''' Same pattern again, using FORMAT_CURRENCY.
    ''' </summary>
    Private Sub numPurchaseFee_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchaseFee.LostFocus

        bReset = True

        If numPurchaseFee.IsNumber Then
            numPurchaseFee.Text = Format(CDec(numPurchaseFee.Text), FORMAT_CURRENCY)
        End If

        bReset = False

    End Sub


    ''' <summary>
    ''' Only for an editable field and the "Professional" edition read from CONFIG_HASHTABLE. The
    ''' converter is seeded with the current cost (0 if the text is not numeric), the instruction
    ''' currency and the purchase date as the rate date.
    ''' </summary>
    Private Sub numPurchaseCost_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchaseCost.DoubleClick

        If Not numPurchaseCost.ReadOnly Then
            If CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
                Dim fcc As New frmConvertCurrency
                With fcc
                    .Text = clsEagle.譯句子("Convert Cost")
                    .infAmount.Text = lblPurchaseCost.Text
                    .riToCurrencyID = iInstCurrencyID
                    If numPurchaseCost.IsNumber Then
                        .rdToAmount = CDec(numPurchaseCost.Text)
                    Else
                        .rdToAmount = 0
                    End If
                    .ryRateAsAt = dtePurchaseDate.Value.Date
                    .rsAmountFormat = FORMAT_UNIT_COST
                    .ShowDialog()
                    ' The dialog's rdToAmount is written back after it closes, outside bReset.
                    ' This means numPurchaseItem_TextChanged runs its billing check and
                    ' recalculation on the converted value.
                    numPurchaseCost.Text = Format(.rdToAmount, FORMAT_UNIT_COST)
                    .Dispose()
                End With
            End If
        End If

    End Sub


    ''' <summary>
    ''' Mirror of the cost converter for the fee field, formatted with FORMAT_CURRENCY and labelled
    ''' from lblPurchaseFee.
    ''' </summary>
    Private Sub numPurchaseFee_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numPurchaseFee.DoubleClick

        If Not numPurchaseFee.ReadOnly Then
            If CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
                Dim fcc As New frmConvertCurrency
                With fcc
                    .Text = clsEagle.譯句子("Convert Fee")
                    .infAmount.Text = lblPurchaseFee.Text
                    .riToCurrencyID = iInstCurrencyID
                    If numPurchaseFee.IsNumber Then
                        .rdToAmount = CDec(numPurchaseFee.Text)
                    Else
                        .rdToAmount = 0
                    End If
                    .ryRateAsAt = dtePurchaseDate.Value.Date
                    .rsAmountFormat = FORMAT_CURRENCY
                    .ShowDialog()
                    ' Written outside bReset, so the fee handler's billing check and recalculation
                    ' apply to the converted amount.
                    numPurchaseFee.Text = Format(.rdToAmount, FORMAT_CURRENCY)
                    .Dispose()
                End With
            End If
        End If

    End Sub


    ''' <summary>
    ''' Opens the tutorial topic through the shell's default handler. If that throws, the same
    ''' address is shown so it can be opened by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            System.Diagnostics.Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=151#Purchase_Order")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=151#Purchase_Order' with other browser")
        End Try

    End Sub


    ''' <summary>
    ''' Acts only on a saved order. Ticking the box is refused once the instruction's started check
    ''' against BILL returns True, and the box is unticked again under bReset. Unticking always
    ''' marks the header changed.
    ''' </summary>
    Private Sub chkBillAfterInstClear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBillAfterInstClear.CheckedChanged

        If bNotInitialize Then
            If Not bReset Then
                If Not bToTextSub Then
                    If Not bReadInstruction Then
                        If iPurchaseInstID > 0 Then
                            With clsEagle
                                If chkBillAfterInstClear.Checked Then
                                    If .查已開始(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, EagleClass.eStarted.BILL) Then
                                        MsgBox(.譯句子("Purchase Order '" & fcbPurchaseNo.Text & "' had start billing, change setting is not allowed."), MsgBoxStyle.OkOnly, .譯句子("Update Purchase Order"))

                                        bReset = True
                                        chkBillAfterInstClear.Checked = False
                                        bReset = False
                                    Else
                                        bInstructionChanged = True
                                    End If

                                Else
                                    bInstructionChanged = True
                                End If
                            End With
                        End If
                    End If
                End If
            End If
        End If

        sbrDataGuard()

    End Sub


    ''' <summary>
    ''' Both lock boxes decide whether ship method and payment mode filter the cost grid, so
    ''' toggling either one reloads it.
    ''' </summary>
    Private Sub chkLockPaymentShip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockPayment.CheckedChanged, chkLockShip.CheckedChanged

        If bNotInitialize Then
            batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
            sbrToText_MaterialCostGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub


    ''' <summary>
    ''' bChangeDate stays raised for the whole update and is cleared before sbrDataGuard. The
    ''' supplier list is reloaded as at the new date, because supplier quotes depend on it.
    ''' </summary>
    Private Sub dtePurchaseDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtePurchaseDate.ValueChanged

        If bNotInitialize Then
            If Not bReadInstruction Then
                bChangeDate = True

                ' ETA is only recomputed while the order has no lines. Example: a date of 1 March
                ' with piShipIn = 14 gives an ETA of 15 March.
                If grdPurchaseOrder.VisibleRowCount = 0 Then
                    dtePurchaseETA.Value = DateAdd(DateInterval.Day, grdMaterialCost.piShipIn, dtePurchaseDate.Value.Date)
                End If

                ' The current supplier is remembered before LoadDataSet replaces the list, then
                ' selected again if it was non-zero.
                iLastSupplierID = fcbSupplierWithQuotePurchase.SelectedValue
                With fcbSupplierWithQuotePurchase
                    .DisplayField = FieldComboBox.eField.SupplierWithQuotePurchase
                    .FindByDateAsAt = dtePurchaseDate.Value.Date
                    .DisplayField = FieldComboBox.eField.SupplierWithQuotePurchase
                    .LoadDataSet()
                    .ViewOrSupplierIDZero = True
                End With
                If iLastSupplierID > 0 Then
                    fcbSupplierWithQuotePurchase.SelectedValue = iLastSupplierID
                End If

                If Not bReset Then
                    If Not bToTextSub Then
                        If Not bReadInstruction Then
                            bInstructionChanged = True
                        End If
                    End If
                End If

                bChangeDate = False
                sbrDataGuard()
            End If
        End If

    End Sub


    ''' <summary>
    ''' bTabSelect is held True while the current order number is reselected. Each attention box
    ''' that has no selected record (value 0) is then refilled from its saved free-text string.
    ''' </summary>
    Private Sub tbcPurchaseOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcPurchaseOrder.SelectedIndexChanged

        If bNotInitialize Then
            bTabSelect = True

            fcbPurchaseNo.SelectedValue = iPurchaseInstID

            With fcbPurchaseAttention
                If CInt(.SelectedValue) = 0 Then
                    ' ResetBox clears the box first, then the saved string is written back as
                    ' plain text.
                    .ResetBox()
                    .Text = sPurchaseAttention
                End If
            End With

            With fcbShipOrganization
            End With

            With fcbShipAttention
                If CInt(.SelectedValue) = 0 Then
                    .ResetBox()
                    .Text = sShipAttention
                End If
            End With

            With fcbBillOrganization
            End With

            With fcbBillAttention
                If CInt(.SelectedValue) = 0 Then
                    .ResetBox()
                    .Text = sBillAttention
                End If
            End With

            bTabSelect = False
        End If

    End Sub


    ''' <summary>
    ''' Remark edits belong to the order header, so they mark bInstructionChanged.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurchaseRemark.TextChanged

        If bNotInitialize Then
            If Not bReset Then
                If Not bToTextSub Then
                    If Not bReadInstruction Then
                        bInstructionChanged = True
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' ETA and note are per-line values, so they mark bItemChanged, and only on a saved order.
    ''' Unlike header edits, this handler does not check bReadInstruction.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtePurchaseETA.ValueChanged, txtPurchaseNote.TextChanged

        If bNotInitialize Then
            If Not bReset Then
                If Not bToTextSub Then
                    If iPurchaseInstID > 0 Then
                        bItemChanged = True
                    End If
                End If
            End If
        End If

    End Sub

#Region "ToolStrip"


    ''' <summary>
    ''' When the label editor returns new text, it is applied to the affected controls and the
    ''' translation set is refreshed. If rbReverse is set, both grids return to their Auto column
    ''' styles and the whole form is retranslated. The dialog is disposed on every path.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim fcl As New frmChangeLabel
        With fcl
            .rfrmScannedForm = Me
            .ShowDialog()

            If Not .rsNewText = "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = TRANSLATE_DATASET

                If .rbReverse Then
                    grdMaterialCost.ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto
                    grdPurchaseOrder.ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrder_Auto

                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If
            .Dispose()

        End With

    End Sub


    ''' <summary>
    ''' Help text is looked up by the form's name. The six status panels are filled only when the
    ''' order has lines; otherwise they keep whatever frmHelp defaults to.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim fhp As New frmHelp
        With fhp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .pnlName.Text = sMaterialNameNo

            If grdPurchaseOrder.RowCount > 0 Then
                With .pnlStatus1
                    ' A deposit above zero is what counts as "Deposit Paid".
                    If CDec(numPurchaseInstDeposit.Text) > 0 Then
                        .Text = clsEagle.譯句子("Deposit Paid")
                    Else
                        .Text = clsEagle.譯句子("No Deposit")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Deposit Paid")
                End With

                With .pnlStatus2
                    If bPurchaseInstPrint Then
                        .Text = clsEagle.譯句子("Printed")
                    Else
                        .Text = clsEagle.譯句子("Not yet Print")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit or Deposit if Printed")
                End With

                With .pnlStatus3
                    If clsEagle.查已開始(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, EagleClass.eStarted.RECEIVE) Then
                        .Text = clsEagle.譯句子("Start Receive")
                    Else
                        .Text = clsEagle.譯句子("Not yet Receive")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete, reduce Quantity lesser than Received Quantity or Deposit if start Receive")
                End With

                With .pnlStatus4
                    If clsEagle.查是否_依證(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, 0, EagleClass.eGetBoolean.CLEARED) Then
                        .Text = clsEagle.譯句子("PO Cleared")
                    Else
                        .Text = clsEagle.譯句子("PO open")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Delete, reduce Quantity or Deposit if Cleared")
                End With

                With .pnlStatus5
                    ' pnlStatus5 checks the order instruction (iPurchaseInstID), while pnlStatus6
                    ' below checks the current line (iPurchaseID).
                    If clsEagle.查已開始(EagleClass.eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, EagleClass.eStarted.BILL) Then
                        .Text = clsEagle.譯句子("Start Bill")
                    Else
                        .Text = clsEagle.譯句子("Not yet Bill")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Update Discount or Deposit if start Bill")

                End With

                With .pnlStatus6
                    If clsEagle.查已開始(EagleClass.eTable.PURCHASEORDER, iPurchaseID, EagleClass.eStarted.BILL) Then
                        .Text = clsEagle.譯句子("Item Bill")
                    Else
                        .Text = clsEagle.譯句子("Item not yet Bill")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Update Discount, Correct Price/Fee/Charge or Deposit if Item Billed")
                End With
            End If

            .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region

#Region " Next / New "


    ''' <summary>
    ''' Returns the form to a blank new-order state. bReset is held True throughout, so the many
    ''' change events fired by these writes skip their change marking. iPurchaseInstID 0 and
    ''' iInstCurrencyID -1 mark that no order is loaded, and both change flags are cleared at the
    ''' end.
    ''' </summary>
    Private Sub batReset()

        bReset = True

        iCostID = 0
        iQuoteID = 0
        iMaterialID = 0
        iPurchaseID = 0
        iInstCurrencyID = -1
        iPurchaseInstID = 0
        dEnterPurchaseQuantity = 0
        bMouseUpMaterialCost = True
        bMouseUpPurchaseOrder = False
        sMaterialNameNo = ""
        sPurchaseAttention = ""
        sShipAttention = ""
        sBillAttention = ""

        dtePurchaseDate.Value = Today
        nudPurchaseDiscount.Text = 0 'must Text = 0 otherwise verifying string in ValueChanged Event of numPurchaseInstruciton
        numPurchaseInstAmount.Text = Format(0, FORMAT_CURRENCY)
        numPurchaseInstDeposit.Text = Format(0, FORMAT_CURRENCY)
        ' Ship and bill addresses default to the own organisation's mail address. The attention
        ' boxes below default to the logged-in person.
        txtShipAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID, EagleClass.eGetString.MAIL_ADDRESS)
        txtBillAddress.Text = txtShipAddress.Text

        txtPurchaseRemark.ResetText()

        fcbCategoryWithMaterial.SelectedValue = 0

        With fcbSupplierWithQuotePurchase
            ' The supplier list is reloaded before the field filter and the reset are applied to
            ' it.
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            .ResetBox()
        End With

        With fcbPurchaseNo
            .LoadDataSet()
            .ViewBySupplierID = -1
        End With

        With fcbPurchaseAttention
            .ViewBySupplierIDMid = -1
            .ResetBox()
            sPurchaseAttention = "" 'to stop set BusinessCard.BusinessCardID = 0
        End With

        With fcbShipAttention
            .ViewByOrganizationIDMid = ORGANIZATION_ID
            .ResetBox()
            fcbShipAttention.SelectedValue = LOGIN_PERSON_ID
            ' The attention text is captured right after the selection, so a later tab switch has
            ' a string to restore.
            sShipAttention = fcbShipAttention.Text
        End With

        With fcbBillAttention
            .ViewByOrganizationIDMid = ORGANIZATION_ID
            .ResetBox()
            fcbBillAttention.SelectedValue = LOGIN_PERSON_ID
            sBillAttention = fcbBillAttention.Text
        End With

        fcbShipOrganization.SelectedValue = ORGANIZATION_ID
        txtShipTo.Text = fcbShipOrganization.Text

        fcbBillOrganization.SelectedValue = ORGANIZATION_ID
        txtBillTo.Text = fcbBillOrganization.Text

        fcbShipMethod.SelectedValue = 0
        fcbPaymentMode.SelectedValue = 0
        dPurchaseQuantity = 0
        dReceiveQuantity = 0
        ' A new order starts with a minimum order quantity of 1, zero tolerance and no lower bound
        ' on quantity.
        dMaterialMOQ = 1
        cMaterialTolerance = 0
        numPurchaseQuantity.NumberMin = 0

        ' Both grids are reloaded before the ToText calls, so the text fields read rows that match
        ' the reset filters.
        batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
        batReload_grdPurchaseOrderByPurchaseInst()

        sbrToText_PurchaseOrderGrid()
        sbrToText_MaterialCostGrid()

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        bPurchaseInstPrint = False
        bCostInPurchase = False
        bInstructionChanged = False
        bItemChanged = False

        bReset = False

    End Sub


    ''' <summary>
    ''' Builds the cost-grid query. Supplier 0 becomes -1, and ship and payment use -2 unless their
    ''' lock is ticked on a saved order. Example: lock ship ticked, order saved, ship method 3 gives
    ''' FindByShipID 3, while a new order gives -2. Category is applied as a view after loading,
    ''' which is why the search handler can re-filter without a reload.
    ''' </summary>
    Private Sub batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()

        With grdMaterialCost
            'under all conditions if grdMaterialCost may not include all Material and Supplier in PurchaseOrder if without LockShip and LockPayment, thus Assign fcbSupplierWithQuotePurchase.SelectedValue if fcbSupplierWithQuotePurchase not equal to zero
            If CInt(fcbSupplierWithQuotePurchase.SelectedValue) = 0 Then
                .FindBySupplierID = -1
            Else
                .FindBySupplierID = fcbSupplierWithQuotePurchase.SelectedValue
            End If

            If chkLockShip.Checked = True And iPurchaseInstID > 0 Then 'if iPurchaseInstID = 0 means is New, and bNotInitialie = False
                .FindByShipID = fcbShipMethod.SelectedValue
            Else
                .FindByShipID = -2
            End If

            If chkLockPayment.Checked = True And iPurchaseInstID > 0 Then
                .FindByPaymentID = fcbPaymentMode.SelectedValue
            Else
                .FindByPaymentID = -2
            End If

            ' Quotes are matched as at the purchase date, so the date handler depends on this
            ' reload.
            .FindByQuoteAsAt = dtePurchaseDate.Value.Date

            .LoadMaterialCost()

            .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
        End With

    End Sub


    ''' <summary>
    ''' A new order (id 0) is queried with -1 instead of 0.
    ''' </summary>
    Private Sub batReload_grdPurchaseOrderByPurchaseInst()

        With grdPurchaseOrder
            If iPurchaseInstID = 0 Then
                .FindByPurchaseInstID = -1
            Else
                .FindByPurchaseInstID = iPurchaseInstID
            End If

            .LoadPurchaseOrder()
        End With

    End Sub


    ''' <summary>
    ''' The ship attention list follows the ship organisation. A negative organisation value gives
    ''' -1 and clears the address; otherwise the organisation's mail address is loaded. ResetBox is
    ''' skipped while bKeyUpEvent is raised, so text being typed is not wiped.
    ''' </summary>
    Private Sub batView_fcbShipAttention_GetShipAddress_ByShipOrganization()

        With fcbShipAttention
            If CInt(fcbShipOrganization.SelectedValue) < 0 Then
                .ViewByOrganizationIDMid = -1
            Else
                .ViewByOrganizationIDMid = fcbShipOrganization.SelectedValue
            End If

            If Not bKeyUpEvent Then
                .ResetBox()
            End If
        End With

        If CInt(fcbShipOrganization.SelectedValue) < 0 Then
            txtShipAddress.ResetText()
        Else
            txtShipAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, fcbShipOrganization.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If

    End Sub


    ''' <summary>
    ''' Mirror of the ship version for the bill organisation, bill attention and bill address.
    ''' </summary>
    Private Sub batView_fcbBillAttention_GetBillAddress_ByBillOrganization()

        With fcbBillAttention
            If CInt(fcbBillOrganization.SelectedValue) < 0 Then
                .ViewByOrganizationIDMid = -1
            Else
                .ViewByOrganizationIDMid = fcbBillOrganization.SelectedValue
            End If

            If Not bKeyUpEvent Then
                .ResetBox()
            End If
        End With

        If CInt(fcbBillOrganization.SelectedValue) < 0 Then
            txtBillAddress.ResetText()
        Else
            txtBillAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, fcbBillOrganization.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If

    End Sub


    ''' <summary>
    ''' Two checks run before moving on; a negative answer to either sets lbGo False. An empty order
    ''' may be removed (Yes), kept (No) or kept open (Cancel). An unprinted order with lines needs
    ''' confirmation.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        Dim lbGo As Boolean = True

        With clsEagle
            If iPurchaseInstID > 0 And grdPurchaseOrder.RowCount = 0 Then
                ' Removal is offered only when this empty order is the organisation's latest
                ' instruction; older empty orders are left without a prompt.
                If iPurchaseInstID = .取最後證(EagleClass.eTable.PURCHASEORDERINSTRUCTION, ORGANIZATION_ID) Then
                    mbrYesNoCancel = MsgBox(.譯句子("PO # '") & fcbPurchaseNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Purchase Order"))
                    If mbrYesNoCancel = MsgBoxResult.Yes Then
                        .除採購訂單指示(iPurchaseInstID, EagleClass.ePOP.ALL)
                    ElseIf mbrYesNoCancel = MsgBoxResult.No Then
                    Else
                        lbGo = False
                    End If
                End If
            End If

            If grdPurchaseOrder.RowCount > 0 And Not bPurchaseInstPrint Then
                mbrYesNo = MsgBox(.譯句子("Material Receive could not perform without issuing Purchase Order." & vbCrLf & _
                                        "Are you sure you want to leave this Purchase Order without Print?"), MsgBoxStyle.YesNo, .譯句子("Next Purchase Order"))
                If mbrYesNo = MsgBoxResult.No Then
                    lbGo = False
                End If
            End If
        End With

        ' Reset runs first, then saved parameters are applied over the blank defaults, and only
        ' then the guards and variables are refreshed.
        If lbGo Then
            batReset()
            sbrApplyParameter()
            sbrDataGuard()
            sbrVariable()

            fcbSupplierWithQuotePurchase.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Each pass asks for the next number and tries to create the instruction with it. Passes
    ''' repeat while clsEagle.pbExist is set, for up to 300 tries. The discount is passed as a
    ''' fraction, so 7.5 on the control becomes 0.075.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With clsEagle
            iCountAdd = 0
            Do
                iCountAdd = iCountAdd + 1

                sPurchaseNo = .取下號碼(EagleClass.eTable.PURCHASEORDERINSTRUCTION, ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstPurchaseNo)
                fcbPurchaseNo.Text = sPurchaseNo

                .新採購訂單指示(fcbSupplierWithQuotePurchase.SelectedValue, fcbPurchaseAttention.SelectedValue, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, EMPLOYEE_ID, ORGANIZATION_ID, sPurchaseNo, dtePurchaseDate.Value.Date, 0, nudPurchaseDiscount.Value / 100, sPurchaseAttention, iShipOrgID, fcbShipAttention.SelectedValue, sShipAttention, txtShipTo.Text, txtShipAddress.Text, iBillOrgID, fcbBillAttention.SelectedValue, sBillAttention, txtBillTo.Text, txtBillAddress.Text, txtPurchaseRemark.Text, chkBillAfterInstClear.Checked, EagleClass.ePOP.NONE)
            Loop Until Not .pbExist Or iCountAdd = 300

            ' When all 300 tries clash the message is shown, but .pbSuccess is still checked below.
            If .pbExist Then
                MsgBox(.譯句子("Error when attempt to create Purchase Order No"))
            End If

            ' On success the order list is reloaded and the new instruction is selected. The cost
            ' grid is reloaded after that selection, parameters are saved, and the header change
            ' flag is cleared.
            If .pbSuccess Then
                With fcbPurchaseNo
                    .LoadDataSet()
                    .SelectedValue = clsEagle.piPurchaseInstID
                End With

                batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
                sbrToText_MaterialCostGrid()

                sbrSaveParameter()

                bInstructionChanged = False
                sbrDataGuard()
                sbrVariable()

                grdMaterialCost.Focus()
            End If
        End With

    End Sub

#End Region

End Class
