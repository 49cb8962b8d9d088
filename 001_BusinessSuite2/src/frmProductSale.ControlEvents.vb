' Handles events from the product-sale form's controls and turns them into changes to the form's
' shared state. Mostly this means setting bInstructionChanged and bItemChanged, which mark unsaved
' edits to the sale instruction and to the current sale item, then calling sbrDataGuard and
' sbrVariable. Most handlers first test guard flags (bNotInitialize, bReset, bToTextSub,
' bReadInstruction, bTabSelect, the combo's NotSystemChange), so that values the code writes while
' loading, resetting or filling controls are not taken for user edits. The Ctrl Data region holds
' batReset, which clears the form under bReset and clears the change flags last. It also holds
' helpers that reload the price and sale grids, fill attention lists and addresses from a
' customer, and recompute the instruction total.
Partial Public Class frmProductSale
    Inherits Form

#Region " ComboBox can't use SelectedIndexChanged, Must use TextChanged"

    ''' <summary>
    ''' When the ship-to customer is picked outside a field selection or a tab switch, the send-to
    ''' name, send attention list and send address all follow that customer. bTabSelect is raised by
    ''' tbcProductSale_SelectedIndexChanged, so reselecting values on a tab change does not run this
    ''' again.
    ''' </summary>
    Private Sub fcbSendCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSendCustomer.SelectedIndexChanged
        If fcbSendCustomer.NotSystemChange And Not bFieldSelect And bNotInitialize And Not bTabSelect Then
            With txtSendTo
                ' A SelectedValue of 0 or below means no customer, so the name is cleared instead
                ' of looked up.
                If fcbSendCustomer.SelectedValue > 0 Then
                    ' clsEagle.psCompanyName is read right after this call, so the call has to
                    ' come first.
                    clsEagle.讀客戶(fcbSendCustomer.SelectedValue)
                    .Text = clsEagle.psCompanyName
                Else
                    .ResetText()
                End If
            End With
            '
            batView_fcbSendAttention_GetSendAddress_BySendCustomer()
            '
            If Not bReadInstruction Then
                bInstructionChanged = True
            End If
            '
            sbrDataGuard()
            ' As in the other handlers, sbrDataGuard runs before sbrVariable once the flags are
            ' set.
            sbrVariable()
        End If
    End Sub

    Private Sub fcbSendCustomer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If fcbSendCustomer.NotSystemChange And Not bFieldSelect And bNotInitialize Then
            If Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The fee for the chosen payment mode is added before the flags and guards run. bReset is
    ''' excluded because batReset sets fcbPaymentMode.SelectedValue to 0 while bReset is True, and
    ''' that reset must not mark the instruction changed.
    ''' </summary>
    Private Sub fcbPaymentMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPaymentMode.SelectedIndexChanged
        If fcbPaymentMode.NotSystemChange And bNotInitialize Then
            '
            sbrAddFeeCharge_Payment()
            '
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
            '
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the payment mode, with the shipping fee added through sbrAddFeeCharge_Ship.
    ''' </summary>
    Private Sub fcbShipMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbShipMethod.SelectedIndexChanged
        If fcbShipMethod.NotSystemChange And bNotInitialize Then
            '
            sbrAddFeeCharge_Ship()
            '
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
            '
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' One handler serves TextChanged and SelectedIndexChanged, so both a typed name and a picked
    ''' entry land in sSaleAttention. tbcProductSale_SelectedIndexChanged writes that text back when
    ''' SelectedValue is 0, which keeps a free-typed name across tab switches.
    ''' </summary>
    Private Sub fcbSaleAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    fcbSaleAttention.TextChanged, fcbSaleAttention.SelectedIndexChanged
        If fcbSaleAttention.NotSystemChange And bNotInitialize Then
            '
            sSaleAttention = fcbSaleAttention.Text
            '
            If Not bReset And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the sale attention handler, keeping sSendAttention for
    ''' tbcProductSale_SelectedIndexChanged to restore.
    ''' </summary>
    Private Sub fcbSendAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    fcbSendAttention.TextChanged, fcbSendAttention.SelectedIndexChanged
        If fcbSendAttention.NotSystemChange And bNotInitialize Then
            '
            sSendAttention = fcbSendAttention.Text
            '
            If Not bReset And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

#End Region

#Region " Bar Code "

    ''' <summary>
    ''' A scan is taken only on Enter with text that is not blank after trimming. The price grid
    ''' lookup runs first, then the box is emptied for the next scan.
    ''' </summary>
    Private Sub codItemBarCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles codItemBarCode.KeyUp
        If e.KeyCode = Keys.Enter And codItemBarCode.Text.Trim <> "" Then
            '
            sbrReadDataSet_ProductPriceGrid()
            codItemBarCode.ResetText()
            ' Clearing bItemChanged after the read drops any item-changed flag raised while the
            ' scanned item was loaded into the item controls.
            bItemChanged = False
            '
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region

#Region " Numeric Control "

    Private Sub numSaleSurcharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If fcbSaleNo.NotSystemChange And Not bReset And Not bReadInstruction And bNotInitialize Then
            bInstructionChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' The text is reformatted only when NotError is True, so CDec never runs on invalid input. For
    ''' example, 5 becomes the FORMAT_CURRENCY form of 5.
    ''' </summary>
    Private Sub numSaleSurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSaleSurcharge.LostFocus
        If numSaleSurcharge.NotError Then
            numSaleSurcharge.Text = Format(CDec(numSaleSurcharge.Text), FORMAT_CURRENCY)
        End If
    End Sub

    Private Sub numSaleInstReceived_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSaleInstReceived.LostFocus
        If numSaleInstReceived.NotError Then
            numSaleInstReceived.Text = Format(CDec(numSaleInstReceived.Text), FORMAT_CURRENCY)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves every control that feeds the extended and discounted sum, so the sum is
    ''' recomputed on any of them. Discount, tax and GST count as instruction-level edits. Quantity,
    ''' price, fee and charge count as item edits only once an instruction exists. For example,
    ''' typing a price while iSaleInstID is 7 sets bItemChanged, but with iSaleInstID 0 no flag is
    ''' set.
    ''' </summary>
    Private Sub numSaleItemNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles  _
    numSaleQuantity.TextChanged, numSalePrice.TextChanged, numSaleFee.TextChanged, _
    nudSaleDiscount.ValueChanged, nudSaleCharge.ValueChanged, _
    nudSaleTax.ValueChanged, nudSaleGST.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            '
            sbrCalculateExtendedDiscountSum()
            '
            If sender Is nudSaleDiscount Or sender Is nudSaleTax Or sender Is nudSaleGST Then
                bInstructionChanged = True
            Else
                If iSaleInstID > 0 Then
                    bItemChanged = True
                End If
            End If
        End If
        ' This call sits outside the guard, so it also runs during initialisation, reset and text
        ' filling.
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' After formatting, a numeric quantity is kept in dEnterSaleQuantity. batReset sets that value
    ''' back to 0.
    ''' </summary>
    Private Sub numSaleQuantity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSaleQuantity.LostFocus
        If numSaleQuantity.NotError Then
            numSaleQuantity.Text = Format(CDec(numSaleQuantity.Text), FORMAT_PRODUCT_QUANTITY)
        End If
        If numSaleQuantity.IsNumber Then
            dEnterSaleQuantity = numSaleQuantity.Text
        End If
    End Sub

    ''' <summary>
    ''' Formats to FORMAT_UNIT_PRICE, which is also the format frmConvertCurrency uses for prices.
    ''' </summary>
    Private Sub numSalePrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSalePrice.LostFocus
        If numSalePrice.NotError Then
            numSalePrice.Text = Format(CDec(numSalePrice.Text), FORMAT_UNIT_PRICE)
        End If
    End Sub

    ''' <summary>
    ''' Formats the fee to FORMAT_CURRENCY, matching numSaleFee_DoubleClick.
    ''' </summary>
    Private Sub numSaleFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSaleFee.LostFocus
        If numSaleFee.NotError Then
            numSaleFee.Text = Format(CDec(numSaleFee.Text), FORMAT_CURRENCY)
        End If
    End Sub

    ''' <summary>
    ''' Double-click opens the currency converter only when the price is editable and the "Edition"
    ''' config entry is "Professional". The converter gets the customer's currency iCustomerCurID,
    ''' the current price and the sale date. Its rdToAmount is written back only when rbConvert is
    ''' True, so cancelling leaves the price unchanged.
    ''' </summary>
    Private Sub numSalePrice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSalePrice.DoubleClick
        If Not numSalePrice.ReadOnly And CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
            With New frmConvertCurrency
                .Text = clsEagle.譯句子("Convert Price")
                .infAmount.Text = lblSalePrice.Text
                .riToCurrencyID = iCustomerCurID
                If numSalePrice.IsNumber Then
                    ' Text that is not a number is passed as 0, so CDec is never run on it.
                    .rdToAmount = CDec(numSalePrice.Text)
                Else
                    .rdToAmount = 0
                End If
                ' Only the date part of the sale date is used as the rate date.
                .ryRateAsAt = dteSaleDate.Value.Date
                .rsAmountFormat = FORMAT_UNIT_PRICE
                .ShowDialog()
                If .rbConvert Then
                    numSalePrice.Text = Format(.rdToAmount, FORMAT_UNIT_PRICE)
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the price converter, using the fee label and FORMAT_CURRENCY.
    ''' </summary>
    Private Sub numSaleFee_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSaleFee.DoubleClick
        If Not numSaleFee.ReadOnly And CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
            With New frmConvertCurrency
                .Text = clsEagle.譯句子("Convert Fee")
                .infAmount.Text = lblSaleFee.Text
                .riToCurrencyID = iCustomerCurID
                If numSaleFee.IsNumber Then
                    .rdToAmount = CDec(numSaleFee.Text)
                Else
                    .rdToAmount = 0
                End If
                .ryRateAsAt = dteSaleDate.Value.Date
                .rsAmountFormat = FORMAT_CURRENCY
                .ShowDialog()
                If .rbConvert Then
                    numSaleFee.Text = Format(.rdToAmount, FORMAT_CURRENCY)
                End If
            End With
        End If
    End Sub

#End Region

#Region " Link Label "

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' Opens the tutorial page in the default browser. If Process.Start throws, the same
            ' address is shown in a message box so the user can open it another way.
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=156#Product_Sale")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" _
                   & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=156#Product_Sale' with other browser")
        End Try
    End Sub

#End Region

#Region " Other Control "

#Region " Sale Date & CustomerTab "

    ''' <summary>
    ''' The price grid is filtered by FindByOfferAsAt, which batReload sets from the sale date, so a
    ''' new date reloads the prices and refreshes the price text.
    ''' </summary>
    Private Sub dteSaleDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteSaleDate.ValueChanged
        If bNotInitialize Then
            batReload_grdProductPriceByCustomerIDPriceAsAt()
            sbrToText_ProductPriceGrid()
            '-------------------------------------
            If grdProductSale.VisibleRowCount = 0 Then
                dteProductStoreDate.Value = dteSaleDate.Value.Date
            End If
            '-------------------------------------
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' batReload_grdProductPriceByCustomerIDPriceAsAt reads chkCustomerOffer.Checked, so toggling
    ''' it swaps between customer offers and general prices.
    ''' </summary>
    Private Sub chkCustomerOffer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustomerOffer.CheckedChanged
        If bNotInitialize Then
            '
            batReload_grdProductPriceByCustomerIDPriceAsAt()
            sbrToText_ProductPriceGrid()
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the sale-number list with FindByDone matching the check box, then limits it to the
    ''' chosen customer.
    ''' </summary>
    Private Sub chkShowCollectionDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCollectionDone.CheckedChanged
        If bNotInitialize Then
            Dim cmb As FieldComboBox = fcbSaleNo
            cmb.DisplayField = FieldComboBox.eField.SaleNo
            '
            If chkShowCollectionDone.Checked Then
                cmb.FindByDone = FieldComboBox.eBoolean.Yes
            Else
                cmb.FindByDone = FieldComboBox.eBoolean.No
            End If
            cmb.DisplayField = FieldComboBox.eField.SaleNo
            cmb.LoadDataSet()
            '
            If fcbCustomer.SelectedValue = 0 Then
                cmb.ViewByCustomerID = -2
            Else
                cmb.ViewByCustomerID = fcbCustomer.SelectedValue
            End If
            ' The selection is cleared unless a key-up event is in progress.
            If Not bKeyUpEvent Then
                cmb.SelectedValue = 0
            End If
            '
            cmb = Nothing
        End If
    End Sub


#End Region

#Region " Sale Tab "

    ''' <summary>
    ''' Checking the box makes the barcode box editable, reachable by Tab and focused, ready for a
    ''' scan. Unchecking it locks the box and removes the form's AcceptButton.
    ''' </summary>
    Private Sub chkUseBarCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseBarCode.CheckedChanged
        If bNotInitialize Then
            If chkUseBarCode.Checked Then
                With codItemBarCode
                    .TabStop = True
                    .ReadOnly = False
                    .Focus()
                End With
            Else
                With codItemBarCode
                    .TabStop = False
                    .ReadOnly = True
                End With
                AcceptButton = Nothing
                sbrDataGuard()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The store date can be edited only while shipping from stock. The quantity limits are then
    ''' rebuilt from the selected price row.
    ''' </summary>
    Private Sub chkShipFromStock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShipFromStock.CheckedChanged
        If chkShipFromStock.Checked Then
            dteProductStoreDate.Enabled = True
        Else
            dteProductStoreDate.Enabled = False
        End If
        '
        If bNotInitialize And Not bReset Then
            With grdProductPrice
                If .VisibleRowCount > 0 Then
                    numSaleQuantity.NumberMin = .pdProductMOQ
                    numSaleQuantity.Text = Format("0", FORMAT_PRODUCT_QUANTITY)
                    '
                    If chkShipFromStock.Checked And Not bIntangibleItem Then
                        dProductStock = clsEagle.算產品存貨(iProductID)
                        If bProductInSale Then
                            numSaleQuantity.NumberMax = dSaleQuantity + dProductStock
                            numSaleQuantity.Text = Format(dSaleQuantity, FORMAT_PRODUCT_QUANTITY)
                        Else
                            numSaleQuantity.NumberMax = dProductStock
                            numSaleQuantity.Text = Format(.pdProductMOQ, FORMAT_PRODUCT_QUANTITY)
                        End If
                    Else
                        ' Without a stock limit the quantity gets the same wide ceiling used in
                        ' batReset, and the box shows the sale quantity or the MOQ.
                        numSaleQuantity.NumberMax = 9999999999999.99D
                        If bProductInSale Then
                            numSaleQuantity.Text = Format(dSaleQuantity, FORMAT_PRODUCT_QUANTITY)
                        Else
                            numSaleQuantity.Text = Format(.pdProductMOQ, FORMAT_PRODUCT_QUANTITY)
                        End If
                    End If
                Else
                    ' With no price row selected, the limits are reset and the quantity defaults
                    ' to 1.
                    numSaleQuantity.NumberMax = 9999999999999.99D
                    numSaleQuantity.NumberMin = 0
                    numSaleQuantity.Text = Format(1, FORMAT_PRODUCT_QUANTITY)
                End If
            End With
            '
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

#End Region

#Region " Finance Tab "

    Private Sub numSaleInstReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numSaleInstReceived.TextChanged
        'only when amount received changed than no change on SaleInstruction
        'When use HardTy report, not show any bar or finance tab
        'then not need be bother with bFinanceToolLic
        If bNotInitialize And Not bReset And Not bReadInstruction Then
            If bFinanceToolLic Then
                ' The flag keeps any earlier instruction edit.
            Else
                bInstructionChanged = True
            End If
            ' sbrDataGuard runs whether or not the flag was set.
            sbrDataGuard()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' bTabSelect stays True while the sale number and typed attention names are put back, so
    ''' fcbSendCustomer_SelectedIndexChanged ignores the changes this causes.
    ''' </summary>
    Private Sub tbcProductSale_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcProductSale.SelectedIndexChanged
        If bNotInitialize Then
            bTabSelect = True
            fcbSaleNo.SelectedValue = iSaleInstID
            With fcbSaleAttention
                ' SelectedValue 0 means the name was typed rather than picked. ResetBox clears the
                ' box and the saved text is then written back.
                If .SelectedValue = 0 Then
                    .ResetBox()
                    .Text = sSaleAttention
                End If
            End With
            '
            With fcbSendCustomer
            End With
            '
            With fcbSendAttention
                If .SelectedValue = 0 Then
                    .ResetBox()
                    .Text = sSendAttention
                End If
            End With
            bTabSelect = False
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Edits to the addresses, remark, collection number or customer box count as instruction
    ''' changes, but never while loading, resetting, filling text or reading an instruction.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtSendAddress.TextChanged, txtSaleRemark.TextChanged, txtSaleAddress.TextChanged, _
    txtCollectionNo.TextChanged, fcbCustomer.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' The note and store date belong to the sale item, and they are flagged only once an
    ''' instruction exists (iSaleInstID &gt; 0).
    ''' </summary>
    Private Sub txtSaleNote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleNote.TextChanged, _
    dteProductStoreDate.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub And iSaleInstID > 0 Then
            bItemChanged = True
        End If
    End Sub

