' Sets up a customer order entry form and keeps its combo boxes, grids and text boxes in step as
' the user picks field, customer, category and grid rows. On load, the form applies
' per-organization options and locks first, then loads and filters the combos and grids,
' translates the controls, and only then raises bNotInitialize so the change handlers start
' reacting. Each handler re-filters the dependent controls and then calls sbrDataGuard and
' sbrVariable. Shared flags coordinate the events: bFieldSelect mutes the customer handlers during
' a field reset, bCellChange stops a MouseUp from redoing a cell change, and bInstructionChanged
' and bItemChanged drive the prompt on close.
Imports System.Data.SqlClient, NebulaClassLibrary, CrystalDecisions.CrystalReports.Engine
Imports BusinessSuite2.mdiBusinessSuite2
Partial Public Class frmCustomerOrder
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region
#Region "       Declaration Section (Private)"
#End Region
#Region "       Create/Update Section (Private)"
    ''' <summary>
    ''' When DESIGN is set, the form caption shows the current instruction, customer, product,
    ''' order, offer, price, employee and organization ids and the delivery total; otherwise the
    ''' caption is left alone. Handlers call this last, so the caption reflects what they have just
    ''' set.
    ''' </summary>
    Private Sub sbrVariable()
        With Me
            If DESIGN Then .Text = "OrdInstID:" & iOrderInstID & "  CusID:" & CStr(fcbCustomerWithOfferOrder.SelectedValue) & "  PrdID:" & iProductID & "  OrdID:" & iOrderID & "  OfrID:" & iOfferID & "  Price:" & iPriceID & "   Emp:" & EMPLOYEE_ID & "   Org:" & ORGANIZATION_ID & "  Total Del:" & dDeliveryQuantity.ToString
        End With
    End Sub
    ''' <summary>
    ''' Copies the connection settings into clsEagle and clsMDI, then reads organization options
    ''' through clsEagle.取選擇值 to lock or unlock the discount, price, fee and charge inputs and to
    ''' set their defaults and step sizes. Each lock state is kept in a field because sbrApplyConfig
    ''' reapplies them. This must run before sbrApplyConfig, which also reads bLockShip and
    ''' bLockPayment.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = SERVER_NAME : .Database = mdiBusinessSuite2.DATABASE : .UserID = USER_ID : .Password = PASSWORD : .Translate = TRANSLATE_DATASET
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            dteOrderDate.CustomFormat = FORMAT_DATE
            dteOrderETA.CustomFormat = FORMAT_DATE
            bLockPayment = .取選擇值("chkLockPayment", ORGANIZATION_ID)
            bLockShip = .取選擇值("chkLockShip", ORGANIZATION_ID)
        End With
        With clsMDI
            .ServerName = SERVER_NAME : .Database = mdiBusinessSuite2.DATABASE : .UserID = USER_ID : .Password = PASSWORD : .HelpTipDataSet = HELPTIP_DATASET
        End With
        With nudOrderDiscount
            ' The stored option is a lock, so the enabled state is its negation: a chkLockDiscount
            ' of True leaves the discount box disabled.
            bOrderDiscountEnabled = Not CBool(clsEagle.取選擇值("chkLockDiscount", ORGANIZATION_ID))
            .Enabled = bOrderDiscountEnabled
            cOrderDiscount = clsEagle.取選擇值("nudDiscount", ORGANIZATION_ID)
            .Value = cOrderDiscount
            .Increment = clsEagle.取選擇值("nudDiscountStep", ORGANIZATION_ID)
            .DecimalPlaces = DECIMAL_PERCENT
        End With
        bOrderPriceReadOnly = clsEagle.取選擇值("chkLockPrice", ORGANIZATION_ID)
        numOrderPrice.ReadOnly = bOrderPriceReadOnly
        With numOrderFee
            bOrderFeeReadOnly = clsEagle.取選擇值("chkLockFee", ORGANIZATION_ID)
            .ReadOnly = bOrderFeeReadOnly
            ' An empty numFee option becomes "0" before CDec, so an unset fee shows as zero in
            ' currency format instead of failing the conversion.
            .Text = Format(CDec(IIf(clsEagle.取選擇值("numFee", ORGANIZATION_ID) = "", "0", clsEagle.取選擇值("numFee", ORGANIZATION_ID))), FORMAT_CURRENCY)
        End With
        With nudOrderCharge
            bOrderChargeEnabled = Not CBool(clsEagle.取選擇值("chkLockCharge", ORGANIZATION_ID))
            .Enabled = bOrderChargeEnabled
            .Value = clsEagle.取選擇值("nudCharge", ORGANIZATION_ID)
            .Increment = clsEagle.取選擇值("nudChargeStep", ORGANIZATION_ID)
            .DecimalPlaces = DECIMAL_PERCENT
        End With
        ' The product price grid starts as the last-clicked grid; the two grid MouseUp handlers
        ' swap these flags.
        bMouseUpProductPrice = True : bMouseUpCustomerOrder = False
    End Sub
    ''' <summary>
    ''' The deposit button is visible only when the FinanceTool2Lic entry is set, and enabled only
    ''' at a RIGHT_FINANCE_TOOL of 3 or more. For example, a right of 2 shows the button but
    ''' disables it. The method then reapplies the locks from sbrApplyOption, gives each combo its
    ''' filters and loads it, and sets filter values on the two grids without loading them. The
    ''' grids are filled later by the batReload calls in the Load handler.
    ''' </summary>
    Private Sub sbrApplyConfig()
        If CONFIG_HASHTABLE.Item("FinanceTool2Lic") Then
            btnOrderDeposit.Visible = True
            If RIGHT_FINANCE_TOOL >= 3 Then
                btnOrderDeposit.Enabled = True
            Else
                btnOrderDeposit.Enabled = False
            End If
        Else
            btnOrderDeposit.Visible = False
        End If
        nudOrderDiscount.Enabled = bOrderDiscountEnabled
        numOrderPrice.ReadOnly = bOrderPriceReadOnly
        numOrderFee.ReadOnly = bOrderFeeReadOnly
        nudOrderCharge.Enabled = bOrderChargeEnabled
        With fcbCategoryWithProduct
            ' Product categories are limited to non-discontinued masters of the current
            ' organization.
            .DisplayField = FieldComboBox.eField.CategoryWithItem : .FindByItemGroup = FieldComboBox.eItemGroup.Product : .FindByDisconMasters = FieldComboBox.eBoolean.No : .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID : .DisplayField = FieldComboBox.eField.CategoryWithItem : .LoadDataSet()
        End With
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer : .FindByDisconMasters = FieldComboBox.eBoolean.No : .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID : .DisplayField = FieldComboBox.eField.FieldWithCompany : .LoadDataSet()
        End With
        With fcbShipMethod
            .Enabled = Not bLockShip : .DisplayField = FieldComboBox.eField.ShipMethod : .LoadDataSet()
        End With
        With fcbPaymentMode
            .Enabled = Not bLockPayment : .DisplayField = FieldComboBox.eField.PaymentMode : .LoadDataSet()
        End With
        With fcbCustomerWithOfferOrder
            ' Customers are listed as at today for the current organization.
            .DisplayField = FieldComboBox.eField.CustomerWithOfferOrder : .FindByORGANIZATION_ID = ORGANIZATION_ID : .FindByDateAsAt = Today : .DisplayField = FieldComboBox.eField.CustomerWithOfferOrder : .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With
        With fcbDeliveryCustomer
            .DisplayField = FieldComboBox.eField.Customer : .FindByORGANIZATION_ID = ORGANIZATION_ID : .DisplayField = FieldComboBox.eField.Customer : .LoadDataSet()
        End With
        With fcbInvoiceCustomer
            .DisplayField = FieldComboBox.eField.Customer : .FindByORGANIZATION_ID = ORGANIZATION_ID : .DisplayField = FieldComboBox.eField.Customer : .LoadDataSet()
        End With
        With fcbOrderNo
            ' Order numbers are limited to the start and end dates that clsNebula derives from
            ' DATA_PERIOD.
            .DisplayField = FieldComboBox.eField.OrderNoInvoiceInstPrint : .FindByORGANIZATION_ID = ORGANIZATION_ID : .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD) : .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD) : .DisplayField = FieldComboBox.eField.OrderNoInvoiceInstPrint : .LoadDataSet()
        End With
        With fcbOrderAttention
            .DisplayField = FieldComboBox.eField.Person : .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer : .DisplayField = FieldComboBox.eField.Person : .LoadDataSet() : .ViewOrPersonIDZero = True
        End With
        With fcbDeliveryAttention
            .DisplayField = FieldComboBox.eField.Person : .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer : .DisplayField = FieldComboBox.eField.Person : .LoadDataSet() : .ViewOrPersonIDZero = True
        End With
        With fcbInvoiceAttention
            .DisplayField = FieldComboBox.eField.Person : .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer : .DisplayField = FieldComboBox.eField.Person : .LoadDataSet() : .ViewOrPersonIDZero = True
        End With
        With grdProductPrice
            ' The price grid is filtered to this organization, to non-discontinued products and to
            ' offers as at today.
            .ShowColumn = ProductPriceGrid.eGridStyle.ProductPrice_Auto : .FindByORGANIZATION_ID = ORGANIZATION_ID : .FindByDisconProduct = ProductPriceGrid.eBoolean.No : .FindByPaymentID = -2 : .FindByShipID = -2 : .FindByOfferAsAt = Today : .ShowColumn = ProductPriceGrid.eGridStyle.ProductPrice_Auto
        End With
        With grdCustomerOrder
            ' The order grid is limited to order dates inside DATA_PERIOD, the same window that
            ' fcbOrderNo uses.
            .ShowColumn = CustomerOrderGrid.eGridStyle.CustomerOrder_Auto : .FindByORGANIZATION_ID = ORGANIZATION_ID : .FindFromOrderDate = clsNebula.取時期之開始日(DATA_PERIOD) : .FindTillOrderDate = clsNebula.取時期之結束日(DATA_PERIOD) : .FindByPaymentID = -2 : .FindByShipID = -2 : .ShowColumn = CustomerOrderGrid.eGridStyle.CustomerOrder_Auto
        End With
    End Sub
    ''' <summary>
    ''' Starts the tooltip walk at every top-level control; sbrScanControl descends into the nested
    ''' ones.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Gives the control a translated tooltip from the help text keyed by this form's name and the
    ''' control's name. It recurses only when the control's exact type is listed in
    ''' clsMDI.ContainerType, so children of any other type get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls : sbrScanControl(ctlContainer) : Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' bReset stays True while the last saved control values are restored, so the delivery and
    ''' invoice customer handlers do not mark the instruction as changed.
    ''' </summary>
    Private Sub sbrApplyParameter()
        bReset = True
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", "", PARAMETER_HASHTABLE)
        bReset = False
    End Sub
    ''' <summary>
    ''' Stores the state of chkInvoiceAfterInstClear in PARAMETER_HASHTABLE under a key built from
    ''' the organization, the form name and the control name. It then writes the whole table to
    ''' PARAMETER_PATH, where sbrApplyParameter can restore it.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            Dim sChkInvoiceAfterInstClear As String
            sChkInvoiceAfterInstClear = clsEagle.編散列表匙(ORGANIZATION_ID, Name, chkInvoiceAfterInstClear.Name, "")
            .維散列表(PARAMETER_HASHTABLE, sChkInvoiceAfterInstClear, chkInvoiceAfterInstClear.Checked)
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub
#End Region
#Region "       Handles Section (Private)"
    ''' <summary>
    ''' The order of these steps matters. Options come before config because config reads the lock
    ''' flags. The grids reload before bNotInitialize is raised, so their cell events during loading
    ''' are ignored. The change flags are cleared last, so nothing done during load counts as a user
    ''' edit.
    ''' </summary>
    Private Sub frmCustomerOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)
        ' Runs after the combos are loaded and translated.
        sbrAddFeeCharge_Payment()
        sbrAddFeeCharge_Ship()
        ' These are the same values the customer handler sets when no customer is chosen, so the
        ' order number and attention lists open in the no-customer view.
        fcbOrderNo.ViewByCustomerID = -1
        fcbOrderAttention.ViewByCustomerIDMid = -1
        fcbDeliveryAttention.ViewByCustomerIDMid = -1
        fcbInvoiceAttention.ViewByCustomerIDMid = -1
        sOrderAttention = "" : sDeliveryAttention = "" : sInvoiceAttention = ""
        batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
        batReload_grdCustomerOrderByOrderInst()
        ' From here on, the grid and combo change handlers respond.
        bNotInitialize = True
        sbrToText_CustomerOrderGrid()
        sbrToText_ProductPriceGrid()
        sbrApplyParameter()
        ' Cleared after sbrApplyParameter and the ToText calls, because restoring values can fire
        ' handlers that set these flags.
        bInstructionChanged = False : bItemChanged = False
        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
        sbrDataGuard()
        sbrVariable()
        fcbCustomerWithOfferOrder.Focus()
    End Sub
    ''' <summary>
    ''' If an instruction exists but the order grid shows no rows, the user chooses what happens.
    ''' Yes deletes the instruction through 除客戶訂單指示 and unregisters the form, No only unregisters
    ''' it, and Cancel keeps the form open. Otherwise, pending instruction or item changes trigger a
    ''' quit-without-save prompt, where No cancels. The form's name leaves FORM_OPEN_ARRAYLIST on
    ''' every path where closing goes ahead.
    ''' </summary>
    Private Sub frmCustomerOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        With clsEagle
            If iOrderInstID > 0 And grdCustomerOrder.VisibleRowCount = 0 Then
                mbrYesNoCancel = MsgBox(.譯句子("Order No '" & fcbOrderNo.Text.Trim & "' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Text))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除客戶訂單指示(iOrderInstID, EagleClass.ePOP.ALL) : FORM_OPEN_ARRAYLIST.Remove(Name)
                    Case MsgBoxResult.No
                        FORM_OPEN_ARRAYLIST.Remove(Name)
                    Case Else
                        e.Cancel = True
                End Select
            Else
                If bInstructionChanged Or bItemChanged Then
                    mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Text))
                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        FORM_OPEN_ARRAYLIST.Remove(Name)
                    End If
                Else
                    FORM_OPEN_ARRAYLIST.Remove(Name)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Reacts only once loading has finished and while the grid is not reloading. It sets
    ''' bCellChange so that the MouseUp ending the same click does not refill the text boxes a
    ''' second time.
    ''' </summary>
    Private Sub grdProductPrice_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductPrice.CurrentCellChanged
        If grdProductPrice.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_ProductPriceGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub grdProductPrice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductPrice.MouseUp
        ' Resets the entered quantity and marks the price grid as the last clicked. When the click
        ' did not move the cell, the refresh happens here. bCellChange is cleared afterwards
        ' either way, ready for the next click.
        dEnterOrderQuantity = 0 : bMouseUpProductPrice = True : bMouseUpCustomerOrder = False
        If Not bCellChange Then
            sbrToText_ProductPriceGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    Private Sub grdCustomerOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerOrder.CurrentCellChanged
        If grdCustomerOrder.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            ' An empty grid has no row to copy, so only the guard and the caption refresh.
            If grdCustomerOrder.VisibleRowCount > 0 Then sbrToText_CustomerOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub grdCustomerOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomerOrder.MouseUp
        ' Mirrors the price grid's MouseUp, but marks the order grid as the last clicked.
        dEnterOrderQuantity = 0 : bMouseUpProductPrice = False : bMouseUpCustomerOrder = True
        If Not bCellChange Then
            If grdCustomerOrder.VisibleRowCount > 0 Then sbrToText_CustomerOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    ''' <summary>
    ''' A cell change made from the keyboard leaves bCellChange set with no MouseUp to clear it.
    ''' Clearing it on leave keeps it from swallowing the refresh on the next click.
    ''' </summary>
    Private Sub grdProductPriceOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerOrder.Leave, grdProductPrice.Leave
        bCellChange = False
    End Sub
    ''' <summary>
    ''' bFieldSelect is raised so the customer, delivery and invoice handlers ignore the resets
    ''' below. Each customer combo moves back to its first entry and is re-filtered by the chosen
    ''' field, with value 0 picked again when a field is set. Afterwards the price grid reloads, and
    ''' the order number and attention views return to the no-customer value of -1.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If fcbFieldWithCustomer.NotSystemChange And bNotInitialize Then
            bFieldSelect = True
            With fcbCustomerWithOfferOrder
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue : If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            With fcbDeliveryCustomer
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue : If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            With fcbInvoiceCustomer
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue : If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
            sbrToText_ProductPriceGrid()
            fcbOrderNo.ViewByCustomerID = -1
            fcbOrderAttention.ViewByCustomerIDMid = -1
            fcbDeliveryAttention.ViewByCustomerIDMid = -1
            fcbInvoiceAttention.ViewByCustomerIDMid = -1
            txtDeliveryAddress.ResetText()
            txtInvoiceAddress.ResetText()
            bFieldSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbCustomerWithOfferOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOfferOrder.SelectedIndexChanged
        ' A value of 0 clears the currency, ship method and payment mode. Any other customer is
        ' read through 讀客戶 and supplies the currency, and, unless bChangeDate is set, the ship
        ' method and payment mode.
        If fcbCustomerWithOfferOrder.NotSystemChange And Not bFieldSelect And bNotInitialize Then
            Dim bInstructionChangedBefore As Boolean = bInstructionChanged
            With clsEagle
                If CInt(fcbCustomerWithOfferOrder.SelectedValue) = 0 Then
                    ' Currency id 0 is looked up as well, and the panel shows the label without a
                    ' symbol.
                    iInstCurrencyID = 0 : sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iInstCurrencyID, EagleClass.eGetString.KEY) : pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
                    fcbShipMethod.SelectedValue = 0 : fcbPaymentMode.SelectedValue = 0
                Else
                    .讀客戶(fcbCustomerWithOfferOrder.SelectedValue) : iInstCurrencyID = .piCurrencyID : sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iInstCurrencyID, EagleClass.eGetString.KEY) : pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
                    If Not bChangeDate Then fcbShipMethod.SelectedValue = .piShipID
                    If Not bChangeDate Then fcbPaymentMode.SelectedValue = .piPaymentID
                End If
            End With
            ' With bChangeDate set, the order number, attention, invoice and delivery selections
            ' are kept and only the price grid is refreshed.
            If Not bChangeDate Then
                With fcbOrderNo
                    If CInt(fcbCustomerWithOfferOrder.SelectedValue) = 0 Then .ViewByCustomerID = -1 Else .ViewByCustomerID = fcbCustomerWithOfferOrder.SelectedValue
                    ' During a key-up selection the current order number and attention choice are
                    ' kept rather than reset to 0.
                    If Not bKeyUpEvent Then .SelectedValue = 0
                End With
                With fcbOrderAttention
                    If CInt(fcbCustomerWithOfferOrder.SelectedValue) = 0 Then .ViewByCustomerIDMid = -1 Else .ViewByCustomerIDMid = fcbCustomerWithOfferOrder.SelectedValue
                    If Not bKeyUpEvent Then .SelectedValue = 0
                End With
                ' The chosen customer is copied into the invoice and delivery combos, and the
                ' attention lists and addresses are refreshed from them.
                fcbInvoiceCustomer.SelectedValue = CInt(fcbCustomerWithOfferOrder.SelectedValue)
                batView_fcbDeliveryAttention_GetDeliveryAddress_ByDeliveryCusID()
                fcbDeliveryCustomer.SelectedValue = CInt(fcbCustomerWithOfferOrder.SelectedValue)
                batView_fcbInvoiceAttention_GetInvoiceAddress_ByInvoiceCustomer()
            End If
            batReloadView_grdProductPriceByCustomerPaymentShip_ViewCategory()
            sbrToText_ProductPriceGrid()
            ' Picking a customer fills the invoice and delivery customers, which can raise their
            ' own change handlers. Restoring the flag here means choosing a customer alone never
            ' triggers the unsaved-changes prompt on close.
            bInstructionChanged = bInstructionChangedBefore
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbDeliveryCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDeliveryCustomer.SelectedIndexChanged
        ' Also ignored while an instruction is being read. A positive customer copies its name
        ' into txtDeliveryTo and makes the box editable; 0 clears the box and makes it read-only.
        If fcbDeliveryCustomer.NotSystemChange And Not bFieldSelect And Not bReadInstruction And bNotInitialize Then
            With txtDeliveryTo
                If CInt(fcbDeliveryCustomer.SelectedValue) > 0 Then .Text = fcbDeliveryCustomer.Text : .ReadOnly = False Else .ResetText() : .ReadOnly = True
            End With
            batView_fcbDeliveryAttention_GetDeliveryAddress_ByDeliveryCusID()
            ' Counts as a user edit only outside resets, ToText copying and instruction reads.
            If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then bInstructionChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the delivery handler, applied to the invoice customer, txtInvoiceTo
    ''' and the invoice attention list.
    ''' </summary>
    Private Sub fcbInvoiceCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbInvoiceCustomer.SelectedIndexChanged
        If fcbInvoiceCustomer.NotSystemChange And Not bFieldSelect And Not bReadInstruction And bNotInitialize Then
            With txtInvoiceTo
                If CInt(fcbInvoiceCustomer.SelectedValue) > 0 Then .Text = fcbInvoiceCustomer.Text : .ReadOnly = False Else .ResetText() : .ReadOnly = True
            End With
            batView_fcbInvoiceAttention_GetInvoiceAddress_ByInvoiceCustomer()
            If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then bInstructionChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' The price grid is re-filtered by the new category together with the current search text, so
    ''' the text filter is kept when the category changes.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        If fcbCategoryWithProduct.NotSystemChange And bNotInitialize Then
            With grdProductPrice
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .ViewByProductNameNo = txtSearchProductNameNo.Text
            End With
            sbrToText_ProductPriceGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
#End Region
End Class
