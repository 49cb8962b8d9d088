' Copies the selected row of the material-cost grid or the purchase-order grid into the form's
' shared fields and input controls, works out the line totals, and turns buttons on or off to
' match the current state. Both transfer routines raise bToTextSub while they write, and
' sbrDataGuard does nothing while that flag is set. Loading a material-cost row first fills the
' controls from the quote, then calls sbrReadDataSet_PurchaseOrderGrid; if this order already
' holds a line for the same cost ID, that line's values replace the quote values. Totals are then
' recomputed from the controls. The two error functions feed the button rules in sbrDataGuard.
Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region " -------- Transfer To Text -------- "

    Private Sub sbrToText_MaterialCostGrid()

        Dim grd As MaterialCostGrid

        bToTextSub = True

        grd = grdMaterialCost
        grd.TransferToVariable()

        grd.CaptionText = clsEagle.譯句子("Quotation No: ") & grd.psQuoteNo

        Me.iCostID = grd.piCostID
        Me.iMaterialID = grd.piMaterialID
        Me.iQuoteID = grd.piQuoteID

        Me.sMaterialNameNo = grd.psMaterialNameNo

        ' Shipping method and payment mode are copied from the quote only for an order not yet
        ' created (iPurchaseInstID = 0), and only when the matching lock box is checked.
        If grd.VisibleRowCount > 0 And iPurchaseInstID = 0 Then
            If chkLockShip.Checked Then
                fcbShipMethod.SelectedValue = grd.piShipID
            End If

            If chkLockPayment.Checked Then
                fcbPaymentMode.SelectedValue = grd.piPaymentID
            End If

        End If

        dMaterialMOQ = grd.pdMaterialMOQ
        cMaterialTolerance = grd.pcMaterialTolerance
        numPurchaseFee.Text = Format(grd.pmMaterialFee, FORMAT_CURRENCY)
        numPurchaseCost.Text = Format(grd.pmCost, FORMAT_UNIT_COST)
        With nudPurchaseCharge
            .Text = CStr(0)
            ' The charge is kept as a fraction but shown as a percent, so 0.05 becomes 5.
            .Value = grdMaterialCost.pcMaterialCharge * 100
        End With

        ' This must run after iCostID is set above, because it searches purchase lines by that ID.
        ' On a match it overwrites the cost, fee, charge and note just loaded, and it sets
        ' dReceiveQuantity, which the minimum quantity below uses.
        sbrReadDataSet_PurchaseOrderGrid()

        ' A material row that was clicked and is not yet in the order starts with no entered
        ' quantity.
        If Not bCostInPurchase And bMouseUpMaterialCost Then
            dEnterPurchaseQuantity = 0
        End If

        ' ETA is the purchase date plus the quote's shipping days; with piShipIn = 14, it falls 14
        ' days after the purchase date.
        dtePurchaseETA.Value = DateAdd(DateInterval.Day, grd.piShipIn, dtePurchaseDate.Value.Date)

        If grd.VisibleRowCount > 0 Then
            ' The quantity cannot go below the larger of the MOQ and what has already been
            ' received. With an MOQ of 100 and 150 received, the minimum is 150.
            numPurchaseQuantity.NumberMin = System.Math.Max(grd.pdMaterialMOQ, dReceiveQuantity)
        End If
        numPurchaseQuantity.Digit = Format(System.Math.Max(grd.pdMaterialMOQ, dReceiveQuantity), FORMAT_MATERIAL_QUANTITY)

        cQuoteTax = grd.pcQuoteTax
        cQuoteGST = grd.pcQuoteGST

        ' This needs cQuoteTax and cQuoteGST, which are set just above, so it must come after
        ' them.
        sbrCalculateExtendedDiscountSum()

        txtPurchaseNote.Text = grd.ptCostNote

        pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & sMaterialNameNo
        pnlTax.Text = clsEagle.譯縮寫("Duty: ") & Format(cQuoteTax, FORMAT_PERCENT)
        pnlGST.Text = clsEagle.譯縮寫("VAT: ") & Format(cQuoteGST, FORMAT_PERCENT)
        pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & grd.psUnitSign

        ' Values loaded from a grid are not user edits, so the item is marked unchanged.
        bItemChanged = False
        bToTextSub = False

    End Sub

    ''' <summary>
    ''' Loads an existing purchase line. Unlike the material-cost version, it takes the ETA,
    ''' quantity and totals stored on the line instead of deriving them.
    ''' </summary>
    Private Sub sbrToText_PurchaseOrderGrid()

        Dim grd As PurchaseOrderGrid

        bToTextSub = True

        grd = grdPurchaseOrder
        grd.TransferToVariable()

        grd.CaptionText = clsEagle.譯句子("Purchase Item: ")

        Me.iCostID = grd.piCostID
        Me.iPurchaseID = grd.piPurchaseID

        Me.sMaterialNameNo = grd.psMaterialNameNo

        ' Material and quote IDs, and the in-purchase flag, change only when the grid has visible
        ' rows; otherwise they keep their previous values.
        If grd.VisibleRowCount > 0 Then
            iMaterialID = grd.piMaterialID
            iQuoteID = grd.piQuoteID
            bCostInPurchase = True
        End If

        dPurchaseQuantity = grd.pdPurchaseQuantity
        dReceiveQuantity = grd.pdClearQuantity
        dMaterialMOQ = grd.pdMaterialMOQ
        cMaterialTolerance = grd.pcMaterialTolerance

        numPurchaseCost.Text = Format(grd.pmPurchaseCost, FORMAT_UNIT_COST)
        numPurchaseFee.Text = Format(grd.pmPurchaseFee, FORMAT_CURRENCY)
        With nudPurchaseCharge
            .Text = CStr(0)
            .Value = grdPurchaseOrder.pcPurchaseCharge * 100
        End With

        ' The stored ETA is used as is; it is not recomputed from the shipping days.
        dtePurchaseETA.Value = grd.pyPurchaseETA
        If grd.VisibleRowCount > 0 Then
            numPurchaseQuantity.NumberMin = System.Math.Max(grd.pdMaterialMOQ, dReceiveQuantity)
        End If
        txtPurchaseNote.Text = grd.ptPurchaseNote

        ' The quantity shows the purchased amount, not the MOQ floor used for material rows.
        numPurchaseQuantity.Digit = Format(grd.pdPurchaseQuantity, FORMAT_MATERIAL_QUANTITY)

        cQuoteTax = grd.pcQuoteTax
        cQuoteGST = grd.pcQuoteGST

        ' Extended and discount totals come from the grid, so sbrCalculateExtendedDiscountSum is
        ' not called here.
        numPurchaseExtended.Text = Format(grd.pmPurchaseExtended, FORMAT_CURRENCY)
        mPurchaseDiscountSum = grd.pmPurchaseDiscountSum
        numPurchaseDiscountSum.Text = Format(grd.pmPurchaseDiscountSum, FORMAT_CURRENCY)
        txtPurchaseNote.Text = grd.ptPurchaseNote

        ' When the grid has no visible rows, the status panels keep their earlier text.
        If grd.VisibleRowCount > 0 Then

            pnlMaterialNameNo.Text = clsEagle.譯縮寫("Material: ") & sMaterialNameNo
            pnlTax.Text = clsEagle.譯縮寫("Duty: ") & Format(cQuoteTax, FORMAT_PERCENT)
            pnlGST.Text = clsEagle.譯縮寫("VAT: ") & Format(cQuoteGST, FORMAT_PERCENT)
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & grd.psUnitSign

        End If

        bItemChanged = False
        bToTextSub = False

    End Sub