#End Region

#Region " Common Control "

    ''' <summary>
    ''' When the label dialog returns new text, the affected control is relabelled and
    ''' clsEagle.Translate is set to TRANSLATE_DATASET. If rbReverse is set, both grids go back to
    ''' their auto column styles and the whole form is translated again. The dialog is disposed in
    ''' every case.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            '
            If .rsNewText <> "" Then           'Add control to Language_DataSet
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
                If .rbReverse Then
                    grdProductPrice.ShowColumn = ProductPriceGrid.eGridStyle.ProductPrice_Auto
                    grdProductSale.ShowColumn = ProductSaleGrid.eGridStyle.ProductSale_Auto
                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The help dialog shows the help tip read by clsEagle.讀幫助 for this form's name, plus status
    ''' panels describing why adding or editing may be blocked.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            '
            With .pnlName
                .Text = sProductNameNo
            End With
            '
            If numSaleQuantity.IsNumber Then
                With .pnlStatus1
                    ' Stock counts as lacking only for a tangible item shipped from stock whose
                    ' entered quantity, or dQuantityOut, exceeds dProductStock. For example, stock
                    ' 4 and quantity 5 shows "Lack stock".
                    If bShipFromStock And (CDec(numSaleQuantity.Text) > dProductStock Or dQuantityOut > dProductStock) And Not bIntangibleItem Then
                        .Text = clsEagle.譯句子("Lack stock")
                    Else
                        .Text = clsEagle.譯句子("Enough stock")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Add or increase quantity if Lack stock.")
                End With
                '
                With .pnlStatus2
                    ' For example, dProductMOQ 10 with quantity 6 shows "Below MOQ", and quantity
                    ' 10 shows "Meet MOQ".
                    If dProductMOQ > CDec(numSaleQuantity.Text) Then
                        .Text = clsEagle.譯句子("Below MOQ")
                    Else
                        .Text = clsEagle.譯句子("Meet MOQ")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Add or Correct if below MOQ (Minimum Order Quantity).")
                End With
            Else
                .pnlStatus1.Text = ""
                .pnlStatus2.Text = ""
            End If
            '
            If grdProductSale.RowCount > 0 Then
                With .pnlStatus3
                    If bSaleInstPrint Then
                        .Text = clsEagle.譯句子("Sale Printed")
                    Else
                        .Text = clsEagle.譯句子("Not yet Print")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Printed")
                End With
                With .pnlStatus4
                    If clsEagle.查已開始(EagleClass.eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, EagleClass.eStarted.COLLECTION) Then
                        .Text = clsEagle.譯句子("Start Receive Payment")
                    Else
                        .Text = clsEagle.譯句子("Not yet Receive Payment")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Start Receive Payment")
                End With
                With .pnlStatus5
                    If clsEagle.查已完成(EagleClass.eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, EagleClass.eDone.COLLECTION) Then
                        .Text = clsEagle.譯句子("Fully paid")
                    Else
                        .Text = clsEagle.譯句子("Not fully pay")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Fully paid")
                End With
            End If
            ' The dialog is modal and is disposed once it closes.
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

