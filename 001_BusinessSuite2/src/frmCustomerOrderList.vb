' Collects customer order filters (field, customer, category, product, date range and cleared
' status) and previews one of five Crystal report layouts. Form_Load configures the helper objects
' and combo boxes, restores saved values, builds the selection fragments, and only then sets
' bNotInitialize so that the change handlers start reacting. Each filter change ends in
' sbrDataGuard, which enables Preview only while the From date is not after the Till date.
' btnPreview_Click picks a layout from sListBy and loads an organization-prefixed .rpt file if one
' exists, otherwise a compiled report class. It then joins the fs* fragments into one selection
' formula, pushes it with header values to the viewer and the report, and saves the title and
' note.
Imports NebulaClassLibrary.NebulaClass

Public Class frmCustomerOrderList
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass


    ''' <summary>
    ''' Each fs* field holds either an empty string or a fragment starting with " AND ", built by
    ''' sbrGetSelectString, so the fragments can be appended directly after the base formula in
    ''' btnPreview_Click; an empty string means no filter on that dimension.
    ''' </summary>
    Dim fsSelectByCategoryID As String
    Dim fsSelectByFieldID As String
    Dim fsSelectByCustomerID As String
    Dim fsSelectByProductID As String
    Dim fsSelectByPeriod As String
    Dim fsSelectByOrderClear As String
    ''' <summary>
    ''' Full record selection formula; btnPreview_Click assigns the same text to both the viewer and
    ''' rptTargetReport.
    ''' </summary>
    Dim sSelectionFormula As String

    ''' <summary>
    ''' Name of the chosen layout radio button; it selects the report in btnPreview_Click and is
    ''' part of the key under which title and note are saved and restored.
    ''' </summary>
    Dim sListBy As String
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load has filled every control, so the clear, period, date and layout
    ''' handlers ignore the change events raised while the form is being populated.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCustomReport As Boolean


    ''' <summary>
    ''' Loop variables shared by sbrControlSetting and the recursive sbrScanControl.
    ''' </summary>
    Dim ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Starts as an empty ReportDocument; btnPreview_Click either loads a file into it or replaces
    ''' it with a compiled report, and Form_FormClosed releases whichever instance is current.
    ''' </summary>
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    Dim MDI As New mdiBusinessSuite2


    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' Runs first in Form_Load: copies connection and decimal settings into the helper objects and
    ''' sets the default period and dates; bNotInitialize is still False, so setting these values
    ''' does not trigger the change handlers.
    ''' </summary>
    Private Sub sbrApplyOption()
        ' The file name is the organization ID left-padded to two digits plus the report name,
        ' e.g. ID 3 gives "03lsOrderCustom.rpt"; the custom layout button appears only when that
        ' file exists.
        If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrderCustom.rpt") Then
            radOrderCustom.Visible = True
        End If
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

            .MaterialQuantityDecimal = mdiBusinessSuite2.DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = mdiBusinessSuite2.DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = mdiBusinessSuite2.DECIMAL_UNIT_COST
            .UnitPriceDecimal = mdiBusinessSuite2.DECIMAL_UNIT_PRICE
            .PercentDecimal = mdiBusinessSuite2.DECIMAL_PERCENT
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY

            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
        ' Fills the period list first, then selects the current data period in it.
        With pcbPeriod
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        ' Date range defaults to the bounds returned for DATA_PERIOD; dteDate_ValueChanged ignores
        ' these assignments because initialization has not finished.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)


    End Sub

    ''' <summary>
    ''' Each combo receives its filter properties before LoadDataSet so that the load uses them; for
    ''' the customer and product combos, ViewOr…IDZero is set after loading, and a value of 0 in
    ''' those combos later means "no filter" in sbrGetSelectString.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        With fcbCustomerWithOrder
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByClear = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbProductNameNo
            .DisplayField = FieldComboBox.eField.Product
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Product
            .LoadDataSet()
            .ViewOrProductIDZero = True
        End With

        ' Viewer gets the same connection values as the helpers, and its date format comes from
        ' the stored index for this organization, converted with CInt.
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD

            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With

    End Sub

    ''' <summary>
    ''' Walks the top-level controls; nested controls are reached through sbrScanControl's
    ''' recursion.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Tooltip text is looked up by form name and control name, then passed through
            ' clsEagle.譯句子 before being set.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlAllControl.Name)))
            ' Descends only into controls whose exact type is listed in clsMDI.ContainerType;
            ' Array.IndexOf compares type objects, so a derived type must be listed itself.
            If Not Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType()) < 0 Then
                For Each ctlContainer In ctlAllControl.Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub
    ''' <summary>
    ''' Restores saved control values for the current layout; because sbrSaveParameter stores its
    ''' keys with sListBy, switching layout brings back the title and note last saved for that
    ''' layout.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Puts the report title and note into the shared PARAMETER_HASHTABLE under keys built from
    ''' organization, form, control name and sListBy, then writes the whole table to PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            '================== store value in hashtable ================
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            '================== write to binary file ====================
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With

    End Sub

    ''' <summary>
    ''' The order matters: connection settings come before the combos load, sListBy is set before
    ''' the saved parameters are read, the selection fragments are built before bNotInitialize turns
    ''' True, and sbrDataGuard runs last to set the initial Preview state.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        '================ Control Setting =====================
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        sListBy = "radOrderByCategory"
        sbrApplyParameter()
        ' Loaded while bNotInitialize is False, so aynOrderClear_SelectedIndexChanged does not
        ' reload the customer combo during startup.
        aynOrderClear.LoadAllYesNo()
        sbrGetSelectString()
        bNotInitialize = True
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
        sbrDataGuard()

        sbrVariable()
    End Sub

    ''' <summary>
    ''' Removes this form's name from the application's open-form list as soon as closing starts.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Closes and disposes whichever report instance btnPreview_Click left in rptTargetReport.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub
    ''' <summary>
    ''' Enforces a minimum size: resizing to 900×600 snaps back to 1016×656.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If

        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    ''' <summary>
    ''' Reacts only when the value is numeric and NotLoadDataSet is True; narrowing the customer
    ''' combo to the chosen field and resetting it to 0 stops a customer from another field from
    ''' staying in the filter.
    ''' </summary>
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
            With fcbCustomerWithOrder
                .ViewByFieldID = fcbFieldWithCustomer.SelectedValue
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Re-evaluates the Preview state after the customer selection changes.
    ''' </summary>
    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOrder.SelectedIndexChanged
        If IsNumeric(fcbCustomerWithOrder.SelectedValue) And fcbCustomerWithOrder.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Narrows the product combo to the chosen category and resets it to 0, following the same
    ''' pattern as the field/customer pair.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            With fcbProductNameNo
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Re-evaluates the Preview state after the product selection changes.
    ''' </summary>
    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged
        If IsNumeric(fcbProductNameNo.SelectedValue) And fcbProductNameNo.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Maps "Yes" and "No" to the customer combo's clear filter; any other text, including an empty
    ''' one, maps to None, matching the empty fsSelectByOrderClear in sbrGetSelectString. The combo
    ''' is then reloaded so it lists only matching customers.
    ''' </summary>
    Private Sub aynOrderClear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynOrderClear.SelectedIndexChanged
        If bNotInitialize Then
            With fcbCustomerWithOrder
                Select Case aynOrderClear.Text
                    Case "Yes"
                        .FindByClear = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByClear = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByClear = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.CustomerWithOrder
                .LoadDataSet()
            End With
            sbrDataGuard()
        End If
    End Sub
    ''' <summary>
    ''' Copies the period's bounds into the date pickers; those assignments also raise
    ''' dteDate_ValueChanged.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize Then
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From ≤ Till by moving the other picker: if From is set one day after Till, Till
    ''' becomes that day. The nested event then comes from dteDateTill, where the dates are now
    ''' equal, so nothing more changes.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateTill.ValueChanged, dteDateFrom.ValueChanged
        If bNotInitialize Then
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
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' The handler does not test Checked, so it runs both for the button being cleared and for the
    ''' one being set; sListBy keeps the last name assigned, and saved parameters are re-applied on
    ''' each run.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radOrderByCategory.CheckedChanged, radOrderSummary.CheckedChanged, radOrderByCustomer.CheckedChanged, radOrderCustom.CheckedChanged, radOrderByEmployee.CheckedChanged
        If bNotInitialize Then
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()
            With fcbCategoryWithProduct
                ' The summary layout's formula leaves out the category, product and clear
                ' fragments, so both combos are reset to 0 and locked while it is chosen.
                If sListBy = "radOrderSummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With
            With fcbProductNameNo
                If sListBy = "radOrderSummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With

        End If
    End Sub

    ''' <summary>
    ''' Applies a label change only when the dialog returns non-empty text, then reassigns
    ''' clsEagle.Translate from TRANSLATE_DATASET after the change.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNewForm As New frmChangeLabel
        With frmNewForm
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
        End With
        frmNewForm.Dispose()
    End Sub

    ''' <summary>
    ''' Help title and note are read with the form name as both arguments before the dialog opens.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNewForm As New frmHelp
        Dim colList As ListBox.ObjectCollection

        With frmNewForm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            colList = .lstStatus.Items

            .ShowDialog()
        End With
        frmNewForm.Dispose()
    End Sub

    ''' <summary>
    ''' For the four standard layouts, an organization-prefixed .rpt file takes priority; otherwise
    ''' a compiled report class is used, and only on that path does the viewer receive translated
    ''' text and an object-settings map. The custom layout has no compiled fallback. The viewer is
    ''' configured after the switch, report parameters are set next, and the title and note are
    ''' saved last.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim hshObjectMap As Hashtable

        hshObjectMap = New Hashtable


        With crvReportViewer

            Select Case Me.sListBy
                Case "radOrderByCategory"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderByCategory.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderByCategory.rpt")
                    Else
                        ' Releases the previous report instance before replacing it with a new
                        ' compiled report.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCustomerOrderByCategory
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        ' Each call receives hshObjectMap and returns it, so the fonts, decimals,
                        ' object settings and section visibility accumulate in one map that is
                        ' handed to the viewer.
                        hshObjectMap = clsMDI.換所有報告物件字型(hshObjectMap, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        hshObjectMap = clsMDI.換數目報告物件小數點(hshObjectMap, rptTargetReport)

                        hshObjectMap = clsEagle.維散列表_報告物件設定(hshObjectMap, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, ".".ToCharArray), 0, 0, 0, False)
                        ' Passes Not chkHideDetail.Checked for section "secDetail", so a ticked
                        ' box sends False.
                        hshObjectMap = clsMDI.維散列表_改報告區域設定(hshObjectMap, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = hshObjectMap
                    End If
                    Call sbrGetSelectString()
                    ' Example: with organization 3, customer 12, every other combo at 0 and clear
                    ' "No", the formula is "{CustomerOrderInstruction.OrderInstID} >0 AND
                    ' {CustomerOrderInstruction.OrganizationID}=3 AND
                    ' {CustomerOrderInstruction.CustomerID} =12" followed by the date range and "
                    ' AND {CustomerOrder.OrderClear} = False ".
                    sSelectionFormula = "{CustomerOrderInstruction.OrderInstID} >0 AND {CustomerOrderInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByOrderClear


                Case "radOrderByCustomer"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderByCustomer.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderByCustomer.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCustomerOrderByCustomer
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        hshObjectMap = clsMDI.換所有報告物件字型(hshObjectMap, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        hshObjectMap = clsMDI.換數目報告物件小數點(hshObjectMap, rptTargetReport)

                        hshObjectMap = clsEagle.維散列表_報告物件設定(hshObjectMap, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, ".".ToCharArray), 0, 0, 0, False)
                        hshObjectMap = clsMDI.維散列表_改報告區域設定(hshObjectMap, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = hshObjectMap
                    End If
                    Call sbrGetSelectString()
                    sSelectionFormula = "{CustomerOrderInstruction.OrderInstID} >0 AND {CustomerOrderInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByOrderClear

                Case "radOrderByEmployee"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderByEmployee.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderByEmployee.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCustomerOrderByEmployee
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        hshObjectMap = clsMDI.換所有報告物件字型(hshObjectMap, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        hshObjectMap = clsMDI.換數目報告物件小數點(hshObjectMap, rptTargetReport)

                        hshObjectMap = clsEagle.維散列表_報告物件設定(hshObjectMap, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, ".".ToCharArray), 0, 0, 0, False)
                        hshObjectMap = clsMDI.維散列表_改報告區域設定(hshObjectMap, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = hshObjectMap
                    End If
                    Call sbrGetSelectString()
                    sSelectionFormula = "{CustomerOrderInstruction.OrderInstID} >0 AND {CustomerOrderInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByOrderClear

                Case "radOrderSummary"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderSummary.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsCustomerOrderSummary.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsCustomerOrderSummary
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        hshObjectMap = clsMDI.換所有報告物件字型(hshObjectMap, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        hshObjectMap = clsMDI.換數目報告物件小數點(hshObjectMap, rptTargetReport)

                        hshObjectMap = clsEagle.維散列表_報告物件設定(hshObjectMap, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, ".".ToCharArray), 0, 0, 0, False)
                        hshObjectMap = clsMDI.維散列表_改報告區域設定(hshObjectMap, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = hshObjectMap
                    End If
                    Call sbrGetSelectString()
                    ' Summary filters only by field, customer and period.
                    sSelectionFormula = "{CustomerOrderInstruction.OrderInstID} >0 AND {CustomerOrderInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID & fsSelectByPeriod
                ' The formula is rebuilt only when the custom file exists.
                Case "radOrderCustom"
                    If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrderCustom.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsOrderCustom.rpt")
                        Call sbrGetSelectString()
                        sSelectionFormula = "{CustomerOrderInstruction.OrderInstID} >0 AND {CustomerOrderInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & fsSelectByFieldID & fsSelectByCustomerID & fsSelectByCategoryID & fsSelectByProductID & fsSelectByPeriod & fsSelectByOrderClear
                    End If
            End Select


            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact

            ' Period header is the from and till dates in FORMAT_DATE joined by " ~ ".
            .Period = Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            .SelectionFormula = sSelectionFormula
            ' Called after every viewer property above has been assigned.
            .CrystalReportSetting()
        End With


        ' The same header values are also set as report parameters, so the loaded report needs
        ' parameters with these pfn* names.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)

            .RecordSelectionFormula = sSelectionFormula
        End With
        ' Saves the title and note under the current sListBy, so the next visit to this layout
        ' restores them.
        Call sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A combo value of 0 produces an empty fragment, meaning no filter; any other value is
    ''' appended as a number after "=".
    ''' </summary>
    Private Sub sbrGetSelectString()
        With Me
            If fcbFieldWithCustomer.SelectedValue = 0 Then
                fsSelectByFieldID = ""
            Else
                fsSelectByFieldID = " AND {Company.FieldID} =" & fcbFieldWithCustomer.SelectedValue
            End If

            If fcbCustomerWithOrder.SelectedValue = 0 Then
                fsSelectByCustomerID = ""
            Else
                fsSelectByCustomerID = " AND {CustomerOrderInstruction.CustomerID} =" & fcbCustomerWithOrder.SelectedValue
            End If

            If fcbCategoryWithProduct.SelectedValue = 0 Then
                fsSelectByCategoryID = ""
            Else
                fsSelectByCategoryID = " AND {Item.CategoryID} =" & fcbCategoryWithProduct.SelectedValue
            End If

            If fcbProductNameNo.SelectedValue = 0 Then
                fsSelectByProductID = ""
            Else
                fsSelectByProductID = " AND {Product.ProductID} =" & fcbProductNameNo.SelectedValue
            End If

            ' The period fragment is always present; it uses the Date parts of both pickers,
            ' converted by clsNebula.翻為報告日期, as a Crystal DATETIME range.
            fsSelectByPeriod = " AND {CustomerOrderInstruction.OrderDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)

            ' Only the exact texts "Yes" and "No" add a clear-status test; any other text leaves
            ' the fragment empty.
            Select Case aynOrderClear.Text
                Case "Yes"
                    fsSelectByOrderClear = " AND {CustomerOrder.OrderClear} = True "
                Case "No"
                    fsSelectByOrderClear = " AND {CustomerOrder.OrderClear} = False "
                Case Else
                    fsSelectByOrderClear = ""
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Preview stays disabled while From is after Till; the comparison uses only the Date parts, so
    ''' equal days are allowed.
    ''' </summary>
    Private Sub sbrDataGuard()
        If dteDateFrom.Value.Date > dteDateTill.Value.Date Then


            btnPreview.Enabled = False

        Else
            btnPreview.Enabled = True

        End If
    End Sub

End Class
