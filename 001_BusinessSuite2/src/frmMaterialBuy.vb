' Runs a material purchase entry form. On load it passes connection settings and license-dependent
' options to the helper objects, fills the combo boxes and both grids, then selects the user's
' organization and the login person. After that, control moves through event handlers. Choosing a
' supplier narrows the purchase-number list and reloads the cost grid. Choosing a purchase number
' reads that instruction and copies its fields into the controls. Clicking a grid row copies that
' row into the edit fields. Shared flags gate the handlers: bNotInitialize stays False until
' loading ends, bReset and bReadInstruction mute change tracking while code fills controls, and
' bInstructionChanged and bItemChanged record user edits that the closing handler checks.
Partial Public Class frmMaterialBuy
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Acts only when DESIGN is set. It writes the key IDs, the stock figure and both change flags
  ''' into the title bar, so the form's state can be watched while it runs.
  ''' </summary>
  Private Sub sbrVariable()
    If DESIGN Then
      Me.Text = "PrdID:" & iMaterialID & "  SalID:" & iBuyID & "  SalInstID:" & CStr(fcbBuyNo.SelectedValue) & "  Stock:" & grdMaterialCost.pdMaterialStock & _
                "  Emp:" & EMPLOYEE_ID & "  Org:" & ORGANIZATION_ID & _
                "  Inst:" & bInstructionChanged & "  Item:" & bItemChanged
    End If
  End Sub