#End Region

#Region " -------- Read DataSet -------- "

    ''' <summary>
    ''' Runs only when bNotInitialize is set. It zeroes the purchase fields, then scans
    ''' dtPurchaseOrder_Cost for a row whose CostID equals iCostID and stops at the first match, so
    ''' a later duplicate is ignored. With no match, the fields stay at zero and the controls keep
    ''' whatever the caller put in them.
    ''' </summary>
    Private Sub sbrReadDataSet_PurchaseOrderGrid()

        If bNotInitialize Then
            bCostInPurchase = False

            iPurchaseID = 0
            dPurchaseQuantity = 0
            dReceiveQuantity = 0
            mPurchaseDiscountSum = 0

            If grdPurchaseOrder.RowCount > 0 Then
                For Each rwPurchaseOrder In grdPurchaseOrder.DataSet.Tables("dtPurchaseOrder_Cost").Rows
                    If iCostID = CInt(rwPurchaseOrder.Item("CostID")) Then
                        bCostInPurchase = True

                        iPurchaseID = CInt(rwPurchaseOrder.Item("PurchaseID"))
                        dPurchaseQuantity = CDec(rwPurchaseOrder.Item("PurchaseQuantity"))
                        dReceiveQuantity = CDec(rwPurchaseOrder.Item("ClearQuantity"))
                        numPurchaseCost.Text = Format(CDec(rwPurchaseOrder.Item("PurchaseCost")), FORMAT_UNIT_COST)
                        numPurchaseFee.Text = Format(CDec(rwPurchaseOrder.Item("PurchaseFee")), FORMAT_UNIT_COST)
                        With nudPurchaseCharge
                            .Text = CStr(0)
                            ' PurchaseCharge is stored as a fraction; times 100 gives the percent
                            ' shown in the control.
                            .Value = CDec(rwPurchaseOrder.Item("PurchaseCharge")) * 100
                        End With

                        mPurchaseDiscountSum = CDec(rwPurchaseOrder.Item("PurchaseDiscountSum"))
                        txtPurchaseNote.Text = CStr(rwPurchaseOrder.Item("PurchaseNote"))

                        Return
                    End If
                Next
            End If
        End If

    End Sub

