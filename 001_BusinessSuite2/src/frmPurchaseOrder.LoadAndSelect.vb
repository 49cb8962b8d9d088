' Sets up and drives the purchase-order form. On load it gives the shared clsEagle and clsMDI
' helpers their connection and format settings, then sets filters on the field combo boxes and
' both grids and loads them. It also reads the purchase-number layout, fills the default ship and
' bill details and reloads the material-cost and purchase-order grids. Once bNotInitialize is set,
' user changes to the combos and grids re-filter the dependent controls, copy the current grid row
' into the text boxes through the sbrToText_ routines, and usually end with sbrDataGuard and
' sbrVariable. Flags such as bFieldSelect, bReadInstruction, bReset, bChangeDate, bKeyUpEvent and
' bCellChange hold back these cascades while code, not the user, is changing a control.
' bInstructionChanged and bItemChanged record unsaved edits, which the closing handler checks.
Imports NebulaClassLibrary.NebulaClass
Imports RalleTro
Imports BusinessSuite2.mdiBusinessSuite2

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region " Dominion & Screen designed variable "
    'This module subroutine variables and functions are for the basic.

    Private Sub sbrVariable()
        ' Only when DESIGN is set does the title bar show the current purchase number, supplier,
        ' working IDs and print and cost flags. The handlers call this after they finish, so the
        ' caption shows the state each one left behind.
        If DESIGN Then
            Me.Text = "PurIst:" & _
                      CStr(fcbPurchaseNo.SelectedValue) & "  " & _
                      "Sup:" & CStr(fcbSupplierWithQuotePurchase.SelectedValue) & "  " & _
                      "Mat:" & iMaterialID & "  " & _
                      "Pur:" & iPurchaseID & "  " & _
                      "Quo:" & iQuoteID & "  " & _
                      "Cos:" & iCostID & "  " & _
                      "IstPrt:" & bPurchaseInstPrint & "  " & _
                      "CosInPur:" & bCostInPurchase
        End If
    End Sub
