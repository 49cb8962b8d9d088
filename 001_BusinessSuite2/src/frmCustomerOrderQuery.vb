' Drives a customer order query screen. Filter controls (customer field and customer, product
' category and product, order-date and ETA ranges with period pickers, and the cleared-order and
' all-customer checkboxes) feed grdCustomerOrder, and the order selected there feeds
' grdDeliveryOrder. Load copies connection settings and the data period into the helper objects
' and controls, configures the combo boxes and grids, then runs the refresh chain once. Most
' filter handlers repeat one order: reload customer orders, copy the current order row out to
' variables and the branch label, then reload deliveries for that order. Boolean flags stop
' programmatic control changes during Load, reset, period changes and cascaded combo resets from
' setting off extra reloads.
Imports System.ComponentModel
Public Class frmCustomerOrderQuery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets the server, database, credentials and translation dataset in sbrApplyOption, and
    ''' supplies the 譯句子 and 譯縮寫 captions and the help text used by the handlers below.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' Gets the connection settings and help tip dataset in sbrApplyOption, and is used for
    ''' tooltips, the list of container types scanned, and form-wide translation.
    ''' </summary>
    Dim clsMDI As New clsMDIClass
    ''' <summary>
    ''' Stays False until the end of Load, so handlers that test it ignore the change events raised
    ''' while Load sets the initial pickers, dates and combo values.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' True while the period handler writes all four date pickers, so the date ValueChanged handler
    ''' does nothing for those writes and the period handler reloads once itself.
    ''' </summary>
    Dim bPeriodChange As Boolean
    ''' <summary>
    ''' True while the field combo handler resets and refilters fcbCustomerWithOrder, so the
    ''' customer combo's own handler doesn't reload in the middle of that change.
    ''' </summary>
    Dim bFieldSelect As Boolean
    ''' <summary>
    ''' Same role as bFieldSelect, for the category combo driving fcbProductNameNo.
    ''' </summary>
    Dim bCategorySelect As Boolean
    ''' <summary>
    ''' Set when CurrentCellChanged has already refreshed from the clicked row, so the MouseUp of
    ''' the same click skips a second refresh. MouseUp and Leave clear it.
    ''' </summary>
    Dim bCellChange As Boolean
    ''' <summary>
    ''' True only inside btnReset_Click, so the handlers raised by its control changes skip their
    ''' reloads and the reset reloads once at its end.
    ''' </summary>
    Dim bReset As Boolean
    Dim ctlForm As System.Windows.Forms.Control
    Dim ctlContainer As System.Windows.Forms.Control
    ''' <summary>
    ''' Instance members such as SERVER_NAME, DATA_PERIOD and ORGANIZATION_ID are read from this
    ''' object, while DESIGN, SHOW_TOOL_TIP and FORM_OPEN_ARRAYLIST are read through the class name.
    ''' </summary>
    Dim MDI As New mdiBusinessSuite2

    Sub New()
        MyBase.New()
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Puts the selected customer and product values in the title bar, only when the DESIGN flag is
    ''' on. Called at the end of most refresh paths.
    ''' </summary>
    Private Sub sbrVariable()
        If (mdiBusinessSuite2.DESIGN = True) Then
            Me.Text = "Cus: " & fcbCustomerWithOrder.SelectedValue & "  Prd: " & fcbProductNameNo.SelectedValue
        End If
    End Sub

    ''' <summary>
    ''' Runs first in Load, while bNotInitialize is still False, so the period and date change
    ''' events it raises do not reload anything.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

        With pcbOrderPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteOrderDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteOrderDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

        With pcbETAPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteETADateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteETADateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)


    End Sub

    ''' <summary>
    ''' Sets the date display format, loads the four combo data sets filtered by organization, and
    ''' primes both grids' filters and column styles. The grid date filters set here are replaced
    ''' from the date pickers by batReload_grdCustomerOrderByPeriodCustomerProductID before the
    ''' first load.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteOrderDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteOrderDateTill.CustomFormat = MDI.FORMAT_DATE
        dteETADateFrom.CustomFormat = MDI.FORMAT_DATE
        dteETADateTill.CustomFormat = MDI.FORMAT_DATE
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        ' Starts with FindByClear set to No. chkOrderClear_CheckedChanged switches it and reloads
        ' this list.
        With fcbCustomerWithOrder
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        With fcbProductNameNo
            .DisplayField = FieldComboBox.eField.Product
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Product
            .LoadDataSet()
            .ViewOrProductIDZero = True
        End With

        With grdCustomerOrder
            .ShowColumn = CustomerOrderGrid.eGridStyle.CustomerOrderQuery_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByOrderClear = CustomerOrderGrid.eBoolean.No
            .FindFromOrderDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillOrderDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .FindFromETA = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillETA = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .FindByPaymentID = -2
            .FindByShipID = -2
            .CaptionText = clsEagle.譯句子("Customer Order: ")
            .ShowColumn = CustomerOrderGrid.eGridStyle.CustomerOrderQuery_Auto
        End With

        With grdDeliveryOrder
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryRecord_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .CaptionText = clsEagle.譯句子("Delivery Order: ")
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryRecord_Auto
        End With

    End Sub

    ''' <summary>
    ''' Entry point for tooltips. It walks the top-level controls, and sbrScanControl handles
    ''' nesting.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Gives each control a tooltip looked up by form name and control name, then descends only
    ''' into controls whose type is listed in clsMDI.ContainerType. Children of any other control
    ''' type get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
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
    ''' The order matters: settings and configuration come before translation and the first query,
    ''' and bNotInitialize is set only after the first reload, so the events raised by the earlier
    ''' steps are ignored by the gated handlers.
    ''' </summary>
    Private Sub frmCustomerOrderMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If (mdiBusinessSuite2.SHOW_TOOL_TIP = True) Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
        batReload_grdCustomerOrderByPeriodCustomerProductID()
        sbrToText_CustomerOrderGrid()
        batReload_grdDeliveryOrderByOrderID()
        bNotInitialize = True
        sbrVariable()

    End Sub

    ''' <summary>
    ''' The entry is keyed by Me.Name, the same name this form's tooltip and help lookups use.
    ''' </summary>
    Private Sub frmCustomerOrderMonitor_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        '移除還在開啟中
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Refreshes only the label and the delivery grid for the newly current order, not the customer
    ''' order list. It sets bCellChange so the MouseUp ending the same click doesn't repeat the
    ''' work.
    ''' </summary>
    Private Sub grdCustomerOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerOrder.CurrentCellChanged
        If grdCustomerOrder.NotLoadDataSet = True Then
            bCellChange = True
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Covers clicks that leave the current cell unchanged, such as clicking the current row again.
    ''' The flag is cleared on every MouseUp, so only the click that changed the cell is skipped.
    ''' </summary>
    Private Sub grdCustomerOrder_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdCustomerOrder.MouseUp
        If bCellChange = False Then
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    ''' <summary>
    ''' A cell change made by keyboard gets no MouseUp, so without this the flag would stay True and
    ''' swallow the refresh of the next mouse click.
    ''' </summary>
    Private Sub grdCustomerOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomerOrder.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Events whose SelectedValue isn't numeric are skipped. bFieldSelect keeps the customer
    ''' combo's handler quiet while this handler moves that combo to index 0 and restricts it to the
    ''' chosen field, and then a single reload follows unless a reset is running.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged


        If (IsNumeric(fcbFieldWithCustomer.SelectedValue) = True) And (fcbFieldWithCustomer.NotLoadDataSet = True) Then
            bFieldSelect = True
            With fcbCustomerWithOrder
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                ' Example: choosing field 5 limits the customer list to field 5 and selects
                ' customer 0. Choosing field 0 leaves the customer combo at index 0 from the step
                ' above.
                If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            If bReset = False Then
                batReload_grdCustomerOrderByPeriodCustomerProductID()
                sbrToText_CustomerOrderGrid()
                batReload_grdDeliveryOrderByOrderID()
            End If
            bFieldSelect = False
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Skipped while the field handler or a reset is driving this combo, since those paths reload
    ''' on their own.
    ''' </summary>
    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOrder.SelectedIndexChanged
        If (IsNumeric(fcbCustomerWithOrder.SelectedValue) = True) And (fcbCustomerWithOrder.NotLoadDataSet = True) And (bFieldSelect = False) And (bReset = False) Then
            batReload_grdCustomerOrderByPeriodCustomerProductID()
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the field/customer handler. bCategorySelect keeps the product handler quiet while
    ''' the product combo is reset and restricted to the chosen category.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        If (IsNumeric(fcbCategoryWithProduct.SelectedValue) = True) And (fcbCategoryWithProduct.NotLoadDataSet = True) Then
            bCategorySelect = True
            With fcbProductNameNo
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
                If CInt(fcbCategoryWithProduct.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            If bReset = False Then
                batReload_grdCustomerOrderByPeriodCustomerProductID()
                sbrToText_CustomerOrderGrid()
                batReload_grdDeliveryOrderByOrderID()
            End If
            bCategorySelect = False
            sbrVariable()
        End If
    End Sub

    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged
        If (IsNumeric(fcbProductNameNo.SelectedValue) = True) And (fcbProductNameNo.NotLoadDataSet = True) And (bCategorySelect = False) And (bReset = False) Then
            batReload_grdCustomerOrderByPeriodCustomerProductID()
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Typing in the product box applies the text as a view filter on the rows already loaded,
    ''' without querying again. Each reload reapplies the same text at its end.
    ''' </summary>
    Private Sub fcbProductNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbProductNameNo.KeyUp
        If bNotInitialize = True And bReset = False Then
            With grdCustomerOrder
                .ViewByProductNameNo = fcbProductNameNo.Text
            End With
        End If
    End Sub

    ''' <summary>
    ''' Both period pickers share this handler, and it rewrites all four date pickers from both
    ''' pickers, so changing the order period also reapplies the ETA period's dates.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbOrderPeriod.SelectedIndexChanged, pcbETAPeriod.SelectedIndexChanged
        If bNotInitialize = True And bReset = False Then
            bPeriodChange = True
            dteOrderDateFrom.Value = pcbOrderPeriod.pyDateFrom
            dteOrderDateTill.Value = pcbOrderPeriod.pyDateTill
            dteETADateFrom.Value = pcbETAPeriod.pyDateFrom
            dteETADateTill.Value = pcbETAPeriod.pyDateTill
            batReload_grdCustomerOrderByPeriodCustomerProductID()
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()

            bPeriodChange = False
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Keeps each From/Till pair in order by moving the opposite end. Example: if order From is set
    ''' to the 10th while Till is the 5th, Till becomes the 10th. That adjustment raises this
    ''' handler again for the other picker, which finds the pair in order and reloads, and then the
    ''' outer call reloads too.
    ''' </summary>
    Private Sub dteDateFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteOrderDateFrom.ValueChanged, dteOrderDateTill.ValueChanged, dteETADateFrom.ValueChanged, dteETADateTill.ValueChanged
        If bNotInitialize = True And bPeriodChange = False And bReset = False Then
            If CType(sender, DateTimePicker).Name = "dteOrderDateFrom" Then
                If DateTime.Compare(dteOrderDateFrom.Value.Date, dteOrderDateTill.Value.Date) > 0 Then
                    dteOrderDateTill.Value = dteOrderDateFrom.Value.Date
                End If
            End If
            If CType(sender, DateTimePicker).Name = "dteOrderDateTill" Then
                If DateTime.Compare(dteOrderDateFrom.Value.Date, dteOrderDateTill.Value.Date) > 0 Then
                    dteOrderDateFrom.Value = dteOrderDateTill.Value.Date
                End If
            End If
            If CType(sender, DateTimePicker).Name = "dteETADateFrom" Then
                If DateTime.Compare(dteETADateFrom.Value.Date, dteETADateTill.Value.Date) > 0 Then
                    dteETADateTill.Value = dteETADateFrom.Value.Date
                End If
            End If
            If CType(sender, DateTimePicker).Name = "dteETADateTill" Then
                If DateTime.Compare(dteETADateFrom.Value.Date, dteETADateTill.Value.Date) > 0 Then
                    dteETADateFrom.Value = dteETADateTill.Value.Date
                End If
            End If
            batReload_grdCustomerOrderByPeriodCustomerProductID()
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' The customer combo list is reloaded with the new cleared setting even during a reset,
    ''' because only the grid reload is gated by bReset. Reset unchecks this box, and the list must
    ''' follow it.
    ''' </summary>
    Private Sub chkOrderClear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOrderClear.CheckedChanged
        If bNotInitialize = True Then
            With fcbCustomerWithOrder
                If chkOrderClear.Checked = True Then
                    .FindByClear = FieldComboBox.eBoolean.Yes
                Else
                    .FindByClear = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.CustomerWithOrder
                .LoadDataSet()
            End With
            If bReset = False Then
                batReload_grdCustomerOrderByPeriodCustomerProductID()
                sbrToText_CustomerOrderGrid()
                batReload_grdDeliveryOrderByOrderID()
            End If
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' batReload_grdCustomerOrderByPeriodCustomerProductID reads this checkbox to choose the
    ''' customer filter, so a reload is all that's needed here.
    ''' </summary>
    Private Sub chkAllCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllCustomer.CheckedChanged
        If bNotInitialize = True And bReset = False Then
            batReload_grdCustomerOrderByPeriodCustomerProductID()
            sbrToText_CustomerOrderGrid()
            batReload_grdDeliveryOrderByOrderID()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Shows frmChangeLabel modally. If it returns new text, the change is applied to the affected
    ''' controls and clsEagle picks up the updated translation dataset. When rbReverse is set, the
    ''' grid column styles and the whole form are re-translated. The dialog is disposed explicitly
    ''' because ShowDialog doesn't dispose it.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim tmpfrmChangeLabel As New frmChangeLabel
        With tmpfrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse = True Then
                    grdCustomerOrder.ShowColumn = CustomerOrderGrid.eGridStyle.CustomerOrderQuery_Auto
                    grdDeliveryOrder.ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryRecord_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The help title and note are looked up with the form name as both keys.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim tmpfrmHelp As New frmHelp
        With tmpfrmHelp

            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Copies the filters into grdCustomerOrder, loads it, then applies category and product text
    ''' as view filters. Only the date part of each picker is used. The customer filter is 0 when
    ''' all customers is checked, -1 when both field and customer are 0, and the selected customer
    ''' otherwise. Example: field 3 with customer 0 gives 0, and field 0 with customer 0 gives -1.
    ''' </summary>
    Private Sub batReload_grdCustomerOrderByPeriodCustomerProductID()
        With grdCustomerOrder
            .FindFromOrderDate = dteOrderDateFrom.Value.Date
            .FindTillOrderDate = dteOrderDateTill.Value.Date
            .FindFromETA = dteETADateFrom.Value.Date
            .FindTillETA = dteETADateTill.Value.Date
            .FindByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)

            If chkAllCustomer.Checked = True Then
                .FindByCustomerID = 0
            ElseIf ((CInt(fcbFieldWithCustomer.SelectedValue) = 0) And (CInt(fcbCustomerWithOrder.SelectedValue) = 0)) = True Then
                .FindByCustomerID = -1
            Else
                .FindByCustomerID = CInt(fcbCustomerWithOrder.SelectedValue)
            End If
            .FindByProductID = CInt(fcbProductNameNo.SelectedValue)

            If chkOrderClear.Checked Then
                .FindByOrderClear = CustomerOrderGrid.eBoolean.Yes
            Else
                .FindByOrderClear = CustomerOrderGrid.eBoolean.No
            End If
            .LoadCustomerOrder()
            ' After a load with visible rows, the last row becomes current, so the label and
            ' delivery grid follow the last order.
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = (.RowCount - 1)
            End If
            .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
            .ViewByProductNameNo = fcbProductNameNo.Text
        End With
    End Sub

    ''' <summary>
    ''' Every caller runs sbrToText_CustomerOrderGrid first, so the order grid has transferred its
    ''' current row before piOrderID is read here. An order ID of zero or less becomes -1 before the
    ''' delivery grid loads.
    ''' </summary>
    Private Sub batReload_grdDeliveryOrderByOrderID()
        With grdDeliveryOrder
            If (grdCustomerOrder.piOrderID <= 0) Then
                .FindByOrderID = -1
            Else
                .FindByOrderID = grdCustomerOrder.piOrderID
            End If
            .LoadDeliveryOrder()
            .TransferToVariable()
        End With

    End Sub
    ''' <summary>
    ''' While bReset is True, the handlers raised by these control changes skip their grid reloads,
    ''' except that unchecking chkOrderClear still reloads the customer list. The filters and both
    ''' periods go back to the data period, then one refresh chain runs before the flag is cleared.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        bReset = True

        chkOrderClear.Checked = False
        chkAllCustomer.Checked = False
        fcbFieldWithCustomer.SelectedValue = 0
        fcbCustomerWithOrder.SelectedValue = 0
        fcbCategoryWithProduct.SelectedValue = 0
        fcbProductNameNo.SelectedValue = 0
        fcbProductNameNo.ResetBox()
        With pcbOrderPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD

        End With
        dteOrderDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteOrderDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
        With pcbETAPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteETADateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteETADateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

        batReload_grdCustomerOrderByPeriodCustomerProductID()
        sbrToText_CustomerOrderGrid()
        batReload_grdDeliveryOrderByOrderID()
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Has the order grid transfer its current row, then shows that row's company name and branch
    ''' in the panel after the 譯縮寫 caption. It must run before batReload_grdDeliveryOrderByOrderID.
    ''' </summary>
    Private Sub sbrToText_CustomerOrderGrid()
        With grdCustomerOrder
            .TransferToVariable()

            pnlCustomerNameBranch.Text = clsEagle.譯縮寫("Customer: ") & .psCompanyNameBranch
        End With

    End Sub

    Private Sub sbrDataGuard()

    End Sub
End Class
