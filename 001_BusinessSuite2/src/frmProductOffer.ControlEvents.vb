' Handles the events of the product-offer form: editing offer-level instructions (payment mode,
' ship method, tax, GST, remark) and per-product price rows, then creating, updating, removing and
' adding them through calls on clsEagle. User edits set the form flags bInstructionChanged or
' bItemChanged, and the state-changing handlers then call sbrDataGuard and usually sbrVariable so
' the form's state is recomputed. The flags bNotInitialize, bReset, bToTextSub and
' bReadInstruction gate the change handlers, so programmatic updates such as batReset are not
' treated as user edits. batReset returns the form to a blank offer, and
' batReload_grdProductPriceByOfferStandard picks which price rows to show from chkStandardPrice
' and fcbOfferNo.
Partial Public Class frmProductOffer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shares these two ValueChanged events with Instruction_Changed. When 查已使用 returns True for
    ''' the selected offer, it warns and puts both boxes back to the stored values read by 讀產品出價
    ''' instead of keeping the edit; otherwise it only marks the instructions as changed.
    ''' </summary>
    Private Sub nudOfferTaxGST_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOfferTax.ValueChanged, nudOfferGST.ValueChanged
        ' Only user edits count: nothing happens before bNotInitialize is set, during batReset, or
        ' while bToTextSub or bReadInstruction is set by other code.
        If bNotInitialize = True And bReset = False And bToTextSub = False And bReadInstruction = False Then
            With clsEagle
                If .查已使用(EagleClass.eTable.OFFER, CType(fcbOfferNo.SelectedValue, Integer)) = True Then
                    MsgBox(.譯句子("Offer No '") & fcbOfferNo.Text & .譯句子("' had start Customer Order, change value will cause wrong amount."), , .譯句子("Change Offer Value"))

                    .讀產品出價(CType(fcbOfferNo.SelectedValue, Integer))

                    ' bReset is raised around the restore so that setting Value here is ignored by
                    ' this handler and by Instruction_Changed, and the restore is not counted as
                    ' an edit.
                    bReset = True
                    ' Stored rates are fractions and the boxes show percent, so a stored 0.07 is
                    ' shown as 7.
                    nudOfferTax.Value = .pcOfferTax * 100
                    nudOfferGST.Value = .pcOfferGST * 100
                    bReset = False

                Else
                    bInstructionChanged = True
                End If

            End With

        End If


    End Sub

#Region "LostFocus"

    ''' <summary>
    ''' A valid number is reformatted on leaving the box; non-numeric text is left unchanged.
    ''' </summary>
    Private Sub numPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPrice.LostFocus
        If numPrice.IsNumber = True Then
            numPrice.Text = Format(CType(numPrice.Text, Decimal), FORMAT_UNIT_PRICE)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the price box, using the quantity format.
    ''' </summary>
    Private Sub numMOQ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMOQ.LostFocus
        If numMOQ.IsNumber = True Then
            numMOQ.Text = Format(CType(numMOQ.Text, Decimal), FORMAT_PRODUCT_QUANTITY)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again, using the currency format.
    ''' </summary>
    Private Sub numProductFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numProductFee.LostFocus
        If numProductFee.IsNumber = True Then
            numProductFee.Text = Format(CType(numProductFee.Text, Decimal), FORMAT_CURRENCY)
        End If
    End Sub

#End Region