#End Region

#Region " -------- Calculate -------- "
    ''' <summary>
    ''' Both totals are computed only when all five inputs hold numbers; otherwise both show zero.
    ''' Percent controls are divided by 100 to get fractions. The extended total is the pre-tax
    ''' amount for goods. The discount sum also applies the discount, duty and VAT rates.
    ''' </summary>
    Private Sub sbrCalculateExtendedDiscountSum()

        If nudPurchaseDiscount.IsNumber And numPurchaseQuantity.IsNumber And numPurchaseCost.IsNumber And numPurchaseFee.IsNumber And nudPurchaseCharge.IsNumber Then
            numPurchaseExtended.Text = Format(clsEagle.算項目_稅前小計(CDec(numPurchaseCost.Text), CDec(numPurchaseFee.Text), nudPurchaseCharge.Value / 100, CDec(numPurchaseQuantity.Text), EagleClass.eTaxType.GOOD), FORMAT_CURRENCY)
            numPurchaseDiscountSum.Text = Format(clsEagle.算項目_稅後折扣小計(CDec(numPurchaseCost.Text), CDec(numPurchaseFee.Text), nudPurchaseCharge.Value / 100, CDec(numPurchaseQuantity.Text), nudPurchaseDiscount.Value / 100, cQuoteTax, cQuoteGST), FORMAT_CURRENCY)

        Else
            numPurchaseExtended.Text = Format(0, FORMAT_CURRENCY)
            numPurchaseDiscountSum.Text = Format(0, FORMAT_CURRENCY)

        End If

    End Sub
#End Region

#Region " -------- Data Error -------- "

    ''' <summary>
    ''' At the instruction level, only the discount is checked.
    ''' </summary>
    Private Function fxInstructionDataError() As Boolean
        If nudPurchaseDiscount.IsError Then
            Return True
        End If
        Return False
    End Function

    Private Function fxItemDataError() As Boolean

        ' For quantity, NotNumber is used, so an empty or non-numeric entry blocks the item. The
        ' other inputs are checked with IsError, and the discount sum is checked for overflow.
        If (numPurchaseQuantity.NotNumber Or numPurchaseCost.IsError Or _
            numPurchaseFee.IsError Or nudPurchaseCharge.IsError Or _
            numPurchaseDiscountSum.IsOverflow) Then
            Return True
        End If
        Return False

    End Function

