' Sets up and drives the product sale form: on load it reads organization options, configures and
' fills the lookup combos and the two grids, then syncs text fields from the grids. Event handlers
' keep customer, sale number, category and grid selections in step. They share guard flags:
' bNotInitialize stays False until Load has finished, so handlers fired during setup do nothing,
' and bFieldSelect, bReset and bKeyUpEvent stop handlers from reacting to changes made by other
' handlers. Most handlers end with sbrDataGuard then sbrVariable. Closing asks before discarding
' an empty sale number or unsaved changes.
Imports System.ComponentModel
Imports RalleTro
Partial Public Class frmProductSale
    Inherits System.Windows.Forms.Form
#Region " Variable Declare And Initialize "

#End Region

#Region " Subroutine for control "

#Region " Change Variable Hints "
    ''' <summary>
    ''' Shows the current ids and change flags in the form caption, but only when
    ''' mdiBusinessSuite2.DESIGN is set; otherwise the caption is left untouched.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "PrdID:" & iProductID & _
                 "  SalID:" & iSaleID & _
                 "  SalInstID:" & CStr(fcbSaleNo.SelectedValue) & _
                 "  Stock:" & grdProductPrice.pdProductStock & _
                 "  Emp:" & EMPLOYEE_ID & _
                 "  Org:" & ORGANIZATION_ID & _
                 "  Inst:" & bInstructionChanged & _
                 "  Item:" & bItemChanged
        End If
    End Sub
#End Region

#Region " Control Setting "
    ''' <summary>
    ''' Applies per-organization options to the pricing controls. Each value comes from
    ''' clsEagle.取選擇值 keyed by an option name and ORGANIZATION_ID, so connection details must be
    ''' assigned to clsEagle first, which is why the With block sets them before any read.
    ''' </summary>
    Private Sub sbrApplyOption()
       With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
            dteSaleDate.CustomFormat = FORMAT_DATE
            dteProductStoreDate.CustomFormat = FORMAT_DATE
       End With
       With clsMDI
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With
        ' A set chkLockDiscount option disables the discount box; the default discount is also
        ' kept in dSaleDiscount alongside the control value.
        With nudSaleDiscount
            .Enabled = Not CBool(clsEagle.取選擇值("chkLockDiscount", ORGANIZATION_ID))
            dSaleDiscount = CDec(clsEagle.取選擇值("nudDiscount", ORGANIZATION_ID))
            .Value = dSaleDiscount
            .Increment = CDec(clsEagle.取選擇值("nudDiscountStep", ORGANIZATION_ID))
            .DecimalPlaces = DECIMAL_PERCENT
        End With
        With nudSaleTax
            ' Tax is editable only when tax is offered and not locked: chkOfferTax True with
            ' chkLockTax False enables it, and any other pair disables it.
            If CBool(clsEagle.取選擇值("chkOfferTax", ORGANIZATION_ID)) And Not CBool(clsEagle.取選擇值("chkLockTax", ORGANIZATION_ID)) = True Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            ' The default tax is loaded into the control even when it is disabled, so a locked tax
            ' still applies its configured value.
            cOfferTax = CDec(clsEagle.取選擇值("nudTax", ORGANIZATION_ID))
            .Value = cOfferTax
            .Increment = CDec(clsEagle.取選擇值("nudTaxStep", ORGANIZATION_ID))
            .DecimalPlaces = DECIMAL_PERCENT
        End With
        With nudSaleGST
            ' Same rule as tax: enabled only when chkOfferGST is True and chkLockGST is False.
            If CBool(clsEagle.取選擇值("chkOfferGST", ORGANIZATION_ID)) And Not CBool(clsEagle.取選擇值("chkLockGST", ORGANIZATION_ID)) = True Then
                .Enabled = True
            Else
                .Enabled = False
            End If
            cOfferGST = CDec(clsEagle.取選擇值("nudGST", ORGANIZATION_ID))
            .Value = cOfferGST
            .Increment = CDec(clsEagle.取選擇值("nudGSTStep", ORGANIZATION_ID))
            .DecimalPlaces = DECIMAL_PERCENT
        End With
        With numSaleSurcharge
            .Enabled = Not CBool(clsEagle.取選擇值("chkLockSurcharge", ORGANIZATION_ID)) 'Islocksurcharge
            dSaleSurcharge = CDec(clsEagle.取選擇值("numSurcharge", ORGANIZATION_ID))
            ' Surcharge is a currency text box, so it is filled as formatted text with
            ' FORMAT_CURRENCY rather than through a Value property.
            .Text = Format(dSaleSurcharge, FORMAT_CURRENCY)
        End With
        ' Price and fee are locked by making them read-only instead of disabled.
        numSalePrice.ReadOnly = CBool(clsEagle.取選擇值("chkLockPrice", ORGANIZATION_ID))
        With numSaleFee
            .ReadOnly = CBool(clsEagle.取選擇值("chkLockFee", ORGANIZATION_ID))
            .Text = Format(CDec(clsEagle.取選擇值("numFee", ORGANIZATION_ID)), FORMAT_CURRENCY)
        End With
        With nudSaleCharge
            .Enabled = Not CBool(clsEagle.取選擇值("chkLockCharge", ORGANIZATION_ID))
            .Value = CDec(clsEagle.取選擇值("nudCharge", ORGANIZATION_ID))
            .Increment = CDec(clsEagle.取選擇值("nudChargeStep", ORGANIZATION_ID))
            .DecimalPlaces = DECIMAL_PERCENT
        End With
        With chkShipFromStock
            ' Ship-from-stock is offered only when the Inventory2Lic entry in CONFIG_HASHTABLE is
            ' True; without it the checkbox is cleared and disabled, and the store date is
            ' disabled with it.
            If CBool(CONFIG_HASHTABLE("Inventory2Lic")) Then
                .Checked = SHIP_FROM_STOCK
                .Enabled = Not LOCK_SHIP_FROM_STOCK
            Else
                dteProductStoreDate.Enabled = False
                .Checked = False
                .Enabled = False
            End If
        End With
        ' The form starts with the price grid counted as the last grid clicked; the MouseUp
        ' handlers flip these two flags.
        bMouseUpProductPrice = True
        bMouseUpProductSale = False
    End Sub
    ''' <summary>
    ''' Sets license-dependent editing and configures every lookup combo and both grids for the
    ''' current organization.
    ''' </summary>
    Private Sub sbrApplyConfig()
        ' With FinanceTool2Lic the collection number is read-only and both it and the received
        ' amount are dropped from tab order; without it both fields are editable.
        If CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
            txtCollectionNo.ReadOnly = True
            txtCollectionNo.TabStop = False
            numSaleInstReceived.TabStop = False
            bFinanceToolLic = True
        Else
            txtCollectionNo.ReadOnly = False
            numSaleInstReceived.ReadOnly = False
            bFinanceToolLic = False
        End If

        ' Each combo gets its display field and filters before LoadDataSet is called, so the
        ' loaded list follows those filters.
        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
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

        With fcbCustomer
            .DisplayField = FieldComboBox.eField.Customer
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.Customer
            .LoadDataSet()
            ' ViewOrCustomerIDZero is set after the list is loaded.
            .ViewOrCustomerIDZero = True
        End With

        With fcbSendCustomer
            .DisplayField = FieldComboBox.eField.Customer
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.Customer
            .LoadDataSet()
        End With

        ' Sale numbers are limited to this organization, entries with FindByDone set to No, and
        ' the dates of DATA_PERIOD as given by the two clsNebula calls.
        With fcbSaleNo
            .DisplayField = FieldComboBox.eField.SaleNo
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD) 'DATA_PERIOD
            .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD) 'DATA_PERIOD
            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()
            .ViewOrSaleInstIDZero = True
        End With

        With fcbSaleAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer
            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        With fcbSendAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer
            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        ' The price grid is only configured here; Load fills it with LoadProductPrice, using
        ' offers as at today.
        With grdProductPrice
            .ShowColumn = ProductPriceGrid.eGridStyle.ProductPrice_Auto
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByDisconProduct = ProductPriceGrid.eBoolean.No
            .FindByOfferID = -2
            .FindByOfferAsAt = Today
            .ShowColumn = ProductPriceGrid.eGridStyle.ProductPrice_Auto
        End With

        ' The sale grid is limited to sales dated within DATA_PERIOD for this organization.
        With grdProductSale
            .ShowColumn = ProductSaleGrid.eGridStyle.ProductSale_Auto
            .FindByORGANIZATION_ID = ORGANIZATION_ID
                .FindFromSaleDate = clsNebula.取時期之開始日(DATA_PERIOD) 'DATA_PERIOD
                .FindTillSaleDate = clsNebula.取時期之結束日(DATA_PERIOD) 'DATA_PERIOD
            .ShowColumn = ProductSaleGrid.eGridStyle.ProductSale_Auto
        End With
    End Sub
    ''' <summary>
    ''' Reads the numbering settings for "Sale No" through clsEagle and keeps the first number and
    ''' the length parts.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
        .讀自動號碼("Sale No", ORGANIZATION_ID)
        sFirstSaleNo = .psFirstNo
        iPrefixLen = .piPrefixLength
        iDigitLen = .piDigitLength
        ' Total sale number length is prefix length plus digit length plus two; a prefix of 3 and
        ' 5 digits gives 10.
        iSaleNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub
    ''' <summary>
    ''' Walks every top-level control to attach help tooltips; Load calls it only when SHOW_TOOL_TIP
    ''' is set.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Sets one control's tooltip, then recurses into its children only when its type is listed in
    ''' clsMDI.ContainerType, so controls inside other kinds of parents are not reached.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Windows.Forms.Control)
        With ctlAllControl
            ' Inside the With, Name is the form's name and .Name the control's, so help is looked
            ' up by form and control pair before passing through clsEagle.譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In ctlAllControl.Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

#End Region

#Region "'Event Procedure'"

#Region " Control Event "
    ''' <summary>
    ''' Runs setup in a fixed order: options and config must come before anything is loaded or read
    ''' from the controls, and bNotInitialize is set only after the sale grid reload, so handlers
    ''' fired by that setup skip their work.
    ''' </summary>
    Private Sub frmProductSaleLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()
        If SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
        sbrAddFeeCharge_Payment()
        sbrAddFeeCharge_Ship()
        With fcbSaleNo
            .ViewByCustomerID = -2
            ' Setting 0 does not run the sale number handler's body, because it needs a value
            ' above 0 and bNotInitialize, which is still False here.
            .SelectedValue = 0 'fcbSaleNo_SelectedIndexChanged
        End With
        ' Stored sale and attention texts start empty, matching no customer and no sale number
        ' chosen.
        sSaleTo = ""
        sSaleAttention = ""
        sSendAttention = ""
        fcbSaleAttention.ViewByCustomerIDMid = -1
        fcbSendAttention.ViewByCustomerIDMid = -1
        With grdProductPrice
            .LoadProductPrice()
        End With
        With clsEagle
            iCustomerCurID = CURRENCY_ID
            batReload_grdProductSaleBySaleInst()
            bNotInitialize = True
            ' The grid-to-text copies run after bNotInitialize is set, so the text fields show the
            ' first rows of both grids.
            sbrToText_ProductSaleGrid()
            sbrToText_ProductPriceGrid()
            sCurrencySymbol = .取字串_依證(EagleClass.eTable.CURRENCY, CURRENCY_ID, EagleClass.eGetString.KEY)
            pnlCurrency.Text = .譯縮寫("Currency: ") + sCurrencySymbol
            ' Change flags are cleared after all the fields are filled, so the form opens as
            ' unchanged and Closing will not ask about the setup itself.
            bInstructionChanged = False
            bItemChanged = False
            sbrDataGuard()
            sbrVariable()
        End With
        fcbCustomer.Focus()
    End Sub
    ''' <summary>
    ''' Decides whether the form may close. FORM_OPEN_ARRAYLIST loses the form name only on paths
    ''' that let the close go ahead, so a cancelled close keeps the form listed as open.
    ''' </summary>
    Private Sub frmProductSaleLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        With clsEagle
            ' The empty-sale prompt appears only when a sale number is chosen, the sale grid has
            ' no rows, and the id equals what .取最後證 returns for PRODUCTSALEINSTRUCTION in this
            ' organization; other cases fall through to the unsaved-change check.
            If iSaleInstID > 0 And grdProductSale.RowCount = 0 And iSaleInstID = .取最後證(EagleClass.eTable.PRODUCTSALEINSTRUCTION, ORGANIZATION_ID) Then
                mbrYesNoCancel = MsgBox(clsEagle.譯句子("Sale No '") & fcbSaleNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, clsEagle.譯句子("Exit " & Text))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        ' Yes calls .除產品銷售指示 with ePOP.ALL before closing, No closes and leaves
                        ' it, and Cancel keeps the form open.
                        .除產品銷售指示(iSaleInstID, EagleClass.ePOP.ALL)
                        FORM_OPEN_ARRAYLIST.Remove(Name)
                    Case MsgBoxResult.No
                        FORM_OPEN_ARRAYLIST.Remove(Name)
                    Case Else
                        e.Cancel = True
                End Select
            ElseIf bInstructionChanged Or bItemChanged Then
                ' Any flagged instruction or item change asks for confirmation; answering No
                ' cancels the close.
                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Text))
                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    FORM_OPEN_ARRAYLIST.Remove(Name)
                End If
            Else
                FORM_OPEN_ARRAYLIST.Remove(Name)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies the newly current price row into the text fields once loading is done. bCellChange
    ''' tells the MouseUp that follows that this refresh already ran.
    ''' </summary>
    Private Sub grdProductPrice_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductPrice.CurrentCellChanged
        With grdProductPrice
            If .NotLoadDataSet And bNotInitialize Then
                bCellChange = True
                sbrToText_ProductPriceGrid()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' A click on the price grid resets the entered quantity and marks this grid as the active one.
    ''' It refreshes the fields only when no cell change came before it, so clicking a new row
    ''' refreshes once and clicking the current row still refreshes.
    ''' </summary>
    Private Sub grdProductPrice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductPrice.MouseUp
        dEnterSaleQuantity = 0
        bMouseUpProductPrice = True
        bMouseUpProductSale = False
        If Not bCellChange Then
            sbrToText_ProductPriceGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        ' Cleared after each click so the next click on the same cell is not skipped.
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Same as the price grid handler, except the grid-to-text copy runs only when the sale grid
    ''' shows rows, so an empty sale grid leaves the fields as they are.
    ''' </summary>
    Private Sub grdProductSale_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductSale.CurrentCellChanged
        With grdProductSale
            If .NotLoadDataSet And bNotInitialize Then
                bCellChange = True
                If .VisibleRowCount > 0 Then sbrToText_ProductSaleGrid()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Counterpart of the price grid click: marks the sale grid as active and refreshes only when
    ''' no cell change came before it, and only if rows are visible.
    ''' </summary>
    Private Sub grdProductSale_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductSale.MouseUp
        dEnterSaleQuantity = 0
        bMouseUpProductPrice = False
        bMouseUpProductSale = True
        If Not bCellChange Then
            With grdProductSale
                If .VisibleRowCount > 0 Then sbrToText_ProductSaleGrid()
            End With
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Leaving either grid clears bCellChange, so a flag left over from one grid cannot suppress a
    ''' refresh after a click on the other.
    ''' </summary>
    Private Sub grdProductPriceSale_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductPrice.Leave, grdProductSale.Leave
        bCellChange = False
    End Sub
    ''' <summary>
    ''' Choosing a field filters both customer lists by that field and resets the whole customer
    ''' context. bFieldSelect is held True meanwhile so the customer handlers ignore the changes
    ''' made here.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        With fcbFieldWithCustomer
            If .NotSystemChange And bNotInitialize Then
                bFieldSelect = True
                With fcbCustomer
                    ' Index 0 is moved back to first so the customer no longer points at someone
                    ' outside the new field; with a field above 0 the value is also forced to 0.
                    If .SelectedIndex > 0 Then .SelectedIndex = 0
                    .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                    If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
                End With
                With fcbSendCustomer
                    If .SelectedIndex > 0 Then .SelectedIndex = 0
                    .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                    If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
                End With
                ' -2 is the same sale number view Load uses when no customer is chosen, and the
                ' grids and addresses are reset to match.
                fcbSaleNo.ViewByCustomerID = -2
                batReload_grdProductSaleBySaleInst()
                sbrToText_ProductPriceGrid()
                fcbSaleAttention.ViewByCustomerIDMid = -1
                fcbSendAttention.ViewByCustomerIDMid = -1
                txtSaleAddress.ResetText()
                txtSendAddress.ResetText()
                bFieldSelect = False
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Switches the form to a customer. Customer 0 falls back to CURRENCY_ID and payment mode 0;
    ''' any other customer is read through clsEagle.讀客戶, and its currency and payment mode replace
    ''' the current ones.
    ''' </summary>
    Private Sub fcbCustomer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomer.SelectedIndexChanged
        With fcbCustomer
            ' Skipped while a field is being selected, during a reset, or before Load has
            ' finished.
            If .NotSystemChange And Not bFieldSelect And Not bReset And bNotInitialize Then
                sSaleTo = fcbCustomer.Text
                With fcbSaleNo
                    If CInt(fcbCustomer.SelectedValue) = 0 Then
                        .ViewByCustomerID = -2
                        chkCustomerOffer.Checked = False
                        iCustomerCurID = CURRENCY_ID
                        fcbPaymentMode.SelectedValue = 0
                    Else
                        .ViewByCustomerID = CInt(fcbCustomer.SelectedValue)
                        clsEagle.讀客戶(CInt(fcbCustomer.SelectedValue))
                        iCustomerCurID = clsEagle.piCurrencyID
                        fcbPaymentMode.SelectedValue = clsEagle.piPaymentID
                    End If
                    sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iCustomerCurID, EagleClass.eGetString.KEY)
                    ' Unless bKeyUpEvent is set, the chosen sale number and iSaleInstID go back to
                    ' 0, so a new customer starts with no sale number.
                    If Not bKeyUpEvent Then
                        .SelectedValue = 0
                        iSaleInstID = 0
                    End If
                End With
                batView_fcbSaleAttention_GetSaleAddress_ByCustomer()
                ' The send-to customer follows the sale customer, then attentions, addresses and
                ' both grids are reloaded for that customer.
                fcbSendCustomer.SelectedValue = CInt(fcbCustomer.SelectedValue)
                batView_fcbSendAttention_GetSendAddress_BySendCustomer()
                batReload_grdProductSaleBySaleInst()
                batReload_grdProductPriceByCustomerIDPriceAsAt()
                sbrToText_ProductPriceGrid()
                ' Picking a customer from the list does not count as an unsaved edit, unlike
                ' typing in the box, which TextChanged flags.
                bInstructionChanged = False
                pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") + sCurrencySymbol
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Typing a customer name keeps it in sSaleTo and marks the instruction as changed, under the
    ''' same guards as the selection handler.
    ''' </summary>
    Private Sub fcbCustomer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomer.TextChanged
        With fcbCustomer
            If .NotSystemChange And Not bFieldSelect And bNotInitialize And Not bReset Then
                sSaleTo = fcbCustomer.Text
                If Not bFieldSelect And Not bReset Then bInstructionChanged = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Filters the price grid by the chosen category together with the current search text, so both
    ''' filters apply at once.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        With fcbCategoryWithProduct
            If .NotSystemChange And bNotInitialize Then
                With grdProductPrice
                    .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
                    .ViewByProductNameNo = txtSearchProductNameNo.Text
                End With
                sbrToText_ProductPriceGrid()
                sbrDataGuard()
                sbrVariable()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Loads a saved sale instruction into every control. Only values above 0 are handled, so the 0
    ''' set by Load or by a customer change leaves the fields alone.
    ''' </summary>
    Private Sub fcbSaleNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSaleNo.SelectedIndexChanged
        With fcbSaleNo
            If .NotSystemChange And CInt(fcbSaleNo.SelectedValue) > 0 And bNotInitialize Then
                With clsEagle
                    iSaleInstID = CInt(fcbSaleNo.SelectedValue)
                    .讀產品銷售指示(iSaleInstID)
                        ' bReadInstruction is True only while the instruction's values are being
                        ' pushed into the controls, and goes back to False once they are all
                        ' filled.
                        bReadInstruction = True
                        sCurrencySymbol = .取字串_依證(EagleClass.eTable.CURRENCY, .piCurrencyID, EagleClass.eGetString.KEY)
                        dteSaleDate.Value = .pySaleDate
                        If iSaleInstID = 0 Then
                            fcbPaymentMode.SelectedValue = 0
                            fcbShipMethod.SelectedValue = 0
                        Else
                            fcbPaymentMode.SelectedValue = .piPaymentID
                            fcbShipMethod.SelectedValue = .piShipID
                        End If
                        txtCollectionNo.Text = .psCollectionNo
                        With nudSaleTax
                            .Text = CStr(0)
                            ' Rates are multiplied by 100 for the percent boxes, so a stored 0.07
                            ' appears as 7.
                            .Value = clsEagle.pcSaleTax * 100
                        End With
                        With nudSaleGST
                            .Text = CStr(0)
                            .Value = clsEagle.pcSaleGST * 100
                        End With
                        numSaleSurcharge.Text = Format(.pmSaleSurcharge, FORMAT_CURRENCY)
                        With nudSaleDiscount
                            .Text = CStr(0)
                            .Value = clsEagle.pcSaleDiscount * 100
                        End With
                        With fcbCustomer
                            ' With no saved customer id the customer box is reset and shows only
                            ' the stored sale-to text.
                            If clsEagle.piCustomerID <= 0 Then
                                .ViewByCustomerIDMid = -2
                                .ResetBox()
                            End If
                            sSaleTo = clsEagle.psSaleTo
                            .Text = sSaleTo
                        End With
                        mSaleInstAmount = .pmSaleInstAmount
                        numSaleInstAmount.Text = Format(mSaleInstAmount, FORMAT_CURRENCY)
                        ' The taxed subtotal comes from .算産品銷售指示稅後小計 rounded to DECIMAL_CURRENCY
                        ' places, so 10.456 becomes 10.46 with two places.
                        mSaleTaxedTotal = Math.Round(.算產品銷售指示稅後小計(iSaleInstID), DECIMAL_CURRENCY)
                        ' Without FinanceTool2Lic the received amount is capped at the instruction
                        ' amount.
                        If Not CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then numSaleInstReceived.NumberMax = mSaleInstAmount
                        numSaleInstReceived.Text = Format(.pmSaleInstReceived, FORMAT_CURRENCY)
                        chkCustomerOffer.Checked = .pbUseOfferPrice
                        With fcbSaleAttention
                            ' A saved person id above 0 selects that person; otherwise the box is
                            ' reset and shows the stored free text. The send attention below
                            ' follows the same rule.
                            If clsEagle.piSalePerID <= 0 Then
                                .ResetBox()
                                sSaleAttention = clsEagle.psSaleAttention
                                .Text = sSaleAttention
                            Else
                                .SelectedValue = clsEagle.piSalePerID
                            End If
                        End With
                        txtSaleAddress.Text = .ptSaleAddress
                        fcbSendCustomer.SelectedValue = clsEagle.piSendCusID
                        txtSendTo.Text = clsEagle.psSendTo
                        With fcbSendAttention
                            If clsEagle.piSendPerID <= 0 Then
                                .ResetBox()
                                sSendAttention = clsEagle.psSendAttention
                                .Text = sSendAttention
                            Else
                                .SelectedValue = clsEagle.piSendPerID
                            End If
                        End With
                        txtSendAddress.Text = .ptSendAddress
                        txtSaleRemark.Text = .ptSaleRemark
                        bSaleInstPrint = .pbSaleInstPrint
                        bReadInstruction = False
                    End With
                    ' The grids are reloaded after the instruction fields are filled, and the
                    ' change flag is cleared afterwards, so loading a saved sale leaves nothing
                    ' marked as changed.
                    batReload_grdProductPriceByCustomerIDPriceAsAt()
                    sbrToText_ProductPriceGrid()
                    batReload_grdProductSaleBySaleInst()
                    If grdProductSale.VisibleRowCount > 0 Then sbrToText_ProductSaleGrid()
                    bInstructionChanged = False
                    pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") + sCurrencySymbol
                    sbrDataGuard()
                    sbrVariable()
            End If
        End With
    End Sub

#End Region

#End Region

End Class