#Region " ============ Load Setting ============ "

  ''' <summary>
  ''' Passes the connection settings to clsEagle and clsMDI, then applies the date and percent
  ''' formats to the pickers and rate boxes.
  ''' </summary>
  Private Sub sbrApplyOption()
    With clsEagle
      .ServerName = SERVER_NAME
      .Database = DATABASE
      .UserID = USER_ID
      .Password = PASSWORD
      .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
      .Translate = TRANSLATE_DATASET

      dteBuyDate.CustomFormat = FORMAT_DATE
      dteWarehouseDate.CustomFormat = FORMAT_DATE
      '格式 **************
      nudBuyDiscount.DecimalPlaces = DECIMAL_PERCENT
      nudBuyTax.DecimalPlaces = DECIMAL_PERCENT
      nudBuyGST.DecimalPlaces = DECIMAL_PERCENT
      nudBuyCharge.DecimalPlaces = DECIMAL_PERCENT

      ' Without the Inventory2Lic license, the warehouse date and the ship-to-stock box are
      ' unchecked and disabled. The chkShipToStock block below repeats the same test, so both
      ' blocks agree in that case.
      If Not CBool(CONFIG_HASHTABLE("Inventory2Lic")) Then
        dteWarehouseDate.Enabled = False
        chkShipToStock.Checked = False
        chkShipToStock.Enabled = False
      End If

    End With

    With clsMDI
      .ServerName = SERVER_NAME
      .Database = DATABASE
      .UserID = USER_ID
      .Password = PASSWORD
      .HelpTipDataSet = HELPTIP_DATASET
    End With

    With chkShipToStock
      ' With the license, the box starts as SHIP_TO_STOCK says, and the user can change it unless
      ' LOCK_SHIP_TO_STOCK is set.
      If CONFIG_HASHTABLE("Inventory2Lic") Then
        .Checked = SHIP_TO_STOCK
        .Enabled = Not LOCK_SHIP_TO_STOCK
      Else
        dteWarehouseDate.Enabled = False
        .Checked = False
        .Enabled = False
      End If
    End With

    ' The cost grid starts as the grid that feeds the edit fields. The MouseUp handlers swap these
    ' two flags.
    bMouseUpMaterialCost = True : bMouseUpMaterialBuy = False
  End Sub

  Private Sub sbrApplyConfig()
    ' With FinanceTool2Lic, the payment number is read-only and skipped by Tab, and the paid
    ' amount is skipped by Tab. Without it, both are editable. bFinanceToolLic keeps the result
    ' for later checks.
    If CONFIG_HASHTABLE("FinanceTool2Lic") Then
      txtPaymentNo.ReadOnly = True : txtPaymentNo.TabStop = False : numBuyInstPaid.TabStop = False : bFinanceToolLic = True
    Else
      '沒有公司實收放此***********************************
      txtPaymentNo.ReadOnly = False : numBuyInstPaid.ReadOnly = False : bFinanceToolLic = False
    End If

    ' Each combo box gets its filters before LoadDataSet, so the load already respects them.
    ' Setting DisplayField again after the filters repeats the first assignment.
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

    With fcbPaymentMode
      .DisplayField = FieldComboBox.eField.PaymentMode
      .LoadDataSet()
    End With

    With fcbShipMethod
      .DisplayField = FieldComboBox.eField.ShipMethod
      .LoadDataSet()
    End With

    With fcbSupplier
      .DisplayField = FieldComboBox.eField.Supplier
      .FindByORGANIZATION_ID = ORGANIZATION_ID
      .FindByDiscon = FieldComboBox.eBoolean.No

      .DisplayField = FieldComboBox.eField.Supplier
      .LoadDataSet()
      .ViewOrSupplierIDZero = True
      .ResetBox()
    End With

    With fcbReceptionOrganization
      .DisplayField = FieldComboBox.eField.OrganizationWithPerson
      .FindByDiscon = FieldComboBox.eBoolean.No
      .FindByMasterPersonID = LOGIN_PERSON_ID

      ' Users without RIGHT_GLOBAL see only their own organization. Global users see every
      ' organization linked to the login person.
      If Not RIGHT_GLOBAL Then
        .FindByORGANIZATION_ID = ORGANIZATION_ID
      End If

      .DisplayField = FieldComboBox.eField.OrganizationWithPerson
      .LoadDataSet()
      .ResetBox()

    End With

    ' Lists only purchase numbers of this organization that are not done and fall between the
    ' start and end dates clsNebula returns for DATA_PERIOD.
    With fcbBuyNo
      .DisplayField = FieldComboBox.eField.BuyNo
      .FindByORGANIZATION_ID = ORGANIZATION_ID
      .FindByDone = FieldComboBox.eBoolean.No
      .FindFromDate = clsNebula.取時期之開始日(DATA_PERIOD)
      .FindTillDate = clsNebula.取時期之結束日(DATA_PERIOD)

      .DisplayField = FieldComboBox.eField.BuyNo
      .LoadDataSet()
    End With

    With fcbReceptionAttention
      .DisplayField = FieldComboBox.eField.Person
      .濾PersonGroup = FieldComboBox.eCompanyGroup.Organization
      .FindByORGANIZATION_ID = ORGANIZATION_ID

      .DisplayField = FieldComboBox.eField.Person
      .LoadDataSet()
      .ViewOrPersonIDZero = True
    End With

    ' The grids only receive filter settings here. The cost grid is loaded by LoadMaterialCost and
    ' the purchase grid by batReload_grdMaterialBuyByBuyInst, both in frmMaterialBuy_Load.
    With grdMaterialCost
      .ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto

      .FindByORGANIZATION_ID = ORGANIZATION_ID
      .FindByDisconMaterial = MaterialCostGrid.eBoolean.No
      .FindByQuoteID = -2
      ' Takes the date part of whatever dteBuyDate holds at this point.
      .FindByQuoteAsAt = dteBuyDate.Value.Date

      .ShowColumn = MaterialCostGrid.eGridStyle.MaterialCost_Auto
    End With

    With grdMaterialBuy
      .ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuy_Auto

      .FindByORGANIZATION_ID = ORGANIZATION_ID
      .FindFromBuyDate = clsNebula.取時期之開始日(DATA_PERIOD)
      .FindTillBuyDate = clsNebula.取時期之結束日(DATA_PERIOD)

      .ShowColumn = MaterialBuyGrid.eGridStyle.MaterialBuy_Auto
    End With
  End Sub

  Private Sub sbrControlSetting()

    ' Scans only the form's direct children. sbrScanControl descends into nested containers.
    For Each ctlForm In Controls '第一層物件  
      sbrScanControl(ctlForm)
    Next
  End Sub

  ''' <summary>
  ''' Sets a translated help tooltip for every control it visits, looked up by form name and control
  ''' name. It recurses only when the control's exact runtime type is in clsMDI.ContainerType,
  ''' because Array.IndexOf compares Type objects, so a derived container type missing from that
  ''' list is not entered.
  ''' </summary>
  Private Sub sbrScanControl(ByVal ctlAllControl As Control)
    With ctlAllControl
      ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

      If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then

        For Each ctlContainer In .Controls
          sbrScanControl(ctlContainer)
        Next
      End If
    End With
  End Sub

  Private Sub sbrApplyParameter()
    ' While bReset is True, the SelectedIndexChanged and TextChanged handlers skip their work, so
    ' restoring saved values does not trigger reloads or mark edits.
    bReset = True
    clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", "", PARAMETER_HASHTABLE)
    bReset = False
  End Sub

  ''' <summary>
  ''' Stores the reception attention selection in PARAMETER_HASHTABLE under a key built from the
  ''' organization, form name and control name, then writes the whole table to PARAMETER_PATH.
  ''' </summary>
  Private Sub sbrSaveParameter()
    With clsNebula
      .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Name, fcbReceptionAttention.Name, ""), fcbReceptionAttention.SelectedValue)
      .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
    End With
  End Sub

