' Drives a material purchase form: a purchase instruction identified by iBuyInstID, its item grid
' grdMaterialBuy, and a cost grid grdMaterialCost filtered by supplier quote and buy date. Control
' events record whether instruction-level fields (bInstructionChanged) or item-level fields
' (bItemChanged) were edited, then usually call sbrDataGuard and sbrVariable to refresh the form's
' state. The flags bNotInitialize, bReset, bToTextSub and bReadInstruction decide whether a
' handler acts, so that filling controls from code is not counted as a user edit. batReset puts
' the form back to an empty purchase, btnNew_Click creates an instruction through clsEagle and
' selects it, btnBillSettled_Click records payment, and btnNext_Click may delete an empty
' instruction before resetting.
Partial Public Class frmMaterialBuy
    Inherits System.Windows.Forms.Form

#Region "Declaration"
    Dim clsEagle As EagleClass
    Dim clsNebula As NebulaClassLibrary.NebulaClass
    Dim clsMDI As clsMDIClass

    ''' <summary>
    ''' Offset passed to clsNebula.編自動日期碼 when generating a purchase number; btnNew_Click raises it
    ''' on each retry.
    ''' </summary>
    Private iSecondAdd As Integer
    Private iReceptionOrgID As Integer
    ''' <summary>
    ''' Currency of the current supplier. batReset sets it to CURRENCY_ID, and the conversion
    ''' dialogs use it as the target currency.
    ''' </summary>
    Private iSupplierCurID As Integer
    ''' <summary>
    ''' Key of the purchase instruction being edited; zero or less means none exists yet, which
    ''' batReload_grdMaterialBuyByBuyInst maps to the filter -1.
    ''' </summary>
    Private iBuyInstID As Integer
    Private iBuyID As Integer
    Private iMaterialID As Integer
    Private sMaterialNameNo As String
    Private sBuyNo As String
    Private sCurrencySymbol As String
    Private sBuyFrom As String
    Private sReceptionAttention As String
    Private dEnterBuyQuantity As Decimal
    Private dBuyQuantity As Decimal
    Private dQuantityOut As Decimal
    Private dMaterialStock As Decimal
    ''' <summary>
    ''' Minimum order quantity. It is the default floor for numBuyQuantity.NumberMin, and batReset
    ''' sets it to 1.
    ''' </summary>
    Private dMaterialMOQ As Decimal
    ''' <summary>
    ''' Taxed total from batCalculateTotal_CorrectBuyInstAmount_PaymentDone, rounded to
    ''' DECIMAL_CURRENCY; it also caps numBuyInstPaid.
    ''' </summary>
    Private mBuyInstAmount As Decimal
    Private mBuyTaxedTotal As Decimal

    Private bMaterialInBuy As Boolean
    Private bIntangibleItem As Boolean
    Private bFinanceToolLic As Boolean
    Private bShipToStock As Boolean
    Dim bMouseUpMaterialCost, bMouseUpMaterialBuy As Boolean

    ''' <summary>
    ''' Holds the Yes/No/Cancel answer from btnNext_Click's prompt about an empty instruction.
    ''' </summary>
    Private mbrYesNoCancel As MsgBoxResult

    ''' <summary>
    ''' Every change handler here does its work only while this is True, so events raised before the
    ''' form is ready do nothing.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bKeyUpEvent As Boolean
    ''' <summary>
    ''' True only while batReset runs, so the change events its control writes raise do not mark
    ''' edits.
    ''' </summary>
    Private bReset As Boolean
    Private bToTextSub As Boolean
    ''' <summary>
    ''' Dirty flag for header fields (date, remark, payment number, paid amount). It is cleared by
    ''' batReset and after a successful btnNew_Click.
    ''' </summary>
    Private bInstructionChanged As Boolean
    ''' <summary>
    ''' Dirty flag for item fields. It is set only when an instruction already exists (iBuyInstID
    ''' &gt; 0).
    ''' </summary>
    Private bItemChanged As Boolean
    Private bReadInstruction As Boolean

    Friend WithEvents fcbShipMethod As BusinessSuite2.FieldComboBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents fcbPaymentMode As BusinessSuite2.FieldComboBox
    Friend WithEvents numBuyInstAmount As RalleTro.NumberBox
    Friend WithEvents numBuySurcharge As RalleTro.NumberBox
    Friend WithEvents txtBuyRemark As System.Windows.Forms.TextBox
    Friend WithEvents dteBuyDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents nudBuyGST As RalleTro.NumberUpDown
    Friend WithEvents nudBuyTax As RalleTro.NumberUpDown
    Friend WithEvents nudBuyDiscount As RalleTro.NumberUpDown
    Friend WithEvents numBuyFee As RalleTro.NumberBox
    Friend WithEvents lblBuyFee As System.Windows.Forms.Label
    Friend WithEvents numBuyQuantity As RalleTro.NumberBox
    Friend WithEvents lblBuyCost As System.Windows.Forms.Label
    Friend WithEvents numBuyCost As RalleTro.NumberBox
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents fcbSupplier As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbFieldWithSupplier As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbCategoryWithMaterial As BusinessSuite2.FieldComboBox
    Friend WithEvents numBuyInstPaid As RalleTro.NumberBox
    Friend WithEvents fcbBuyNo As BusinessSuite2.FieldComboBox
    Friend WithEvents chkShipToStock As System.Windows.Forms.CheckBox
    Friend WithEvents fcbReceptionOrganization As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbReceptionAttention As BusinessSuite2.FieldComboBox
    Friend WithEvents txtReceptionAddress As System.Windows.Forms.TextBox
#End Region

#Region "Enter - Leave"
    ''' <summary>
    ''' Opens a currency conversion dialog for the unit cost, but only when the field is editable
    ''' and the configured edition is "Professional". The dialog starts from the current value, or 0
    ''' if the text is not numeric, and uses the buy date as the rate date. The field is overwritten
    ''' only when the dialog reports rbConvert.
    ''' </summary>
    Private Sub numBuyCost_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not numBuyCost.ReadOnly And CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
            Dim frmShowConvert As New frmConvertCurrency
            With frmShowConvert
                .Text = clsEagle.譯句子("Convert Cost")
                .infAmount.Text = lblBuyCost.Text
                .riToCurrencyID = iSupplierCurID
                If numBuyCost.IsNumber Then
                    .rdToAmount = CType(numBuyCost.Text, Decimal)
                Else
                    .rdToAmount = 0
                End If
                .ryRateAsAt = dteBuyDate.Value.Date
                .rsAmountFormat = FORMAT_UNIT_COST
                .ShowDialog()

                If .rbConvert Then
                    ' The result uses FORMAT_UNIT_COST, whereas the fee handler below uses
                    ' FORMAT_CURRENCY.
                    numBuyCost.Text = Format(.rdToAmount, FORMAT_UNIT_COST)
                End If
            End With
            ' The dialog was shown modally, so it is disposed here once its result has been read.
            frmShowConvert.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as numBuyCost_DoubleClick, applied to the fee and using currency formatting.
    ''' </summary>
    Private Sub numBuyFee_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not numBuyFee.ReadOnly And CStr(CONFIG_HASHTABLE("Edition")) = "Professional" Then
            Dim frmShowConvert As New frmConvertCurrency
            With frmShowConvert
                .Text = clsEagle.譯句子("Convert Fee")
                .infAmount.Text = lblBuyFee.Text
                .riToCurrencyID = iSupplierCurID
                If numBuyFee.IsNumber Then
                    .rdToAmount = CType(numBuyFee.Text, Decimal)
                Else
                    .rdToAmount = 0
                End If
                .ryRateAsAt = dteBuyDate.Value.Date
                .rsAmountFormat = FORMAT_CURRENCY
                .ShowDialog()

                If .rbConvert Then
                    numBuyFee.Text = Format(.rdToAmount, FORMAT_CURRENCY)
                End If
            End With
            frmShowConvert.Dispose()
        End If
    End Sub
#End Region

#Region "Click"
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        ' Opens the tutorial topic in the default browser. If Process.Start throws, the same
        ' address is shown in a message so the user can open it by hand.
        Try
            System.Diagnostics.Process.Start(DOMAIN + "/?ProductID=" + CType(PRODUCT_ID, String) + "&Version=" + CType(PRODUCT_VERSION, String) + "&TopicID=151#Material_Buying")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" + DOMAIN + "/?ProductID=" + CType(PRODUCT_ID, String) + "&Version=" + CType(PRODUCT_VERSION, String) + "&TopicID=151#Material_Buying' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Toggling quote-based costing reloads the cost grid under the new filter, redisplays it, and
    ''' then re-evaluates the form.
    ''' </summary>
    Private Sub chkSupplierQuote_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSupplierQuote.CheckedChanged
        If bNotInitialize Then
            batReload_grdMaterialCostBySupplierQuoteAsAt()
            sbrToText_MaterialCostGrid()
            sbrDataGuard()
        End If
    End Sub

    Private Sub chkShowBillPaymentDone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowBillPaymentDone.CheckedChanged
        If bNotInitialize Then
            ' Rebuilds the purchase-number list so it shows either settled or unsettled purchases,
            ' depending on the checkbox.
            With fcbBuyNo
                .DisplayField = FieldComboBox.eField.BuyNo
                If chkShowBillPaymentDone.Checked Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If

                .DisplayField = FieldComboBox.eField.BuyNo
                .LoadDataSet()
                ' With no supplier selected (0), the list filter is set to -2 instead of 0.
                If CInt(fcbSupplier.SelectedValue) = 0 Then
                    .ViewBySupplierID = -2
                Else
                    .ViewBySupplierID = fcbSupplier.SelectedValue
                End If
                ' During key-up driven updates the current selection is kept; otherwise it is
                ' cleared.
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With
        End If
    End Sub

    Private Sub chkShipToStock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The warehouse date is only meaningful when goods ship to stock.
        If chkShipToStock.Checked Then
            dteWarehouseDate.Enabled = True
        Else
            dteWarehouseDate.Enabled = False
        End If

        If bNotInitialize And Not bReset Then
            With grdMaterialBuy
                If .VisibleRowCount > 0 Then
                    ' For tangible stock shipments, the minimum quantity is kept high enough that
                    ' the result never goes below available stock. Example: stock 10, grid
                    ' quantity 15, MOQ 1 gives 10 >= 14 false, so the minimum is 15 - 10 = 5. With
                    ' stock 20 the test 20 >= 14 holds and the minimum stays at MOQ 1.
                    If chkShipToStock.Checked And Not bIntangibleItem Then
                        dMaterialStock = clsEagle.算材料庫存(iMaterialID)
                        If dMaterialStock >= (.pdBuyQuantity - dMaterialMOQ) Then
                            numBuyQuantity.NumberMin = dMaterialMOQ
                        Else
                            numBuyQuantity.NumberMin = .pdBuyQuantity - dMaterialStock
                        End If
                    Else
                        numBuyQuantity.NumberMin = dMaterialMOQ
                    End If
                    numBuyQuantity.Text = Format(dBuyQuantity, FORMAT_MATERIAL_QUANTITY)
                Else
                    ' With no items in the grid, the quantity box goes back to 1.
                    numBuyQuantity.Text = Format(1, FORMAT_MATERIAL_QUANTITY)
                End If
            End With
            ' Counts as an item edit only when the change came from the user and an instruction
            ' exists.
            If Not bToTextSub And iBuyInstID > 0 Then bItemChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub dteBuyDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteBuyDate.ValueChanged
        If bNotInitialize Then
            ' The cost grid is filtered by quote as-at date, so a new buy date needs a reload.
            batReload_grdMaterialCostBySupplierQuoteAsAt()
            sbrToText_MaterialCostGrid()

            ' While the purchase has no items, the warehouse date follows the buy date.
            If grdMaterialBuy.VisibleRowCount = 0 Then dteWarehouseDate.Value = dteBuyDate.Value.Date
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
            sbrDataGuard()
        End If
    End Sub

    Private Sub numBuyInstPaid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize And Not bReset And Not bReadInstruction Then
            ' With bFinanceToolLic set, a change to the paid amount does not mark the instruction
            ' as changed.
            If bFinanceToolLic Then
                ' The flag keeps whatever earlier edits have set.
            Else
                bInstructionChanged = True
            End If
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the header text fields. It marks the instruction dirty only when the user
    ''' makes the edit.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuyRemark.TextChanged, txtPaymentNo.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the item fields (warehouse date, note). It only matters once an
    ''' instruction exists.
    ''' </summary>
    Private Sub Item_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteWarehouseDate.ValueChanged, txtBuyNote.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub And iBuyInstID > 0 Then
            bItemChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user relabel controls on this form. Changes are applied only when the dialog
    ''' returns non-empty text.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowLabel As New frmChangeLabel
        With frmShowLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
                ' A reverse relabel also resets both grids to their auto column styles and
                ' re-translates the whole form.
                If .rbReverse Then
                    grdMaterialCost.ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto
                    grdMaterialBuy.ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuy_Auto
                    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
                End If
            End If
        End With
        frmShowLabel.Dispose()
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmShowHelp As New frmHelp
        With frmShowHelp
            ' Loads help text keyed by this form's name, then fills status panels that summarise
            ' why actions may be blocked.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                .Text = sMaterialNameNo
            End With

            If numBuyQuantity.IsNumber Then
                With .pnlStatus1
                    ' Reports lack of stock only for tangible ship-to-stock purchases where either
                    ' the buy quantity or the outgoing quantity exceeds stock. Example: stock 5
                    ' with buy quantity 8 gives "Lack stock".
                    If bShipToStock And (dBuyQuantity > dMaterialStock Or dQuantityOut > dMaterialStock) And Not bIntangibleItem Then
                        .Text = clsEagle.譯句子("Lack stock")
                    Else
                        .Text = clsEagle.譯句子("Enough stock")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't reduce (return) quantity exceed stock balance or Delete if Lack stock." + vbCrLf + "For Ship-To-Stock only")
                End With

                With .pnlStatus2
                    ' Example: MOQ 10 with 6 in the quantity box gives "Below MOQ".
                    If dMaterialMOQ > CType(numBuyQuantity.Text, Decimal) Then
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

            ' The payment panels are filled only when the purchase has item rows; they query the
            ' instruction's started and done payment state.
            If grdMaterialBuy.RowCount > 0 Then
                With .pnlStatus3
                    If clsEagle.查已開始(EagleClass.eTable.MATERIALBUYINSTRUCTION, iBuyInstID, EagleClass.eStarted.PAYMENT) Then
                        .Text = clsEagle.譯句子("Start pay")
                    Else
                        .Text = clsEagle.譯句子("Not yet pay")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if paid")
                End With

                With .pnlStatus4
                    If clsEagle.查已完成(EagleClass.eTable.MATERIALBUYINSTRUCTION, iBuyInstID, EagleClass.eDone.PAYMENT) Then
                        .Text = clsEagle.譯句子("Fully paid")
                    Else
                        .Text = clsEagle.譯句子("Not fully pay")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Fully paid")
                End With
            End If
            .ShowDialog()
        End With
        frmShowHelp.Dispose()
    End Sub
#End Region

#Region "Reset_Reload_FCB_ShowAmount"
    ''' <summary>
    ''' Returns the form to an empty new-purchase state. bReset is set first and cleared last, so
    ''' the many control writes in between do not raise dirty flags or run edit logic in the change
    ''' handlers.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iBuyID = 0
        iBuyInstID = 0
        iMaterialID = 0
        dEnterBuyQuantity = 0
        bMouseUpMaterialCost = True
        bMouseUpMaterialBuy = False
        sMaterialNameNo = ""
        sBuyFrom = ""
        sReceptionAttention = ""

        btnBuySettled.Visible = False
        chkSupplierQuote.Enabled = True
        chkSupplierQuote.Checked = False
        dteBuyDate.Value = Today
        nudBuyTax.Text = 0
        nudBuyGST.Text = 0
        numBuySurcharge.Text = Format(0, FORMAT_CURRENCY)
        nudBuyDiscount.Text = 0
        numBuyInstAmount.Text = Format(0, FORMAT_CURRENCY)
        With numBuyInstPaid
            ' Lifts the cap on the paid amount; batCalculateTotal_CorrectBuyInstAmount_PaymentDone
            ' later lowers it to the real total.
            .NumberMax = 9999999999999.99D
            .Text = Format(0, FORMAT_CURRENCY)
        End With
        ' The reception address defaults to this organization's mailing address.
        txtReceptionAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID, EagleClass.eGetString.MAIL_ADDRESS)
        txtPaymentNo.ResetText()
        txtBuyRemark.ResetText()

        fcbCategoryWithMaterial.ResetBox()
        fcbPaymentMode.SelectedValue = 0
        fcbShipMethod.SelectedValue = 0
        With fcbSupplier
            .LoadDataSet()
            ' The supplier list is reloaded and filtered by the selected field before it is
            ' cleared.
            .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
            .ViewBySupplierIDMid = 0
            .ResetBox()
        End With

        With fcbBuyNo
            .LoadDataSet()
            ' The purchase-number list uses the same -2 filter as when no supplier is selected.
            .ViewBySupplierID = -2
            .ResetBox()
        End With

        fcbReceptionOrganization.SelectedValue = ORGANIZATION_ID
        txtReceivedBy.Text = fcbReceptionOrganization.Text
        With fcbReceptionAttention
            .ViewByOrganizationIDMid = ORGANIZATION_ID
            .ResetBox()
            fcbReceptionAttention.SelectedValue = LOGIN_PERSON_ID
        End With
        ' The MOQ is set before the quantity box, which shows it as the default quantity.
        dMaterialMOQ = 1
        With numBuyQuantity
            .NumberMin = 0
            .Text = Format(dMaterialMOQ, FORMAT_MATERIAL_QUANTITY)
            .Digit = Format(0, FORMAT_MATERIAL_QUANTITY)
        End With
        ' Reloads both grids while iBuyInstID is 0, so the item grid is queried with -1, and then
        ' pushes both grids' current rows to the controls.
        batReload_grdMaterialCostBySupplierQuoteAsAt()
        batReload_grdMaterialBuyByBuyInst()

        sbrToText_MaterialBuyGrid()
        sbrToText_MaterialCostGrid()

        ' The currency falls back to the default CURRENCY_ID until a supplier is chosen.
        iSupplierCurID = CURRENCY_ID
        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, CURRENCY_ID, EagleClass.eGetString.KEY)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") + sCurrencySymbol

        bMaterialInBuy = False
        bReadInstruction = False
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub

    ''' <summary>
    ''' Skipped while an instruction is being read. The quote filter (QuoteID 0 with the supplier)
    ''' applies only when the checkbox is ticked and a supplier (&gt; 0) is selected; otherwise it
    ''' uses QuoteID -2 and SupplierID 0.
    ''' </summary>
    Private Sub batReload_grdMaterialCostBySupplierQuoteAsAt()
        If Not bReadInstruction Then
            With grdMaterialCost
                If chkSupplierQuote.Checked And CInt(fcbSupplier.SelectedValue) > 0 Then
                    .FindByQuoteID = 0
                    .FindBySupplierID = fcbSupplier.SelectedValue
                Else
                    .FindByQuoteID = -2
                    .FindBySupplierID = 0
                End If
                .FindByQuoteAsAt = dteBuyDate.Value.Date
                .LoadMaterialCost()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Loads the items of the current instruction, using -1 as the filter when none exists.
    ''' </summary>
    Private Sub batReload_grdMaterialBuyByBuyInst()
        With grdMaterialBuy
            If iBuyInstID <= 0 Then
                .FindByBuyInstID = -1
            Else
                .FindByBuyInstID = iBuyInstID
            End If
            .LoadMaterialBuy()
        End With
    End Sub

    ''' <summary>
    ''' Filters contacts to the selected reception organization and refreshes the address. Any value
    ''' of 0 or above is looked up, while a negative value clears the field.
    ''' </summary>
    Private Sub batView_fcbReceptionAttention_GetReceptionAddress_ByReceptionOrganization()
        With fcbReceptionAttention
            .ViewByOrganizationIDMid = fcbReceptionOrganization.SelectedValue
            If Not bKeyUpEvent Then .SelectedValue = 0
        End With

        If CInt(fcbReceptionOrganization.SelectedValue) >= 0 Then
            txtReceptionAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, fcbReceptionOrganization.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        Else
            txtReceptionAddress.ResetText()
        End If
    End Sub
#End Region

#Region "Calculate_ShowAmount_UpdatePaid"
    ''' <summary>
    ''' Recomputes the taxed total, rounded to DECIMAL_CURRENCY, and caps the paid box at that
    ''' total. The formatted text is written first because the following update call reads it from
    ''' numBuyInstAmount.Text. The taxed subtotal is then read into mBuyTaxedTotal.
    ''' </summary>
    Private Sub batCalculateTotal_CorrectBuyInstAmount_PaymentDone()
        mBuyInstAmount = Math.Round(clsEagle.算材料購買指示_稅後總額(iBuyInstID), DECIMAL_CURRENCY)
        numBuyInstPaid.NumberMax = mBuyInstAmount
        numBuyInstAmount.Text = Format(mBuyInstAmount, FORMAT_CURRENCY)

        clsEagle.更材料購買指示總額_驗已付錢(iBuyInstID, numBuyInstAmount.Text, EagleClass.ePOP.ALL)
        mBuyTaxedTotal = Math.Round(clsEagle.算材料購買指示稅後小計(iBuyInstID), DECIMAL_CURRENCY)
    End Sub
#End Region

#Region "Buttons"
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim bContinueBuyInst As Boolean = True
        With clsEagle
            ' An existing instruction with no items triggers a prompt. Yes deletes it and
            ' continues, No keeps it and continues, and Cancel or closing the box leaves the form
            ' unchanged.
            If iBuyInstID > 0 And grdMaterialBuy.RowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Supplier Sale No '") + fcbBuyNo.Text.Trim + .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Buying"))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除材料購買指示(iBuyInstID, EagleClass.ePOP.ALL)
                    Case MsgBoxResult.No
                    Case Else
                        bContinueBuyInst = False
                End Select
            End If
        End With
        ' The reset comes first, then sbrApplyParameter, sbrDataGuard and sbrVariable, after which
        ' focus returns to the supplier box for the next purchase.
        If bContinueBuyInst Then
            batReset()
            sbrApplyParameter()
            sbrDataGuard()
            sbrVariable()
            fcbSupplier.Focus()
        End If
    End Sub

    Private Sub btnBillSettled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuySettled.Click
        With clsEagle
            ' Records payment of the full instruction amount with the entered payment number. On
            ' success the paid box mirrors the amount.
            .更材料購買指示付錢_驗已付錢(iBuyInstID, txtPaymentNo.Text, numBuyInstAmount.Text, EagleClass.ePOP.ALL)

            If .pbSuccess Then
                numBuyInstPaid.Text = numBuyInstAmount.Text
                sbrDataGuard()
                sbrVariable()
                btnNext.Focus()
            End If
        End With
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With clsEagle
            ' With no purchase number typed, one is generated as "u" plus a date-based code and
            ' creation is retried with a larger offset while clsEagle.pbExist stays True. Offsets
            ' 0 to 299 are tried, so there are at most 300 attempts, and an error is shown if the
            ' last one still exists.
            If Trim(fcbBuyNo.Text) = "" Then
                iSecondAdd = 0
                Do
                    sBuyNo = "u" + clsNebula.編自動日期碼(dteBuyDate.Value, iSecondAdd)
                    iSecondAdd += 1
                    fcbBuyNo.Text = sBuyNo
                    ' Rates are entered as percentages and stored as fractions, for example
                    ' nudBuyTax 7 becomes 0.07. The retry loop passes ePOP.NONE, whereas the
                    ' typed-number branch passes ePOP.ALL.
                    .新材料購買指示(fcbSupplier.SelectedValue, iSupplierCurID, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, EMPLOYEE_ID, ORGANIZATION_ID, sBuyFrom, sBuyNo, dteBuyDate.Value.Date, nudBuyTax.Value / 100, nudBuyGST.Value / 100, CType(numBuySurcharge.Text, Decimal), nudBuyDiscount.Value / 100, iReceptionOrgID, fcbReceptionAttention.SelectedValue, sReceptionAttention, txtReceivedBy.Text, txtReceptionAddress.Text, txtPaymentNo.Text, txtBuyRemark.Text, chkSupplierQuote.Checked, EagleClass.ePOP.NONE)
                Loop While .pbExist = True And iSecondAdd <> 300
                If .pbExist = True Then
                    MsgBox(.譯句子("Error when attempt to create Supplier Sale No"))
                End If
            Else
                .新材料購買指示(fcbSupplier.SelectedValue, iSupplierCurID, fcbShipMethod.SelectedValue, fcbPaymentMode.SelectedValue, EMPLOYEE_ID, ORGANIZATION_ID, sBuyFrom, fcbBuyNo.Text, dteBuyDate.Value.Date, nudBuyTax.Value / 100, nudBuyGST.Value / 100, CType(numBuySurcharge.Text, Decimal), nudBuyDiscount.Value / 100, iReceptionOrgID, fcbReceptionAttention.SelectedValue, sReceptionAttention, txtReceivedBy.Text, txtReceptionAddress.Text, txtPaymentNo.Text, txtBuyRemark.Text, chkSupplierQuote.Checked, EagleClass.ePOP.ALL)
            End If

            If .pbSuccess Then
                ' After a successful create, the number list is reloaded to show unsettled
                ' purchases for this supplier with the new instruction selected. bReset guards
                ' that reselection so it is not treated as a user edit.
                chkShowBillPaymentDone.Checked = False
                iBuyInstID = .piBuyInstID
                With fcbBuyNo
                    bReset = True
                    .LoadDataSet()
                    .ViewBySupplierID = fcbSupplier.SelectedValue
                    .SelectedValue = iBuyInstID
                    bReset = False
                End With
                sbrApplyParameter()
                ' The new instruction was just saved, so its header fields start out clean.
                bInstructionChanged = False
            End If
            ' The form is re-evaluated and focus moves to the cost grid whether or not creation
            ' succeeded.
            sbrDataGuard()
            sbrVariable()
            grdMaterialCost.Focus()
        End With
    End Sub
#End Region
End Class