#Region " Ctrl Data "

    ''' <summary>
    ''' bReset stays True for the whole body, so handlers fired by these resets skip their change
    ''' flags. The ids go first, so later reloads such as the sale grid see iSaleInstID 0. The
    ''' change flags are cleared at the end, so nothing raised during the reset survives.
    ''' </summary>
    Private Sub batReset()

        bReset = True
        '-----------------------------------------------------------Before Read by Key From Sub
        iSaleID = 0
        iSaleInstID = 0
        iProductID = 0
        dEnterSaleQuantity = 0
        bMouseUpProductPrice = True
        bMouseUpProductSale = False

        '-------------------------------------------------------After Read by Key From Sub
        sProductNameNo = ""
        sSaleTo = ""
        sSaleNo = ""
        sSaleAttention = ""
        sSendAttention = ""

        '---------------------------------------------------------------------------------------------------token
        btnSaleSettled.Visible = False
        chkCustomerOffer.Enabled = True
        chkCustomerOffer.Checked = False
        ' Setting the date fires dteSaleDate_ValueChanged, which reloads prices, but bReset stops
        ' it from marking the instruction.
        dteSaleDate.Value = Today
        txtCollectionNo.ResetText()
        '
        With nudSaleTax
            .Text = 0
            ' The offer rates are scaled by 100 for the up-down controls, so a cOfferTax of 0.05
            ' shows as 5.
            .Value = cOfferTax * 100
        End With
        With nudSaleGST
            .Text = 0
            .Value = cOfferGST * 100
        End With
        '
        numSaleSurcharge.Text = Format(dSaleSurcharge, FORMAT_CURRENCY)
        With nudSaleDiscount
            .Text = 0
            .Value = dSaleDiscount
        End With
        '
        With numSaleInstAmount
            .NumberMax = 9999999999999.99D
            .Text = Format(0, FORMAT_CURRENCY)
        End With
        With numSaleInstReceived
            .NumberMax = 9999999999999.99D
            .Text = Format(0, FORMAT_CURRENCY)
        End With
        '
        txtSaleAddress.ResetText()
        txtSendTo.ResetText()
        txtSendAddress.ResetText()
        txtSaleRemark.ResetText()
        '
        fcbCategoryWithProduct.SelectedValue = 0
        '
        fcbPaymentMode.SelectedValue = 0
        fcbShipMethod.SelectedValue = 0
        '-------------------------------------------------------------------------
        With fcbCustomer
            ' The customer list is reloaded and filtered by the field chosen in
            ' fcbFieldWithCustomer.
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            .ViewByCustomerIDMid = 0
            .ResetBox()
        End With
        With fcbSaleNo
            .LoadDataSet()
            .ViewByCustomerID = -2
            .SelectedValue = 0        'Must be set after ViewByCustomerID
        End With
        With fcbSaleAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
        End With
        With fcbSendCustomer
            .ResetBox()
        End With
        With fcbSendAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
        End With
        ' quantity grid
        '---------------------------------------------------------after Reader.Read
        dProductMOQ = 1
        With numSaleQuantity
            .NumberMin = 0
            .NumberMax = 9999999999999.99D
            .Digit = Format(dProductMOQ, FORMAT_PRODUCT_QUANTITY)
        End With

        ' iSaleInstID is already 0 here, so the sale grid is loaded with FindBySaleInstID -1.
        batReload_grdProductSaleBySaleInst()
        sbrToText_ProductSaleGrid()
        sbrToText_ProductPriceGrid()
        '------------------------------------------------------------------------Currency
        iCustomerCurID = CURRENCY_ID
        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, CURRENCY_ID, EagleClass.eGetString.KEY)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
        '------------------------------------------------------------------------Var
        bSaleInstPrint = False
        bProductInSale = False
        '----------------------------------------------------------------------Change
        bReadInstruction = False
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub

    ''' <summary>
    ''' Nothing reloads while an instruction is being read. Customer offers are used only when the
    ''' box is checked and a customer is chosen. Otherwise FindByOfferID is -2 and FindByCustomerID
    ''' is 0. The offer date is always the sale date.
    ''' </summary>
    Private Sub batReload_grdProductPriceByCustomerIDPriceAsAt()
        If Not bReadInstruction Then
            With grdProductPrice
                If chkCustomerOffer.Checked And fcbCustomer.SelectedValue > 0 Then
                    .FindByOfferID = 0
                    .FindByCustomerID = fcbCustomer.SelectedValue
                Else
                    .FindByOfferID = -2
                    .FindByCustomerID = 0
                End If
                .FindByOfferAsAt = dteSaleDate.Value.Date
                .LoadProductPrice()
            End With
        End If
    End Sub

    Private Sub batReload_grdProductSaleBySaleInst()
        '-------------------------------------------------------------------------
        With grdProductSale
            ' An iSaleInstID of 0 is mapped to FindBySaleInstID -1 before loading.
            If iSaleInstID = 0 Then
                .FindBySaleInstID = -1
            Else
                .FindBySaleInstID = iSaleInstID
            End If
            .LoadProductSale()
        End With
    End Sub

