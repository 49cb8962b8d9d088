Public Class frmProductPriceQuery
    ''' <summary>
    ''' After sbrApplyOption this holds the connection and translation settings; it translates
    ''' captions and reads the help text.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass '宣告繼承自主VB的類
    Private MDI As New mdiBusinessSuite2       '宣告繼承自主VB的類

    '=========================
    '  Variable declaration
    '=========================
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' True while a period combo writes both of its date pickers, so the ValueChanged handlers skip
    ''' their reload and the period handler reloads once with the complete range.
    ''' </summary>
    Dim bPeriodChange As Boolean
    ''' <summary>
    ''' True while the field combo resets and narrows the customer combo, so the customer handler
    ''' does not reload in the middle of that change.
    ''' </summary>
    Dim bFieldSelect As Boolean
    ''' <summary>
    ''' True while the category combo resets and narrows the product combo, so the product handler
    ''' does not reload in the middle of that change.
    ''' </summary>
    Dim bCategorySelect As Boolean
    ''' <summary>
    ''' Set when CurrentCellChanged has already refreshed, so the MouseUp that ends the same click
    ''' skips a second refresh.
    ''' </summary>
    Dim bCellChange As Boolean
    ''' <summary>
    ''' True for the whole of btnReset_Click, so each handler raised by the programmatic control
    ''' changes skips its reload; the reset reloads once at the end.
    ''' </summary>
    Dim bReset As Boolean

    Dim ctlForm As Control
    ''' <summary>
    ''' For Each is driven by its enumerator, not by this shared variable, so a recursive call that
    ''' overwrites it does not disturb the enclosing loop.
    ''' </summary>
    Dim ctlContainer As Control

    '==============================================================
    '   Procedure for Variable
    '   1. Me.text   display on Form title bar
    '==============================================================
    Private Sub sbrVariable()
        ' The selected customer offer value shows in the title only when MDI.DESIGN is set;
        ' otherwise the title is left alone.
        If MDI.DESIGN Then
            Me.Text = "Sup: " & CStr(fcbCustomerWithOffer.SelectedValue)
        End If
    End Sub

    '==============================================================
    '   Procedure for Loading Option and Data set
    '   1. Drag data from MDI application setting to this form or class ready for initialize the appearence
    '==============================================================
    Private Sub sbrApplyOption()
        ' Load runs this before sbrApplyConfig, which already translates grid captions through
        ' clsEagle.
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

        ' Both period combos and both date ranges start from MDI.DATA_PERIOD, with the start and
        ' end dates taken from clsNebula for that period.
        With pcbPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        ' These assignments raise ValueChanged, but the handlers do nothing yet because
        ' bNotInitialize is still False during Load.
        dteOfferDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteOfferDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

        With pcbHistory
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteHistoryFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteHistoryTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub

    '==============================================================
    '   Procedure for applying Complementary setup
    '   1. DateTimePicker Format
    '   2. Set fieldcombobox property
    '   3. Set Grid property
    '==============================================================
    Private Sub sbrApplyConfig()
        dteOfferDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteOfferDateTill.CustomFormat = MDI.FORMAT_DATE
        dteHistoryFrom.CustomFormat = MDI.FORMAT_DATE
        dteHistoryTill.CustomFormat = MDI.FORMAT_DATE

        ' Each combo gets its filters before LoadDataSet, which fills it using those filters.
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

        With fcbCustomerWithOffer
            .DisplayField = FieldComboBox.eField.CustomerWithOffer
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByExpired = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithOffer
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

        With grdProductPrice
            .ShowColumn = ProductPriceGrid.eGridStyle.Offer_Auto      ' Column Style Only, All setting after this line will be overwritten by next sbrGrid procedure. Must sit before SortBy
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByOfferExpired = ProductPriceGrid.eBoolean.No      ' Need to sit before FindFromOfferDate, FindTillOfferDate because LoadDataset is triggered inside setting whereas the filter is not yet applied
            .FindFromOfferDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillOfferDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            ' Both grids get the same -2 payment and ship filters here, and the reload routines
            ' never change them.
            .FindByPaymentID = -2
            .FindByShipID = -2
            .CaptionText = clsEagle.譯句子("Product Price: ")
            .ShowColumn = ProductPriceGrid.eGridStyle.Offer_Auto      ' Column Style Only, All setting after this line will overwrite previous sbrGrid procedure
        End With

        With grdPriceHistory
            .ShowColumn = ProductPriceGrid.eGridStyle.PriceHistory_Auto      ' Column Style Only, All setting after this line will be overwritten by next sbrGrid procedure. Must sit before SortBy
            ' With user sorting off, the row order stays as SortBy sets it, and
            ' batReload_grdPriceHistoryByPeriod relies on that order when it selects the last row.
            .SortBy = ProductPriceGrid.eSortOrder.OfferDate
            .AllowSorting = False
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindFromOfferDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillOfferDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .FindOrLastPrice = True
            .FindByPaymentID = -2
            .FindByShipID = -2
            .CaptionText = clsEagle.譯句子("Price History: ")
            .ShowColumn = ProductPriceGrid.eGridStyle.PriceHistory_Auto      ' Column Style Only, All setting after this line will overwrite previous sbrGrid procedure
        End With
    End Sub

    '==============================================================
    '   Procedure for Scan Control from MDI.HELPTIP_DATASET
    '   1. sbrControlSetting would be replaced by a private routine: Sub sbrScanControl(ctlAllControl as Control)
    '   2. ctlAllControl mean current control, read ctlAllControl.Name from grid and become All Control looping finishing on top level
    '   3. If ctlAllControl is a group of control: 1.Form, 2.Panel, 3.GroupBox then, Recall back to Private Sub to go through the group of control level
    '   4. ctlContainer mean Form or Panel or GroupBox which will be passed into parameter ctlAllControl to recall back the function
    '   Conclusion:
    '     Procedure to scan all control from MDI.HELPTIP_DATASET
    '     1st Loop if any container type form or panel or group box then call 2nd Loop
    '     2nd Loop for retrieve the control name inside the particular container then call 1st Loop
    '     2nd Loop repeating many time until no any container exist
    '==============================================================
    Private Sub sbrControlSetting()
        ' Starts the recursive tooltip scan from the form's top-level controls.
        For Each ctlForm In Me.Controls   'Call 1st Loop Here
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control) 'For scan control deeper inside a container
        With ctlAllControl '2nd Loop Start
            ' Every visited control gets a tooltip, containers included; the text is the help tip
            ' looked up by form name and control name, then translated.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Array.IndexOf compares Type objects by equality, so only controls whose exact
            ' runtime type is listed in ContainerType are searched for child controls.
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In ctlAllControl.Controls   'Call 1st Loop Here
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub


    ''' <summary>
    ''' The order matters: settings before configuration, the offer grid before the text transfer
    ''' and the history. bNotInitialize turns True only at the end, so change events raised during
    ''' setup cannot start reloads.
    ''' </summary>
    Private Sub frmProductQuotationQueryLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
        batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
        sbrToText_ProductPriceGrid()
        batReload_grdPriceHistoryByPeriod()
        bNotInitialize = True
        sbrVariable()
    End Sub

    Private Sub frmProductQuotationQueryLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's name out of the MDI's list of open forms.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub grdProductPrice_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductPrice.CurrentCellChanged
        ' Runs only when the grid's NotLoadDataSet is true, and marks bCellChange so that the
        ' mouse-up handler does not repeat the refresh.
        If grdProductPrice.NotLoadDataSet Then
            bCellChange = True
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub grdProductPrice_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdProductPrice.MouseUp
        ' A click that leaves the current cell unchanged raises no CurrentCellChanged, so the
        ' refresh happens here; in both cases the flag is cleared for the next click.
        If Not bCellChange Then
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
        bCellChange = False
    End Sub

    Private Sub grdProductPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdProductPrice.Leave
        ' Clearing the flag on leave keeps a leftover True from swallowing the refresh of the next
        ' click.
        bCellChange = False
    End Sub

    Private Sub fcbFieldname_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        ' Passes the field choice on to the customer combo: it goes back to its first item, is
        ' narrowed by ViewByFieldID, and is set to value 0 for a real field. For example, picking
        ' field 5 gives a customer value of 0, and the reload then filters the grid by
        ' FindByFieldID 5 and FindByCustomerID 0.
        If IsNumeric(fcbFieldWithCustomer.SelectedValue()) And fcbFieldWithCustomer.NotLoadDataSet Then
            bFieldSelect = True
            With fcbCustomerWithOffer
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
                If CInt(fcbFieldWithCustomer.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            ' During a reset only the combo cascade runs; btnReset_Click does the single reload
            ' itself.
            If Not bReset Then
                batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
                sbrToText_ProductPriceGrid()
                batReload_grdPriceHistoryByPeriod()
            End If
            bFieldSelect = False
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOffer.SelectedIndexChanged
        ' Skipped while the field combo is updating this combo and during a reset, so that a
        ' cascade reloads only once.
        If IsNumeric(fcbCustomerWithOffer.SelectedValue()) And fcbCustomerWithOffer.NotLoadDataSet And Not bFieldSelect And Not bReset Then
            batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        ' Mirrors the field handler: the product combo goes back to its first item, is narrowed to
        ' the chosen category, and is set to value 0 for a real category.
        If IsNumeric(fcbCategoryWithProduct.SelectedValue()) And fcbCategoryWithProduct.NotLoadDataSet Then
            bCategorySelect = True
            With fcbProductNameNo
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                If CInt(fcbCategoryWithProduct.SelectedValue) > 0 Then .SelectedValue = 0
            End With
            If Not bReset Then
                batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
                sbrToText_ProductPriceGrid()
                batReload_grdPriceHistoryByPeriod()
            End If
            bCategorySelect = False
            sbrVariable()
        End If
    End Sub

    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged
        ' Skipped while the category combo is updating this combo and during a reset.
        If IsNumeric(fcbProductNameNo.SelectedValue()) And fcbProductNameNo.NotLoadDataSet And Not bCategorySelect And Not bReset Then
            batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbProductNameNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbProductNameNo.KeyUp
        ' Each keystroke narrows the rows shown in the offer grid by the typed text through
        ' ViewByProductNameNo, without reloading data or history.
        If bNotInitialize And Not bReset Then
            With grdProductPrice
                .ViewByProductNameNo = fcbProductNameNo.Text
            End With
        End If
    End Sub

    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        ' Copies the period's range into the offer pickers under bPeriodChange, so the two
        ' ValueChanged events do not reload with a half-updated range.
        If bNotInitialize And Not bReset Then
            bPeriodChange = True
            dteOfferDateFrom.Value = pcbPeriod.pyDateFrom
            dteOfferDateTill.Value = pcbPeriod.pyDateTill
            batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
            bPeriodChange = False
        End If
    End Sub

    Private Sub dteOfferDateFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteOfferDateFrom.ValueChanged, dteOfferDateTill.ValueChanged
        ' Keeps From no later than Till by moving the other picker: if From moves past Till, Till
        ' takes From's date. That assignment raises this handler again for the other picker, which
        ' finds the range in order and reloads before this call goes on.
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            ' One handler serves both pickers, so the sender's Name decides which edge moved.
            If CType(sender, DateTimePicker).Name = "dteOfferDateFrom" Then
                If dteOfferDateFrom.Value.Date > dteOfferDateTill.Value.Date Then dteOfferDateTill.Value = dteOfferDateFrom.Value.Date
            End If
            If CType(sender, DateTimePicker).Name = "dteOfferDateTill" Then
                If dteOfferDateFrom.Value.Date > dteOfferDateTill.Value.Date Then dteOfferDateFrom.Value = dteOfferDateTill.Value.Date
            End If
            batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub pcbHistory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbHistory.SelectedIndexChanged
        If bNotInitialize And Not bReset Then
            ' Only the history grid is reloaded here, because the offer grid does not depend on
            ' the history dates.
            bPeriodChange = True
            dteHistoryFrom.Value = pcbHistory.pyDateFrom
            dteHistoryTill.Value = pcbHistory.pyDateTill
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
            bPeriodChange = False
        End If
    End Sub

    Private Sub dteHistoryFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteHistoryTill.ValueChanged, dteHistoryFrom.ValueChanged
        ' Applies the same From/Till ordering rule as the offer pickers, but reloads only the
        ' history.
        If bNotInitialize And Not bPeriodChange And Not bReset Then
            If CType(sender, DateTimePicker).Name = "dteHistoryFrom" Then
                If dteHistoryFrom.Value.Date > dteHistoryTill.Value.Date Then dteHistoryTill.Value = dteHistoryFrom.Value.Date
            End If
            If CType(sender, DateTimePicker).Name = "dteHistoryTill" Then
                If dteHistoryFrom.Value.Date > dteHistoryTill.Value.Date Then dteHistoryFrom.Value = dteHistoryTill.Value.Date
            End If
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub chkIncludeExpiredOld_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowOfferExpired.CheckedChanged
        ' Reloads the customer combo with or without expired offers even during a reset; only the
        ' grid reload is skipped then. A reset clears this box, so it runs this combo reload.
        If bNotInitialize Then
            With fcbCustomerWithOffer
                If chkShowOfferExpired.Checked Then .FindByExpired = FieldComboBox.eBoolean.Yes Else .FindByExpired = FieldComboBox.eBoolean.No
                .DisplayField = FieldComboBox.eField.CustomerWithOffer
                .LoadDataSet()
            End With
            If Not bReset Then
                batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
                sbrToText_ProductPriceGrid()
                batReload_grdPriceHistoryByPeriod()
            End If
            sbrVariable()
        End If
    End Sub

    Private Sub chkAllCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllCustomer.CheckedChanged
        ' Switching to all customers changes FindByCustomerID inside the offer-grid reload.
        If bNotInitialize And Not bReset Then
            batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub txtSearchProduct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize And Not bReset Then
            batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
            sbrToText_ProductPriceGrid()
            batReload_grdPriceHistoryByPeriod()
            sbrVariable()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        ' Opens the label editor on this form; an empty rsNewText leaves everything unchanged.
        Dim ChildForm As New frmChangeLabel
        With ChildForm
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                ' The translation dataset on clsEagle is refreshed from the MDI after the label
                ' change. In reverse mode the grid column styles are applied again and the whole
                ' form is translated again.
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
                If .rbReverse Then
                    grdProductPrice.ShowColumn = ProductPriceGrid.eGridStyle.Offer_Auto
                    grdPriceHistory.ShowColumn = ProductPriceGrid.eGridStyle.PriceHistory_Auto
                    clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)
                End If
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim ChildForm As New frmHelp
        With ChildForm
            ' Loads the help title and note for this form by its own name into clsEagle before the
            ' dialog reads them.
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
    ''' Sets the offer grid's query filters from the pickers and combos, loads it, selects the last
    ''' row, and then applies the category and product text as view filters on the loaded rows.
    ''' </summary>
    Private Sub batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
        With grdProductPrice
            .FindFromOfferDate = dteOfferDateFrom.Value.Date
            .FindTillOfferDate = dteOfferDateTill.Value.Date
            .FindByFieldID = fcbFieldWithCustomer.SelectedValue()
            ' With all customers checked, the customer filter is 0 whatever the combos show.
            If chkAllCustomer.Checked Then
                .FindByCustomerID = 0
            Else
                ' When neither a field nor a customer is chosen, the date range becomes a fixed
                ' wide span and the customer filter becomes -2 in place of the combo value.
                If CInt(fcbFieldWithCustomer.SelectedValue()) = 0 And CInt(fcbCustomerWithOffer.SelectedValue()) = 0 Then
                    .FindFromOfferDate = #1/1/2000#
                    .FindTillOfferDate = #12/31/2078#
                    .FindByCustomerID = -2
                Else
                    .FindByCustomerID = fcbCustomerWithOffer.SelectedValue()
                End If
            End If

            If chkShowOfferExpired.Checked = True Then .FindByOfferExpired = ProductPriceGrid.eBoolean.Yes Else .FindByOfferExpired = ProductPriceGrid.eBoolean.No
            .LoadProductPrice()
            ' Selecting the last row makes piCustomerID and piProductID, which the history reload
            ' reads, refer to that row; an empty grid is left without a row selection.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
            .ViewByProductNameNo = fcbProductNameNo.Text
        End With
    End Sub

    ''' <summary>
    ''' Sets the history grid's filters from the history pickers and the current offer row. Customer
    ''' 0 with product 0 gives -1 for both filters; customer 0 with product 7 gives customer -2 and
    ''' product 7; customer 12 with product 7 passes both values through.
    ''' </summary>
    Private Sub batReload_grdPriceHistoryByPeriod()
        With grdPriceHistory
            .FindFromOfferDate = dteHistoryFrom.Value.Date
            .FindTillOfferDate = dteHistoryTill.Value.Date
            If grdProductPrice.piCustomerID = 0 Then
                If grdProductPrice.piProductID = 0 Then
                    .FindByCustomerID = -1
                    .FindByProductID = -1
                Else
                    .FindByCustomerID = -2
                    .FindByProductID = grdProductPrice.piProductID
                End If
            Else
                .FindByCustomerID = grdProductPrice.piCustomerID
                .FindByProductID = grdProductPrice.piProductID
            End If
            .LoadProductPrice()
            ' The last row is selected before TransferToVariable, so the history values come from
            ' that row.
            If .VisibleRowCount > 0 Then .CurrentRowIndex = .RowCount - 1
            .TransferToVariable()
        End With
    End Sub

    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Raised before any control is touched, so the change events fired below skip their
        ' reloads.
        bReset = True
        chkShowOfferExpired.Checked = False
        chkAllCustomer.Checked = False
        fcbFieldWithCustomer.SelectedValue = 0
        fcbCustomerWithOffer.SelectedValue = 0
        fcbCategoryWithProduct.SelectedValue = 0
        fcbProductNameNo.ResetBox()
        With pcbPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        ' These assignments raise the date handlers, but bReset makes them return without
        ' reloading.
        dteOfferDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteOfferDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

        With pcbHistory
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteHistoryFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteHistoryTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

        ' One refresh after all filters are back to their defaults.
        batReloadView_grdProductPriceByPeriodCustomerViewByCategoryProduct()
        sbrToText_ProductPriceGrid()
        batReload_grdPriceHistoryByPeriod()
        ' Replaces the caption that sbrToText_ProductPriceGrid just set, leaving it without a
        ' company name.
        pnlCustomerNameBranch.Text = clsEagle.譯縮寫("Customer: ")
        bReset = False
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each grid's current row into its variables and builds the customer label and the
    ''' history caption from them.
    ''' </summary>
    Private Sub sbrToText_ProductPriceGrid()
        With grdProductPrice
            ' Has to run before psCompanyNameBranch is read, because that value comes from this
            ' transfer.
            .TransferToVariable()
            pnlCustomerNameBranch.Text = clsEagle.譯縮寫("Customer: ") & .psCompanyNameBranch
        End With
        With grdPriceHistory
            .TransferToVariable()
            .CaptionText = clsEagle.譯句子("Price History: ") & .psProductNameNo
        End With
    End Sub

End Class