#End Region
#Region " Option, Config, Parameter Setting "
    'sbrApplyOption       : Apply Option to the class
    'sbrApplyConfig       : Apply Config set the form as this Suite
    'sbrApplyInitialize   : Apply values to the variables of outside classes
    'sbrControlSetting    : To perform the design of all the control through Mouse,KeyPress, KeyUp and GotFocus events
    'sbrApplyParameter    : To apply the parameter for combobox, radio, check box to oustside
    'sbrSaveParameter     : To save the parameters

    Private Sub sbrApplyOption()
        'Set All local & class setting
        With clsEagle
            ' clsEagle needs its connection settings before sbrApplyInitialize and the load
            ' handler call its read methods, so sbrApplyOption must run first in the load handler.
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
            ' These lines sit inside the With block but act on form controls: both date pickers
            ' take FORMAT_DATE, and the discount and charge boxes show DECIMAL_PERCENT decimal
            ' places.
            dtePurchaseDate.CustomFormat = FORMAT_DATE
            dtePurchaseETA.CustomFormat = FORMAT_DATE
            nudPurchaseDiscount.DecimalPlaces = DECIMAL_PERCENT
            nudPurchaseCharge.DecimalPlaces = DECIMAL_PERCENT
        End With

        ' clsMDI gets the same connection plus the help-tip dataset, which sbrScanControl later
        ' reads through 載幫助 to build tooltips.
        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With

        ' The material-cost grid starts as the active grid, the same state its MouseUp handler
        ' sets.
        bMouseUpMaterialCost = True
        bMouseUpPurchaseOrder = False
    End Sub
    ''' <summary>
    ''' Only one access level is defined; any RIGHT_FINANCE_TOOL value of 3 or more counts as read
    ''' and write.
    ''' </summary>
    Enum eRight
        ReadAndWrite = 3
    End Enum
    Private Sub sbrApplyConfig()
        'Configure The form in according to Config for this Suite
        If CONFIG_HASHTABLE.Item("FinanceTool2Lic") Then
            btnPurchaseDeposit.Visible = True
            If RIGHT_FINANCE_TOOL >= eRight.ReadAndWrite Then
                btnPurchaseDeposit.Enabled = True
            Else
                btnPurchaseDeposit.Enabled = False
            End If
        Else
            btnPurchaseDeposit.Visible = False
        End If

        ' Each combo follows the same pattern: choose the display field, assign its filters, then
        ' call LoadDataSet, so the filters are in place before the data is loaded.
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem

            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany

            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByDisconMasters = FieldComboBox.eBoolean.No
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        ' Suppliers are limited to this organization and to quote and purchase data as at today's
        ' date.
        With fcbSupplierWithQuotePurchase
            .DisplayField = FieldComboBox.eField.SupplierWithQuotePurchase

            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByDateAsAt = Today

            .DisplayField = FieldComboBox.eField.SupplierWithQuotePurchase
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        With fcbShipOrganization
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson

            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByMasterPersonID = LOGIN_PERSON_ID
            ' Without RIGHT_GLOBAL the ship organizations are limited to the login organization.
            ' With it, any non-discontinued organization linked to the login person is listed.
            If Not RIGHT_GLOBAL Then .FindByORGANIZATION_ID = ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
            .ResetBox()
        End With

        With fcbBillOrganization
            .DisplayField = FieldComboBox.eField.OrganizationWithPerson

            .FindByDiscon = FieldComboBox.eBoolean.No
            .FindByMasterPersonID = LOGIN_PERSON_ID
            If Not RIGHT_GLOBAL Then .FindByORGANIZATION_ID = ORGANIZATION_ID

            .DisplayField = FieldComboBox.eField.OrganizationWithPerson
            .LoadDataSet()
            .ResetBox()
        End With

        With fcbShipMethod
            .DisplayField = FieldComboBox.eField.ShipMethod
            .LoadDataSet()
        End With

        With fcbPaymentMode
            .DisplayField = FieldComboBox.eField.PaymentMode
            .LoadDataSet()
        End With

        ' Purchase numbers are limited to this organization and to the start and end dates that
        ' 取時期之開始日 and 取時期之結束日 return for DATA_PERIOD. grdPurchaseOrder uses the same bounds, so
        ' the combo and the grid cover one date range.
        With fcbPurchaseNo
            .DisplayField = FieldComboBox.eField.PurchaseNoBillPaymentDone

            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD)

            .DisplayField = FieldComboBox.eField.PurchaseNoBillPaymentDone
            .LoadDataSet()
            .ViewOrPurchaseInstIDZero = True
        End With

        ' Purchase attention persons come from the supplier group, while ship and bill attention
        ' persons come from the organization group.
        With fcbPurchaseAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Supplier

            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        With fcbShipAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Organization

            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        With fcbBillAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Organization

            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        With grdMaterialCost
            .ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            ' The quote date filter takes the purchase date picker's value at the moment this
            ' runs.
            .FindByQuoteAsAt = dtePurchaseDate.Value.Date
            .ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto

        End With

        With grdPurchaseOrder
            .ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrder_Auto
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            ' Both the owning organization and the warehouse organization filters are the login
            ' organization.
            .FindByWarehouseOrgID = ORGANIZATION_ID
            .FindFromPurchaseDate = clsNebula.取時期之開始日(DATA_PERIOD)
            .FindTillPurchaseDate = clsNebula.取時期之結束日(DATA_PERIOD)
            .ShowColumn = PurchaseOrderGrid.eGridStyle.PurchaseOrder_Auto
        End With

    End Sub
    Private Sub sbrApplyInitialize()
        'Apply values to the variables of outside classes
        With clsEagle
            ' Reads the auto-number layout for "Purchase No" in this organization and keeps the
            ' first number and the prefix and digit lengths.
            .讀自動號碼("Purchase No", ORGANIZATION_ID)
            sFirstPurchaseNo = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            ' The total length is prefix plus digits plus 2; for example, a prefix of 3 and 5
            ' digits give 10.
            iPurchaseNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub
    Private Sub sbrControlSetting()
        'To perform the design of all the control through Mouse,KeyPress, KeyUp and GotFocus events

        For Each ctlForm In Me.Controls
            ' Only top-level controls are visited here; sbrScanControl recurses into the nested
            ' ones.
            sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        'To perform the design of all the control through Mouse, KeyPress, and GotFocus events

        With ctlAllControl
            ' Each scanned control gets tooltip text looked up by form name and control name
            ' through 載幫助, then passed through 譯句子.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' The scan recurses only when the control's type is listed in clsMDI.ContainerType.
            ' Children of any other control type get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
    Private Sub sbrApplyParameter()
        ' bReset stays True while 用表格物件最後設定值 restores the saved control values. This stops the
        ' attention handlers, which check bReset, from marking the instruction as changed.
        bReset = True
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", "", PARAMETER_HASHTABLE)
        bReset = False
    End Sub
    Private Sub sbrSaveParameter()
        With clsNebula
            ' Each key is built from the organization, the form name and the control name. Three
            ' check boxes and the ship and bill attention selections are stored, then the whole
            ' table is written to PARAMETER_PATH.
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkBillAfterInstClear.Name, ""), chkBillAfterInstClear.Checked)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkLockShip.Name, ""), chkLockShip.Checked)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkLockPayment.Name, ""), chkLockPayment.Checked)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, fcbShipAttention.Name, ""), fcbShipAttention.SelectedValue)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, fcbBillAttention.Name, ""), fcbBillAttention.SelectedValue)
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub
#End Region
#Region " Dominion form Events "
    'frmMaterialPurchaseOrder_Load         : Default value and form loading
    'frmMaterialPurchaseOrder_Closing      : Form Closing

    Private Sub frmMaterialPurchaseOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: options give the helpers their connections, config loads the lists,
        ' and initialize reads the numbering layout from clsEagle.
        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()
        If SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        ' A supplier view of -1 is the same value the supplier handler sets when no supplier is
        ' chosen.
        fcbPurchaseNo.ViewBySupplierID = -1
        fcbPurchaseAttention.ViewBySupplierIDMid = -1

        'Set Ship To & Bill To
        fcbShipOrganization.SelectedValue = ORGANIZATION_ID : iShipOrgID = ORGANIZATION_ID : txtShipTo.Text = fcbShipOrganization.Text
        fcbShipAttention.ViewByOrganizationIDMid = ORGANIZATION_ID
        fcbBillOrganization.SelectedValue = ORGANIZATION_ID : iBillOrgID = ORGANIZATION_ID : txtBillTo.Text = fcbBillOrganization.Text
        fcbBillAttention.ViewByOrganizationIDMid = ORGANIZATION_ID

        sPurchaseAttention = "" : sShipAttention = "" : sBillAttention = ""

        With clsEagle
            ' Both addresses start as the login organization's mail address.
            .讀組織(ORGANIZATION_ID)
            txtShipAddress.Text = .ptMailAddress
            txtBillAddress.Text = txtShipAddress.Text
        End With

        ' The grids are reloaded while bNotInitialize is still False, so their CurrentCellChanged
        ' handlers skip the row copy here.
        batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory() 'View 0 material cost to all supplier, all Category, not received
        batReload_grdPurchaseOrderByPurchaseInst()

        ' From this point, user and code changes to the controls reach the event handlers.
        bNotInitialize = True

        ' These assignments happen after bNotInitialize is set, so the attention handlers can run.
        ' The next lines blank the attention text those handlers captured.
        fcbShipAttention.SelectedValue = LOGIN_PERSON_ID
        fcbBillAttention.SelectedValue = LOGIN_PERSON_ID
        sPurchaseAttention = ""
        sShipAttention = ""
        sBillAttention = ""

        sbrToText_PurchaseOrderGrid()
        sbrToText_MaterialCostGrid()
        ' Saved parameters may replace the defaults just set, such as the attention selections and
        ' check boxes. bReset keeps this from counting as an edit.
        sbrApplyParameter()

        ' The change flags are cleared only after all the code-driven changes, so a form opened
        ' and closed without edits does not ask about unsaved changes.
        bInstructionChanged = False
        bItemChanged = False

        pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")

        sbrDataGuard()
        sbrVariable()

        fcbSupplierWithQuotePurchase.Focus()
    End Sub
    Private Sub frmMaterialPurchaseOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        With clsEagle
            ' This branch covers an instruction that exists, has no item rows, and matches the
            ' latest ID that 取最後證 returns for the organization. The user is asked whether to
            ' delete it.
            If iPurchaseInstID > 0 And grdPurchaseOrder.RowCount = 0 And iPurchaseInstID = .取最後證(EagleClass.eTable.PURCHASEORDERINSTRUCTION, ORGANIZATION_ID) Then
                ' Yes deletes the whole instruction and closes, No closes and keeps it, and Cancel
                ' keeps the form open.
                mbrYesNoCancel = MsgBox(.譯句子("PO # '") & fcbPurchaseNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Me.Text))
                Select Case mbrYesNoCancel
                    Case MsgBoxResult.Yes
                        .除採購訂單指示(iPurchaseInstID, EagleClass.ePOP.ALL)
                        ' The form's entry is removed from FORM_OPEN_ARRAYLIST only on paths where
                        ' the close goes ahead.
                        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case MsgBoxResult.No
                        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    Case Else
                        e.Cancel = True
                End Select
            ElseIf bInstructionChanged Or bItemChanged Then
                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))

                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                ElseIf grdPurchaseOrder.RowCount > 0 And Not bPurchaseInstPrint Then
                    mbrYesNo = MsgBox(.譯句子("Material Receive could not perform without issuing Purchase Order." & vbCrLf & "Are you sure you want to quit without Print?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    End If
                Else
                    FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            ElseIf grdPurchaseOrder.RowCount > 0 And Not bPurchaseInstPrint Then
                mbrYesNo = MsgBox(.譯句子("Material Receive could not perform without issuing Purchase Order." & vbCrLf & "Are you sure you want to quit without Print?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            Else
                FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        End With
    End Sub
#End Region

    Private Sub grdMaterialCost_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialCost.CurrentCellChanged
        ' Only user changes after initialization are handled. bCellChange tells the MouseUp that
        ' follows this click not to repeat the same refresh.
        If (grdMaterialCost.NotLoadDataSet And bNotInitialize) Then
            bCellChange = True

            sbrToText_MaterialCostGrid()

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub grdMaterialCost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialCost.MouseUp
        ' Clicking a grid clears any quantity being entered and makes that grid the active one for
        ' later actions.
        dEnterPurchaseQuantity = 0
        bMouseUpMaterialCost = True
        bMouseUpPurchaseOrder = False

        ' Clicking the cell that is already current raises no CurrentCellChanged, so in that case
        ' the refresh happens here instead. In both cases the flag is reset afterwards.
        If Not bCellChange Then
            sbrToText_MaterialCostGrid()

            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    Private Sub grdPurchaseOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPurchaseOrder.CurrentCellChanged
        If (grdPurchaseOrder.NotLoadDataSet And bNotInitialize) Then
            bCellChange = True

            ' The row copy is skipped when the purchase-order grid has no visible rows, for
            ' example after loading an instruction with no items.
            If grdPurchaseOrder.VisibleRowCount > 0 Then sbrToText_PurchaseOrderGrid()

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub grdPurchaseOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPurchaseOrder.MouseUp
        dEnterPurchaseQuantity = 0
        bMouseUpMaterialCost = False
        bMouseUpPurchaseOrder = True
        If Not bCellChange Then
            If grdPurchaseOrder.VisibleRowCount > 0 Then sbrToText_PurchaseOrderGrid()

            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub
    Private Sub grdMaterialCostPO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialCost.Leave, grdPurchaseOrder.Leave
        ' Clearing the flag when focus leaves either grid keeps a stale value from blocking the
        ' refresh on the next click.
        bCellChange = False
    End Sub
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        ' Only user changes after initialization are handled.
        If (fcbFieldWithSupplier.NotSystemChange And bNotInitialize) Then

            ' bFieldSelect is set while the supplier combo is being changed, so the supplier
            ' handler and the organization handlers ignore those code-driven changes.
            bFieldSelect = True
            With fcbSupplierWithQuotePurchase
                ' The supplier combo is put back to its first entry before its field view changes.
                ' When a field with a positive ID is chosen, the supplier value is also set to 0.
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithSupplier.SelectedValue
                If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
            sbrToText_MaterialCostGrid()

            ' No supplier is now chosen, so the purchase-number and attention views go back to -1,
            ' as at load.
            fcbPurchaseNo.ViewBySupplierID = -1
            fcbPurchaseAttention.ViewBySupplierIDMid = -1

            bFieldSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbSupplierWithQuotePurchase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbSupplierWithQuotePurchase.SelectedIndexChanged
        ' The handler is skipped while a field selection is driving the change.
        If fcbSupplierWithQuotePurchase.NotSystemChange And (Not bFieldSelect And bNotInitialize) Then
            With clsEagle
                ' Supplier 0 clears the currency, shows the currency label with no symbol, and
                ' resets shipping and payment. A real supplier supplies its currency, shipping and
                ' payment defaults.
                If CInt(fcbSupplierWithQuotePurchase.SelectedValue) = 0 Then
                    iInstCurrencyID = 0
                    sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iInstCurrencyID, EagleClass.eGetString.KEY)
                    pnlCurrency.Text = clsEagle.譯縮寫("Currency: ")
                    fcbShipMethod.SelectedValue = 0
                    fcbPaymentMode.SelectedValue = 0
                Else
                    .讀供應商(fcbSupplierWithQuotePurchase.SelectedValue)
                    iInstCurrencyID = .piCurrencyID
                    sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iInstCurrencyID, EagleClass.eGetString.KEY)
                    pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
                    ' When bChangeDate is set, the supplier's shipping and payment defaults and
                    ' the purchase-number and attention views are left as they are.
                    If Not bChangeDate Then fcbShipMethod.SelectedValue = .piShipID
                    If Not bChangeDate Then fcbPaymentMode.SelectedValue = .piPaymentID
                End If
            End With

            If Not bChangeDate Then
                With fcbPurchaseNo
                    If CInt(fcbSupplierWithQuotePurchase.SelectedValue) = 0 Then
                        .ViewBySupplierID = -1
                    Else
                        .ViewBySupplierID = fcbSupplierWithQuotePurchase.SelectedValue
                    End If
                    ' During a key-up driven change, the current purchase number and attention
                    ' selection are kept rather than reset to 0.
                    If Not bKeyUpEvent Then .SelectedValue = 0
                End With

                With fcbPurchaseAttention
                    If CInt(fcbSupplierWithQuotePurchase.SelectedValue) = 0 Then
                        .ViewBySupplierIDMid = -1
                    Else
                        .ViewBySupplierIDMid = fcbSupplierWithQuotePurchase.SelectedValue
                    End If
                    If Not bKeyUpEvent Then .SelectedValue = 0
                End With
            End If

            batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory()
            sbrToText_MaterialCostGrid()

            ' A supplier change is not treated as an unsaved instruction edit.
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        ' The category and search text only narrow the grid's view; no reload is done.
        If (fcbCategoryWithMaterial.NotSystemChange And bNotInitialize) Then
            With grdMaterialCost
                .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
                .ViewByMaterialNameNo = txtSearchMaterialNameNo.Text
            End With

            sbrToText_MaterialCostGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbPurchaseNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPurchaseNo.SelectedIndexChanged
        If (fcbPurchaseNo.NotSystemChange And bNotInitialize) Then
            With clsEagle
                ' bReadInstruction stays True while the instruction's values are copied into the
                ' controls, so the organization and attention handlers do not mark the instruction
                ' as changed.
                iPurchaseInstID = fcbPurchaseNo.SelectedValue
                .讀採購訂單指示(iPurchaseInstID)
                bReadInstruction = True

                ' The purchase date is set before the material cost is reloaded, so the reload can
                ' use the instruction's date.
                dtePurchaseDate.Value = .pyPurchaseDate
                batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory() 'Must refresh the material cost as QA maybe has changed

                ' A purchase ID of 0 or less clears shipping and payment instead of copying them
                ' from the instruction.
                If iPurchaseInstID <= 0 Then
                    fcbShipMethod.SelectedValue = 0
                    fcbPaymentMode.SelectedValue = 0
                Else
                    fcbShipMethod.SelectedValue = .piShipID
                    fcbPaymentMode.SelectedValue = .piPaymentID
                End If

                numPurchaseInstAmount.Text = Format(.pmPurchaseInstAmount, FORMAT_CURRENCY)
                numPurchaseInstDeposit.Text = Format(.pmPurchaseInstDeposit, FORMAT_CURRENCY)
                With nudPurchaseDiscount
                    ' The discount is held as a fraction and shown as a percent; for example, 0.05
                    ' is shown as 5.
                    .Text = 0 : .Value = clsEagle.pcPurchaseDiscount * 100
                End With

                With fcbPurchaseAttention
                    ' A person ID of 0 or less means the attention is free text, so the box is
                    ' reset and given the stored text instead of a selection.
                    If clsEagle.piPurchasePerID <= 0 Then
                        .ResetBox()
                        sPurchaseAttention = clsEagle.psPurchaseAttention
                        .Text = sPurchaseAttention
                    Else
                        .SelectedValue = clsEagle.piPurchasePerID
                    End If
                End With

                ' Ship and bill details are copied only for an existing instruction. Otherwise the
                ' current ship and bill entries stay as they are.
                If iPurchaseInstID > 0 Then
                    fcbShipOrganization.SelectedValue = clsEagle.piShipOrgID
                    txtShipTo.Text = clsEagle.psShipTo
                    With fcbShipAttention
                        If clsEagle.piShipPerID <= 0 Then
                            .ResetBox()
                            sShipAttention = clsEagle.psShipAttention
                            .Text = sShipAttention
                        Else
                            .SelectedValue = clsEagle.piShipPerID
                        End If
                    End With
                    txtShipAddress.Text = .ptShipAddress

                    fcbBillOrganization.SelectedValue = clsEagle.piBillOrgID
                    txtBillTo.Text = clsEagle.psBillTo
                    With fcbBillAttention
                        If clsEagle.piBillPerID <= 0 Then
                            .ResetBox()
                            sBillAttention = clsEagle.psBillAttention
                            .Text = sBillAttention
                        Else
                            .SelectedValue = clsEagle.piBillPerID
                        End If
                    End With
                    txtBillAddress.Text = .ptBillAddress
                End If

                txtPurchaseRemark.Text = .ptPurchaseRemark
                chkBillAfterInstClear.Checked = .pbBillAfterInstClear
                ' The print state read here decides whether the closing handler warns about an
                ' unprinted order.
                bPurchaseInstPrint = .pbPurchaseInstPrint

                bReadInstruction = False
            End With

            ' The material cost is reloaded again now that the date, shipping and payment have
            ' been set.
            batReloadView_grdMaterialCostBySupplierPaymentShip_ViewCategory() 'Must refresh the material cost as QA maybe has changed
            sbrToText_MaterialCostGrid()
            batReload_grdPurchaseOrderByPurchaseInst()
            If grdPurchaseOrder.VisibleRowCount > 0 Then sbrToText_PurchaseOrderGrid()

            ' Loading an instruction does not count as an unsaved edit.
            bInstructionChanged = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbShipOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbShipOrganization.SelectedIndexChanged
        ' Changes are ignored during field selection, before initialization, and while bTabSelect
        ' is set.
        If fcbShipOrganization.NotSystemChange And Not bFieldSelect And bNotInitialize And Not bTabSelect Then
            txtShipTo.Text = fcbShipOrganization.Text : iShipOrgID = fcbShipOrganization.SelectedValue
            batView_fcbShipAttention_GetShipAddress_ByShipOrganization()
            ' Only user-driven changes, not ones made while reading an instruction, mark the
            ' instruction as changed.
            If Not bReadInstruction Then bInstructionChanged = True
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub fcbBillOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbBillOrganization.SelectedIndexChanged
        ' Same guards as the ship organization handler, applied to the bill side.
        If fcbBillOrganization.NotSystemChange And Not bFieldSelect And bNotInitialize And Not bTabSelect Then
            txtBillTo.Text = fcbBillOrganization.Text : iBillOrgID = fcbBillOrganization.SelectedValue
            batView_fcbBillAttention_GetBillAddress_ByBillOrganization()
            If Not bReadInstruction Then bInstructionChanged = True
            sbrDataGuard()
            sbrVariable()
        End If


    End Sub
    Private Sub fcbShipOrganization_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub fcbBillOrganization_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' The handler also runs on TextChanged so that typed free-text attention is captured, not just
    ''' list selections.
    ''' </summary>
    Private Sub fcbPurchaseAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPurchaseAttention.TextChanged, fcbPurchaseAttention.SelectedIndexChanged
        If fcbPurchaseAttention.NotSystemChange And bNotInitialize Then
            sPurchaseAttention = fcbPurchaseAttention.Text
            ' Field selection, parameter restore and instruction reads update the stored text but
            ' do not mark the instruction as changed.
            If Not bFieldSelect And Not bReset And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub
    Private Sub fcbShipAttention_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbShipAttention.TextChanged, fcbShipAttention.SelectedIndexChanged
        ' Same rules as the purchase attention handler, applied to the ship attention.
        If fcbShipAttention.NotSystemChange And bNotInitialize Then
            sShipAttention = fcbShipAttention.Text
            If Not bFieldSelect And Not bReset And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub
End Class
