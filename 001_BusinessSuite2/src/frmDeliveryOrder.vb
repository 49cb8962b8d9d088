''' <summary>
''' Windows form for building a delivery order from a customer's open order lines: the user picks a
''' customer, opens or creates a delivery-order instruction, then adds, corrects or deletes item
''' lines and prints the order. Grid and combo-box events copy the selected row into shared fields
''' through the sbrToText_ routines, and each handler ends by calling sbrDataGuard, which enables or
''' disables buttons from those IDs and flags. The flags bNotInitialize, bReset, bToTextSub and
''' bReadInstruction let handlers ignore change events raised while the form fills its own controls,
''' so only user edits set bInstructionChanged or bItemChanged. Every data read and write goes
''' through clsEagle, whose pbSuccess, pbExist and p-prefixed properties carry each call's result to
''' the lines that follow it.
''' </summary>
Public Class frmDeliveryOrder
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Current delivery-order instruction. A value of 0 or less means none is open; sbrDataGuard
    ''' then allows only customer choice and creation, and the grid reload filters on -1.
    ''' </summary>
    Dim iDeliveryInstID As Integer
    ''' <summary>
    ''' Delivery line for the selected order line. It stays 0 when sbrReadDataSet_DeliveryOrderGrid
    ''' finds no matching row, which lets the guard enable Add instead of Correct and Delete.
    ''' </summary>
    Dim iDeliveryID As Integer
    Dim iOrderID As Integer
    Dim iOrderInstID As Integer
    Dim iProductID As Integer

    ''' <summary>
    ''' Attempt counter for the numbering loop in btnNew_Click.
    ''' </summary>
    Dim iCountAdd As Integer

    Dim sProductNameNo As String
    Dim sDeliveryNo As String
    Dim sDeliveryAttention As String

    ''' <summary>
    ''' Difference between the typed quantity and the quantity already delivered. For example, 8
    ''' typed over an existing 5 gives 3, and btnCorrect_Click checks that amount against stock.
    ''' </summary>
    Dim dQuantityOut As Decimal
    Dim dProductStock As Decimal
    ''' <summary>
    ''' Tolerance of the selected order line, passed to 驗客戶訂單_已清完 after an add, correct or delete.
    ''' </summary>
    Dim cProductTolerance As Decimal
    Dim dOrderBalance As Decimal
    ''' <summary>
    ''' Quantity already on the delivery line for the selected order line, or 0 when that line is
    ''' not yet in the delivery order.
    ''' </summary>
    Dim dDeliveryQuantity As Decimal

    ''' <summary>
    ''' Set from the instruction's pbDeliveryInstPrint or after a successful print. While it is
    ''' True, sbrDataGuard disables every editing button.
    ''' </summary>
    Dim bDeliveryInstPrint As Boolean
    ''' <summary>
    ''' True when the selected order line already has a line in the current delivery order. It
    ''' decides whether the quantity limit adds dDeliveryQuantity.
    ''' </summary>
    Dim bOrderInDelivery As Boolean
    ''' <summary>
    ''' Per-organization option. When True, the ship-method box is disabled and the customer-order
    ''' grid filters on the chosen ship method once an instruction is open.
    ''' </summary>
    Dim bLockShip As Boolean
    ''' <summary>
    ''' The add paths save intangible items with the ship-from-stock flag False and skip the stock
    ''' check. sbrToText_CustomerOrderGrid also unchecks and disables the check box for them.
    ''' </summary>
    Dim bIntangibleItem As Boolean

    ''' <summary>
    ''' Numbering layout read by sbrApplyInitialize and passed unchanged to 取下號碼 when a new delivery
    ''' number is made.
    ''' </summary>
    Dim iPrefixLen As Integer
    Dim iDigitLen As Integer
    Dim iDeliveryNoLen As Integer
    Dim sFirstDeliveryNo As String

    ''' <summary>
    ''' Stays False until frmDeliveryOrder_Load has filled every control, so change events raised
    ''' during loading do nothing. The handlers test it before acting.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bFieldSelect As Boolean 'True:FieldComboBox.SelectedIndexChanged Event
    Dim bKeyUpEvent As Boolean  'True:FieldComboBox.KeyUp Event, SelectedIndexChanged Event
    ''' <summary>
    ''' Set by a grid's CurrentCellChanged so the MouseUp of the same click does not refresh the
    ''' fields again. Cleared by MouseUp and by Leave.
    ''' </summary>
    Dim bCellChange As Boolean
    ''' <summary>
    ''' True only while batReset runs. The change events raised by its control resets then neither
    ''' mark edits nor change the buttons.
    ''' </summary>
    Dim bReset As Boolean
    ''' <summary>
    ''' True while a sbrToText_ routine copies grid values into controls. The handlers and
    ''' sbrDataGuard ignore events raised meanwhile.
    ''' </summary>
    Dim bToTextSub As Boolean
    ''' <summary>
    ''' Marks unsaved edits to the instruction header (customer, attention, address, remark, date).
    ''' The closing handler asks about them.
    ''' </summary>
    Dim bInstructionChanged As Boolean
    Dim bItemChanged As Boolean
    Dim bReadInstruction As Boolean 'a instruction is read by other event

    ''' <summary>
    ''' Datasets returned by clsEagle in btnAddByOrder_Click and btnRemove_Click. The DataRow fields
    ''' below serve as loop variables over their rows and over the delivery grid.
    ''' </summary>
    Dim dsOrderProduct As DataSet
    Dim dsDeliveryDetail As DataSet

    Dim rwOrderProduct As DataRow
    Dim rwDeliveryOrder As DataRow
    Dim rwDeliveryDetail As DataRow

    Dim mbrOkCancel As MsgBoxResult
    Dim mbrYesNo As MsgBoxResult
    Dim mbrYesNoCancel As MsgBoxResult

    ''' <summary>
    ''' Loop variables for the recursive tooltip scan.
    ''' </summary>
    Dim ctlForm As Control
    Dim ctlContainer As Control

    Dim MDI As New mdiBusinessSuite2

#Region "Unit Sub"
    ''' <summary>
    ''' Only when the DESIGN flag is set, the title bar shows the current IDs so the state shared by
    ''' the handlers can be watched; otherwise the caption is left alone.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "PrdID:" & iProductID & "  OrdID:" & iOrderID & _
                   "  DelInst:" & iDeliveryInstID & "  DelID:" & iDeliveryID & _
                   "   OrdInDel:" & bOrderInDelivery
        End If
    End Sub

    ''' <summary>
    ''' Copies connection settings into both helper objects and reads the lock-ship option. It must
    ''' run before sbrApplyConfig, which uses bLockShip to enable the ship-method box.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' 取選擇值 is read for the "chkLockShip" option of the current organization and kept as a
            ' Boolean.
            bLockShip = .取選擇值("chkLockShip", mdiBusinessSuite2.ORGANIZATION_ID)
            ' Without the Inventory2Lic flag, shipping from stock and the store date are switched
            ' off for the whole session.
            If Not CBool(mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic")) Then
                dteProductStoreDate.Enabled = False
                chkShipFromStock.Checked = False
                chkShipFromStock.Enabled = False
            End If
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' With the licence flag, the check box starts at the configured default and stays editable
        ' unless LOCK_SHIP_FROM_STOCK is set.
        With chkShipFromStock
            If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic") Then
                .Checked = mdiBusinessSuite2.SHIP_FROM_STOCK
                .Enabled = Not mdiBusinessSuite2.LOCK_SHIP_FROM_STOCK
            Else
                dteProductStoreDate.Enabled = False
                .Checked = False
                .Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets date formats and configures each lookup combo box and grid with its filters before
    ''' loading data. The Find properties are assigned before LoadDataSet so the first load already
    ''' applies them; the View properties set afterwards choose which subset is shown.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDeliveryDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteProductStoreDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbShipMethod
            .Enabled = Not bLockShip
            .DisplayField = FieldComboBox.eField.ShipMethod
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

        With fcbCustomerWithOrderUnPrint
            .DisplayField = FieldComboBox.eField.CustomerWithOrderUnPrint
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CustomerWithOrderUnPrint
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        With fcbOrderNo
            .DisplayField = FieldComboBox.eField.OrderNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            ' Order numbers, delivery numbers and both grids are limited to the start and end
            ' dates that clsNebula derives from DATA_PERIOD, so records outside the data period do
            ' not appear.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.OrderNo
            .LoadDataSet()
            .ViewOrOrderInstIDZero = True
        End With

        With fcbDeliveryNo
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .LoadDataSet()
            .ViewOrDeliveryInstIDZero = True
        End With

        With fcbDeliveryAttention
            .DisplayField = FieldComboBox.eField.Person
            .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer
            .DisplayField = FieldComboBox.eField.Person
            .LoadDataSet()
            .ViewOrPersonIDZero = True
        End With

        ' The customer-order grid loads only orders not cleared. FindByShipID starts at -2, and
        ' batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst later switches it between -1,
        ' -2 and the chosen ship method.
        With grdCustomerOrder
            .ShowColumn = CustomerOrderGrid.eGridStyle.DeliveryOrder_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByOrderClear = CustomerOrderGrid.eBoolean.No
            .FindFromOrderDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillOrderDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindByPaymentID = -2
            .FindByShipID = -2
            .ShowColumn = CustomerOrderGrid.eGridStyle.DeliveryOrder_Auto
        End With

        With grdDeliveryOrder
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryOrder_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDeliveryDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDeliveryDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .FindByPaymentID = -2
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryOrder_Auto
        End With
    End Sub

    ''' <summary>
    ''' Reads the "Delivery No" numbering settings. The total length is prefix plus 2 plus digits,
    ''' so a prefix of 3 and 5 digits gives 10.
    ''' </summary>
    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Delivery No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstDeliveryNo = .psFirstNo
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            iDeliveryNoLen = .piPrefixLength + 2 + .piDigitLength
        End With
    End Sub

    ''' <summary>
    ''' Walks every top-level control on the form to attach help-tip text; Load calls it only when
    ''' SHOW_TOOL_TIP is on.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Looks up help text by form name and control name, translates it and sets it as the tooltip.
    ''' When the control's type is listed in clsMDI.ContainerType it recurses into the children, so
    ''' controls nested in panels or group boxes at any depth get tips too.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