#End Region

#Region " Form Load "

  Private Sub frmMaterialBuy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Options and config run first because they load the combo boxes that the steps below select
    ' values in.
    sbrApplyOption() '參數
    sbrApplyConfig()

    If SHOW_TOOL_TIP Then sbrControlSetting()

    clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

    With fcbBuyNo
      ' Uses the same settings as the no-supplier branch of fcbSupplier_SelectedIndexChanged, so
      ' the purchase list starts unfiltered by supplier and with nothing selected.
      .ViewBySupplierID = -2
      .SelectedValue = 0
    End With

    sBuyFrom = ""
    sReceptionAttention = ""

    With clsEagle
      .讀組織(ORGANIZATION_ID)

      With fcbReceptionOrganization
        ' Both branches select the user's own organization. Only RIGHT_GLOBAL users may change it.
        If RIGHT_GLOBAL Then
          .SelectedValue = ORGANIZATION_ID
          .Enabled = True
        Else
          .SelectedValue = ORGANIZATION_ID
          .Enabled = False
        End If
      End With

      iReceptionOrgID = ORGANIZATION_ID

      txtReceivedBy.Text = fcbReceptionOrganization.Text
      batView_fcbReceptionAttention_GetReceptionAddress_ByReceptionOrganization()
    End With

    ' Purchases use the local CURRENCY_ID until a supplier with its own currency is chosen.
    iSupplierCurID = CURRENCY_ID

    ' Takes the mail address clsEagle holds after the organization read and the reception lookup
    ' above.
    txtReceptionAddress.Text = clsEagle.ptMailAddress

    With grdMaterialCost
      .LoadMaterialCost()
    End With
    batReload_grdMaterialBuyByBuyInst()


    ' Set only after both grids are loaded, so handlers that test bNotInitialize ignore events
    ' raised during loading.
    bNotInitialize = True

    fcbReceptionAttention.SelectedValue = LOGIN_PERSON_ID
    sbrToText_MaterialBuyGrid()
    sbrToText_MaterialCostGrid()

    sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, CURRENCY_ID, EagleClass.eGetString.KEY)
    pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol

    ' Saved parameters are applied last, so they override defaults set above, such as the login
    ' person as attention.
    sbrApplyParameter()

    ' Cleared here so that values filled in during loading do not count as unsaved edits.
    bInstructionChanged = False : bItemChanged = False
    Call sbrDataGuard() : Call sbrVariable()
    fcbSupplier.Focus()
  End Sub

  Private Sub frmMaterialBuy_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    With clsEagle
      ' There are three cases. If an instruction is open (iBuyInstID > 0) but has no item rows,
      ' Yes deletes it with ePOP.ALL and closes, No closes and keeps it, and Cancel keeps the form
      ' open. If there are unsaved edits, No keeps the form open. Otherwise the form closes. The
      ' name leaves FORM_OPEN_ARRAYLIST only when closing goes ahead.
      If iBuyInstID > 0 And grdMaterialBuy.RowCount = 0 Then
        mbrYesNoCancel = MsgBox(clsEagle.譯句子("Supplier Sale No '") & fcbBuyNo.Text.Trim _
             & .譯句子("' have no item, do you want to remove it?"), vbYesNoCancel, clsEagle.譯句子("Exit " & Me.Text))

        Select Case mbrYesNoCancel
          Case MsgBoxResult.Yes
            .除材料購買指示(iBuyInstID, EagleClass.ePOP.ALL)
            FORM_OPEN_ARRAYLIST.Remove(Me.Name)

          Case MsgBoxResult.No
            FORM_OPEN_ARRAYLIST.Remove(Me.Name)

          Case Else
            e.Cancel = True
        End Select

      ElseIf bInstructionChanged Or bItemChanged Then
        mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), vbYesNo, .譯句子("Exit " & Me.Text))

        If mbrYesNo = vbNo Then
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

