' Handles the offer form's buttons and keeps the unit-price editor in step with two grids:
' grdProduct supplies the product being priced and grdProductPrice lists the prices already in the
' selected offer. Each handler that changes data calls a clsEagle method and checks pbSuccess. It
' then reloads the price grid and copies the current row into the editor through one of the
' sbrToText routines. Last it clears bItemChanged and calls sbrDataGuard and then sbrVariable. The
' sbrToText routines raise bToTextSub while they fill controls, so sbrDataGuard leaves control
' states alone until the editor holds a whole row.
Partial Public Class frmProductOffer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Corrects the selected price only when 查已使用 reports it unused and 查產品價格_重複 finds no row with
    ''' the same values; either failure shows a message and changes nothing. Percent controls are
    ''' divided by 100, so an entry of 5 is passed as 0.05.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            If Not .查已使用(clsEagle.eTable.UNITPRICE, iPriceID) Then
                If Not .查產品價格_重複(iPriceID, fcbOfferNo.SelectedValue, iProductID, numPrice.Text, numProductFee.Text, nudProductCharge.Value / 100D, numMOQ.Text, nudProductTolerance.Value / 100D, CInt(nudDeliveryIn.Value)) Then
                    ' A validity of 0 days takes the fixed end date; otherwise the offer date
                    ' counts as day one, so 30 days ends on the offer date plus 29 days.
                    If nudOfferValid.Value = 0 Then
                        yOfferWETill = #12/31/2078#
                    Else
                        yOfferWETill = DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value.Date)
                    End If
                    .改產品價格(iPriceID, numPrice.Text, numProductFee.Text, nudProductCharge.Value / 100, numMOQ.Text, nudProductTolerance.Value / 100, nudDeliveryIn.Value, txtPriceNote.Text, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        ' Reload first so that the editor and the button states reflect the stored
                        ' row rather than the typed values.
                        batReload_grdProductPriceByOfferStandard()

                        With grdProductPrice
                            ' Reloading rebuilds the grid, so the previous RowIndex and the last
                            ' valid index (RowCount - 1) go to clsNebula.修超出為正整數 to place the
                            ' cursor again; an empty grid is left as it is.
                            If .VisibleRowCount > 0 Then
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                            End If
                        End With
                        sbrToText_ProductPriceGrid()

                        ' The editor now matches stored data, so the edit flag is cleared before
                        ' control states are recomputed.
                        bItemChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdProductPrice.Focus()
                    End If

                Else
                    MsgBox(.譯句子("Price for '") & grdProductPrice.psProductNameNo & .譯句子("' with same value already exist, duplicated Price is not allow."), MsgBoxStyle.OkOnly, .譯句子("Correct Product Price"))
                End If
            Else
                MsgBox(.譯句子("Price for '") & grdProductPrice.psProductNameNo & .譯句子("' is used in other table. Correction will cause wrong data."), MsgBoxStyle.OkOnly, .譯句子("Correct Product Price"))
            End If
        End With
    End Sub
    ''' <summary>
    ''' Deletion is refused when 查已使用 reports the price as used, and otherwise needs the user to
    ''' press OK.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            If Not .查已使用(clsEagle.eTable.UNITPRICE, iPriceID) Then
                mbrOkCancel = MsgBox(.譯句子("Price for '") & grdProductPrice.psProductNameNo & .譯句子("' will be deleted permanently!"), MsgBoxStyle.OkCancel, .譯句子("Delete Product Price"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    .刪產品價格(iPriceID, EagleClass.ePOP.ALL)
                    If .pbSuccess Then
                        batReload_grdProductPriceByOfferStandard()

                        sbrToText_ProductPriceGrid()
                        ' With rows left, the editor shows a price row; with none, it falls back
                        ' to the selected grdProduct row, which sets iProductID again so Add can
                        ' still be enabled.
                        If grdProductPrice.VisibleRowCount > 0 Then
                            sbrToText_ProductPriceGrid()
                        Else
                            sbrToText_ProductGrid()
                        End If

                        bItemChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdProduct.Focus()
                    End If
                End If
            Else
                MsgBox(.譯句子("Price for '") & grdProductPrice.psProductNameNo & .譯句子("' is used in other table. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子("Delete Product Price"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the item editor modally for products; the product grid is reloaded only if the dialog
    ''' reports rbChanged, and the category and name filters are set again after the reload.
    ''' </summary>
    Private Sub btnEditProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditProduct.Click
        Dim frmItem As New frmBasicItem
        With frmItem
            .Icon = Me.Icon
            .reItemType = frmBasicItem.eItemType.Product
            .ShowDialog()
        End With
        If frmItem.rbChanged Then
            With grdProduct
                .LoadProduct()
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .ViewByItemNameNo = txtSearchProductNameNo.Text
            End With
            sbrToText_ProductGrid()

            bItemChanged = False
            sbrDataGuard()
            sbrVariable()
            grdProduct.Focus()
        End If
        ' The dialog is disposed whether or not anything changed.
        frmItem.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the company editor for customers; when it reports a change, the customer list is
    ''' reloaded and the customer returned in riCustomerID is selected.
    ''' </summary>
    Private Sub btnEditCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditCompany.Click
        Dim frmCompany As New frmBasicCompany
        With frmCompany
            .Icon = Me.Icon
            .reCompanyType = frmBasicCompany.eCompanyType.Customer
            .ShowDialog()
        End With
        If frmCompany.rbChanged Then
            ' Both field filters are set to 0 and the list is moved to its first entry before the
            ' returned customer ID is selected.
            fcbFieldWithCustomer.SelectedValue = 0
            With fcbCustomer
                .LoadDataSet()
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByFieldID = 0
                .SelectedValue = frmCompany.riCustomerID
            End With

            sbrDataGuard()
            sbrVariable()
            btnNew.Focus()
        End If
        frmCompany.Dispose()
    End Sub
    ''' <summary>
    ''' Lets the user pick a source offer and copies its prices into the current offer at the
    ''' exchange rate chosen in the selector.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim frmIdentity As New frmIdentitySelecter
        With frmIdentity
            .Icon = Me.Icon
            .Text = clsEagle.譯句子("Offer No to Import")
            .lblMasterName.Text = clsEagle.譯句子("Customer")
            .lblIdentityNo.Text = clsEagle.譯句子("Source Offer No")
            .chkCheckBox.Text = clsEagle.譯句子("Expired Offer")
            .pnlToCurrency.Text = clsEagle.譯句子("To: ") & sCurrencySymbol
            ' The rate runs from CURRENCY_ID to this offer's currency; standard prices use today's
            ' rate, and customer offers use the rate on the offer date.
            .riFromCurID = mdiBusinessSuite2.CURRENCY_ID

            .riToCurID = iCurrencyID
            If chkStandardPrice.Checked Then
                .ryRateAsAt = Today()
            Else
                .ryRateAsAt = dteOfferDate.Value.Date
            End If

            .riHideIdentity = fcbOfferNo.SelectedValue
            .IdentityNo = frmIdentitySelecter.eIdentityNo.OfferNo

            .ShowDialog()

            ' These values are read after the dialog closes even if nothing was selected; only
            ' rbSelected below decides whether they are used.
            iFrCustomerID = .fcbMasterName.SelectedValue
            iFrOfferID = .fcbIdentityNo.SelectedValue
            mExchangeRate = .rmExchangeRate

        End With

        If nudOfferValid.Value = 0 Then
            yOfferWETill = #12/31/2078#
        Else
            yOfferWETill = DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value.Date)
        End If
        With clsEagle
            If frmIdentity.rbSelected Then

                ' The confirmation shows the rate only when it differs from 1.
                If mExchangeRate = 1D Then
                    mbrOkCancel = MsgBox(.譯句子("Import from Offer '") & frmIdentity.fcbIdentityNo.Text & "' to '" & fcbOfferNo.Text & "'", MsgBoxStyle.OkCancel, .譯句子("Import Offer"))
                Else
                    mbrOkCancel = MsgBox(.譯句子("Import from Offer '") & frmIdentity.fcbIdentityNo.Text & "' to '" & fcbOfferNo.Text & "'" & vbNewLine & .譯句子("Exchange Rate ") & Format(mExchangeRate, mdiBusinessSuite2.FORMAT_EXCHANGE_RATE), MsgBoxStyle.OkCancel, .譯句子("Import Offer"))
                End If

                If mbrOkCancel = MsgBoxResult.Ok Then
                    ' A source offer ID of 0 with an organization set takes its rate from
                    ' 算日期之貨幣兌換率 with from-currency 0 at the selector's date, rounded to
                    ' DECIMAL_EXCHANGE_RATE places; any other source uses the dialog's rate.
                    If iFrOfferID = 0 And mdiBusinessSuite2.ORGANIZATION_ID > 0 Then
                        .入產品價格(iFrOfferID, fcbOfferNo.SelectedValue, fcbCustomer.SelectedValue, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID, dteOfferDate.Value.Date, yOfferWETill, Math.Round(.算日期之貨幣兌換率(0, iCurrencyID, frmIdentity.ryRateAsAt), mdiBusinessSuite2.DECIMAL_EXCHANGE_RATE))
                    Else
                        .入產品價格(iFrOfferID, fcbOfferNo.SelectedValue, fcbCustomer.SelectedValue, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID, dteOfferDate.Value.Date, yOfferWETill, mExchangeRate)
                    End If
                    batReload_grdProductPriceByOfferStandard()
                    ' After the import the cursor moves to the last row of the reloaded grid.
                    With grdProductPrice
                        If .VisibleRowCount > 0 Then
                            .CurrentRowIndex = .RowCount - 1
                        End If
                    End With

                    sbrToText_ProductPriceGrid()

                    bItemChanged = False
                End If

                ' Control states are recomputed after any selection, including when the
                ' confirmation was cancelled.
                sbrDataGuard()
                sbrVariable()
            End If
        End With
        frmIdentity.Dispose()
    End Sub
    ''' <summary>
    ''' Printing needs at least one price row. The sheet is locked to the current offer and allows
    ''' the customer to change only for standard prices. It offers photos for standard prices and
    ''' signatures for customer offers.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If grdProductPrice.RowCount > 0 Then

            Dim frmOffer As New frmProductOfferSheet
            With frmOffer
                .Icon = Me.Icon
                .rbFormCall = True

                .riCustomerID = fcbCustomer.SelectedValue
                .riOfferInstID = fcbOfferNo.SelectedValue
                .riPersonID = fcbOfferAttention.SelectedValue
                .chkShowAllCustomer.Checked = chkStandardPrice.Checked

                .rbStandardPrice = chkStandardPrice.Checked
                If chkStandardPrice.Checked Then
                    .fcbCustomerWithOffer.Enabled = True
                Else
                    .fcbCustomerWithOffer.Enabled = False
                End If
                .chkShowAllCustomer.Enabled = False
                .chkShowPhoto.Visible = chkStandardPrice.Checked
                .chkShowSignature.Visible = Not chkStandardPrice.Checked

                .fcbOfferNo.Enabled = False
                .ShowDialog()
                .Dispose()
            End With

            ' The offer is read again after the sheet closes; when piOfferPerID is 0 or below, the
            ' attention box is cleared and shows psOfferAttention as text.
            With clsEagle
                .讀產品出價(fcbOfferNo.SelectedValue)
            End With
            With fcbOfferAttention
                If clsEagle.piOfferPerID <= 0 Then
                    .ResetBox()
                    sOfferAttention = clsEagle.psOfferAttention
                    .Text = sOfferAttention
                End If
            End With
            bInstructionChanged = False
            bItemChanged = False
            sbrDataGuard()
            sbrVariable()
            btnNext.Focus()
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies the current grdProduct row into the editor. Delivery starts from the product's
    ''' production time. sbrReadDataSet_ProductPriceGrid then loads the offer's existing price row,
    ''' if there is one. If not, the price is filled in from 算平均價格 for the offer currency, the
    ''' organization and the offer date.
    ''' </summary>
    Private Sub sbrToText_ProductGrid()
        bToTextSub = True
        With grdProduct
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Product: ") & .psItemNameNo

            iProductID = .piProductID

            nudDeliveryIn.Text = 0
            nudDeliveryIn.Value = .piProduceTime
            txtPriceNote.Text = .ptProductNote

            bIntangibleProduct = .pbIntangibleItem

            sbrReadDataSet_ProductPriceGrid()
            If Not bProductInOffer Then
                numPrice.Text = Format(clsEagle.算平均價格(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID, dteOfferDate.Value.Date), mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            End If
            ' This caption replaces the one set above, so the grid ends up showing the cost from
            ' 算今日產品成本.
            grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sCurrencySymbol & Format(clsEagle.算今日產品成本(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)

            pnlProductNameNo.Text = clsEagle.譯縮寫("Selected Product: ") & .psItemNameNo
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
            pnlPriceRange.Text = clsEagle.譯縮寫("Price range: ") & clsEagle.取價格範圍(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID, mdiBusinessSuite2.FORMAT_UNIT_PRICE, dteOfferDate.Value.Date)

        End With
        bItemChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Copies the current grdProductPrice row into the editor and the status panels. Fractions are
    ''' multiplied by 100 for display, so 0.05 shows as 5. iPriceID is taken even from an empty
    ''' grid, but iProductID and bProductInOffer change only when rows are visible, so an empty grid
    ''' keeps the product chosen earlier.
    ''' </summary>
    Private Sub sbrToText_ProductPriceGrid()
        bToTextSub = True
        With grdProductPrice
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Unit Price: ")

            iPriceID = .piPriceID
            If .VisibleRowCount > 0 Then
                iProductID = .piProductID
                bProductInOffer = True
            End If

            numPrice.Text = Format(.pmPrice, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            With nudProductCharge
                .Text = 0
                .Value = grdProductPrice.pcProductCharge * 100
            End With

            numProductFee.Text = Format(.pmProductFee, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            With nudProductTolerance
                .Text = 0
                .Value = grdProductPrice.pcProductTolerance * 100
            End With

            numMOQ.Text = Format(.pdProductMOQ, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            With nudDeliveryIn
                .Text = 0
                .Value = grdProductPrice.piDeliveryIn
            End With

            txtPriceNote.Text = .ptPriceNote
            bIntangibleProduct = .pbIntangibleItem

            If .VisibleRowCount > 0 Then
                pnlProductNameNo.Text = clsEagle.譯縮寫("Selected Product: ") & .psProductNameNo
                pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
                pnlPriceRange.Text = clsEagle.譯縮寫("Price range: ") & clsEagle.取價格範圍(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID, mdiBusinessSuite2.FORMAT_UNIT_PRICE, dteOfferDate.Value.Date)
            End If

        End With
        bItemChanged = False
        bToTextSub = False
    End Sub
    ''' <summary>
    ''' Resets the editor to defaults (price, fee and percentages 0, MOQ 1) and then looks for the
    ''' first dtProduct_Price_Store row whose ProductID equals iProductID. On a match it loads that
    ''' row, sets iPriceID and bProductInOffer, and stops. It does nothing while bNotInitialize is
    ''' false, and nudDeliveryIn keeps its value when no row matches.
    ''' </summary>
    Private Sub sbrReadDataSet_ProductPriceGrid()

        If bNotInitialize Then
            bProductInOffer = False
            iPriceID = 0
            numPrice.Text = Format(0, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            nudProductCharge.Text = 0
            nudProductCharge.Value = 0
            numProductFee.Text = Format(0, mdiBusinessSuite2.FORMAT_UNIT_PRICE)
            nudProductTolerance.Value = 0
            numMOQ.Text = Format(1, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)

            If grdProductPrice.RowCount > 0 Then
                For Each rwProductPrice In grdProductPrice.DataSet.Tables("dtProduct_Price_Store").Rows
                    If iProductID = rwProductPrice("ProductID") Then
                        bProductInOffer = True
                        iPriceID = rwProductPrice("PriceID")
                        numPrice.Text = Format(CDec(rwProductPrice("Price")), mdiBusinessSuite2.FORMAT_UNIT_PRICE)
                        With nudProductCharge
                            .Text = 0
                            .Value = CDec(rwProductPrice("ProductCharge")) * 100
                        End With
                        numProductFee.Text = Format(CDec(rwProductPrice("ProductFee")), mdiBusinessSuite2.FORMAT_UNIT_PRICE)
                        With nudProductTolerance
                            .Text = 0
                            .Value = CDec(rwProductPrice("ProductTolerance")) * 100
                        End With
                        numMOQ.Text = Format(CDec(rwProductPrice("ProductMOQ")), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        With nudDeliveryIn
                            .Text = 0
                            .Value = CInt(rwProductPrice("DeliveryIn"))
                        End With
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' True when any offer-level numeric control reports IsError; sbrDataGuard uses it to decide
    ''' whether New and Update are enabled.
    ''' </summary>
    Private Function fxInstructionDataError() As Boolean
        If nudOfferValid.IsError Or nudOfferTax.IsError Or nudOfferGST.IsError Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' True when any price control reports IsError or when price plus fee is negative: price 10
    ''' with fee -12 gives -2 and fails, while price -5 with fee 5 gives 0 and passes. CDec runs
    ''' only after every IsError check has passed.
    ''' </summary>
    Private Function fxItemDataError() As Boolean
        If numMOQ.IsError Or numPrice.IsError Or numProductFee.IsError Or nudDeliveryIn.IsError Or nudProductCharge.IsError Or nudProductTolerance.IsError Then
            Return True
        End If
        If CDec(numPrice.Text) + CDec(numProductFee.Text) < 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Sets enabled states for three cases: no offer with a customer offer being prepared, no offer
    ''' with the standard-price box checked, and an existing offer. It does nothing while a
    ''' sbrToText routine, an instruction read or a reset is running, or before initialization.
    ''' </summary>
    Private Sub sbrDataGuard()
        If Not bToTextSub And Not bReadInstruction And Not bReset And bNotInitialize Then
            ' The standard-price box can be changed only while no offer is selected and
            ' RIGHT_PRODUCT_SALE is 3 or more.
            If fcbOfferNo.SelectedValue <= 0 Then
                If mdiBusinessSuite2.RIGHT_PRODUCT_SALE >= 3 Then
                    chkStandardPrice.Enabled = True
                Else
                    chkStandardPrice.Enabled = False
                End If
                btnNext.Enabled = False
                If Not chkStandardPrice.Checked Then
                    fcbFieldWithCustomer.Enabled = True
                    fcbCustomer.Enabled = True
                    btnEditCompany.Enabled = True

                    fcbOfferNo.Enabled = True
                    dteOfferDate.Enabled = True

                    nudOfferValid.Enabled = True
                    dteOfferWETill.Enabled = True
                    chkShowOfferExpired.Enabled = True

                    btnPrint.Enabled = False

                    ' New needs a chosen customer, valid offer fields, at least one product, and
                    ' expired offers hidden.
                    If fcbCustomer.SelectedValue > 0 And Not fxInstructionDataError() And grdProduct.RowCount > 0 And Not chkShowOfferExpired.Checked Then
                        btnNew.Enabled = True
                    Else
                        btnNew.Enabled = False
                    End If

                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False
                    gbxUnitPrice.Enabled = False

                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                    btnImport.Enabled = False
                Else
                    fcbFieldWithCustomer.Enabled = False
                    fcbCustomer.Enabled = False
                    btnEditCompany.Enabled = False

                    fcbOfferNo.Enabled = False
                    dteOfferDate.Enabled = False

                    nudOfferValid.Enabled = False
                    dteOfferDate.Enabled = False
                    chkShowOfferExpired.Enabled = False

                    btnNew.Enabled = False
                    btnUpdate.Enabled = True
                    btnRemove.Enabled = True
                    gbxUnitPrice.Enabled = True
                    btnImport.Enabled = True
                    If grdProductPrice.VisibleRowCount > 0 Then
                        btnPrint.Enabled = True
                    Else
                        btnPrint.Enabled = False
                    End If

                    ' Add needs valid price fields and a product, and Correct needs valid fields
                    ' and an existing price row; Delete below needs only the price row, since it
                    ' sends no typed values.
                    If Not fxItemDataError() Then
                        If iProductID > 0 Then
                            btnAdd.Enabled = True
                        Else
                            btnAdd.Enabled = False
                        End If
                        If iPriceID > 0 Then
                            btnCorrect.Enabled = True
                        Else
                            btnCorrect.Enabled = False
                        End If
                    Else
                        btnAdd.Enabled = False
                        btnCorrect.Enabled = False
                    End If

                    If iPriceID > 0 Then
                        btnDelete.Enabled = True
                    Else
                        btnDelete.Enabled = False
                    End If
                End If
            Else
                fcbFieldWithCustomer.Enabled = False
                fcbCustomer.Enabled = False
                btnEditCompany.Enabled = False

                fcbOfferNo.Enabled = False
                dteOfferDate.Enabled = True

                nudOfferValid.Enabled = True
                dteOfferDate.Enabled = True
                chkShowOfferExpired.Enabled = False

                chkStandardPrice.Enabled = False

                btnNext.Enabled = True
                btnNew.Enabled = False
                btnRemove.Enabled = True
                gbxUnitPrice.Enabled = True
                btnImport.Enabled = True
                If grdProductPrice.VisibleRowCount > 0 Then
                    btnPrint.Enabled = True
                Else
                    btnPrint.Enabled = False
                End If

                If Not fxInstructionDataError() Then
                    btnUpdate.Enabled = True
                Else
                    btnUpdate.Enabled = False
                End If

                If Not fxItemDataError() Then
                    If iProductID > 0 Then
                        btnAdd.Enabled = True
                    Else
                        btnAdd.Enabled = False
                    End If
                    If iPriceID > 0 Then
                        btnCorrect.Enabled = True
                    Else
                        btnCorrect.Enabled = False
                    End If
                Else
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                End If

                If iPriceID > 0 Then
                    btnDelete.Enabled = True
                Else
                    btnDelete.Enabled = False
                End If
            End If
        End If
    End Sub

End Class
