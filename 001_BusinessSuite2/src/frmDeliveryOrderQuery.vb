''' <summary>
''' Shows delivery orders in a grid that can be filtered by date range, period, customer field,
''' customer, category, product, order number and delivery number, and keeps the filter combo boxes
''' and the grid in step. On load, sbrApplyOption copies connection and period settings from the MDI
''' object, and sbrApplyConfig sets up and loads each combo box and the grid criteria. The grid is
''' then loaded once before bNotInitialize is set. After that, each filter event either reloads the
''' grid from its criteria through batReloadView_grdDeliveryOrderByPeriodCustomerProductID or only
''' narrows the loaded rows through a ViewBy property, then refreshes the customer panel and the
''' caption. The Boolean fields bFieldSelect, bCategorySelect, bPeriodChange, bCellChange and bReset
''' stop nested handlers from acting while one handler is changing other controls.
''' </summary>
Public Class frmDeliveryOrderQuery
    Inherits System.Windows.Forms.Form

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Stays False until the load handler finishes. The period, date, all-customer and product
    ''' key-up handlers do nothing while it is False, so values set during setup do not start
    ''' reloads.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Set while the period handler writes both date pickers, so the date handler does not reload
    ''' the grid for each picker it changes.
    ''' </summary>
    Private bPeriodChange As Boolean
    ''' <summary>
    ''' Set while the field handler rebuilds the customer combo. The customer handler then stays
    ''' idle, because the field handler already updates the order and delivery lists and reloads the
    ''' grid itself.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' Set while the category handler resets the product combo, so the product handler does not
    ''' reload the grid a second time.
    ''' </summary>
    Private bCategorySelect As Boolean
    ''' <summary>
    ''' Set when CurrentCellChanged has already refreshed the panel, so the MouseUp from the same
    ''' click does not refresh it again. MouseUp and Leave clear it.
    ''' </summary>
    Private bCellChange As Boolean
    ''' <summary>
    ''' Set by btnReset while it clears every filter. Handlers that test it skip their own reloads,
    ''' so the reset can reload once at the end.
    ''' </summary>
    Private bReset As Boolean

    ''' <summary>
    ''' These serve as loop variables held in fields. The recursive scan reassigns ctlContainer at
    ''' each level, but each For Each keeps its own enumerator, so the outer loops still continue
    ''' correctly.
    ''' </summary>
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Supplies connection details, the data period, formats and flags, and holds the open-form
    ''' list that the Closing handler updates.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only when MDI.DESIGN is set, shows the selected delivery, customer and product values in the
    ''' title bar. Every filter handler calls it last, so the caption follows the current selection.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN Then
            Me.Text = "DelInst: " & fcbDeliveryNo.SelectedValue _
            & "  Cus: " & fcbCustomerWithDelivery.SelectedValue _
            & "  Prd: " & fcbProductNameNo.SelectedValue

        End If

    End Sub

    ''' <summary>
    ''' Gives clsEagle and clsMDI the same server, database and login taken from MDI. It then loads
    ''' the period list and sets both date pickers to the start and end dates that clsNebula returns
    ''' for MDI.DATA_PERIOD.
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

        With pcbPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With

        ' These assignments happen before bNotInitialize is True, so the date ValueChanged handler
        ' ignores them.
        dteDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' For each combo box, sets the display field and search filters first and then calls
    ''' LoadDataSet. The ViewOr...IDZero flags are set only after loading. The grid only receives
    ''' its criteria and style here; it is first loaded in the load handler.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteDateTill.CustomFormat = MDI.FORMAT_DATE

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

        With fcbCustomerWithDelivery
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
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

        With fcbOrderNo
            .DisplayField = FieldComboBox.eField.OrderNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            ' The order and delivery number lists are limited to the configured period when they
            ' load. Later changes to the period or the dates reload only the grid, not these
            ' lists.
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.OrderNo
            .LoadDataSet()
            .ViewOrOrderInstIDZero = True
        End With

        With fcbDeliveryNo
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .LoadDataSet()
            .ViewOrDeliveryInstIDZero = True
        End With

        With grdDeliveryOrder
            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryOrderQuery_Auto
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromDeliveryDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDeliveryDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .FindByPaymentID = -2
            .CaptionText = clsEagle.譯句子("Delivery Order: ")

            .ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryOrderQuery_Auto
        End With
    End Sub

    ''' <summary>
    ''' Hands each top-level control of the form to sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()
        'Scan all controls
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip from the help text that clsMDI.載幫助 finds for this form's name and the
    ''' control's name, passed through clsEagle.譯句子. It recurses only into controls whose type
    ''' appears in clsMDI.ContainerType, so children of any other control get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            'If Container control then scan deeper level
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    'Recursive call
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Options must be applied before the configuration, because the configuration reads the
    ''' period. Setting ViewByCustomerID to -1 matches what
    ''' batView_fcbOrderNo_fcbDeliveryNo_ByCustomer uses when customer 0 is chosen. The first grid
    ''' load and panel fill happen before bNotInitialize becomes True.
    ''' </summary>
    Private Sub frmDeliveryOrderQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If MDI.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        fcbOrderNo.ViewByCustomerID = -1
        fcbDeliveryNo.ViewByCustomerID = -1

        batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
        sbrToText_DeliveryOrderGrid()

        bNotInitialize = True

        sbrVariable()

    End Sub

    Private Sub frmDeliveryOrderQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Removes this form's name from the MDI object's list of open forms.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Acts only while grdDeliveryOrder.NotLoadDataSet is True. It sets bCellChange so that the
    ''' MouseUp which follows does not repeat the refresh.
    ''' </summary>
    Private Sub grdDeliveryOrder_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.CurrentCellChanged
        If grdDeliveryOrder.NotLoadDataSet Then
            bCellChange = True

            sbrToText_DeliveryOrderGrid()
            sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Refreshes only when no cell change came before it, for example when the user clicks the cell
    ''' that is already current. The flag is cleared either way.
    ''' </summary>
    Private Sub grdDeliveryOrder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdDeliveryOrder.MouseUp
        If Not bCellChange Then
            sbrToText_DeliveryOrderGrid()
            sbrVariable()
        End If

        bCellChange = False

    End Sub

    Private Sub grdDeliveryOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryOrder.Leave
        bCellChange = False
    End Sub

    ''' <summary>
    ''' Needs a numeric selected value. It rebuilds the customer combo for the chosen field and
    ''' resets the order and delivery lists, then reloads the grid unless a reset is running.
    ''' bFieldSelect keeps the customer handler, which fires when the customer combo is reset, from
    ''' acting.
    ''' </summary>
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
            bFieldSelect = True

            batReloadView_fcbCustomerWithDeliveryByClearField()
            batView_fcbOrderNo_fcbDeliveryNo_ByCustomer()
            If Not bReset Then
                batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
                sbrToText_DeliveryOrderGrid()
            End If
            bFieldSelect = False

            sbrVariable()
        End If
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithDelivery.SelectedIndexChanged
        ' Skipped while the field handler is running, because that handler already does the same
        ' work.
        If IsNumeric(fcbCustomerWithDelivery.SelectedValue) And fcbCustomerWithDelivery.NotLoadDataSet And Not bFieldSelect Then
            batView_fcbOrderNo_fcbDeliveryNo_ByCustomer()
            batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
            sbrToText_DeliveryOrderGrid()

            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Only filters the rows already loaded, by order; it does not reload from the criteria or
    ''' update the customer panel.
    ''' </summary>
    Private Sub fcbOrderNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbOrderNo.SelectedIndexChanged
        If IsNumeric(fcbOrderNo.SelectedValue) And fcbOrderNo.NotLoadDataSet Then
            grdDeliveryOrder.ViewByOrderInstID = fcbOrderNo.SelectedValue

            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Works like the order filter, but filters the loaded rows by delivery instead.
    ''' </summary>
    Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbDeliveryNo.SelectedIndexChanged
        If IsNumeric(fcbDeliveryNo.SelectedValue) And fcbDeliveryNo.NotLoadDataSet Then
            grdDeliveryOrder.ViewByDeliveryInstID = fcbDeliveryNo.SelectedValue

            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Moves the product combo back to its first entry and limits it to the chosen category. For a
    ''' category above 0 it then selects product value 0. bCategorySelect keeps the product handler
    ''' quiet during these changes, so the grid reloads only once below.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            bCategorySelect = True
            With fcbProductNameNo
                If .SelectedIndex > 0 Then
                    .SelectedIndex = 0
                End If
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                If CInt(fcbCategoryWithProduct.SelectedValue) > 0 Then
                    .SelectedValue = 0
                End If
            End With

            If Not bReset Then
                batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
                sbrToText_DeliveryOrderGrid()
            End If

            bCategorySelect = False
            sbrVariable()
        End If
    End Sub

    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged
        If IsNumeric(fcbProductNameNo.SelectedValue) And fcbProductNameNo.NotLoadDataSet And Not bCategorySelect Then
            batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
            sbrToText_DeliveryOrderGrid()

            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Applies the typed product text as a filter on the loaded grid each time a key is released,
    ''' without reloading.
    ''' </summary>
    Private Sub fcbProductNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbProductNameNo.KeyUp
        If bNotInitialize And Not bReset Then
            grdDeliveryOrder.ViewByProductNameNo = fcbProductNameNo.Text
        End If
    End Sub

    ''' <summary>
    ''' Copies the period's dates into both pickers while bPeriodChange silences the date handler,
    ''' then reloads the grid once.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
            sbrToText_DeliveryOrderGrid()
            bPeriodChange = False

            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Tells the pickers apart by Name and keeps from no later than till by moving the other
    ''' picker. For example, with till on 31 March, setting from to 15 April moves till to 15 April.
    ''' That assignment raises ValueChanged again, and the nested run finds the dates equal and
    ''' simply reloads.
    ''' </summary>
    Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            With CType(sender, DateTimePicker)
                If .Name = "dteDateFrom" Then
                    If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                        dteDateTill.Value = dteDateFrom.Value.Date
                    End If
                End If

                If .Name = "dteDateTill" Then
                    If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                        dteDateFrom.Value = dteDateTill.Value.Date
                    End If
                End If

            End With

            batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
            sbrToText_DeliveryOrderGrid()

            sbrVariable()

        End If
    End Sub

    ''' <summary>
    ''' Reloads so that the grid criteria pick up the check box; a checked box gives
    ''' FindByCustomerID 0.
    ''' </summary>
    Private Sub chkAllCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllCustomer.CheckedChanged
        If bNotInitialize And Not bReset Then
            batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
            sbrToText_DeliveryOrderGrid()

            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Opens the label-change dialog. If it returns non-empty text, applies that text to the
    ''' affected controls and sets clsEagle.Translate back to MDI.TRANSLATE_DATASET. When rbReverse
    ''' is set, it also restores the grid column style and translates the whole form again. The
    ''' dialog is disposed afterwards.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frm As New frmChangeLabel
        With frm
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET

                If .rbReverse Then
                    grdDeliveryOrder.ShowColumn = DeliveryOrderGrid.eGridStyle.DeliveryOrderQuery_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Reads the help entry for this form through clsEagle.讀幫助, then shows its title and note in a
    ''' modal help dialog.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmDeliveryQueryHelp As New frmHelp

        With frmDeliveryQueryHelp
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
    ''' Reloads the customer combo, selects its first entry and filters it by the selected field.
    ''' When the field is above 0 it also selects customer value 0.
    ''' </summary>
    Private Sub batReloadView_fcbCustomerWithDeliveryByClearField()
        With fcbCustomerWithDelivery
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .LoadDataSet()
            If .SelectedIndex > 0 Then
                .SelectedIndex = 0
            End If
            .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
            If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then
                .SelectedValue = 0
            End If

        End With

    End Sub

    ''' <summary>
    ''' Customer 0 maps to ViewByCustomerID -1, the same value set at load and reset. Any other
    ''' customer filters both lists by its ID. Both selections then go back to 0.
    ''' </summary>
    Private Sub batView_fcbOrderNo_fcbDeliveryNo_ByCustomer()
        With fcbOrderNo
            If CInt(fcbCustomerWithDelivery.SelectedValue) = 0 Then
                .ViewByCustomerID = -1
            Else
                .ViewByCustomerID = fcbCustomerWithDelivery.SelectedValue
            End If

            .SelectedValue = 0

        End With

        With fcbDeliveryNo
            If CInt(fcbCustomerWithDelivery.SelectedValue) = 0 Then
                .ViewByCustomerID = -1
            Else
                .ViewByCustomerID = fcbCustomerWithDelivery.SelectedValue
            End If
            .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' Builds the grid criteria from the date part of each picker and from the combos, then loads
    ''' the grid. FindByCustomerID is 0 when the all-customer box is checked, -1 when both field and
    ''' customer are 0, and otherwise the selected customer. For example, field 3 with customer 0
    ''' gives FindByCustomerID 0 with FindByFieldID 3. The ViewBy filters are applied again after
    ''' loading so they carry over to the new rows.
    ''' </summary>
    Private Sub batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
        With grdDeliveryOrder
            .FindFromDeliveryDate = dteDateFrom.Value.Date
            .FindTillDeliveryDate = dteDateTill.Value.Date
            .FindByFieldID = fcbFieldWithCustomer.SelectedValue

            If chkAllCustomer.Checked Then
                .FindByCustomerID = 0
            ElseIf CInt(fcbFieldWithCustomer.SelectedValue) = 0 And CInt(fcbCustomerWithDelivery.SelectedValue) = 0 Then
                .FindByCustomerID = -1
            Else
                .FindByCustomerID = fcbCustomerWithDelivery.SelectedValue
            End If

            .FindByProductID = fcbProductNameNo.SelectedValue

            .LoadDeliveryOrder()

            ' Moves to the last row only when rows are visible, so an empty result never sets
            ' CurrentRowIndex to -1.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1

            .ViewByOrderInstID = fcbOrderNo.SelectedValue
            .ViewByDeliveryInstID = fcbDeliveryNo.SelectedValue
            .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
            .ViewByProductNameNo = fcbProductNameNo.Text
        End With
    End Sub

    ''' <summary>
    ''' Clears the check box, the combos and the period, and sets the dates back to the configured
    ''' period while bReset is True. Handlers that test bReset skip their reloads during this. The
    ''' customer combo is then rebuilt and the grid reloaded once.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click

        bReset = True

        chkAllCustomer.Checked = False
        fcbFieldWithCustomer.SelectedValue = 0
        fcbCustomerWithDelivery.SelectedValue = 0
        fcbCategoryWithProduct.SelectedValue = 0
        fcbProductNameNo.SelectedValue = 0
        fcbProductNameNo.ResetBox()

        fcbOrderNo.ViewByCustomerID = -1
        fcbDeliveryNo.ViewByCustomerID = -1

        With pcbPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

        batReloadView_fcbCustomerWithDeliveryByClearField()
        batReloadView_grdDeliveryOrderByPeriodCustomerProductID()
        sbrToText_DeliveryOrderGrid()
        bReset = False

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the current grid row into the grid's variables, then shows its company name and
    ''' branch after a customer prefix passed through clsEagle.譯縮寫.
    ''' </summary>
    Private Sub sbrToText_DeliveryOrderGrid()

        With grdDeliveryOrder
            .TransferToVariable()

            'Update the panel description
            pnlCustomerNameBranch.Text = clsEagle.譯縮寫("Customer: ") & .psCompanyNameBranch
        End With
    End Sub

    Private Sub sbrDataGuard()

    End Sub

End Class