#Region "  Supplier Current No change  "


  Private Sub grdMaterialCost_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialCost.CurrentCellChanged
    ' bCellChange tells the MouseUp of the same click that this row was already copied. MouseUp
    ' then clears the flag instead of copying the row again.
    If grdMaterialCost.NotLoadDataSet And bNotInitialize Then
      bCellChange = True : sbrToText_MaterialCostGrid()
      sbrDataGuard() : Call sbrVariable()
    End If
  End Sub

  Private Sub grdMaterialCost_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialCost.MouseUp
    ' Clears the quantity remembered by numBuyQuantity_LostFocus whenever a grid row is clicked.
    dEnterBuyQuantity = 0
    bMouseUpMaterialCost = True : bMouseUpMaterialBuy = False
    ' Copies here only when no CurrentCellChanged ran first. For example, clicking the cell that
    ' is already current raises no cell change, so this branch does the copy.
    If Not bCellChange Then
      sbrToText_MaterialCostGrid()
      sbrDataGuard() : Call sbrVariable()
    End If
    bCellChange = False
  End Sub

  Private Sub grdMaterialBuy_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialBuy.CurrentCellChanged
    If grdMaterialBuy.NotLoadDataSet And bNotInitialize Then
      bCellChange = True
      ' An empty grid has no row to copy, but the guard and title still refresh.
      If grdMaterialBuy.VisibleRowCount > 0 Then
        sbrToText_MaterialBuyGrid()
      End If
      sbrDataGuard() : Call sbrVariable()
    End If
  End Sub

  Private Sub grdMaterialBuy_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMaterialBuy.MouseUp
    dEnterBuyQuantity = 0
    bMouseUpMaterialCost = False : bMouseUpMaterialBuy = True
    If Not bCellChange Then
      If grdMaterialBuy.VisibleRowCount > 0 Then
        sbrToText_MaterialBuyGrid()
      End If
      sbrDataGuard() : Call sbrVariable()
    End If
    bCellChange = False
  End Sub

  Private Sub grdMaterialCostBuy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialBuy.Leave, grdMaterialCost.Leave
    ' Leaving either grid clears the flag, so a stale value cannot suppress the next MouseUp copy.
    bCellChange = False
  End Sub