#End Region

#Region "Handles"
    ''' <summary>
    ''' Setup order matters: options, then the configuration that reads them, then numbering,
    ''' translation and the first grid loads with all IDs at 0. Only after that is bNotInitialize
    ''' set. The sbrToText_ calls that follow, and the sbrReadDataSet_DeliveryOrderGrid scan they
    ''' reach, therefore run for real, while earlier load events were ignored. The change flags are
    ''' cleared afterwards because these fills are not user edits.
    ''' </summary>
    Private Sub frmDeliveryOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        sbrApplyInitialize()

        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' -1 on these View properties is the value the handlers also use when no customer is
        ' chosen.
        fcbOrderNo.ViewByDeliveryCusIDMid = -1
        fcbDeliveryNo.ViewByCustomerID = -1

        sDeliveryAttention = ""
        fcbDeliveryAttention.ViewByCustomerIDMid = -1

        batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
        batReload_grdDeliveryOrderByDeliveryInst()

        bNotInitialize = True
        sbrToText_DeliveryOrderGrid()
        sbrToText_CustomerOrderGrid()
        bInstructionChanged = False
        bItemChanged = False

        sbrDataGuard()

        sbrVariable()

        fcbCustomerWithOrderUnPrint.Focus()
    End Sub

    ''' <summary>
    ''' Closing can ask up to two questions. Setting e.Cancel keeps the form open, and each path
    ''' that lets it close removes the form's name from FORM_OPEN_ARRAYLIST.
    ''' </summary>
    Private Sub frmDeliveryOrder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        With clsEagle
            ' An empty delivery order is offered for removal only when its ID equals what 取最後證
            ' returns for the instruction table, so removing it leaves no gap. Yes removes it, No
            ' closes without removing it, and Cancel keeps the form open.
            If iDeliveryInstID > 0 And grdDeliveryOrder.RowCount = 0 And _
                iDeliveryInstID = .取最後證(EagleClass.eTable.DELIVERYORDERINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID) Then
                mbrYesNoCancel = MsgBox(.譯句子("DO No '") & fcbDeliveryNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Exit " & Me.Text))
                If mbrYesNoCancel = MsgBoxResult.Yes Then
                    .除產品交貨指示(iDeliveryInstID, EagleClass.ePOP.ALL)
                    mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                ElseIf mbrYesNoCancel = MsgBoxResult.No Then
                    mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                Else
                    e.Cancel = True
                End If
            ElseIf bInstructionChanged Or bItemChanged Then
                mbrYesNo = MsgBox(.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                ElseIf grdDeliveryOrder.RowCount > 0 And Not bDeliveryInstPrint Then
                    mbrYesNo = MsgBox(.譯句子("Customer Invoice could not perform without issuing Delivery Order." & vbNewLine & _
                    "Are you sure you want to quit without Print?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                    If mbrYesNo = MsgBoxResult.No Then
                        e.Cancel = True
                    Else
                        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                    End If
                Else
                    mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            ElseIf grdDeliveryOrder.RowCount > 0 And Not bDeliveryInstPrint Then
                mbrYesNo = MsgBox(.譯句子("Customer Invoice could not perform without issuing Delivery Order." & vbNewLine & _
                "Are you sure you want to quit without Print?"), MsgBoxStyle.YesNo, .譯句子("Exit " & Me.Text))
                If mbrYesNo = MsgBoxResult.No Then
                    e.Cancel = True
                Else
                    mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
                End If
            Else
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        End With
    End Sub

    ''' <summary>
    ''' A cell change fills the fields from the new customer-order row and sets bCellChange so the
    ''' MouseUp of the same click does not repeat the work. NotLoadDataSet keeps grid reloads from
    ''' triggering this.
    ''' </summary>
    Private Sub grdCustomerOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerOrder.CurrentCellChanged
        If grdCustomerOrder.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            sbrToText_CustomerOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' A click on the cell that is already current raises no CurrentCellChanged, so the refresh
    ''' happens here. The flag is then cleared for the next click.
    ''' </summary>
    Private Sub grdCustomerOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomerOrder.MouseUp
        If Not bCellChange Then
            sbrToText_CustomerOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Works the same way as the customer grid. The fields are filled only when rows are visible,
    ''' because an empty grid has no row to copy, but the guard still runs.
    ''' </summary>
    Private Sub grdDeliveryOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.CurrentCellChanged
        If grdDeliveryOrder.NotLoadDataSet And bNotInitialize Then
            bCellChange = True
            If grdDeliveryOrder.VisibleRowCount > 0 Then sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub grdDeliveryOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDeliveryOrder.MouseUp
        If Not bCellChange Then
            If grdDeliveryOrder.VisibleRowCount > 0 Then sbrToText_DeliveryOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Leaving a grid clears the flag, so a stale value cannot make the next MouseUp skip its
    ''' refresh.
    ''' </summary>
    Private Sub grdCustomerDeliveryOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles grdCustomerOrder.Leave, grdDeliveryOrder.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Choosing a field narrows the customer list. bFieldSelect keeps the customer box's own
    ''' SelectedIndexChanged from reacting to the reset. The customer grid, order numbers, delivery
    ''' numbers, attention and address then return to the no-customer state.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If fcbFieldWithCustomer.NotSystemChange And bNotInitialize Then
            bFieldSelect = True
            With fcbCustomerWithOrderUnPrint
                ' The customer box goes back to its first entry and is filtered by the selected
                ' field. With a real field (value above 0) its selection is set to 0.
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
                If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With

            batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()

            sbrToText_CustomerOrderGrid()

            With fcbOrderNo : .ViewByDeliveryCusIDMid = -1 : End With
            fcbDeliveryNo.ViewByCustomerID = -1

            fcbDeliveryAttention.ViewByCustomerIDMid = -1

            txtDeliveryAddress.ResetText()

            bFieldSelect = False

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Picking a customer fills Delivery To, filters order numbers, delivery numbers and attention
    ''' by that customer, and reloads the address and the customer grid. bInstructionChanged is then
    ''' cleared because these values come from stored records. The handler is skipped while a field
    ''' selection or an instruction read is changing the box.
    ''' </summary>
    Private Sub fcbCustomerWithOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOrderUnPrint.SelectedIndexChanged
        If fcbCustomerWithOrderUnPrint.NotSystemChange And Not bFieldSelect And Not bReadInstruction And bNotInitialize Then
            With txtDeliveryTo
                ' Delivery To is editable only for a real customer; the value 0 empties and locks
                ' it.
                If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) > 0 Then
                    .Text = fcbCustomerWithOrderUnPrint.Text
                    .ReadOnly = False
                Else
                    .ResetText()
                    .ReadOnly = True
                End If
            End With

            With fcbOrderNo
                If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) = 0 Then
                    .ViewByDeliveryCusIDMid = -1
                Else
                    .ViewByDeliveryCusIDMid = fcbCustomerWithOrderUnPrint.SelectedValue
                End If
                ' Unless a key-up event is in progress, the order and delivery selections drop
                ' back to 0, so no record of the previous customer stays selected.
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With

            With fcbDeliveryNo
                If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) = 0 Then
                    .ViewByCustomerID = -1
                Else
                    .ViewByCustomerID = fcbCustomerWithOrderUnPrint.SelectedValue
                End If
                If Not bKeyUpEvent Then .SelectedValue = 0
            End With

            batView_fcbDeliveryAttention_GetDeliveryAddress_ByDeliveryCusID()

            batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()

            sbrToText_CustomerOrderGrid()

            bInstructionChanged = False

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCustomerWithOrderUnPrint_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If fcbCustomerWithOrderUnPrint.NotSystemChange And Not bFieldSelect And bNotInitialize Then bInstructionChanged = True
    End Sub

    ''' <summary>
    ''' Reads the chosen customer-order instruction and copies its ship method, attention and
    ''' address into the header. bReadInstruction stays True meanwhile, so the change events this
    ''' raises do not count as edits.
    ''' </summary>
    Private Sub fcbOrderNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbOrderNo.SelectedIndexChanged
        If fcbOrderNo.NotSystemChange And bNotInitialize Then
            iOrderInstID = fcbOrderNo.SelectedValue
            With clsEagle
                .讀客戶訂單指示(fcbOrderNo.SelectedValue)
                bReadInstruction = True

                ' The ship method follows the order only while the delivery order has no lines
                ' yet, so existing lines keep their method.
                If grdDeliveryOrder.VisibleRowCount = 0 Then fcbShipMethod.SelectedValue = .piShipID
                ' With a delivery order open, Delivery To is taken from the order instruction.
                If iDeliveryInstID > 0 Then fcbCustomerWithOrderUnPrint.Text = .psDeliveryTo
                With fcbDeliveryAttention
                    .SelectedValue = clsEagle.piDeliveryPerID
                    .Text = clsEagle.psDeliveryAttention
                End With
                txtDeliveryAddress.Text = .ptDeliveryAddress
                bReadInstruction = False
            End With

            batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
            sbrToText_CustomerOrderGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Opening an existing delivery number reads its instruction and loads every header field, its
    ''' print flag and its lines. Selecting 0 resets the ship method and loads an empty grid,
    ''' because batReload_grdDeliveryOrderByDeliveryInst then filters on -1.
    ''' </summary>
    Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDeliveryNo.SelectedIndexChanged
        If fcbDeliveryNo.NotSystemChange And bNotInitialize Then
            With clsEagle
                iDeliveryInstID = fcbDeliveryNo.SelectedValue
                .讀產品交貨指示(iDeliveryInstID)
                bReadInstruction = True

                If iDeliveryInstID = 0 Then
                    fcbShipMethod.SelectedValue = 0
                Else
                    fcbShipMethod.SelectedValue = .piShipID
                End If

                dteDeliveryDate.Value = .pyDeliveryDate

                fcbCustomerWithOrderUnPrint.Word = .psDeliveryTo
                With fcbDeliveryAttention
                    ' When the instruction has no attention person ID (0 or below), the free-text
                    ' attention is shown and kept in sDeliveryAttention for later saving.
                    If clsEagle.piDeliveryPerID <= 0 Then
                        .ResetBox()
                        sDeliveryAttention = clsEagle.psDeliveryAttention
                        .Text = sDeliveryAttention
                    Else
                        .SelectedValue = clsEagle.piDeliveryPerID
                    End If
                End With
                txtDeliveryAddress.Text = .ptDeliveryAddress
                txtDeliveryRemark.Text = .ptDeliveryRemark

                bDeliveryInstPrint = .pbDeliveryInstPrint
                bReadInstruction = False
            End With

            batReload_grdDeliveryOrderByDeliveryInst()
            If grdDeliveryOrder.VisibleRowCount > 0 Then sbrToText_DeliveryOrderGrid()

            bInstructionChanged = False

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbDeliveryNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbDeliveryNo.KeyUp
    End Sub

    ''' <summary>
    ''' Changing the ship method reloads the customer grid, because with bLockShip and an open
    ''' instruction the grid filters on it. Changes made by resets, field fills or instruction reads
    ''' are skipped.
    ''' </summary>
    Private Sub fcbShipMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbShipMethod.SelectedIndexChanged
        If fcbShipMethod.NotSystemChange And bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
            sbrToText_CustomerOrderGrid()

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Handles both selection and typing. The text goes into sDeliveryAttention, which btnNew_Click
    ''' and btnUpdate_Click save as the attention text; only user edits also set
    ''' bInstructionChanged.
    ''' </summary>
    Private Sub fcbDeliveryAttention_SelectedIndexChanged _
        (ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles fcbDeliveryAttention.SelectedIndexChanged, fcbDeliveryAttention.TextChanged
        If fcbDeliveryAttention.NotSystemChange And bNotInitialize And Not bToTextSub Then
            sDeliveryAttention = fcbDeliveryAttention.Text
            If Not bReset And Not bToTextSub And Not bReadInstruction Then
                bInstructionChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the help topic in the default browser. If Process.Start throws, the same address is
    ''' shown in a message so it can be opened by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & _
                           "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                           "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & _
                           "&TopicID=152#Delivery_Order")

        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & _
                   "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                   "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & _
                   "&TopicID=152#Delivery_Order" & _
                   "' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' The delivery-date picker follows the check box. After startup and outside resets, toggling
    ''' it recomputes the quantity limit for the selected order line with the same rules as
    ''' sbrToText_CustomerOrderGrid, then marks an item edit. For example, with a balance of 10,
    ''' stock of 4, the line not yet delivered and negative stock not allowed, the maximum and
    ''' default become 4. If the line already holds 6, the maximum is 6 + 4 = 10 and the box keeps
    ''' 6.
    ''' </summary>
    Private Sub chkShipFromStock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShipFromStock.CheckedChanged
        If chkShipFromStock.Checked Then
            dteDeliveryDate.Enabled = True
        Else
            dteDeliveryDate.Enabled = False
        End If

        If bNotInitialize And Not bReset Then
            If grdCustomerOrder.VisibleRowCount > 0 Then

                ' Stock limits the quantity only when shipping from stock for a tangible item.
                ' Otherwise the limit is the order balance plus any quantity already on the
                ' delivery line.
                If chkShipFromStock.Checked And Not bIntangibleItem Then

                    If dProductStock >= dOrderBalance Then
                        If bOrderInDelivery Then
                            numDeliveryQuantity.NumberMax = dDeliveryQuantity + dOrderBalance
                            numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        Else
                            numDeliveryQuantity.NumberMax = dOrderBalance
                            numDeliveryQuantity.Digit = Format(dOrderBalance, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        End If
                    Else
                        If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Then
                            numDeliveryQuantity.NumberMax = dOrderBalance
                            numDeliveryQuantity.Digit = Format(dOrderBalance, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        ElseIf bOrderInDelivery Then
                            numDeliveryQuantity.NumberMax = dDeliveryQuantity + dProductStock
                            numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        Else
                            ' Math.Max keeps a negative stock from giving a negative limit: stock
                            ' of -3 yields a maximum of 0.
                            numDeliveryQuantity.NumberMax = Math.Max(dProductStock, 0)
                            numDeliveryQuantity.Digit = Format(Math.Max(dProductStock, 0), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        End If
                    End If

                Else
                    If bOrderInDelivery Then
                        numDeliveryQuantity.NumberMax = dDeliveryQuantity + dOrderBalance
                        numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    Else
                        numDeliveryQuantity.NumberMax = dOrderBalance
                        numDeliveryQuantity.Digit = Format(dOrderBalance, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    End If

                End If
            End If

            bItemChanged = True

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' While the delivery order has no lines, the store date follows the delivery date, so new
    ''' lines shipped from stock start on the same day.
    ''' </summary>
    Private Sub dteDeliveryDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDeliveryDate.ValueChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then
            If grdDeliveryOrder.VisibleRowCount = 0 Then dteProductStoreDate.Value = dteDeliveryDate.Value.Date
            bInstructionChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Tracks how far the typed quantity differs from the saved one, then reruns the guard, which
    ''' disables Add and Correct while the text is not a number.
    ''' </summary>
    Private Sub numDeliveryQuantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDeliveryQuantity.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub Then
            If numDeliveryQuantity.IsNumber Then dQuantityOut = CDec(numDeliveryQuantity.Text) - dDeliveryQuantity
            If iDeliveryInstID > 0 Then bItemChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' On leaving the box, a valid number is reformatted with the product-quantity format; invalid
    ''' text is left for the guard to catch.
    ''' </summary>
    Private Sub numDeliveryQuantity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDeliveryQuantity.LostFocus
        If numDeliveryQuantity.IsNumber Then
            numDeliveryQuantity.Text = Format(CDec(numDeliveryQuantity.Text), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        End If
    End Sub

    ''' <summary>
    ''' Header text boxes mark an instruction edit only when the user types in them.
    ''' </summary>
    Private Sub Instruction_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtDeliveryTo.TextChanged, txtDeliveryAddress.TextChanged, txtDeliveryRemark.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub And Not bReadInstruction Then bInstructionChanged = True
    End Sub

    ''' <summary>
    ''' The store date and the note count as item edits only once a delivery order is open.
    ''' </summary>
    Private Sub Item_Changed(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dteProductStoreDate.ValueChanged, txtDeliveryNote.TextChanged
        If bNotInitialize And Not bReset And Not bToTextSub And iDeliveryInstID > 0 Then
            If iDeliveryInstID > 0 Then bItemChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the label editor for this form; an empty new text means nothing was changed. Otherwise
    ''' the affected control is relabelled and clsEagle takes the translation set again. When
    ''' rbReverse is set, the grid column styles and all form texts are rebuilt. The dialog is
    ''' disposed in every case.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If Not .rsNewText = "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdCustomerOrder.ShowColumn = CustomerOrderGrid.eGridStyle.DeliveryOrder_Auto
                    grdDeliveryOrder.ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryOrder_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Builds a help dialog whose panels summarise the conditions behind disabled buttons: stock
    ''' for the selected order and whether its items are already in this delivery order. Once the
    ''' order has lines, the print and invoice status are added.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName : .Text = sProductNameNo : End With

            With .pnlStatus1
                If clsEagle.查客戶訂單指示_全有存貨(fcbOrderNo.SelectedValue, mdiBusinessSuite2.ORGANIZATION_ID) Then
                    .Text = clsEagle.譯句子("All Item have stock")
                Else
                    .Text = clsEagle.譯句子("Some Item lack stock")
                End If
                .ToolTipText = clsEagle.譯句子("Can't Add by CO if some Item lack stock (when Ship-From-Stock")
            End With

            With .pnlStatus2
                ' With no order selected, the second panel asks for one instead of querying.
                If CInt(fcbOrderNo.SelectedValue) > 0 Then
                    If clsEagle.查產品交貨指示_有客戶訂單指示(iDeliveryInstID, fcbOrderNo.SelectedValue) Then
                        .Text = clsEagle.譯句子("Some Item Added")
                    Else
                        .Text = clsEagle.譯句子("No Item Add")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Add by CO if some Item Added")
                Else
                    .Text = clsEagle.譯句子("Order not select")
                    .ToolTipText = clsEagle.譯句子("Select Order and try again")
                End If
            End With

            If grdDeliveryOrder.RowCount > 0 Then
                With .pnlStatus3
                    If bDeliveryInstPrint Then
                        .Text = clsEagle.譯句子("DO Printed")
                    Else
                        .Text = clsEagle.譯句子("DO not yet print")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Printed")
                End With

                With .pnlStatus4
                    If clsEagle.查是否_依證(EagleClass.eTable.DELIVERYORDER, _
                                            iDeliveryID, 0, _
                                            EagleClass.eGetBoolean.INVOICED) Then
                        .Text = clsEagle.譯句子("Item Invoiced")
                    Else
                        .Text = clsEagle.譯句子("Item not invoice")
                    End If
                    .ToolTipText = clsEagle.譯句子("Can't Edit if Invoiced")
                End With
            End If

            .ShowDialog()
            .Dispose()
        End With
    End Sub


#End Region


#Region "Add Sub"

    ''' <summary>
    ''' Returns every ID, text and header control to the no-customer state. bReset stays True so the
    ''' many change events raised meanwhile do nothing. The flags are set last, so the fills in
    ''' between leave no edit or print state behind.
    ''' </summary>
    Private Sub batReset()
        bReset = True
        iOrderID = 0
        iOrderInstID = 0
        iDeliveryID = 0
        iDeliveryInstID = 0
        iProductID = 0
        sProductNameNo = ""
        sDeliveryAttention = ""
        dteDeliveryDate.Value = Today()
        fcbShipMethod.SelectedValue = 0

        txtDeliveryTo.ResetText()
        txtDeliveryAddress.ResetText()
        txtDeliveryRemark.ResetText()

        With fcbCustomerWithOrderUnPrint
            .LoadDataSet()
            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            .ResetBox()
        End With

        With fcbOrderNo : .ViewByDeliveryCusIDMid = -1 : End With
        With fcbDeliveryNo : .ViewByCustomerID = -1 : End With

        With fcbDeliveryAttention
            .ViewByCustomerIDMid = -1
            .ResetBox()
        End With

        With numDeliveryQuantity
            ' The quantity limit is lifted to a large ceiling because no order line is selected.
            .NumberMax = 9999999999999.99D
            .Digit = Format(0, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
        End With

        batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
        batReload_grdDeliveryOrderByDeliveryInst()
        sbrToText_DeliveryOrderGrid()
        sbrToText_CustomerOrderGrid()

        bDeliveryInstPrint = False
        bOrderInDelivery = False
        bInstructionChanged = False
        bItemChanged = False
        bReset = False
    End Sub

    ''' <summary>
    ''' Sets the customer-order grid filter. With no customer, both the customer and ship filters
    ''' get -1. Otherwise the customer is used, and the ship filter is the chosen method only when
    ''' bLockShip is on and an instruction is open, else -2. After loading, the view is narrowed to
    ''' the selected order instruction.
    ''' </summary>
    Private Sub batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
        With grdCustomerOrder
            If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) = 0 Then
                .FindByDeliveryCusID = -1
                .FindByShipID = -1
            Else
                .FindByDeliveryCusID = fcbCustomerWithOrderUnPrint.SelectedValue
                If bLockShip And iDeliveryInstID > 0 Then
                    .FindByShipID = fcbShipMethod.SelectedValue
                Else
                    .FindByShipID = -2
                End If
            End If

            .LoadCustomerOrder()
            .ViewByOrderInstID = fcbOrderNo.SelectedValue
        End With
    End Sub

    ''' <summary>
    ''' Loads the delivery lines of the open instruction, or filters on -1 when none is open so the
    ''' grid loads empty.
    ''' </summary>
    Private Sub batReload_grdDeliveryOrderByDeliveryInst()
        With grdDeliveryOrder
            If iDeliveryInstID = 0 Then
                .FindByDeliveryInstID = -1
            Else
                .FindByDeliveryInstID = iDeliveryInstID
            End If
            .LoadDeliveryOrder()
        End With
    End Sub

    ''' <summary>
    ''' Limits the attention choices to the selected customer and loads the address through 取字串_依證
    ''' with MAIL_ADDRESS from the customer table. With no customer, the address is cleared.
    ''' </summary>
    Private Sub batView_fcbDeliveryAttention_GetDeliveryAddress_ByDeliveryCusID()
        With fcbDeliveryAttention
            If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) = 0 Then
                .ViewByCustomerIDMid = -1
            Else
                .ViewByCustomerIDMid = fcbCustomerWithOrderUnPrint.SelectedValue
            End If
            If Not bKeyUpEvent Then .SelectedValue = 0
        End With

        If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) = 0 Then
            txtDeliveryAddress.ResetText()
        Else
            txtDeliveryAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, fcbCustomerWithOrderUnPrint.SelectedValue, EagleClass.eGetString.MAIL_ADDRESS)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the order numbers after line changes so the list reflects the saved state, filters
    ''' them by customer again and drops the selection.
    ''' </summary>
    Private Sub batReload_fcbOrderNo_ViewDeliveryCusID()
        With fcbOrderNo
            .LoadDataSet()
            If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) = 0 Then
                .ViewByDeliveryCusIDMid = -1
            Else
                .ViewByDeliveryCusIDMid = fcbCustomerWithOrderUnPrint.SelectedValue
            End If
            .SelectedValue = 0
        End With
    End Sub
#End Region

#Region "Delivery Button"
    ''' <summary>
    ''' Moves to a fresh delivery order. An empty order that holds the latest number may first be
    ''' removed, and an unprinted order with lines needs confirmation. Cancel or No sets bContinue
    ''' to False, and nothing is reset.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim bContinue As Boolean = True
        With clsEagle
            If iDeliveryInstID > 0 And grdDeliveryOrder.RowCount = 0 And _
                iDeliveryInstID = .取最後證(EagleClass.eTable.DELIVERYORDERINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID) Then
                mbrYesNoCancel = MsgBox(.譯句子("DO No '") & fcbDeliveryNo.Text & .譯句子("' have no item, do you want to remove it?"), MsgBoxStyle.YesNoCancel, .譯句子("Next Delivery Order"))
                If mbrYesNoCancel = MsgBoxResult.Yes Then
                    .除產品交貨指示(iDeliveryInstID, EagleClass.ePOP.ALL)
                ElseIf mbrYesNoCancel = MsgBoxResult.No Then
                Else
                    bContinue = False
                End If

            ElseIf grdDeliveryOrder.RowCount > 0 And Not bDeliveryInstPrint Then
                mbrYesNo = MsgBox(.譯句子("Customer Invoice could not perform without issuing Delivery Order." & vbNewLine & _
                "Are you sure you want to leave this Delivery Order without Print?"), MsgBoxStyle.YesNo, .譯句子("Next Delivery Order"))
                If mbrYesNo = MsgBoxResult.No Then bContinue = False
            End If
        End With

        If bContinue Then
            batReset()
            sbrDataGuard()
            sbrVariable()
            fcbCustomerWithOrderUnPrint.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Creates the delivery-order instruction. Each attempt takes the next number from 取下號碼 and
    ''' calls 新產品交貨指示; while pbExist reports a clash it retries, up to 300 times, after which an
    ''' error is shown. On success the number list is reloaded and the new instruction selected.
    ''' Through fcbDeliveryNo_SelectedIndexChanged, that sets iDeliveryInstID and unlocks the item
    ''' buttons.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        With clsEagle
            iCountAdd = 0
            Do
                iCountAdd += 1
                sDeliveryNo = .取下號碼(EagleClass.eTable.DELIVERYORDERINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixLen, iDigitLen, sFirstDeliveryNo)
                ' The number is shown in the box before the save, so the value being tried is
                ' visible.
                fcbDeliveryNo.Text = sDeliveryNo
                .新產品交貨指示(fcbCustomerWithOrderUnPrint.SelectedValue, fcbShipMethod.SelectedValue, mdiBusinessSuite2.EMPLOYEE_ID, mdiBusinessSuite2.ORGANIZATION_ID, sDeliveryNo, _
                    dteDeliveryDate.Value.Date, fcbDeliveryAttention.SelectedValue, sDeliveryAttention, fcbCustomerWithOrderUnPrint.Text, txtDeliveryAddress.Text, _
                    txtDeliveryRemark.Text, EagleClass.ePOP.NONE)
            Loop Until Not .pbExist Or iCountAdd = 300
            If .pbExist Then MsgBox(.譯句子("Error when attempt to create Delivery Order No"))

            If .pbSuccess Then
                With fcbDeliveryNo
                    .LoadDataSet()
                    .SelectedValue = clsEagle.piDeliveryInstID
                End With

                batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
                sbrToText_CustomerOrderGrid()

                bInstructionChanged = False
                sbrDataGuard()
                sbrVariable()
                grdCustomerOrder.Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' A header update is refused once 查已開始 reports invoicing for the instruction. Otherwise the
    ''' delivery date may not be later than the earliest ship-from-stock or invoice date of its
    ''' lines. With the earliest stock date on the 3rd and the earliest invoice on the 5th, the
    ''' limit is the 3rd: the 3rd passes and the 4th is refused.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        With clsEagle
            If Not .查已開始(EagleClass.eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, EagleClass.eStarted.INVOICE) Then
                ' When the date picker is disabled, the limit stays at this fixed far date, so the
                ' comparison below passes.
                Dim dyEarliestDate As Date = #12/31/2078#
                Dim dyDeliveryStartDate As Date
                Dim dyInvoiceStartDate As Date

                If dteDeliveryDate.Enabled Then
                    dyDeliveryStartDate = .取產品交貨指示_最早直接出倉日(iDeliveryInstID)
                    dyInvoiceStartDate = .取產品交貨指示_最早發票日(iDeliveryInstID)
                    If dyDeliveryStartDate < dyInvoiceStartDate Then
                        dyEarliestDate = dyDeliveryStartDate
                    Else
                        dyEarliestDate = dyInvoiceStartDate
                    End If
                End If

                If dteDeliveryDate.Value.Date <= dyEarliestDate Then
                    .更產品交貨指示(iDeliveryInstID, fcbShipMethod.SelectedValue, mdiBusinessSuite2.EMPLOYEE_ID, _
                         dteDeliveryDate.Value.Date, fcbDeliveryAttention.SelectedValue, sDeliveryAttention, _
                         fcbCustomerWithOrderUnPrint.Text, txtDeliveryAddress.Text, _
                         txtDeliveryRemark.Text, EagleClass.ePOP.ALL)

                    If .pbSuccess Then
                        bInstructionChanged = False
                        sbrDataGuard()
                        sbrVariable()
                        grdCustomerOrder.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Delivery Date ") & Format(dteDeliveryDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & _
                        .譯句子(" MUST earlier than Ship from Stock or Invoice Date " & Format(dyEarliestDate, mdiBusinessSuite2.FORMAT_DATE)), _
                        MsgBoxStyle.OkOnly, .譯句子("Update Delivery Order"))
                End If
            Else
                MsgBox(.譯句子("Delivery Order No '") & fcbDeliveryNo.Text & _
                     .譯句子("' had start invoice. Update is not allow."), MsgBoxStyle.OkOnly, .譯句子("Update Delivery Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removal is blocked when 查產品交貨指示_含交貨不符 reports True for the instruction. After confirmation,
    ''' each row returned by 選產品交貨_未發票 is undone in turn: the stock call for lines shipped from
    ''' stock, then the line itself. When that succeeds, 更客戶訂單指示_已列印, 驗客戶訂單_已清完 and 驗客戶訂單指示_已清完 run
    ''' for its order.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        With clsEagle
            If Not .查產品交貨指示_含交貨不符(iDeliveryInstID) Then
                mbrOkCancel = MsgBox(.譯句子("DO No '") & fcbDeliveryNo.Text & .譯句子("' will be Removed permanently!"), _
                                     MsgBoxStyle.OkCancel, .譯句子("Remove Delivery Order"))
                If mbrOkCancel = MsgBoxResult.Ok Then
                    If grdDeliveryOrder.VisibleRowCount > 0 Then
                        dsDeliveryDetail = .選產品交貨_未發票(iDeliveryInstID)
                        For Each rwDeliveryDetail In dsDeliveryDetail.Tables("dtDeliveryOrder_Value").Rows
                            ' For lines shipped from stock, 維產品貨倉_依直接出倉 is called with zeros and
                            ' empty texts before the line is deleted.
                            If rwDeliveryDetail("ShipFromStock") Then
                                .維產品貨倉_依直接出倉(rwDeliveryDetail("DeliveryID"), 0, _
                                       dteProductStoreDate.Value.Date, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)
                            End If

                            .刪產品交貨(rwDeliveryDetail("DeliveryID"), EagleClass.ePOP.ALL)

                            If .pbSuccess Then
                                ' The flag passed to 更客戶訂單指示_已列印 is what 查已開始 returns for the
                                ' order instruction with eStarted.DELIVERY, evaluated after this
                                ' line is gone.
                                .更客戶訂單指示_已列印(rwDeliveryDetail("OrderInstID"), _
                                                       clsEagle.查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, _
                                                             rwDeliveryDetail("OrderInstID"), EagleClass.eStarted.DELIVERY), EagleClass.ePOP.ALL)
                                .驗客戶訂單_已清完(rwDeliveryDetail("OrderID"), rwDeliveryDetail("ProductTolerance"), EagleClass.ePOP.ALL)
                                .驗客戶訂單指示_已清完(rwDeliveryDetail("OrderInstID"), EagleClass.ePOP.ALL)
                            End If
                        Next
                    End If

                    batReload_fcbOrderNo_ViewDeliveryCusID()

                    batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
                    sbrToText_CustomerOrderGrid()

                    batReload_grdDeliveryOrderByDeliveryInst()
                    ' The instruction itself is deleted only when no lines remain. Removing a
                    ' number below the latest would leave a gap, so the user is asked first; the
                    ' latest number is removed without asking. If lines remain, the fields show
                    ' the current remaining line instead.
                    If grdDeliveryOrder.VisibleRowCount <= 0 Then
                        If iDeliveryInstID < _
                           clsEagle.取最後證(EagleClass.eTable.DELIVERYORDERINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID) Then

                            mbrYesNo = MsgBox(clsEagle.譯句子("Remove '") & fcbDeliveryNo.Text & "' will cause inconsecutive. " & _
                            "It is recommended to reserve this number for future use." & vbNewLine & _
                            clsEagle.譯句子("Remove anyway?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Remove Delivery Order"))
                        Else
                            mbrYesNo = MsgBoxResult.Yes
                        End If
                        If mbrYesNo = MsgBoxResult.Yes Then
                            clsEagle.除產品交貨指示(iDeliveryInstID, EagleClass.ePOP.ALL)
                            If clsEagle.pbSuccess Then
                                fcbDeliveryNo.LoadDataSet()
                                batReset()
                            End If
                        End If
                    Else
                        sbrToText_DeliveryOrderGrid()
                    End If

                    bItemChanged = False

                    sbrDataGuard()
                    sbrVariable()
                    fcbCustomerWithOrderUnPrint.Focus()
                End If
            Else
                MsgBox(.譯句子("Delivery Order No '") & fcbDeliveryNo.Text & _
                        .譯句子("' has variance item. Remove is not allow."), MsgBoxStyle.OkOnly, .譯句子("Remove Delivery Order"))
            End If
        End With
    End Sub
#End Region

#Region "Delivery Item Button"
    ''' <summary>
    ''' Adds the selected order line with the typed quantity. The stock check passes when negative
    ''' stock is allowed, shipping from stock is off, the item is intangible, or the quantity does
    ''' not exceed 算產品存貨 for the product. For example, 5 against a stock of 4 is refused.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With clsEagle
            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or Not chkShipFromStock.Checked Or _
               bIntangibleItem Or CDec(numDeliveryQuantity.Text) <= clsEagle.算產品存貨(iProductID) Then

                ' Intangible items are saved with the ship-from-stock flag False whatever the
                ' check box shows.
                If bIntangibleItem Then
                    .增產品交貨(iDeliveryInstID, _
                                       iOrderID, _
                                       numDeliveryQuantity.Text, _
                                       txtDeliveryNote.Text, _
                                       False, _
                                       EagleClass.ePOP.ALL)
                Else
                    .增產品交貨(iDeliveryInstID, _
                                    iOrderID, _
                                    numDeliveryQuantity.Text, _
                                    txtDeliveryNote.Text, _
                                    chkShipFromStock.Checked, _
                                    EagleClass.ePOP.ALL)
                End If

                If .pbSuccess Then
                    ' Only tangible lines shipped from stock get the 維產品貨倉_依直接出倉 call. It uses the
                    ' new piDeliveryID and the store-date picker, and passes the delivery number
                    ' as text.
                    If chkShipFromStock.Checked And Not bIntangibleItem Then
                        .維產品貨倉_依直接出倉(.piDeliveryID, _
                                       0, _
                                       dteProductStoreDate.Value.Date, _
                                       mdiBusinessSuite2.EMPLOYEE_ID, _
                                       iProductID, _
                                       mdiBusinessSuite2.ORGANIZATION_ID, _
                                       0, _
                                       numDeliveryQuantity.Text, _
                                       fcbDeliveryNo.Text, _
                                       "Ship from Stock", _
                                       EagleClass.ePOP.ALL)
                    End If

                    ' 更客戶訂單指示_已列印 gets True for the order instruction; then 驗客戶訂單_已清完 runs with
                    ' the line's tolerance, followed by 驗客戶訂單指示_已清完.
                    .更客戶訂單指示_已列印(iOrderInstID, True, EagleClass.ePOP.ALL)
                    .驗客戶訂單_已清完(iOrderID, cProductTolerance, EagleClass.ePOP.ALL)
                    .驗客戶訂單指示_已清完(iOrderInstID, EagleClass.ePOP.ALL)

                    batReload_fcbOrderNo_ViewDeliveryCusID()

                    batReload_grdDeliveryOrderByDeliveryInst()
                    With grdDeliveryOrder
                        ' Selects the last row, the line just added, before copying it into the
                        ' fields.
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With
                    sbrToText_DeliveryOrderGrid()

                    batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
                    sbrToText_CustomerOrderGrid()

                    bItemChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    grdCustomerOrder.Focus()
                End If
            Else
                MsgBox(.譯句子("Insufficient Stock for Delivery."), MsgBoxStyle.OkOnly, .譯句子("Add Delivery Item"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds every open line of the selected order at its full balance. 查客戶訂單指示_全有存貨 must pass
    ''' unless negative stock is allowed or shipping from stock is off. The add is refused when
    ''' 查產品交貨指示_有客戶訂單指示 finds the order already in this delivery order.
    ''' </summary>
    Private Sub btnAddByOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddByOrder.Click
        With clsEagle
            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or Not chkShipFromStock.Checked Or _
                .查客戶訂單指示_全有存貨(fcbOrderNo.SelectedValue, mdiBusinessSuite2.ORGANIZATION_ID) Then

                If Not .查產品交貨指示_有客戶訂單指示(iDeliveryInstID, fcbOrderNo.SelectedValue) Then
                    ' With negative stock allowed, the select passes False as its last argument;
                    ' otherwise it passes the ship-from-stock setting.
                    If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Then
                        dsOrderProduct = clsEagle.選客戶訂單全有存貨_沒清完(fcbOrderNo.SelectedValue, mdiBusinessSuite2.ORGANIZATION_ID, False)
                    Else
                        dsOrderProduct = clsEagle.選客戶訂單全有存貨_沒清完(fcbOrderNo.SelectedValue, mdiBusinessSuite2.ORGANIZATION_ID, chkShipFromStock.Checked)
                    End If

                    For Each rwOrderProduct In dsOrderProduct.Tables("dtOrderProductIDBalance").Rows
                        ' Each row is saved separately. Intangible rows never get the
                        ' ship-from-stock flag, and the stock call and 驗客戶訂單_已清完 run only for rows
                        ' whose save succeeded.
                        If rwOrderProduct("IntangibleItem") Then
                            .增產品交貨(iDeliveryInstID, rwOrderProduct("OrderID"), rwOrderProduct("OrderBalance"), "", False, EagleClass.ePOP.ALL)
                        Else
                            .增產品交貨(iDeliveryInstID, rwOrderProduct("OrderID"), rwOrderProduct("OrderBalance"), "", chkShipFromStock.Checked, EagleClass.ePOP.ALL)
                        End If

                        If .pbSuccess Then
                            If chkShipFromStock.Checked And Not CBool(rwOrderProduct("IntangibleItem")) Then
                                .維產品貨倉_依直接出倉(.piDeliveryID, _
                                               0, dteProductStoreDate.Value.Date, _
                                               mdiBusinessSuite2.EMPLOYEE_ID, _
                                               rwOrderProduct("ProductID"), _
                                               mdiBusinessSuite2.ORGANIZATION_ID, _
                                               0, _
                                               rwOrderProduct("OrderBalance"), _
                                               fcbDeliveryNo.Text, _
                                               "Ship from Stock", _
                                               EagleClass.ePOP.ALL)
                            End If
                            .驗客戶訂單_已清完(rwOrderProduct("OrderID"), rwOrderProduct("ProductTolerance"), EagleClass.ePOP.ALL)
                        End If
                    Next

                    ' The instruction-level calls run once after the loop, not once per row.
                    .更客戶訂單指示_已列印(fcbOrderNo.SelectedValue, True, EagleClass.ePOP.ALL)

                    .驗客戶訂單指示_已清完(fcbOrderNo.SelectedValue, EagleClass.ePOP.ALL)

                    batReload_fcbOrderNo_ViewDeliveryCusID()

                    batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
                    sbrToText_CustomerOrderGrid()

                    batReload_grdDeliveryOrderByDeliveryInst()

                    With grdDeliveryOrder
                        If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
                    End With
                    sbrToText_DeliveryOrderGrid()
                    bItemChanged = False
                    sbrDataGuard()
                    sbrVariable()
                    btnPrint.Focus()
                Else
                    MsgBox(.譯句子("Some Order Item had added."), MsgBoxStyle.OkOnly, .譯句子("Add By Delivery Order"))
                End If
            Else
                MsgBox(.譯句子("Insufficient Stock for Delivery."), MsgBoxStyle.OkOnly, .譯句子("Add By Delivery Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Corrects the selected delivery line. When shipping from stock, the store date may not
    ''' precede the delivery date, and a line with pbInvoiceDone cannot change. The stock check
    ''' depends on how the line was saved. A line not yet shipped from stock needs its whole new
    ''' quantity in stock, while one already shipped needs only the increase, dQuantityOut. For
    ''' example, 5 raised to 8 with stock of 2 gives an increase of 3 and is refused unless negative
    ''' stock is allowed.
    ''' </summary>
    Private Sub btnCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrect.Click
        With clsEagle
            If dteProductStoreDate.Value.Date >= dteDeliveryDate.Value.Date Or Not chkShipFromStock.Checked Then
                .讀產品交貨(iDeliveryID)
                If Not .pbInvoiceDone Then
                    dProductStock = .算產品存貨(iProductID)

                    dQuantityOut = CDec(numDeliveryQuantity.Text) - .pdDeliveryQuantity

                    If Not .pbShipFromStock Then
                        If bIntangibleItem Or Not chkShipFromStock.Checked Then
                            .改產品交貨(iDeliveryID, iOrderID, numDeliveryQuantity.Text, txtDeliveryNote.Text, chkShipFromStock.Checked, EagleClass.ePOP.ALL)
                        Else
                            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or CDec(numDeliveryQuantity.Text) <= dProductStock Then
                                .改產品交貨(iDeliveryID, iOrderID, numDeliveryQuantity.Text, txtDeliveryNote.Text, _
                                             chkShipFromStock.Checked, EagleClass.ePOP.ALL)

                                If .pbSuccess Then
                                    .維產品貨倉_依直接出倉(iDeliveryID, 0, dteProductStoreDate.Value.Date, mdiBusinessSuite2.EMPLOYEE_ID, _
                                                           iProductID, mdiBusinessSuite2.ORGANIZATION_ID, 0, numDeliveryQuantity.Text, _
                                                           fcbDeliveryNo.Text, "Ship from Stock", EagleClass.ePOP.ALL)

                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock for Increase Delivery Quantity."), MsgBoxStyle.OkOnly, .譯句子("Correct Delivery Item"))
                            End If
                        End If
                    Else
                        ' For a line already shipped from stock and still checked, 維產品貨倉_依直接出倉 is
                        ' called again with the new quantity after the update.
                        If chkShipFromStock.Checked Then
                            If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Or dQuantityOut <= dProductStock Then
                                .改產品交貨(iDeliveryID, iOrderID, numDeliveryQuantity.Text, txtDeliveryNote.Text, _
                                            chkShipFromStock.Checked, EagleClass.ePOP.ALL)

                                If .pbSuccess Then
                                    .維產品貨倉_依直接出倉(iDeliveryID, 0, dteProductStoreDate.Value.Date, mdiBusinessSuite2.EMPLOYEE_ID, _
                                                           iProductID, mdiBusinessSuite2.ORGANIZATION_ID, 0, numDeliveryQuantity.Text, _
                                                           fcbDeliveryNo.Text, "Ship from Stock", EagleClass.ePOP.ALL)

                                End If
                            Else
                                MsgBox(.譯句子("Insufficient Stock for Increase Delivery Quantity."), MsgBoxStyle.OkOnly, .譯句子("Correct Delivery Item"))
                            End If
                        Else
                            ' When a line shipped from stock is unchecked, it is updated first and
                            ' then the stock call runs with zeros and empty texts.
                            .改產品交貨(iDeliveryID, iOrderID, numDeliveryQuantity.Text, txtDeliveryNote.Text, chkShipFromStock.Checked, EagleClass.ePOP.ALL)
                            If .pbSuccess Then
                                .維產品貨倉_依直接出倉(iDeliveryID, 0, dteProductStoreDate.Value.Date, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)
                            End If
                        End If
                    End If
                    If .pbSuccess Then


                        .驗客戶訂單_已清完(iOrderID, cProductTolerance, EagleClass.ePOP.ALL)

                        .驗客戶訂單指示_已清完(iOrderInstID, EagleClass.ePOP.ALL)

                        batReload_fcbOrderNo_ViewDeliveryCusID()

                        batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
                        sbrToText_CustomerOrderGrid()

                        batReload_grdDeliveryOrderByDeliveryInst()
                        With grdDeliveryOrder
                            ' The row selection is restored through clsNebula.修超出為正整數 from the
                            ' former row index and the last index, because the reload may have
                            ' changed the row count.
                            If .VisibleRowCount > 0 Then _
                                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End With
                        sbrToText_DeliveryOrderGrid()

                        bItemChanged = False

                        sbrDataGuard()
                        sbrVariable()
                        grdCustomerOrder.Focus()
                    End If
                Else
                    MsgBox(.譯句子("Product '") & sProductNameNo & _
                           .譯句子("' had Invoiced. Correct is not allow."), MsgBoxStyle.OkOnly, .譯句子(" Correct Delivery Item"))
                End If
            Else
                MsgBox(.譯句子("Ship from Stock Date ") & Format(dteProductStoreDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & _
                       .譯句子(" must be later or equal with Delivery Order Date " & Format(dteDeliveryDate.Value.Date, mdiBusinessSuite2.FORMAT_DATE)), _
                       MsgBoxStyle.OkOnly, .譯句子("Correct Delivery Order"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected delivery line unless it has pbInvoiceDone or 查產品交貨_含交貨不符 reports True.
    ''' A line shipped from stock first gets the zero stock call. After deletion, the 更客戶訂單指示_已列印
    ''' flag comes from 查已開始 with eStarted.DELIVERY, followed by both 驗 checks.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        With clsEagle
            .讀產品交貨(iDeliveryID)
            If Not .pbInvoiceDone Then
                If Not .查產品交貨_含交貨不符(iDeliveryInstID, iOrderID) Then
                    mbrOkCancel = MsgBox(.譯句子("Product '") & sProductNameNo & .譯句子("' will be Deleted permanently!"), _
                                         MsgBoxStyle.OkCancel, .譯句子("Delete Delivery Item"))

                    If mbrOkCancel = MsgBoxResult.Ok Then
                        If .pbShipFromStock Then
                            .維產品貨倉_依直接出倉(iDeliveryID, 0, dteProductStoreDate.Value.Date, 0, 0, 0, 0, 0, "", "", EagleClass.ePOP.ALL)
                        End If
                        .刪產品交貨(iDeliveryID, EagleClass.ePOP.ALL)
                        If .pbSuccess Then
                            .更客戶訂單指示_已列印(iOrderInstID, .查已開始(EagleClass.eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, EagleClass.eStarted.DELIVERY), EagleClass.ePOP.ALL)

                            .驗客戶訂單_已清完(iOrderID, cProductTolerance, EagleClass.ePOP.ALL)
                            .驗客戶訂單指示_已清完(iOrderInstID, EagleClass.ePOP.ALL)
                            batReload_fcbOrderNo_ViewDeliveryCusID()

                            batReloadView_grdCustomerOrderByCustomerShip_ViewOrderInst()
                            sbrToText_CustomerOrderGrid()

                            batReload_grdDeliveryOrderByDeliveryInst()
                            If grdDeliveryOrder.VisibleRowCount > 0 Then sbrToText_DeliveryOrderGrid()

                            bItemChanged = False

                            sbrDataGuard()
                            sbrVariable()
                            grdCustomerOrder.Focus()
                        End If
                    End If
                Else
                    MsgBox(.譯句子("Product '") & sProductNameNo & _
                           .譯句子("' has variance issue. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子(" Delete Delivery Item"))
                End If
            Else
                MsgBox(.譯句子("Product '") & sProductNameNo & _
                       .譯句子("' had Invoiced. Delete is not allow."), MsgBoxStyle.OkOnly, .譯句子(" Delete Delivery Item"))
            End If
        End With
    End Sub
#End Region

#Region "Sub"
    ''' <summary>
    ''' Opens the print sheet locked to this customer, delivery order and attention person. When
    ''' rbPrinted comes back True, bDeliveryInstPrint is set so sbrDataGuard disables all editing,
    ''' and the lines are reloaded. The instruction is then read again to restore a free-text
    ''' attention. The change flags are cleared because nothing is left unsaved.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim DeliveryOrderSheet As New frmDeliveryOrderSheet
        With DeliveryOrderSheet
            .Icon = Icon
            .Text = clsEagle.譯句子("Delivery Order for ") & fcbDeliveryNo.Text
            .riCustomerID = fcbCustomerWithOrderUnPrint.SelectedValue
            .riDeliveryInstID = iDeliveryInstID
            .riDeliveryPerID = fcbDeliveryAttention.SelectedValue
            .fcbCustomerWithDelivery.Enabled = False
            .fcbDeliveryNo.Enabled = False
            .aynDeliveryPrint.Enabled = False
            .aynDeliveryClear.Enabled = False
            .ShowDialog()
        End With

        With DeliveryOrderSheet
            If .rbPrinted Then
                bDeliveryInstPrint = True
                batReload_grdDeliveryOrderByDeliveryInst()
                With grdDeliveryOrder
                    If .VisibleRowCount > 0 Then _
                        .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                End With
                sbrToText_DeliveryOrderGrid()
            End If
            .Dispose()
        End With

        With clsEagle
            .讀產品交貨指示(iDeliveryInstID)
            With fcbDeliveryAttention
                If clsEagle.piDeliveryPerID <= 0 Then
                    .ResetBox()
                    sDeliveryAttention = clsEagle.psDeliveryAttention
                    .Text = sDeliveryAttention
                End If
            End With
        End With

        bInstructionChanged = False
        bItemChanged = False

        sbrDataGuard()
        btnNext.Focus()
    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "Text"

    ''' <summary>
    ''' Copies the current customer-order row into the shared fields and controls while bToTextSub
    ''' is True, then sets the quantity limit. The order of steps matters: IDs first, then
    ''' sbrReadDataSet_DeliveryOrderGrid, which needs iOrderID to find the matching delivery line,
    ''' then the ship-from-stock state, and last the limit that uses all of them.
    ''' </summary>
    Private Sub sbrToText_CustomerOrderGrid()
        bToTextSub = True
        With grdCustomerOrder
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Order No: ") & .psOrderNo _
                                                            & clsEagle.譯句子(" Order Date: ") _
                                                            & .pyOrderDate
            iOrderID = .piOrderID
            iOrderInstID = .piOrderInstID
            iProductID = .piProductID
            sProductNameNo = .psProductNameNo
            cProductTolerance = .pcProductTolerance


            ' Header values follow the order row only before an instruction exists and while no
            ' order number is chosen, so this block does not overwrite an open instruction's saved
            ' header.
            If .VisibleRowCount > 0 And CInt(fcbOrderNo.SelectedValue) = 0 And iDeliveryInstID = 0 Then
                If bLockShip Then fcbShipMethod.SelectedValue = .piShipID


                fcbDeliveryAttention.SelectedValue = .piDeliveryPerID
                sDeliveryAttention = .psDeliveryAttention
                fcbDeliveryAttention.Text = sDeliveryAttention
                fcbCustomerWithOrderUnPrint.Text = .psDeliveryTo
                txtDeliveryAddress.Text = .ptDeliveryAddress
            End If

            ' The store date is reset to the delivery date on every row change.
            dteProductStoreDate.Value = dteDeliveryDate.Value.Date
            bIntangibleItem = .pbIntangibleItem

            sbrReadDataSet_DeliveryOrderGrid()

            If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic") Then
                If bIntangibleItem Then
                    chkShipFromStock.Enabled = False
                    chkShipFromStock.Checked = False
                Else
                    chkShipFromStock.Enabled = True
                    ' The default ship-from-stock setting applies only to lines not yet in the
                    ' delivery order; existing lines keep the flag read from their delivery row.
                    If Not bOrderInDelivery Then chkShipFromStock.Checked = mdiBusinessSuite2.SHIP_FROM_STOCK
                End If
            End If

            If .VisibleRowCount > 0 Then
                dOrderBalance = .pdOrderBalance
                dProductStock = clsEagle.算產品存貨(iProductID)

                If chkShipFromStock.Checked And Not bIntangibleItem Then
                    ' Worked case: with a balance of 10, stock of 12 and the line not yet
                    ' delivered, the maximum and default are 10. If the line already holds 6, the
                    ' maximum is 6 + 10 = 16 and 6 is shown.
                    If dProductStock >= dOrderBalance Then
                        If bOrderInDelivery Then
                            numDeliveryQuantity.NumberMax = dDeliveryQuantity + dOrderBalance
                            numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        Else
                            numDeliveryQuantity.NumberMax = dOrderBalance
                            numDeliveryQuantity.Digit = Format(dOrderBalance, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        End If
                    Else
                        If mdiBusinessSuite2.ALLOW_NEGATIVE_PRODUCT_STOCK Then
                            numDeliveryQuantity.NumberMax = dOrderBalance
                            numDeliveryQuantity.Digit = Format(dOrderBalance, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)

                        ElseIf bOrderInDelivery Then
                            numDeliveryQuantity.NumberMax = dDeliveryQuantity + dProductStock
                            numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        Else
                            numDeliveryQuantity.NumberMax = Math.Max(dProductStock, 0)
                            numDeliveryQuantity.Digit = Format(Math.Max(dProductStock, 0), mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                        End If
                    End If
                Else
                    If bOrderInDelivery Then
                        numDeliveryQuantity.NumberMax = dDeliveryQuantity + dOrderBalance
                        numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    Else
                        numDeliveryQuantity.NumberMax = dOrderBalance
                        numDeliveryQuantity.Digit = Format(dOrderBalance, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    End If

                End If
            End If

            pnlProductNameNo.Text = clsEagle.譯縮寫("Product: ") & sProductNameNo
            pnlStock.Text = clsEagle.譯縮寫("Stock: ") & Format(dProductStock, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
            pnlUnit.Text = clsEagle.譯縮寫("Unit: ") & .psUnitSign
        End With

        bItemChanged = False
        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Copies the selected delivery line into the shared fields while bToTextSub is True. A visible
    ''' row marks the order line as delivered and takes its ship-from-stock flag; with no rows the
    ''' check box returns to the default. The maximum is the ordered quantity when stock covers the
    ''' balance, otherwise the current quantity plus stock, for example 6 + 2 = 8.
    ''' </summary>
    Private Sub sbrToText_DeliveryOrderGrid()
        bToTextSub = True
        With grdDeliveryOrder
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Delivery Item: ")
            iOrderID = .piOrderID
            iDeliveryID = .piDeliveryID
            sProductNameNo = .psProductNameNo
            bIntangibleItem = .pbIntangibleItem
            If .VisibleRowCount > 0 Then
                iProductID = .piProductID
                iOrderInstID = .piOrderInstID
                bOrderInDelivery = True
            End If

            If mdiBusinessSuite2.CONFIG_HASHTABLE.Item("Inventory2Lic") Then
                If .VisibleRowCount > 0 Then
                    chkShipFromStock.Enabled = Not bIntangibleItem
                    chkShipFromStock.Checked = .pbShipFromStock
                Else
                    chkShipFromStock.Enabled = True
                    chkShipFromStock.Checked = mdiBusinessSuite2.SHIP_FROM_STOCK
                End If
            End If

            If .VisibleRowCount > 0 Then
                dDeliveryQuantity = .pdDeliveryQuantity
                dOrderBalance = .pdOrderBalance
                cProductTolerance = .pcProductTolerance
                dProductStock = clsEagle.算產品存貨(iProductID)

                If chkShipFromStock.Checked And Not bIntangibleItem Then
                    If dProductStock >= dOrderBalance Then
                        numDeliveryQuantity.NumberMax = .pdOrderQuantity
                        numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    Else
                        numDeliveryQuantity.NumberMax = dDeliveryQuantity + dProductStock
                        numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                    End If
                Else
                    numDeliveryQuantity.NumberMax = .pdOrderQuantity
                    numDeliveryQuantity.Digit = Format(dDeliveryQuantity, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                End If
            End If

            ' The pending difference is reset because the box now shows the saved quantity.
            dQuantityOut = 0

            txtDeliveryNote.Text = .ptDeliveryNote

            If .VisibleRowCount > 0 Then
                pnlProductNameNo.Text = clsEagle.譯縮寫("Product: ") & sProductNameNo
                pnlStock.Text = clsEagle.譯縮寫("Stock: ") & Format(dProductStock, mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY)
                pnlUnit.Text = clsEagle.譯縮寫("Unit:") & .psUnitSign
            End If
        End With

        bItemChanged = False

        bToTextSub = False
    End Sub

    ''' <summary>
    ''' Searches the delivery lines for the one holding the current iOrderID, stops at the first
    ''' match, and loads its ID, quantity and ship-from-stock flag. Without a match, the line counts
    ''' as not delivered, with ID and quantity 0 and the default ship-from-stock setting. It does
    ''' nothing before startup completes.
    ''' </summary>
    Private Sub sbrReadDataSet_DeliveryOrderGrid()

        If bNotInitialize Then
            bOrderInDelivery = False
            iDeliveryID = 0
            dDeliveryQuantity = 0
            chkShipFromStock.Checked = mdiBusinessSuite2.SHIP_FROM_STOCK
            If grdDeliveryOrder.RowCount > 0 Then
                For Each rwDeliveryOrder In grdDeliveryOrder.DataSet.Tables("dtDeliveryOrder_CustomerOrder").Rows
                    If iOrderID = CInt(rwDeliveryOrder("OrderID")) Then
                        bOrderInDelivery = True
                        iDeliveryID = rwDeliveryOrder("DeliveryID")
                        dDeliveryQuantity = rwDeliveryOrder("DeliveryQuantity")
                        chkShipFromStock.Checked = rwDeliveryOrder("ShipFromStock")
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the quantity box does not hold a number; sbrDataGuard then disables Add
    ''' and Correct.
    ''' </summary>
    Private Function fxItemDataError() As Boolean
        If numDeliveryQuantity.NotNumber Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Guard"
    ''' <summary>
    ''' Central button rule, rerun after each handled change but skipped during fills, instruction
    ''' reads and resets. Without an open instruction, the user can only pick a customer and, once
    ''' that customer has order lines, create a delivery order. With one open, the header selectors
    ''' are locked. If it is not printed, Update and Remove are on, Print needs a line, Add needs an
    ''' order line not yet delivered, Correct and Delete need a delivery line, and Add by order
    ''' needs a chosen order. Once it is printed, all of these are disabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        'Guard Add Button Start
        If Not bToTextSub And Not bReadInstruction And Not bReset And bNotInitialize Then
            If iDeliveryInstID <= 0 Then
                fcbFieldWithCustomer.Enabled = True
                fcbCustomerWithOrderUnPrint.Enabled = True
                fcbDeliveryNo.Enabled = True
                btnNext.Enabled = False
                btnPrint.Enabled = False
                If CInt(fcbCustomerWithOrderUnPrint.SelectedValue) > 0 And grdCustomerOrder.RowCount > 0 Then
                    btnNew.Enabled = True
                Else
                    btnNew.Enabled = False
                End If
                btnUpdate.Enabled = False
                btnRemove.Enabled = False
                gbxDeliveryItem.Enabled = False
                btnAdd.Enabled = False
                btnAddByOrder.Enabled = False
                btnCorrect.Enabled = False
                btnDelete.Enabled = False
            Else
                fcbFieldWithCustomer.Enabled = False
                fcbCustomerWithOrderUnPrint.Enabled = False
                fcbDeliveryNo.Enabled = False
                btnNext.Enabled = True
                btnNew.Enabled = False
                gbxDeliveryItem.Enabled = True

                If Not bDeliveryInstPrint Then
                    If grdDeliveryOrder.VisibleRowCount <= 0 Then
                        btnPrint.Enabled = False
                    Else
                        btnPrint.Enabled = True
                    End If
                    btnUpdate.Enabled = True
                    btnRemove.Enabled = True

                    If Not fxItemDataError() Then
                        If iOrderID > 0 And iDeliveryID <= 0 Then
                            btnAdd.Enabled = True
                        Else
                            btnAdd.Enabled = False
                        End If
                        If iDeliveryID > 0 Then
                            btnCorrect.Enabled = True
                        Else
                            btnCorrect.Enabled = False
                        End If
                    Else
                        btnAdd.Enabled = False
                        btnCorrect.Enabled = False
                    End If
                    If CInt(fcbOrderNo.SelectedValue) > 0 Then
                        btnAddByOrder.Enabled = True
                    Else
                        btnAddByOrder.Enabled = False
                    End If
                    If iDeliveryID > 0 Then
                        btnDelete.Enabled = True
                    Else
                        btnDelete.Enabled = False
                    End If
                Else
                    btnPrint.Enabled = False
                    btnUpdate.Enabled = False
                    btnRemove.Enabled = False
                    btnAdd.Enabled = False
                    btnAddByOrder.Enabled = False
                    btnCorrect.Enabled = False
                    btnDelete.Enabled = False
                End If
            End If
        End If
    End Sub

#End Region
End Class
