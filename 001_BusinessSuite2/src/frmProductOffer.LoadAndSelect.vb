' Code-behind for the product offer form: it configures the controls from options and config,
' loads the lists and grids, and keeps the customer, offer number, attention, tax, GST, dates and
' grids in step as the user changes them. Load runs sbrApplyOption, sbrApplyConfig and
' sbrApplyInitialize, then sets bNotInitialize, which every change handler checks so that events
' raised while loading are ignored. Shared flags (bReset, bFieldSelect, bReadInstruction,
' bToTextSub, bKeyUpEvent, bCellChange) stop one handler's control updates from re-running another
' handler's logic. Most handlers end with sbrDataGuard then sbrVariable, and Closing checks
' bInstructionChanged and bItemChanged before letting the form go.
Partial Public Class frmProductOffer
    Inherits System.Windows.Forms.Form

#Region " Debug Window "

    ''' <summary>
    ''' Puts the current customer, product, offer, price, valid-till date and bProductInOffer into
    ''' the window title, but only when mdiBusinessSuite2.DESIGN is true, so the caption shows live
    ''' state while handlers run.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "Cus:" & CStr(fcbCustomer.SelectedValue) & " Prd:" & iProductID & " Ofr:" & CStr(fcbOfferNo.SelectedValue) & " Prc:" & iPriceID & " Till:" & yOfferWETill.Date & " PrdInOfr:" & bProductInOffer
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Copies the connection settings into clsEagle and clsMDI first, because the 取選擇值 lookups
    ''' below go through clsEagle for the current ORGANIZATION_ID.
    ''' </summary>
    Private Sub sbrApplyOption() ' Apply Option to Control
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            .UnitPriceDecimal = mdiBusinessSuite2.DECIMAL_UNIT_PRICE
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        With numProductFee
            ' The fee box is editable only when the chkProductFee option is true; the numFee value
            ' is kept in mProductFee and shown in currency format.
            .ReadOnly = Not CBool(clsEagle.取選擇值("chkProductFee", mdiBusinessSuite2.ORGANIZATION_ID))
            mProductFee = clsEagle.取選擇值("numFee", mdiBusinessSuite2.ORGANIZATION_ID)
            .Text = Format(mProductFee, mdiBusinessSuite2.FORMAT_CURRENCY)
        End With
        With nudOfferTax
            ' Tax can be edited only when chkOfferTax is on and chkLockTax is off; any other
            ' combination disables the box, but the default nudTax value and step are still
            ' loaded.
            If CBool(clsEagle.取選擇值("chkOfferTax", mdiBusinessSuite2.ORGANIZATION_ID)) And Not CBool(clsEagle.取選擇值("chkLockTax", mdiBusinessSuite2.ORGANIZATION_ID)) Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            cOfferTax = clsEagle.取選擇值("nudTax", mdiBusinessSuite2.ORGANIZATION_ID)
            .Value = cOfferTax
            .Increment = clsEagle.取選擇值("nudTaxStep", mdiBusinessSuite2.ORGANIZATION_ID)
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With

        With nudOfferGST
            ' Same rule as tax: chkOfferGST must be on and chkLockGST off for the GST box to be
            ' enabled.
            If CBool(clsEagle.取選擇值("chkOfferGST", mdiBusinessSuite2.ORGANIZATION_ID)) And Not CBool(clsEagle.取選擇值("chkLockGST", mdiBusinessSuite2.ORGANIZATION_ID)) Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            cOfferGST = clsEagle.取選擇值("nudGST", mdiBusinessSuite2.ORGANIZATION_ID)
            .Value = cOfferGST
            .Increment = clsEagle.取選擇值("nudGSTStep", mdiBusinessSuite2.ORGANIZATION_ID)
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With

        With nudProductCharge
            ' Unlike tax and GST there is no lock option here; the option value alone sets
            ' Enabled.
            .Enabled = clsEagle.取選擇值("chkProductCharge", mdiBusinessSuite2.ORGANIZATION_ID)
            cProductCharge = clsEagle.取選擇值("nudCharge", mdiBusinessSuite2.ORGANIZATION_ID)
            .Value = cProductCharge
            .Increment = clsEagle.取選擇值("nudChargeStep", mdiBusinessSuite2.ORGANIZATION_ID)
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With

        With nudProductTolerance
            .DecimalPlaces = mdiBusinessSuite2.DECIMAL_PERCENT
        End With


    End Sub
    ''' <summary>
    ''' Sets each combo box's filters before calling LoadDataSet, so every list loads already
    ''' filtered to this organization and to items that are not discontinued or expired.
    ''' </summary>
    Private Sub sbrApplyConfig() ' Apply Config to Control
        ' The standard-price check box shows only when ORGANIZATION_ID is 0 or below.
        If mdiBusinessSuite2.ORGANIZATION_ID > 0 Then chkStandardPrice.Visible = False

        dteOfferDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteOfferWETill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE


        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCustomer
            .DisplayField = FieldComboBox.eField.Customer
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.Customer
            .LoadDataSet()
            ' Set after LoadDataSet, once the customer list exists.
            .ViewOrCustomerIDZero = True
        End With

        With fcbOfferNo
            .DisplayField = FieldComboBox.eField.OfferNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByExpired = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.OfferNo
            .LoadDataSet()
        End With

        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        With fcbShipMethod
            .DisplayField = FieldComboBox.eField.ShipMethod
            .LoadDataSet()
        End With

        With fcbOfferAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer
            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        With grdProduct
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDisconProduct = ProductGrid.eBoolean.No
            .ShowColumn = ProductGrid.eGridStyle.NameNo_Auto
        End With

        With grdProductPrice
            .ShowColumn = ProductPriceGrid.eGridStyle.Offer_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' Both the payment and ship filters on the price grid start at -2; later handlers do
            ' not change them.
            .FindByPaymentID = -2
            .FindByShipID = -2
            .ShowColumn = ProductPriceGrid.eGridStyle.Offer_Auto
        End With

    End Sub
    ''' <summary>
    ''' Reads the numbering setup for "Offer No" and keeps its first number and lengths. The full
    ''' length is prefix plus 2 plus digits, so a 3-character prefix with 5 digits gives an
    ''' iOfferNoLen of 10.
    ''' </summary>
    Private Sub sbrApplyInitialize() ' Initialize Control Value
        With clsEagle
            .讀自動號碼("Offer No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstOfferNo = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            iOfferNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub
    ''' <summary>
    ''' Walks the form's top-level controls; sbrScanControl handles nesting.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Gives each control a tooltip from clsMDI.載幫助 keyed by form name and control name, passed
    ''' through 譯句子. It recurses only into controls whose type is listed in clsMDI.ContainerType, so
    ''' children of other containers get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then

                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next

            End If

        End With

    End Sub

    ''' <summary>
    ''' The order matters: options and config must be applied and the lists loaded before the price
    ''' grid is reloaded, and bNotInitialize is set only after that reload so grid and combo events
    ''' raised during setup skip their handlers.
    ''' </summary>
    Private Sub frmProductOffer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        iCurrencyID = mdiBusinessSuite2.CURRENCY_ID
        ' Starts with the organization's currency; choosing a customer later replaces it with that
        ' customer's currency.
        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.KEY)

        sOfferAttention = ""

        ' Both filters start at -1, the same value the customer handler uses when no customer is
        ' chosen.
        fcbOfferNo.ViewByCustomerID = -1
        fcbOfferAttention.ViewByCustomerIDMid = -1

        grdProduct.LoadProduct()

        batReload_grdProductPriceByOfferStandard()
        ' From here on the change handlers respond; the two sbrToText calls below run with the
        ' flag already set.
        bNotInitialize = True
        sbrToText_ProductPriceGrid()
        sbrToText_ProductGrid()

        grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sCurrencySymbol & Format(clsEagle.算今日產品成本(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        pnlOfferValidTill.Text = clsEagle.譯縮寫("Valid till: ")

        ' Cleared last so anything set while loading does not count as an unsaved change when the
        ' form closes.
        bInstructionChanged = False
        bItemChanged = False

        sbrDataGuard()
        sbrVariable()

        fcbCustomer.Focus()

    End Sub

    ''' <summary>
    ''' Handles two cases. The first applies when the chosen offer has no rows in the price grid and
    ''' its number equals the value 取最後證 returns for OFFER. Yes deletes it with ePOP.ALL and closes,
    ''' No closes and keeps it, and Cancel keeps the form open. In every other case a Yes/No prompt
    ''' appears only if instruction or item changes are pending. The form's name is removed from
    ''' FORM_OPEN_ARRAYLIST on each path that lets it close.
    ''' </summary>
    Private Sub frmProductOffer_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing


        With clsEagle

            If CInt(fcbOfferNo.SelectedValue) > 0 And grdProductPrice.VisibleRowCount = 0 And CInt(fcbOfferNo.SelectedValue) = .取最後證(EagleClass.eTable.OFFER, -1) Then

                mbrYesNoCancel = MsgBox(.譯句子("Offer No '") & fcbOfferNo.Text & .譯句子("' have no item, do you want to remove it?"), _
                                        MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Text))

                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除產品出價(fcbOfferNo.SelectedValue, EagleClass.ePOP.ALL)
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case MsgBoxResult.No
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case Else
                        e.Cancel = True
                End Select


            Else

                If bInstructionChanged Or bItemChanged Then

                    mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), _
                                      MsgBoxStyle.YesNo, .譯句子("Exit " & Text))

                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    End If

                Else
                    mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

                End If

            End If

        End With

    End Sub

    ''' <summary>
    ''' Refreshes only once the grid has finished loading and the form is initialized. bCellChange
    ''' is set so the MouseUp that follows the same click does not repeat the refresh.
    ''' </summary>
    Private Sub grdProduct_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.CurrentCellChanged

        '複選時，CurrentCellChange Process - Start
        If grdProduct.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ProductGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        '複選時，CurrentCellChange Process - End

    End Sub

    ''' <summary>
    ''' Refreshes only when no cell-change refresh has just run, for example a click on the cell
    ''' that is already current, then clears the flag for the next click.
    ''' </summary>
    Private Sub grdProduct_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProduct.MouseUp

        If Not bCellChange Then
            sbrToText_ProductGrid()
            sbrDataGuard()
            sbrVariable()
        End If

        bCellChange = False

    End Sub

    ''' <summary>
    ''' Same pattern as the product grid, but the price fields are copied only when the grid has
    ''' visible rows, so an empty offer does not overwrite them.
    ''' </summary>
    Private Sub grdProductPrice_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductPrice.CurrentCellChanged

        '複選時，CurrentCellChange Process - Start
        If grdProductPrice.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            If grdProductPrice.VisibleRowCount > 0 Then
                sbrToText_ProductPriceGrid()
            End If
            sbrDataGuard()
            sbrVariable()
        End If
        '複選時，CurrentCellChange Process - End

    End Sub

    Private Sub grdProductPrice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductPrice.MouseUp

        If Not bCellChange Then
            If grdProductPrice.VisibleRowCount > 0 Then
                sbrToText_ProductPriceGrid()
            End If
            sbrDataGuard()
            sbrVariable()
        End If

        bCellChange = False

    End Sub

    ''' <summary>
    ''' Clearing the flag when focus leaves either grid stops a stale value from suppressing the
    ''' next MouseUp refresh.
    ''' </summary>
    Private Sub grdProduct_Price_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProduct.Leave, grdProductPrice.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Filtering customers by field clears the customer and offer selections. bFieldSelect is held
    ''' during the updates so the customer handler skips its work and the attention handler does not
    ''' mark the instruction as changed.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged

        'Reset By Program - Start
        If fcbFieldWithCustomer.NotSystemChange And bNotInitialize And Not bReset Then
            bFieldSelect = True

            With fcbCustomer
                ' Going back to index 0 before changing ViewByFieldID keeps the previous customer
                ' from staying selected under the new filter.
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue  '篩Customer Name by Field 1
                If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = -1
            End With

            With fcbOfferNo
                fcbOfferNo.ViewByCustomerID = -1  '篩Offer No. by Customer 
                ' While bKeyUpEvent is set the offer selection is left alone.
                If Not bKeyUpEvent Then .SelectedValue = -1
            End With

            bFieldSelect = False


            sbrDataGuard()
            sbrVariable()
        End If
        'Reset By Program - End

    End Sub

    ''' <summary>
    ''' A new customer brings its own currency and payment mode, narrows the offer number and
    ''' attention lists to that customer, and clears pending instruction changes. Customer 0 maps
    ''' both filters back to -1, the values set at load.
    ''' </summary>
    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomer.SelectedIndexChanged

        'Reset By Program - Start
        If fcbCustomer.NotSystemChange And Not bFieldSelect And bNotInitialize And Not bReset Then

            With clsEagle
                .讀客戶(fcbCustomer.SelectedValue)
                iCurrencyID = .piCurrencyID
                sCurrencySymbol = .取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.KEY)
                grdProduct.CaptionText = .譯句子("Average Product Cost: ") & sCurrencySymbol & Format(.算今日產品成本(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
                pnlCurrency.Text = .譯縮寫("Currency: ") & .取字串_依證(EagleClass.eTable.CURRENCY, iCurrencyID, EagleClass.eGetString.CURRENCY_NAME)
                fcbPaymentMode.SelectedValue = .piPaymentID
            End With

            With fcbOfferNo   '篩選特定客戶的出價號
                If CInt(fcbCustomer.SelectedValue) = 0 Then
                    .ViewByCustomerID = -1
                Else
                    .ViewByCustomerID = fcbCustomer.SelectedValue
                End If

                ' Both list resets are skipped while bKeyUpEvent is set, leaving the current text
                ' in place.
                If Not bKeyUpEvent Then .ResetBox()

            End With

            With fcbOfferAttention
                If CInt(fcbCustomer.SelectedValue) > 0 Then
                    .ViewByCustomerIDMid = fcbCustomer.SelectedValue
                Else
                    .ViewByCustomerIDMid = -1
                End If

                If Not bKeyUpEvent Then .ResetBox()
            End With

            bInstructionChanged = False

            sbrDataGuard()
            sbrVariable()
        End If
        'Reset By Program - End

    End Sub

    ''' <summary>
    ''' Loads the chosen offer into the instruction controls and reloads the price grid. The fields
    ''' are updated only when pbDataRead reports a successful read, but the valid-till caption and
    ''' the change flags are still reset after any non-null selection.
    ''' </summary>
    Private Sub fcbOfferNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOfferNo.SelectedIndexChanged
        'Reset By Program - Start
        If fcbOfferNo.NotSystemChange And bNotInitialize And Not bReset Then

            With clsEagle
                If Not fcbOfferNo.SelectedValue Is Nothing Then
                    .讀產品出價(fcbOfferNo.SelectedValue)

                    If .pbDataRead Then
                        bReadInstruction = True   '表示正在讀取Instruction, 以免Instruction誤<<Changed>>

                        ' A stored offer date equal to the fixed sentinel date in this line is
                        ' shown as today.
                        If .pyOfferDate = #1/1/2000# Then
                            dteOfferDate.Value = Today
                        Else
                            dteOfferDate.Value = .pyOfferDate
                        End If

                        dteOfferWETill.Value = .pyOfferWETill   '此行要放在.讀產品出價(piOfferNo)之後, 始不會同時程式觸發dteOfferDateValid_ValueChanged()
                        fcbPaymentMode.SelectedValue = .piPaymentID
                        fcbShipMethod.SelectedValue = .piShipID
                        '******************* ******************* ******************* *******************
                        With fcbOfferAttention
                            ' An offer with no person ID (0 or below) has free-text attention. The
                            ' list is reset and the stored text is shown; otherwise the person is
                            ' selected by ID.
                            If clsEagle.piOfferPerID <= 0 Then

                                .ResetBox()
                                sOfferAttention = clsEagle.psOfferAttention
                                .Text = sOfferAttention

                            Else

                                .SelectedValue = clsEagle.piOfferPerID

                            End If
                        End With
                        '******************* ******************* ******************* *******************

                        With nudOfferTax
                            .Text = 0
                            ' The offer stores tax as a fraction and the box shows a percentage,
                            ' so 0.05 becomes 5.
                            .Value = clsEagle.pcOfferTax * 100
                        End With

                        With nudOfferGST
                            .Text = 0
                            .Value = clsEagle.pcOfferGST * 100
                        End With

                        txtOfferRemark.Text = .ptOfferRemark
                        bReadInstruction = False '表示不再讀取Instruction
                        ' Once the grid is reloaded, an offer with no price rows fills the fields
                        ' from the product grid and any other offer fills them from its price
                        ' rows.
                        batReload_grdProductPriceByOfferStandard()
                        If grdProductPrice.VisibleRowCount = 0 Then
                            sbrToText_ProductGrid()
                        Else
                            sbrToText_ProductPriceGrid()
                        End If
                        nudOfferValid.Value = clsEagle.piOfferValid '此行要放在batReload_grdProductPriceByOfferStandard之後, 不然篩選產品組合時會顯示多於出價號內的內容

                    End If

                    pnlOfferValidTill.Text = .譯縮寫("Valid till: " & Format(.pyOfferWETill, mdiBusinessSuite2.FORMAT_DATE))

                    bInstructionChanged = False
                    sbrDataGuard()
                    sbrVariable()
                End If
            End With

        End If
        'Reset By Program - End
    End Sub

    ''' <summary>
    ''' Runs for both the category combo and the search box. The guard tests the combo's
    ''' NotSystemChange even when the search text changed. Both filters are reapplied together, so
    ''' the grid always matches the current category and search text.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged, txtSearchProductNameNo.TextChanged
        'Reset By Program - Start
        If fcbCategoryWithProduct.NotSystemChange And bNotInitialize And Not bReset Then

            With grdProduct
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .ViewByItemNameNo = txtSearchProductNameNo.Text
            End With

            sbrToText_ProductGrid()

            ' The average-cost caption is rebuilt because the product shown, and so iProductID,
            ' may have changed after filtering.
            grdProduct.CaptionText = clsEagle.譯句子("Average Product Cost: ") & sCurrencySymbol & Format(clsEagle.算今日產品成本(iProductID, iCurrencyID, mdiBusinessSuite2.ORGANIZATION_ID), mdiBusinessSuite2.FORMAT_CURRENCY)
            sbrDataGuard()
            sbrVariable()
        End If
        'Reset By Program - End

    End Sub

    ''' <summary>
    ''' Always keeps sOfferAttention equal to the typed or chosen text. The instruction counts as
    ''' changed only when the edit did not come from a field selection or a reset.
    ''' </summary>
    Private Sub fcbOfferAttention_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOfferAttention.TextChanged, fcbOfferAttention.SelectedIndexChanged
        If fcbOfferAttention.NotSystemChange And bNotInitialize Then
            sOfferAttention = fcbOfferAttention.Text
            If Not bFieldSelect And Not bReset Then bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps offer date, valid-till date and valid days consistent, then checks the period against
    ''' the customer's order dates. Editing the days or the offer date recalculates valid-till, and
    ''' editing valid-till recalculates the days. It does nothing while loading, reading an offer,
    ''' resetting, or copying grid values into the fields.
    ''' </summary>
    Private Sub dteOfferDateValid_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteOfferDate.ValueChanged, dteOfferWETill.ValueChanged, nudOfferValid.ValueChanged

        If bNotInitialize And Not bReadInstruction And Not bReset And Not bToTextSub Then

            Dim yEnteredOfferWETill As Date = dteOfferWETill.Value 'Save the OfferWETill before calculation to prevent dteOfferWETill.ValueChanged

            ' A valid-till date earlier than the offer date goes to the else branch, which warns
            ' the user and recalculates valid-till from the days.
            If yEnteredOfferWETill.Date >= dteOfferDate.Value.Date Then

                '****************  START 先重讀並檢查客戶訂單日  \_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
                'If Order Date Range had changed.

                If CInt(fcbOfferNo.SelectedValue) > 0 Then clsEagle.讀客戶訂單日_依產品出價(fcbOfferNo.SelectedValue)

                '****************   END 先重讀並檢查客戶訂單日  ·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_·


                '****************  START DateTimePicker & NumUpDown Changed  \_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
                bReset = True

                ' Days are inclusive: 0 maps to the fixed sentinel date, and for N days valid-till
                ' is offer date plus N-1, so 1 day ends on the offer date itself and 30 days from
                ' the 1st ends on the 30th.
                If TypeOf sender Is NumericUpDown Then

                    If nudOfferValid.Value = 0 Then
                        dteOfferWETill.Value = #12/31/2078# '----->>>> THIS WILL SET bReset = True then !!!!!
                    Else
                        dteOfferWETill.Value = DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value).Date
                    End If

                End If

                ' The switch uses the picker's Name, so renaming either picker silently stops this
                ' branch from running.
                If TypeOf sender Is DateTimePicker Then
                    Select Case DirectCast(sender, DateTimePicker).Name

                        Case "dteOfferDate"

                            If nudOfferValid.Value = 0 Then
                                dteOfferWETill.Value = #12/31/2078# '----->>>> THIS WILL SET bReset = True then !!!!!
                            Else
                                dteOfferWETill.Value = DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value).Date
                            End If


                        Case "dteOfferWETill"

                            ' The sentinel date maps back to 0 days; otherwise days = difference +
                            ' 1, so a period from the 1st to the 10th gives 10.
                            If dteOfferWETill.Value = #12/31/2078# Then
                                nudOfferValid.Value = 0  '----->>>> THIS WILL SET bReset = True then !!!!!
                            Else
                                nudOfferValid.Value = DateDiff(DateInterval.Day, dteOfferDate.Value.Date, dteOfferWETill.Value.Date) + 1
                            End If


                    End Select
                End If

                ' bReset was true while the other controls were set above, so the ValueChanged
                ' events they raised left at the guard at once, and only this call goes on to the
                ' check below.
                bReset = False
                '****************  START DateTimePicker & NumUpDown Changed  ·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_·


                '****************   START 重設檢查後的變數    ----->>>> CODE MOVE BY EVENT HANDLER CHECK 
                ' You can see bReset will back to False here, but after the set of the control, it will run the EventHandler check and jump out.
                'This is the big trick and auto-maintain all variables.
                '****************   END 重設檢查後的變數  ·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_·

                '**************** 在Valid Effective Date之後最應該檢查的兩個變數 - START  \_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_
                '**************** The most Important variables
                If CInt(fcbOfferNo.SelectedValue) = 0 _
                   Or (dteOfferDate.Value.Date <= clsEagle.pyMinOrderDate _
                       And (nudOfferValid.Value = 0 _
                   Or DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value.Date) >= clsEagle.pyMaxOrderDate)) Then

                    ' The period is accepted if no offer is chosen (value 0), or if it starts on
                    ' or before pyMinOrderDate and either has no end (0 days) or ends on or after
                    ' pyMaxOrderDate. That is, a saved offer must cover all of the customer's
                    ' order dates. An accepted change to a saved offer marks the instruction and
                    ' validity as changed.
                    If CInt(fcbOfferNo.SelectedValue) > 0 And Not bReadInstruction Then
                        bInstructionChanged = True
                        bOfferValidChanged = True
                    End If

                    If nudOfferValid.Value > 0 Then
                        pnlOfferValidTill.Text = clsEagle.譯縮寫("Valid till: " & DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value).Date)
                    Else
                        pnlOfferValidTill.Text = clsEagle.譯縮寫("Valid till: " & #12/31/2078#.Date)
                    End If
                Else
                    ' A rejected period shows the allowed range, reloads the offer, and restores
                    ' its date, days and valid-till with bReset held, so the restore does not run
                    ' this check again.
                    With clsEagle
                        MsgBox(.譯句子("Offer Period MUST within ") & Format(.pyMinOrderDate, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(.pyMaxOrderDate, mdiBusinessSuite2.FORMAT_DATE) & " according to Customer Order date.", _
                               MsgBoxStyle.OkCancel, .譯句子("Invalid Offer Date"))
                        .讀產品出價(fcbOfferNo.SelectedValue)
                        bReset = True
                        dteOfferDate.Value = .pyOfferDate
                        nudOfferValid.Value = .piOfferValid
                        dteOfferWETill.Value = .pyOfferWETill
                        bReset = False
                    End With
                End If
                ''**************** 在Valid Effective Date之後最應該檢查的兩個變數 - END  /·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/·_/
            Else
                MsgBox(clsEagle.譯句子("Effective Date MUST equal or later than Offer Date"), MsgBoxStyle.OkOnly, clsEagle.譯句子("Invalid Effective Date"))
                ' This recalculation runs with bReset false, so the ValueChanged it raises passes
                ' through this handler again.
                dteOfferWETill.Value = DateAdd(DateInterval.Day, nudOfferValid.Value - 1, dteOfferDate.Value).Date
            End If

            ' Every path that passed the first guard ends by refreshing the data guard and the
            ' debug caption.
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

End Class