#Region "DoubleClick"

    Private Sub numPrice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPrice.DoubleClick
        ' The converter opens only when the box is editable and the configured Edition is
        ' Professional.
        If numPrice.ReadOnly = False And CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
            With New frmConvertCurrency

                .Text = clsEagle.譯句子("Convert Price")

                .infAmount.Text = lblPrice.Text

                .riToCurrencyID = iCurrencyID

                ' Text that is not a number is passed to the converter as 0.
                If numPrice.IsNumber = True Then
                    .rdToAmount = CType(numPrice.Text, Decimal)
                Else
                    .rdToAmount = 0
                End If

                ' A standard price takes its exchange rate as of today; a customer offer uses its
                ' offer date.
                If chkStandardPrice.Checked = True Then
                    .ryRateAsAt = Today
                Else
                    .ryRateAsAt = dteOfferDate.Value.Date
                End If

                .rsAmountFormat = FORMAT_UNIT_PRICE

                .ShowDialog()

                ' If the dialog closes without rbConvert set, the price box is left unchanged.
                If .rbConvert = True Then
                    numPrice.Text = Format(.rdToAmount, FORMAT_UNIT_PRICE)
                End If

            End With

        End If
    End Sub

    ''' <summary>
    ''' Same flow as numPrice_DoubleClick, but for the fee box and with the currency format.
    ''' </summary>
    Private Sub numProductFee_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles numProductFee.DoubleClick
        If numProductFee.ReadOnly = False And CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
            With New frmConvertCurrency

                .Text = clsEagle.譯句子("Convert Fee")

                .infAmount.Text = lblProductFee.Text

                .riToCurrencyID = iCurrencyID

                If numProductFee.IsNumber = True Then
                    .rdToAmount = CType(numProductFee.Text, Decimal)
                Else
                    .rdToAmount = 0
                End If

                If chkStandardPrice.Checked = True Then
                    .ryRateAsAt = Today
                Else
                    .ryRateAsAt = dteOfferDate.Value.Date
                End If

                .rsAmountFormat = FORMAT_CURRENCY

                .ShowDialog()

                If .rbConvert = True Then
                    numProductFee.Text = Format(.rdToAmount, FORMAT_CURRENCY)
                End If

            End With

        End If
    End Sub

#End Region

#Region "Other Control_Event"

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        ' If the browser cannot be started, the same tutorial address is shown in a message so it
        ' can be opened by hand.
        Try
            Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=152#Product_Offer")
        Catch Ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=152#Product_Offer' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the offer-number list with or without expired offers, then re-applies the customer
    ''' filter, where a customer value of 0 or less maps to -1.
    ''' </summary>
    Private Sub chkShowOfferExpired_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowOfferExpired.CheckedChanged
        If bNotInitialize = True Then
            With fcbOfferNo
                .DisplayField = FieldComboBox.eField.OfferNo

                If chkShowOfferExpired.Checked = True Then
                    .FindByExpired = FieldComboBox.eBoolean.Yes
                Else
                    .FindByExpired = FieldComboBox.eBoolean.No
                End If

                .DisplayField = FieldComboBox.eField.OfferNo

                .LoadDataSet()

                If CType(fcbCustomer.SelectedValue, Integer) <= 0 Then
                    .ViewByCustomerID = -1
                Else
                    .ViewByCustomerID = fcbCustomer.SelectedValue
                End If

                ' When bKeyUpEvent is set the current selection is kept; otherwise the selection
                ' is cleared to -1.
                If bKeyUpEvent = False Then
                    .SelectedValue = -1
                End If

                sbrDataGuard()
                sbrVariable()

            End With
        End If
    End Sub

#Region " Standard "

    ''' <summary>
    ''' Checking switches to standard pricing: the form is reset, the record for offer 0 is read
    ''' through 讀產品出價 to fill payment, shipping and remark, tax and GST are hidden, and the grid is
    ''' pointed at the standard rows. Unchecking shows those controls again and resets to a blank
    ''' offer.
    ''' </summary>
    Private Sub chkStandardPrice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStandardPrice.CheckedChanged

        If chkStandardPrice.Checked = True Then
            ' batReset runs first because it clears fields and controls that the lines below then
            ' overwrite; since the box is already checked, its grid reload uses the standard
            ' filter.
            batReset()

            dteOfferDate.Value = #1/1/2000#

            With clsEagle
                .讀產品出價(0)
                fcbPaymentMode.SelectedValue = .piPaymentID
                fcbShipMethod.SelectedValue = .piShipID

                nudOfferTax.Visible = False
                nudOfferGST.Visible = False
                txtOfferRemark.Text = .ptOfferRemark

                lblOfferTax.Visible = False
                lblOfferGST.Visible = False
                lblPercent.Visible = False
                lblPercent01.Visible = False

                fcbOfferAttention.Enabled = False
            End With

            With fcbOfferNo
                ' -2 is the value this form uses for standard mode, both here and in
                ' batReload_grdProductPriceByOfferStandard, while -1 means no customer or offer
                ' chosen.
                .ViewByCustomerID = -2
                .SelectedValue = 0
            End With

            batReload_grdProductPriceByOfferStandard()
            sbrToText_ProductPriceGrid()

            ' With no standard rows yet, the fee and charge boxes fall back to the defaults
            ' mProductFee and cProductCharge.
            If grdProductPrice.VisibleRowCount = 0 Then
                numProductFee.Text = Format(mProductFee, FORMAT_CURRENCY)
                nudProductCharge.Value = cProductCharge
            End If

            grdProductPrice.CaptionText = clsEagle.譯句子("Offer for All/Unspecified Customer")

        Else
            nudOfferTax.Visible = True
            nudOfferGST.Visible = True
            lblOfferTax.Visible = True
            lblOfferGST.Visible = True
            lblPercent.Visible = True
            lblPercent01.Visible = True

            fcbOfferAttention.Enabled = True

            batReset()

        End If

        ' Switching mode drops any earlier instruction edit, so the form starts from an unedited
        ' state.
        bInstructionChanged = False

        sbrDataGuard()
        sbrVariable()

    End Sub

#End Region

    ''' <summary>
    ''' Any user change to an offer-level field marks the instructions as edited and refreshes the
    ''' form state, under the same guard as the tax handler.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbShipMethod.SelectedIndexChanged, fcbPaymentMode.SelectedIndexChanged, nudOfferTax.ValueChanged, nudOfferGST.ValueChanged, txtOfferRemark.TextChanged
        If bNotInitialize = True And bReset = False And bToTextSub = False And bReadInstruction = False Then

            bInstructionChanged = True

            sbrDataGuard()
            sbrVariable()

        End If
    End Sub

    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudProductCharge.ValueChanged, nudProductTolerance.ValueChanged, nudDeliveryIn.ValueChanged, numPrice.TextChanged, numMOQ.TextChanged, numProductFee.TextChanged, txtPriceNote.TextChanged
        ' Item fields count as edited only when a real offer (id above 0) is selected or standard
        ' mode is on; only sbrDataGuard is refreshed here, not sbrVariable.
        If bNotInitialize = True And bReset = False And bToTextSub = False And (CType(fcbOfferNo.SelectedValue, Integer) > 0 Or chkStandardPrice.Checked = True) Then
            bItemChanged = True
            sbrDataGuard()
        End If
    End Sub

