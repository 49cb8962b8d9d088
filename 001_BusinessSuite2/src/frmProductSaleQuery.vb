' Shows a filterable list of product sales, narrowed by date range or period, customer field,
' customer, sale number, product category, product and collection status. Load copies connection
' and period settings, configures the combo boxes and grid, optionally attaches tooltips,
' translates the form and loads the grid once before setting bNotInitialize. Nearly every filter
' change ends in batReloadView_grdProductSaleByPeriodCustomerProductID, which reads every filter
' control and reloads the grid. The combos cascade: field to customer to sale number, and category
' to product. The flags bFieldSelect, bCategorySelect, bPeriodChange and bReset stop handlers from
' reloading again while another handler changes controls.
Option Explicit On 

Public Class frmProductSaleQuery
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Set True only at the end of Load. The KeyUp, period, date and checkbox handlers test it, so
    ''' they do nothing while Load is filling the controls.
    ''' </summary>
    Private bNotInitialize As Boolean 'Form接完資料
    ''' <summary>
    ''' True while the period handler writes both date pickers, so the date handler skips its clamp
    ''' and reload for those two assignments.
    ''' </summary>
    Private bPeriodChange As Boolean
    ''' <summary>
    ''' True while the field handler rebuilds the customer combo, so the customer handler does not
    ''' reload the grid in the middle of the rebuild.
    ''' </summary>
    Private bFieldSelect As Boolean
    ''' <summary>
    ''' True while the category handler resets and filters the product combo, so the product handler
    ''' skips its own reload.
    ''' </summary>
    Private bCategorySelect As Boolean
    ''' <summary>
    ''' True during btnReset_Click. The period, date and product KeyUp handlers test it and stay
    ''' idle while the filters are restored.
    ''' </summary>
    Private bReset As Boolean
    'ToolTip Setting
    Private ctlForm, ctlContainer As Control
    Private MDI As New mdiBusinessSuite2