#End Region
#Region " SelectedIndexChanged "

  Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Filters the cost grid by category and the search text together, the same pair
    ' txtSearchMaterialNameNo_TextChanged sets.
    If fcbCategoryWithMaterial.NotSystemChange And Not bReset And bNotInitialize Then
      With grdMaterialCost
        .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
        .ViewByMaterialNameNo = txtSearchMaterialNameNo.Text
      End With
      sbrToText_MaterialCostGrid() : sbrDataGuard() : Call sbrVariable()
    End If
  End Sub

  Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbFieldWithSupplier.NotSystemChange And Not bReset And bNotInitialize Then
      ' bFieldSelect stays True while this handler changes fcbSupplier.
      ' fcbSupplier_SelectedIndexChanged and fcbReceptionOrganization_SelectedIndexChanged skip
      ' their work while it is set, and the TextChanged handlers do not mark edits.
      bFieldSelect = True

      With fcbSupplier
        ' Moves the supplier list back to its first entry before filtering it by field. When a
        ' real field is chosen (value > 0), the supplier value is also cleared.
        If .SelectedIndex > 0 Then
          .SelectedIndex = 0
        End If
        .ViewByFieldID = fcbFieldWithSupplier.SelectedValue

        If CInt(fcbFieldWithSupplier.SelectedValue) > 0 Then
          .SelectedValue = 0
        End If
      End With

      sbrToText_MaterialCostGrid()

      With fcbBuyNo
        ' Removes the supplier filter from the purchase list, matching the no-supplier case.
        .ViewBySupplierID = -2
      End With

      bFieldSelect = False

      sbrDataGuard() : Call sbrVariable()
    End If
  End Sub

  Private Sub fcbSupplier_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbSupplier.NotSystemChange And Not bFieldSelect And Not bReset And bNotInitialize Then
      sBuyFrom = fcbSupplier.Text

      With fcbBuyNo
        ' A value of 0 or less means no supplier. The currency falls back to local, the payment
        ' mode is cleared and the quote option is turned off. Otherwise the supplier record
        ' supplies its currency and payment mode.
        If CInt(fcbSupplier.SelectedValue) <= 0 Then
          .ViewBySupplierID = -2
          chkSupplierQuote.Checked = False
          iSupplierCurID = CURRENCY_ID
          fcbPaymentMode.SelectedValue = 0
        Else
          .ViewBySupplierID = fcbSupplier.SelectedValue
          clsEagle.讀供應商(fcbSupplier.SelectedValue)
          iSupplierCurID = clsEagle.piCurrencyID
          fcbPaymentMode.SelectedValue = clsEagle.piPaymentID
        End If


        sCurrencySymbol = clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, iSupplierCurID, EagleClass.eGetString.KEY)

        ' In a single-line If, both statements after Then are conditional. Unless bKeyUpEvent is
        ' set, the purchase number and iBuyInstID are reset to 0.
        If Not bKeyUpEvent Then .SelectedValue = 0 : iBuyInstID = 0
      End With

      batReload_grdMaterialCostBySupplierQuoteAsAt()
      sbrToText_MaterialCostGrid()

      pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol

      ' Changing the supplier leaves the instruction counted as unchanged.
      bInstructionChanged = False : sbrDataGuard() : Call sbrVariable()
    End If
  End Sub

  Private Sub fcbBuyNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Only a positive purchase number loads an instruction, so clearing the box to 0 changes
    ' nothing here.
    If fcbBuyNo.NotSystemChange And CInt(fcbBuyNo.SelectedValue) > 0 And Not bReset And bNotInitialize Then
      iBuyInstID = clsNebula.翻無為零(fcbBuyNo.SelectedValue)
      With clsEagle
        .讀材料購買指示(iBuyInstID)

        ' Set after the read and before the controls are filled, so the payment, ship and
        ' reception handlers do not treat the copied values as user edits.
        bReadInstruction = True

        sCurrencySymbol = .取字串_依證(EagleClass.eTable.CURRENCY, .piCurrencyID, EagleClass.eGetString.KEY)

        dteBuyDate.Value = .pyBuyDate

        If iBuyInstID <= 0 Then
          fcbPaymentMode.SelectedValue = 0
          fcbShipMethod.SelectedValue = 0
        Else
          fcbPaymentMode.SelectedValue = .piPaymentID
          fcbShipMethod.SelectedValue = .piShipID
        End If
        txtPaymentNo.Text = .psPaymentNo

        ' Stored rates are fractions shown as percents. For example, a tax of 0.05 appears as 5.
        With nudBuyTax
          .Text = 0
          .Value = clsEagle.pcBuyTax * 100
        End With

        With nudBuyGST
          .Text = 0
          .Value = clsEagle.pcBuyGST * 100
        End With

        numBuySurcharge.Text = Format(.pmBuySurcharge, FORMAT_CURRENCY)

        With nudBuyDiscount
          .Text = 0 : .Value = clsEagle.pcBuyDiscount * 100
        End With


        With fcbSupplier
          ' No stored supplier ID means the supplier was typed as free text. The box is reset and
          ' the stored name is shown as its text.
          If clsEagle.piSupplierID <= 0 Then
            .ViewBySupplierIDMid = -2
            .ResetBox()
          End If

          sBuyFrom = clsEagle.psBuyFrom
          .Text = sBuyFrom
        End With

        chkSupplierQuote.Checked = .pbUseQuoteCost

        fcbReceptionOrganization.SelectedValue = clsEagle.piReceptionOrgID
        txtReceivedBy.Text = clsEagle.psReceptionOrganization


        With fcbReceptionAttention
          ' Handles the attention the same way: free text when there is no person ID, otherwise
          ' the person is selected by ID.
          If clsEagle.piReceptionPerID <= 0 Then
            .ResetBox()

            sReceptionAttention = clsEagle.psReceptionAttention

            .Text = sReceptionAttention
          Else
            .SelectedValue = clsEagle.piReceptionPerID
          End If

        End With

        txtReceptionAddress.Text = .ptReceptionAddress

        mBuyInstAmount = .pmBuyInstAmount
        numBuyInstAmount.Text = Format(mBuyInstAmount, FORMAT_CURRENCY)

        ' The taxed subtotal comes from clsEagle for this instruction, rounded to DECIMAL_CURRENCY
        ' places.
        mBuyTaxedTotal = Math.Round(.算材料購買指示稅後小計(iBuyInstID), DECIMAL_CURRENCY)

        ' Without the finance license, the paid amount cannot exceed the instruction amount.
        If Not CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
          numBuyInstPaid.NumberMax = mBuyInstAmount
        End If

        numBuyInstPaid.Text = Format(.pmBuyInstPaid, FORMAT_CURRENCY)
        txtBuyRemark.Text = .ptBuyRemark

        ' Cleared before the grids reload, so later changes count as edits again.
        bReadInstruction = False
      End With
      batReload_grdMaterialCostBySupplierQuoteAsAt()
      sbrToText_MaterialCostGrid()
      batReload_grdMaterialBuyByBuyInst()
      If grdMaterialBuy.VisibleRowCount > 0 Then
        sbrToText_MaterialBuyGrid()
      End If
      ' Loading an instruction is not an edit, so any flag raised while filling the controls is
      ' dropped.
      bInstructionChanged = False
      pnlCurrency.Text = clsEagle.譯縮寫("Currency: ") & sCurrencySymbol
      Call sbrDataGuard() : Call sbrVariable()
    End If

  End Sub

  Private Sub fcbReceptionOrganization_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbReceptionOrganization.NotSystemChange And Not bFieldSelect And Not bReset And bNotInitialize Then

      ' Copies the organization name as the receiving party. The helper below then refreshes the
      ' attention list and the address for that organization.
      txtReceivedBy.Text = fcbReceptionOrganization.Text
      iReceptionOrgID = fcbReceptionOrganization.SelectedValue


      batView_fcbReceptionAttention_GetReceptionAddress_ByReceptionOrganization()

      If Not bReadInstruction Then bInstructionChanged = False

      sbrDataGuard() : Call sbrVariable()
    End If

  End Sub

  Private Sub fcbPaymentMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPaymentMode.SelectedIndexChanged
    If fcbPaymentMode.NotSystemChange And Not bReset And bNotInitialize Then
      ' Marks an edit only when a user change causes it, not when an instruction read fills the
      ' box.
      If Not bReadInstruction Then bInstructionChanged = True
      Call sbrDataGuard() : Call sbrVariable()
    End If
  End Sub

  Private Sub fcbShipMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbShipMethod.SelectedIndexChanged
    If fcbShipMethod.NotSystemChange And Not bReset And bNotInitialize Then
      If Not bReadInstruction Then bInstructionChanged = True
      Call sbrDataGuard() : Call sbrVariable()
    End If
  End Sub