#End Region

#Region "ContextMenu"

    ''' <summary>
    ''' Lets the user rename a label. When rsNewText is non-empty the change is applied through
    ''' clsMDI and the translation dataset is reassigned; with rbReverse set, both grids' column
    ''' styles are re-applied and the whole form is translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel

            .rfrmScannedForm = Me

            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = TRANSLATE_DATASET

                If .rbReverse = True Then
                    grdProduct.ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
                    grdProductPrice.ShowColumn = ProductPriceGrid.eGridStyle.Offer_Auto

                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog from 讀幫助 using the form name. The name panel shows the price row's
    ''' product, falling back to the product grid's item when that is empty.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp

            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            With .pnlName
                If grdProductPrice.psProductNameNo = "" Then
                    .Text = grdProduct.psItemNameNo
                Else
                    .Text = grdProductPrice.psProductNameNo
                End If
            End With

            ' Usage status is shown only when price rows are visible; 查已使用 is checked separately
            ' for the offer and for the current price, one panel each.
            If grdProductPrice.VisibleRowCount > 0 Then
                With .pnlStatus1
                    If clsEagle.查已使用(EagleClass.eTable.OFFER, CType(fcbOfferNo.SelectedValue, Integer)) = True Then
                        .Text = clsEagle.譯句子("Offer used")
                    Else
                        .Text = clsEagle.譯句子("Offer not use")
                    End If

                    .ToolTipText = clsEagle.譯句子("Can't Edit if use")
                End With

                With .pnlStatus2
                    If clsEagle.查已使用(EagleClass.eTable.UNITPRICE, iPriceID) = True Then
                        .Text = clsEagle.譯句子("Price used")
                    Else
                        .Text = clsEagle.譯句子("Price not use")
                    End If

                    .ToolTipText = clsEagle.譯句子("Can't Edit Price if used")
                End With

            End If

            .ShowDialog()

        End With
    End Sub

#End Region

#Region "Bat"

    ''' <summary>
    ''' Picks the grid filter: -2 for standard rows, -1 when the selected offer value is 0, and
    ''' otherwise the selected offer id as is, then reloads the rows.
    ''' </summary>
    Private Sub batReload_grdProductPriceByOfferStandard()
        With grdProductPrice
            If chkStandardPrice.Checked = True Then
                .FindByOfferID = -2
            Else
                If CType(fcbOfferNo.SelectedValue, Integer) = 0 Then
                    .FindByOfferID = -1
                Else
                    .FindByOfferID = fcbOfferNo.SelectedValue
                End If
            End If

            .LoadProductPrice()
        End With
    End Sub

    ''' <summary>
    ''' Returns the form to a blank offer in the default currency. bReset stays True throughout so
    ''' every control change below is ignored by the change handlers; it must be set back to False
    ''' at the end, or all later edits would be ignored.
    ''' </summary>
    Private Sub batReset()
        bReset = True

        iCurrencyID = CURRENCY_ID

        iProductID = 0
        iPriceID = 0
        sOfferAttention = ""
        dteOfferDate.Value = Today
        ' The validity date box and yOfferWETill both get the same fixed date that btnAdd_Click
        ' uses when the validity is 0 days.
        dteOfferWETill.Value = #12/31/2078#
        yOfferWETill = #12/31/2078#
        nudOfferValid.Value = 0

        ' Text is set to 0 before Value, then Value takes the default rate cOfferTax; GST below
        ' does the same with cOfferGST.
        With nudOfferTax
            .Text = 0
            .Value = cOfferTax
        End With

        With nudOfferGST
            .Text = 0
            .Value = cOfferGST
        End With

        txtSearchProductNameNo.ResetText()
        txtOfferRemark.ResetText()

        fcbCategoryWithProduct.ResetBox()

        With grdProduct
            .ViewByCategoryID = 0
            .ViewByItemNameNo = ""
        End With

        With fcbCustomer
            ' The customer list keeps the current field filter and loses its selection (-1).
            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            .SelectedValue = -1
        End With

        With fcbOfferNo
            .LoadDataSet()
            .ViewByCustomerID = -1
        End With

        With fcbOfferAttention
            .ViewByCustomerIDMid = -1
        End With

        fcbPaymentMode.SelectedValue = 0
        fcbShipMethod.SelectedValue = 0

        batReload_grdProductPriceByOfferStandard()

        sbrToText_ProductPriceGrid()
        sbrToText_ProductGrid()

        numProductFee.Text = Format(mProductFee, FORMAT_CURRENCY)
        nudProductCharge.Text = 0
        nudProductCharge.Value = cProductCharge

        ' The currency symbol is the key string of the default currency record and is shown in the
        ' status panel.
        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.KEY)

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
        pnlOfferValidTill.Text = clsEagle.譯縮寫("Valid till: ")

        ' All change flags are cleared so the blank form starts unedited.
        bProductInOffer = False
        bOfferValidChanged = False
        bInstructionChanged = False
        bItemChanged = False

        bReset = False

    End Sub