#Region " Routine: 顯示欄位  "

    ''' <summary>
    ''' Only when the DESIGN flag is set, writes the selected sale, customer and product values into
    ''' the title bar. Every filter handler calls it last.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "SaleInst: " & CStr(fcbSaleNo.SelectedValue) & _
                      "  Cus: " & CStr(fcbCustomerWithSale.SelectedValue) & _
                      "  Prd: " & CStr(fcbProductNameNo.SelectedValue)
        End If
    End Sub

#End Region

#Region " Routine: 設定讀寫設置 "

    ''' <summary>
    ''' Must run before sbrApplyConfig and the first grid load, because those use clsEagle and the
    ''' date pickers set here.
    ''' </summary>
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' LoadPeriod fills the period list before Text is set to the current period.
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        ' These assignments happen while bNotInitialize is still False, so the ValueChanged
        ' handler ignores them.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

    End Sub

#End Region

#Region " Routine: 應用設計選項  "

    ''' <summary>
    ''' Sets each combo's find filters and then calls LoadDataSet. The grid is only configured here;
    ''' its first LoadProductSale happens in Load through the central reload routine.
    ''' </summary>
    Private Sub sbrApplyConfig()

        'Format Date
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbCustomerWithSale
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        With fcbProductNameNo
            .DisplayField = FieldComboBox.eField.Product
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Product
            .LoadDataSet()
            .ViewOrProductIDZero = True
        End With

        With fcbSaleNo
            .DisplayField = FieldComboBox.eField.SaleNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDone = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()
            .ViewOrSaleInstIDZero = True
            ' -2 is the value batView_fcbSaleNo_ByCustomer uses when customer 0 is selected, so
            ' the sale list starts in that no-customer state.
            .ViewByCustomerID = -2
        End With

        ' The grid's date filter starts at the data period's bounds. The first reload in Load
        ' replaces it with the picker dates, which hold the same values.
        With grdProductSale
            .ShowColumn = ProductSaleGrid.eGridStyle.ProductSaleQuery_Auto
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindBySaleCollectionDone = ProductSaleGrid.eBoolean.No
            .FindFromSaleDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillSaleDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .CaptionText = clsEagle.譯句子("Product Sale: ")
            .ShowColumn = ProductSaleGrid.eGridStyle.ProductSaleQuery_Auto
        End With

    End Sub

#End Region

#Region " Routine: 淘出所有Control Object "

    ''' <summary>
    ''' Walks the form's top-level controls; sbrScanControl descends into containers.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ' The tooltip text is the clsMDI help entry looked up by form name and control name,
            ' then passed through clsEagle translation.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Recurses only into controls whose runtime type is listed in clsMDI.ContainerType.
            ' Array.IndexOf returns -1 for any other type.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

#End Region

#Region " Event: Form Load "

    Private Sub frmProductSaleQuery_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Default Filter before Searching
        Call sbrApplyOption()
        Call sbrApplyConfig()

        ' Tooltips are attached only when SHOW_TOOL_TIP is set. The translation on the next line
        ' runs in every case.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' Puts the sale combo back in the no-customer view just before the first grid load.
        fcbSaleNo.ViewByCustomerID = -2
        ' The first grid load reads the pickers and combos set above. bNotInitialize is still
        ' False here, so no handler adds a second load.
        Call batReloadView_grdProductSaleByPeriodCustomerProductID()

        bNotInitialize = True

        Call sbrVariable()
    End Sub

    Private Sub frmProductSaleQuery_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes the form's name from the MDI's list of open forms when it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

#End Region

#Region " Event: SelectedIndexChanged "

    'By Field
    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        ' Acts only when the selection is numeric and NotLoadDataSet is True. The order matters:
        ' the customer combo is rebuilt first, then the sale list is filtered by the customer
        ' value it now holds, and only then is the grid reloaded.
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
            bFieldSelect = True
            Call batReloadView_fcbCustomerWithSaleByCollectedField()
            Call batView_fcbSaleNo_ByCustomer()
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            bFieldSelect = False
            Call sbrVariable()
        End If
    End Sub

    'By Customer
    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithSale.SelectedIndexChanged
        ' Skipped while bFieldSelect is set, because the field handler already reloads the grid
        ' after rebuilding this combo.
        If IsNumeric(fcbCustomerWithSale.SelectedValue) And fcbCustomerWithSale.NotLoadDataSet And Not bFieldSelect Then
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            Call batView_fcbSaleNo_ByCustomer()
            Call sbrVariable()
        End If
    End Sub

    'By Sale
    Private Sub fcbSaleNo_SelectedIndexChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) Handles fcbSaleNo.SelectedIndexChanged

        ' A sale selection only sets a view filter on the rows already loaded; the grid is not
        ' reloaded from its source.
        If IsNumeric(fcbSaleNo.SelectedValue) And fcbSaleNo.NotLoadDataSet Then
            With grdProductSale
                .ViewBySaleInstID = CInt(fcbSaleNo.SelectedValue)
            End With
            Call sbrVariable()
        End If
    End Sub

    'By Category
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        ' Resets the product combo to its first row, restricts it to the chosen category, and
        ' selects product 0 when a real category (greater than 0) is chosen. The grid reload then
        ' runs with bCategorySelect set, so the product handler stays idle.
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            bCategorySelect = True
            With fcbProductNameNo
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
                If CInt(fcbCategoryWithProduct.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()

            bCategorySelect = False

            Call sbrVariable()
        End If

    End Sub

    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged

        ' Skipped while bCategorySelect is set, so a category change reloads the grid only once.
        If IsNumeric(fcbProductNameNo.SelectedValue) And fcbProductNameNo.NotLoadDataSet And Not bCategorySelect Then
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            Call sbrVariable()
        End If

    End Sub

#End Region

#Region " Event: KeyUp ( FindByProduct )"

    ''' <summary>
    ''' Each key release applies the product combo's typed text as a grid view filter, without
    ''' reloading.
    ''' </summary>
    Private Sub fcbProductNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbProductNameNo.KeyUp
        If bNotInitialize And Not bReset Then

            With grdProductSale
                .ViewByProductNameNo = fcbProductNameNo.Text
            End With

        End If
    End Sub

#End Region

#Region " Event: Period "

    ''' <summary>
    ''' Choosing a period copies pyDateFrom and pyDateTill into the pickers. bPeriodChange
    ''' suppresses the two date events those assignments raise, so the grid reloads once with both
    ''' new dates.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            bPeriodChange = False
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than Till by moving the other picker. Example: Till is the 5th and From
    ''' is set to the 10th, so Till becomes the 10th. That assignment raises this handler again for
    ''' dteDateTill, which finds From equal to Till and reloads. Control then returns here and the
    ''' outer call reloads again.
    ''' </summary>
    Private Sub dteDateFromTill_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                     Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            Call sbrVariable()
        End If
    End Sub

#End Region

#Region " Event: Cash Outstanding "

    ''' <summary>
    ''' Switching collection status reloads the customer combo and the sale combo with the matching
    ''' Done flag. It then re-filters sales by customer and reloads the grid, in the same order as
    ''' the field handler.
    ''' </summary>
    Private Sub chkSaleClear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaleCollectionDone.CheckedChanged
        If bNotInitialize Then

            Call batReloadView_fcbCustomerWithSaleByCollectedField()

            With fcbSaleNo
                If chkSaleCollectionDone.Checked Then
                    .FindByDone = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDone = FieldComboBox.eBoolean.No
                End If
                .DisplayField = FieldComboBox.eField.SaleNo
                .LoadDataSet()
            End With

            Call batView_fcbSaleNo_ByCustomer()
            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Only changes the customer part of the grid filter.
    ''' batReloadView_grdProductSaleByPeriodCustomerProductID sends 0 while this box is checked.
    ''' </summary>
    Private Sub chkAllCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllCustomer.CheckedChanged
        If bNotInitialize Then

            Call batReloadView_grdProductSaleByPeriodCustomerProductID()
            Call sbrVariable()
        End If
    End Sub