#End Region
#Region " TextChanged "

  Private Sub fcbSupplier_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbSupplier.NotSystemChange And Not bReset And bNotInitialize Then
      ' Keeps sBuyFrom in step with typed text, so a supplier not in the list is still recorded by
      ' name.
      sBuyFrom = fcbSupplier.Text

      If Not bFieldSelect And Not bReset Then
        bInstructionChanged = True
      End If
    End If
  End Sub

  Private Sub fcbReceptionOrganization_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbReceptionOrganization.NotSystemChange And Not bReset And bNotInitialize Then
      If Not bFieldSelect And Not bReset And Not bReadInstruction Then bInstructionChanged = True
    End If
  End Sub

  Private Sub fcbReceptionAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbReceptionAttention.NotSystemChange And Not bReset And bNotInitialize Then
      ' Keeps typed attention text in sReceptionAttention for people who have no ID.
      sReceptionAttention = fcbReceptionAttention.Text

      If Not bFieldSelect And Not bReset And Not bReadInstruction Then
        bInstructionChanged = True
      End If
    End If
  End Sub


  Private Sub txtSearchMaterialNameNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchMaterialNameNo.TextChanged
    ' Filters the cost grid as each character is typed, combined with the current category.
    If bNotInitialize Then
      With grdMaterialCost
        .ViewByCategoryID = fcbCategoryWithMaterial.SelectedValue
        .ViewByMaterialNameNo = txtSearchMaterialNameNo.Text
      End With
      sbrToText_MaterialCostGrid() : sbrDataGuard() : Call sbrVariable()
    End If
  End Sub