#End Region

#Region "Next,New,Update,Remove,Add"

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' This local bReset hides the form field of the same name; it only decides whether the
        ' form is reset at the end and does not gate the change handlers.
        Dim bReset As Boolean = True

        With clsEagle
            ' Prompts only when the selected offer is the latest one returned by 取最後證 and has no
            ' price rows. Yes removes it and No keeps it, and both then reset the form; Cancel
            ' stays on the current offer.
            If CType(fcbOfferNo.SelectedValue, Integer) > 0 And grdProductPrice.VisibleRowCount = 0 And CType(fcbOfferNo.SelectedValue, Integer) = .取最後證(EagleClass.eTable.OFFER, -1) Then
                mbrYesNoCancel = MsgBox(.譯句子("Offer No '") & fcbOfferNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Offer"))

                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除產品出價(CType(fcbOfferNo.SelectedValue, Integer), EagleClass.ePOP.ALL)

                    Case MsgBoxResult.No

                    Case MsgBoxResult.Cancel
                        bReset = False

                End Select

            End If
        End With


        If bReset = True Then
            batReset()
            sbrDataGuard()
            sbrVariable()

            fcbCustomer.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Creates an offer under the next generated number: 取下號碼 gives a candidate, 新產品出價 inserts it,
    ''' and the loop retries while pbExist reports the number taken, up to 300 tries. Tax and GST
    ''' boxes are divided by 100, so 6 is stored as 0.06.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        With clsEagle
            iCountAdd = 0

            Do
                iCountAdd += 1
                sOfferNo = .取下號碼(EagleClass.eTable.OFFER, ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstOfferNo)
                fcbOfferNo.Text = sOfferNo

                .新產品出價(fcbCustomer.SelectedValue, fcbOfferAttention.SelectedValue, fcbPaymentMode.SelectedValue, fcbShipMethod.SelectedValue, EMPLOYEE_ID, ORGANIZATION_ID, sOfferNo, dteOfferDate.Value.Date, nudOfferValid.Value, fcbOfferAttention.Text, nudOfferTax.Value / 100, nudOfferGST.Value / 100, txtOfferRemark.Text, EagleClass.ePOP.NONE)

            Loop While .pbExist = True And iCountAdd <> 300

            ' All 300 attempts found the number taken.
            If .pbExist = True Then
                MsgBox(.譯句子("Error when attempt to create Offer No"))
            End If

            ' On success the offer list is reloaded so the new id in piOfferID can be selected.
            If .pbSuccess = True Then
                With fcbOfferNo
                    .LoadDataSet()
                    .SelectedValue = clsEagle.piOfferID
                End With
            End If

            ' The instruction values were saved with the new offer, so the edit flag is cleared.
            bInstructionChanged = False

            sbrDataGuard()
            sbrVariable()

            grdProduct.Focus()

        End With


    End Sub

    ''' <summary>
    ''' Saves the selected offer's instruction fields; as in btnNew_Click, tax and GST are stored as
    ''' fractions.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        With clsEagle
            .更產品出價(fcbOfferNo.SelectedValue, fcbOfferAttention.SelectedValue, fcbPaymentMode.SelectedValue, fcbShipMethod.SelectedValue, EMPLOYEE_ID, fcbOfferNo.Text, dteOfferDate.Value.Date, nudOfferValid.Value, fcbOfferAttention.Text, nudOfferTax.Value / 100, nudOfferGST.Value / 100, txtOfferRemark.Text, EagleClass.ePOP.ALL)

            If .pbSuccess = True Then

                ' For a customer offer the list is reloaded and the same id reselected; bReset is
                ' held across this so the reselection is not counted as an edit, and a customer
                ' value of 0 maps to the -1 filter.
                If chkStandardPrice.Checked = False Then
                    iLastOfferID = fcbOfferNo.SelectedValue

                    With fcbOfferNo
                        bReset = True

                        .LoadDataSet()

                        If CType(fcbCustomer.SelectedValue, Integer) = 0 Then
                            .ViewByCustomerID = -1
                        Else
                            .ViewByCustomerID = fcbCustomer.SelectedValue
                        End If

                        .SelectedValue = iLastOfferID

                        bReset = False
                        ' If the reselection leaves the list text empty, the price grid is
                        ' reloaded and redrawn for whatever is now selected.
                        If .Text.Trim = "" Then
                            batReload_grdProductPriceByOfferStandard()
                            sbrToText_ProductPriceGrid()
                        End If
                    End With

                End If

                bOfferValidChanged = False

            End If
            ' The instruction flag is cleared whether or not the update succeeded.
            bInstructionChanged = False

            sbrDataGuard()
            sbrVariable()

            grdProduct.Focus()
        End With

    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        With clsEagle
            ' Removal needs either a customer offer, or standard mode with visible rows; otherwise
            ' a no-items message is shown. An offer for which 查已使用 returns True is refused.
            If chkStandardPrice.Checked = False Or (grdProductPrice.VisibleRowCount > 0 And chkStandardPrice.Checked = True) Then
                If .查已使用(EagleClass.eTable.OFFER, fcbOfferNo.SelectedValue) = False Then
                    mbrOkCancel = MsgBox(.譯句子("Offer No '") & fcbOfferNo.Text & .譯句子("' will be Removed permanently!"), MsgBoxStyle.OkCancel, .譯句子("Remove Offer"))

                    If mbrOkCancel = MsgBoxResult.Ok Then

                        If grdProductPrice.VisibleRowCount > 0 Then

                            dsUnitPrice = .選產品價格(fcbOfferNo.SelectedValue, EagleClass.ePOP.ALL)

                            ' Each price row of the offer is deleted unless 查已使用 returns True for
                            ' that price, so such prices stay and keep the offer's rows in place.
                            For Each rwUnitPrice In dsUnitPrice.Tables("dtUnitPrice").Rows
                                If .查已使用(EagleClass.eTable.UNITPRICE, CType(rwUnitPrice("PriceID"), Integer)) = False Then
                                    .刪產品價格(CType(rwUnitPrice("PriceID"), Integer), EagleClass.ePOP.ALL)
                                End If
                            Next
                        End If

                        batReload_grdProductPriceByOfferStandard()

                        sbrToText_ProductPriceGrid()

                        ' The offer record itself is only removed once no price rows remain, and
                        ' never in standard mode.
                        If grdProductPrice.VisibleRowCount > 0 Then
                            sbrToText_ProductPriceGrid()
                        Else
                            sbrToText_ProductGrid()

                            If chkStandardPrice.Checked = False Then

                                ' Removing an offer below the latest id leaves a gap in the
                                ' numbering, so the user is asked first; the latest offer is
                                ' removed without this second prompt.
                                If CType(fcbOfferNo.SelectedValue, Integer) < .取最後證(EagleClass.eTable.OFFER, -1) Then
                                    mbrYesNo = MsgBox(.譯句子("Remove '") & fcbOfferNo.Text & .譯句子("' will cause Offer No inconsecutive. It is recommended to reserve this number for future use.") & vbCrLf & .譯句子("Remove anyway?"), MsgBoxStyle.YesNo, .譯句子("Remove Offer"))
                                Else
                                    mbrYesNo = MsgBoxResult.Yes
                                End If

                                If mbrYesNo = MsgBoxResult.Yes Then

                                    .除產品出價(fcbOfferNo.SelectedValue, EagleClass.ePOP.ALL)

                                    ' On success the offer list is reloaded and the form reset to
                                    ' a blank offer.
                                    If .pbSuccess = True Then
                                        fcbOfferNo.LoadDataSet()
                                        batReset()
                                    End If

                                End If

                            End If

                        End If

                        bItemChanged = False

                        sbrDataGuard()
                        sbrVariable()

                        fcbCustomer.Focus()

                    End If
                Else
                    MsgBox(.譯句子("Offer No '") & fcbOfferNo.Text & .譯句子("' is used in other table. Remove is not allow."), , .譯句子("Remove Offer"))
                End If
            Else
                MsgBox(.譯句子("Offer No '") & fcbOfferNo.Text & .譯句子("' has no item to remove."), , .譯句子("Remove Offer"))
            End If
        End With

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            ' The row is added only if 查產品價格_重複 finds no identical price; charge and tolerance are
            ' divided by 100 so 5 percent is stored as 0.05.
            If .查產品價格_重複(0, fcbOfferNo.SelectedValue, iProductID, numPrice.Text, numProductFee.Text, nudProductCharge.Value / 100, numMOQ.Text, nudProductTolerance.Value / 100, nudDeliveryIn.Value) = False Then

                ' A validity of 0 days uses the same fixed date as batReset; otherwise the count
                ' includes the offer date, so 30 days from day D ends on D+29.
                If nudOfferValid.Value = 0 Then
                    yOfferWETill = #12/31/2078#
                Else
                    yOfferWETill = DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value.Date)
                End If

                .增產品價格(fcbOfferNo.SelectedValue, iProductID, iCurrencyID, CType(numPrice.Text, Decimal), CType(numProductFee.Text, Decimal), nudProductCharge.Value / 100, CType(numMOQ.Text, Decimal), nudProductTolerance.Value / 100, nudDeliveryIn.Value, txtPriceNote.Text, EagleClass.ePOP.ALL)

                If .pbSuccess = True Then
                    batReload_grdProductPriceByOfferStandard()

                    With grdProductPrice
                        ' After the reload the last row is made current, and
                        ' sbrToText_ProductPriceGrid then copies it into the controls.
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = .RowCount - 1
                        End If

                    End With

                    sbrToText_ProductPriceGrid()

                    bItemChanged = False

                    sbrDataGuard()
                    sbrVariable()

                    grdProduct.Focus()
                End If
            Else
                MsgBox(.譯句子("Price for '") & grdProduct.psItemNameNo & .譯句子("' with same value already exist. Add duplicated Price is not allow."), , .譯句子("Add Product Price"))
            End If
        End With
    End Sub

#End Region

End Class