#Region " get address from Customer Cbo "

    ''' <summary>
    ''' The sale attention list follows fcbCustomer, with -1 when none is chosen. Its selection is
    ''' cleared unless a key-up event is in progress. The sale address is filled with the customer's
    ''' MAIL_ADDRESS string, or cleared when no customer is chosen.
    ''' </summary>
    Private Sub batView_fcbSaleAttention_GetSaleAddress_ByCustomer()

        '=========== sale attention
        With fcbSaleAttention
            If fcbCustomer.SelectedValue = 0 Then
                .ViewByCustomerIDMid = -1
            Else
                .ViewByCustomerIDMid = fcbCustomer.SelectedValue
            End If
            If Not bKeyUpEvent Then
                .SelectedValue = 0
            End If
        End With

        '=========== sale address
        If fcbCustomer.SelectedValue = 0 Then
            txtSaleAddress.ResetText()
        Else
            txtSaleAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, fcbCustomer.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the sale side, driven by fcbSendCustomer and filling the send attention list
    ''' and send address.
    ''' </summary>
    Private Sub batView_fcbSendAttention_GetSendAddress_BySendCustomer()
        '-------------------------------- send to
        '---------- send attention
        With fcbSendAttention
            If fcbSendCustomer.SelectedValue = 0 Then
                .ViewByCustomerIDMid = -1
            Else
                .ViewByCustomerIDMid = fcbSendCustomer.SelectedValue
            End If
            If Not bKeyUpEvent Then
                .SelectedValue = 0
            End If
        End With
        '------------------------------send address
        If fcbSendCustomer.SelectedValue = 0 Then
            txtSendAddress.ResetText()
        Else
            txtSendAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, fcbSendCustomer.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The after-tax total is rounded to DECIMAL_CURRENCY places. For example, 123.456 with two
    ''' places gives 123.46, and that figure also becomes the cap on the received amount.
    ''' </summary>
    Private Sub batCalculateTotal_CorrectSaleInstAmount_CollectionDone()

        mSaleInstAmount = Math.Round(clsEagle.算產品銷售指示稅後總額(iSaleInstID), DECIMAL_CURRENCY)
        numSaleInstReceived.NumberMax = mSaleInstAmount
        numSaleInstAmount.Text = Format(mSaleInstAmount, FORMAT_CURRENCY)
        '------------------------------------------------------------
        clsEagle.更產品銷售指示總額_驗已收錢(iSaleInstID, numSaleInstAmount.Text, EagleClass.ePOP.ALL)
        mSaleTaxedTotal = Math.Round(clsEagle.算產品銷售指示稅後小計(iSaleInstID), DECIMAL_CURRENCY)
    End Sub

#End Region

End Class