#End Region

#Region " Event: Menu Item Click "

    ''' <summary>
    ''' Opens the label editor on this form. If it returns new text, the affected controls are
    ''' retranslated. When rbReverse is set, the grid columns are rebuilt and the whole form is
    ''' translated again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdProductSale.ShowColumn = ProductSaleGrid.eGridStyle.ProductSaleQuery_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()

        End With

    End Sub

    ''' <summary>
    ''' clsEagle.讀幫助 loads the help entry keyed by the form name, which fills psHelpTipTitle and
    ''' psHelpTipNote for the dialog.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles cmnHelp.Click

        Dim frmHelp As New frmHelp

        With frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With

    End Sub

#End Region


#Region " Routine: ReloadView  "

    ''' <summary>
    ''' Reloads customers with the Done flag from the checkbox, moves the selection back to the
    ''' first row, filters by the chosen field, and selects 0 when a real field is chosen. The view
    ''' is set after LoadDataSet because loading clears it, as the comment below notes.
    ''' </summary>
    Private Sub batReloadView_fcbCustomerWithSaleByCollectedField()

        With fcbCustomerWithSale
            If chkSaleCollectionDone.Checked Then
                .FindByDone = FieldComboBox.eBoolean.Yes
            Else
                .FindByDone = FieldComboBox.eBoolean.No
            End If
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .LoadDataSet()
            'Must Reload View after Loading FindBy DataSet, otherwise ViewByCustmerID will be cancel
            If .SelectedIndex > 0 Then .SelectedIndex = 0
            .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
            If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' Customer 0 maps to view -2; any other value filters sales by that customer. The selection is
    ''' then reset to 0.
    ''' </summary>
    Private Sub batView_fcbSaleNo_ByCustomer()

        With fcbSaleNo
            If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then
                .ViewByCustomerID = -2
            Else
                .ViewByCustomerID = CInt(fcbCustomerWithSale.SelectedValue)
            End If
            'Must Reload View after Loading FindBy DataSet, otherwise ViewByCustmerID will be cancel
            .SelectedValue = 0
        End With

    End Sub

    ''' <summary>
    ''' The one routine that reloads grid rows. It reads every filter control each time, so callers
    ''' only need to change controls before calling it. The customer filter is 0 when all customers
    ''' is checked, -2 when customer 0 is selected, and otherwise the customer value; for example,
    ''' customer 7 with the box unchecked gives 7.
    ''' </summary>
    Private Sub batReloadView_grdProductSaleByPeriodCustomerProductID()

        With grdProductSale
            .FindFromSaleDate = dteDateFrom.Value.Date
            .FindTillSaleDate = dteDateTill.Value.Date
            .FindByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
            If chkAllCustomer.Checked Then
                .FindByCustomerID = 0
            Else
                If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then
                    .FindByCustomerID = -2
                Else
                    .FindByCustomerID = CInt(fcbCustomerWithSale.SelectedValue)
                End If
            End If

            .FindByProductID = CInt(fcbProductNameNo.SelectedValue)
            If chkSaleCollectionDone.Checked Then
                .FindBySaleCollectionDone = ProductSaleGrid.eBoolean.Yes
            Else
                .FindBySaleCollectionDone = ProductSaleGrid.eBoolean.No
            End If
            .LoadProductSale()
            ' When rows are visible, the current row moves to the last row. The sale, category and
            ' product-text view filters are then applied on top of the freshly loaded rows.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .ViewBySaleInstID = CInt(fcbSaleNo.SelectedValue)
            .ViewByCategoryID = CInt(fcbCategoryWithProduct.SelectedValue)
            .ViewByProductNameNo = fcbProductNameNo.Text
        End With

    End Sub

#End Region

#Region " Event: Button Click "

    ''' <summary>
    ''' bReset stops the period, date and KeyUp handlers from reloading as each control is restored.
    ''' The two explicit calls at the end rebuild the customer list and the grid from the restored
    ''' state.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        bReset = True
        chkSaleCollectionDone.Checked = False
        chkAllCustomer.Checked = False
        fcbFieldWithCustomer.SelectedValue = 0
        fcbCustomerWithSale.SelectedValue = 0
        fcbSaleNo.SelectedValue = 0
        fcbCategoryWithProduct.SelectedValue = 0
        fcbProductNameNo.SelectedValue = 0
        ' ResetBox runs after product 0 is selected, so KeyUp, which the reset does not otherwise
        ' touch, has no leftover text to apply.
        fcbProductNameNo.ResetBox()
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)

        batReloadView_fcbCustomerWithSaleByCollectedField()
        batReloadView_grdProductSaleByPeriodCustomerProductID()
        bReset = False
    End Sub

    ''' <summary>
    ''' Closing also runs the Closing handler, which removes the form from the open-form list.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Routine: 吉用 "

    Private Sub sbrDataGuard()

    End Sub

#End Region

End Class