#End Region

#Region " -------- Data Guard -------- "

    'No Event
    Private Sub sbrDataGuard()

        ' No button state changes while grids are transferring, an instruction is being read, or
        ' the form is resetting, or while bNotInitialize is False.
        If Not bToTextSub And Not bReadInstruction And Not bReset Then
            If bNotInitialize Then
                ' With no order loaded, the header fields stay open and item editing stays closed.
                ' New needs a selected supplier, at least one cost row and a valid discount.
                If iPurchaseInstID <= 0 Then
                    fcbFieldWithSupplier.Enabled = True
                    fcbSupplierWithQuotePurchase.Enabled = True
                    fcbPurchaseNo.Enabled = True
                    fcbShipOrganization.Enabled = RIGHT_GLOBAL
                    fcbBillOrganization.Enabled = RIGHT_GLOBAL
                    btnNext.Enabled = False

                    btnPrint.Enabled = False
                    If CInt(fcbSupplierWithQuotePurchase.SelectedValue) <= 0 Or grdMaterialCost.RowCount <= 0 Or fxInstructionDataError() Then
                        btnNew.Enabled = False
                    Else
                        btnNew.Enabled = True

                    End If

                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False

                    gbxPurchaseItem.Enabled = False
                    btnAdd.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False

                    btnPurchaseDeposit.Enabled = False
                Else
                    ' Once an order is loaded, its supplier and number can no longer be changed.
                    fcbFieldWithSupplier.Enabled = False
                    fcbSupplierWithQuotePurchase.Enabled = False
                    fcbPurchaseNo.Enabled = False
                    btnNext.Enabled = True

                    btnNew.Enabled = False

                    ' A printed order becomes read-only, so every editing control is disabled.
                    If Not bPurchaseInstPrint Then
                        fcbShipOrganization.Enabled = RIGHT_GLOBAL
                        fcbBillOrganization.Enabled = RIGHT_GLOBAL
                        btnRemove.Enabled = True

                        gbxPurchaseItem.Enabled = True
                        If grdPurchaseOrder.VisibleRowCount > 0 Then btnPrint.Enabled = True Else btnPrint.Enabled = False

                        ' A deposit needs a positive order amount and a finance right of at least
                        ' 3.
                        If Not fxInstructionDataError() And CDec(numPurchaseInstAmount.Text) > 0 And RIGHT_FINANCE_TOOL >= 3 Then
                            btnPurchaseDeposit.Enabled = True
                        Else
                            btnPurchaseDeposit.Enabled = False
                        End If
                        If Not fxInstructionDataError() Then btnUpdate.Enabled = True Else btnUpdate.Enabled = False
                        If Not fxItemDataError() Then
                            ' Add needs a selected cost row, and Correct needs an existing
                            ' purchase line. Delete, below, depends only on that line existing,
                            ' not on item errors.
                            If iCostID > 0 Then btnAdd.Enabled = True Else btnAdd.Enabled = False
                            If iPurchaseID > 0 Then btnCorrect.Enabled = True Else btnCorrect.Enabled = False
                        Else
                            btnAdd.Enabled = False
                            btnCorrect.Enabled = False
                        End If
                        If iPurchaseID > 0 Then btnDelete.Enabled = True Else btnDelete.Enabled = False
                    Else
                        fcbShipOrganization.Enabled = False
                        fcbBillOrganization.Enabled = False
                        btnPrint.Enabled = False
                        btnPurchaseDeposit.Enabled = False
                        btnUpdate.Enabled = False
                        btnRemove.Enabled = False

                        gbxPurchaseItem.Enabled = False
                        btnAdd.Enabled = False
                        btnCorrect.Enabled = False
                        btnDelete.Enabled = False
                    End If
                End If
            End If
        End If

    End Sub

#End Region

End Class