#End Region
#Region " Field TextChanged "

  Private Sub numBuySurcharge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If fcbBuyNo.NotLoadDataSet And Not bReset And Not bReadInstruction And bNotInitialize Then
      ' Marks the instruction as changed and refreshes the guard only, without updating the title
      ' bar.
      bInstructionChanged = True : sbrDataGuard()
    End If

  End Sub

  Private Sub numBuySurcharge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numBuySurcharge.LostFocus
    ' Reformats the surcharge to currency only when the box holds no error, so CDec is not given
    ' bad text.
    If numBuySurcharge.NotError Then numBuySurcharge.Text = Format(CDec(numBuySurcharge.Text), FORMAT_CURRENCY)
  End Sub

  ''' <summary>
  ''' One handler serves the rate boxes and the item fields. Every accepted change recalculates the
  ''' totals through sbrCalculateExtendedDiscountSum before the change flags are set.
  ''' </summary>
  Private Sub numBuyItemNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBuyGST.ValueChanged, nudBuyTax.ValueChanged, _
    numBuyQuantity.TextChanged, numBuyCost.TextChanged, numBuyFee.TextChanged, nudBuyDiscount.ValueChanged, nudBuyCharge.ValueChanged
    If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
      sbrCalculateExtendedDiscountSum()

      If sender.ToString = "nudBuyDiscount" Or sender.ToString = "nudBuyTax" Or sender.ToString = "nudBuyGST" Then
        bInstructionChanged = True
      ElseIf iBuyInstID > 0 Then
        bItemChanged = True
      End If
      sbrDataGuard()
    End If
  End Sub

  Private Sub numBuyQuantity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Formats the quantity with FORMAT_MATERIAL_QUANTITY and keeps any numeric entry in
    ' dEnterBuyQuantity until a grid click clears it.
    If numBuyQuantity.NotError Then
      numBuyQuantity.Text = Format(CDec(numBuyQuantity.Text), FORMAT_MATERIAL_QUANTITY)
    End If

    If numBuyQuantity.IsNumber Then
      dEnterBuyQuantity = numBuyQuantity.Text
    End If
  End Sub

  Private Sub numBuyCost_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Formats the cost with FORMAT_UNIT_COST, skipping text the box flags as an error.
    If numBuyCost.NotError Then
      numBuyCost.Text = Format(CDec(numBuyCost.Text), FORMAT_UNIT_COST)
    End If
  End Sub

  Private Sub numBuyFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Formats the fee as currency, skipping text the box flags as an error.
    If numBuyFee.NotError Then numBuyFee.Text = Format(CDec(numBuyFee.Text), FORMAT_CURRENCY)
  End Sub


#End Region


End Class
