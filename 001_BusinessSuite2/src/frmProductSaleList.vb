''' <summary>
''' Builds a filtered product-sale report and shows it in an embedded Crystal Reports viewer. On
''' load the form copies connection, decimal and format settings from the MDI object into its helper
''' objects and filter combo boxes. It then restores saved parameters for the current layout and
''' only afterwards sets bNotInitialize, so that change handlers start reacting. The filter controls
''' feed sbrGetSelectString, which rebuilds a set of formula fragments; btnPreview_Click joins those
''' fragments into one record selection formula after picking a report layout from sListBy. Each
''' preview loads an organisation-specific .rpt file if one exists, otherwise a built-in report
''' class, and then writes the title and note back to the parameter file. sbrDataGuard keeps the
''' preview button disabled whenever the start date lies after the end date.
''' </summary>
Public Class frmProductSaleList

    'declaration
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Each fsSelectBy fragment is either empty or starts with " AND ", so the fragments can be
    ''' appended in any order after the fixed base condition in btnPreview_Click.
    ''' </summary>
    Private fsSelectByFieldID As String
    Private fsSelectByCustomerID As String
    Private fsSelectByCategoryID As String
    Private fsSelectByProductID As String
    Private fsSelectByPeriod As String
    Private fsSelectBySaleCollectionDone As String
    ''' <summary>
    ''' This is the combined record selection formula; btnPreview_Click passes the same string to
    ''' both the viewer and the report document.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Holds the Name of the layout radio button. It chooses the report in btnPreview_Click and is
    ''' part of the key used to restore and save parameters, so each layout keeps its own title and
    ''' note.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load has finished. While it is False, the period, date, payment and
    ''' layout handlers do nothing, so setting up lists, restoring parameters and assigning dates
    ''' does not trigger reloads or date corrections.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean
    Private ctlForm As Windows.Forms.Control
    Private ctlContainer As Windows.Forms.Control
    ''' <summary>
    ''' btnPreview_Click either loads a .rpt file into this document or replaces it with a new
    ''' built-in report instance; whichever instance is current when the form closes is closed and
    ''' disposed in Form_FormClosed.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    ''' <summary>
    ''' The custom layout button is shown only when its file exists. The file name is the program
    ''' directory plus the organisation ID padded to two digits plus the report name, so
    ''' ORGANIZATION_ID 3 looks for "03lsSaleCustom.rpt". btnPreview_Click later builds the report
    ''' file paths the same way.
    ''' </summary>
    Private Sub sbrApplyOption()

        If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSaleCustom.rpt") Then
            radSaleCustom.Visible = True
        End If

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
            .MaterialQuantityDecimal = MDI.DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = MDI.DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = MDI.DECIMAL_UNIT_COST
            .UnitPriceDecimal = MDI.DECIMAL_UNIT_PRICE
            .PercentDecimal = MDI.DECIMAL_PERCENT
            .CurrencyDecimal = MDI.DECIMAL_CURRENCY
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With

        'Period
        With pcbPeriod
            ' bNotInitialize is still False here, so changing the period text does not run the
            ' date copy in pcbPeriod_SelectedIndexChanged; the two date pickers are therefore set
            ' directly from MDI.DATA_PERIOD on the next lines.
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With
        dteDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)

    End Sub

    ''' <summary>
    ''' Each filter combo gets its display mode and search criteria before LoadDataSet, because the
    ''' criteria decide which rows are loaded. Later handlers narrow the customer and product lists
    ''' through the View properties instead of reloading them.
    ''' </summary>
    Private Sub sbrApplyConfig()

        '日期格式
        dteDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteDateTill.CustomFormat = MDI.FORMAT_DATE

        'Field With Customer
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        'Customer With Sale
        With fcbCustomerWithSale
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            ' The customer list starts out loaded with FindByDone No;
            ' aynFullPayment_SelectedIndexChanged reloads it with Yes, No or None once the form is
            ' initialised.
            .FindByDone = FieldComboBox.eBoolean.No '以往使用 eBoolean.None 因為次功能每次查詢速度過慢故更換
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .LoadDataSet()
            ' A selected value of zero is what sbrGetSelectString treats as no customer filter.
            .ViewOrCustomerIDZero = True
        End With

        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        With fcbProductNameNo
            .DisplayField = FieldComboBox.eField.Product
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Product
            .LoadDataSet()
            ' As with customers, a selected product value of zero adds no product condition to the
            ' selection formula.
            .ViewOrProductIDZero = True
        End With

        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            ' The viewer gets its own connection settings and a report date format that
            ' clsEagle.取選擇值 reads for this organisation.
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID)
        End With

    End Sub

    ''' <summary>
    ''' Runs only when MDI.SHOW_TOOL_TIP is True; it walks the form's top-level controls and lets
    ''' sbrScanControl recurse into containers.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next

    End Sub

    ''' <summary>
    ''' Sets a tooltip on the given control, using the text that clsMDI.載幫助 returns for this form
    ''' name and control name after it has passed through clsEagle.譯句子. The method recurses only
    ''' into controls whose exact type is listed in clsMDI.ContainerType, so children of any other
    ''' control type get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Windows.Forms.Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

    Private Sub sbrApplyParameter()

        ' Restores saved control values for this form, passing sListBy so that the values stored
        ' under the current layout are used; sbrSaveParameter writes under keys built from the
        ' same sListBy.
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)

    End Sub

    ''' <summary>
    ''' Stores the title and note under keys built from the organisation, form name, control name
    ''' and sListBy, then writes the whole parameter hashtable to MDI.PARAMETER_PATH. This runs at
    ''' the end of each preview.
    ''' </summary>
    Private Sub sbrSaveParameter()

        With clsNebula
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With

    End Sub

    ''' <summary>
    ''' The order matters. sListBy must be set before sbrApplyParameter because it is part of the
    ''' parameter key, and aynFullPayment must be loaded before sbrGetSelectString reads its Text.
    ''' bNotInitialize is set only after these steps, so the change events they raise are ignored.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP = True Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' Category is the default layout each time the form opens.
        sListBy = "radSaleByCategory"

        sbrApplyParameter()

        aynFullPayment.LoadAllYesNo()

        ' Builds an initial set of fragments; every preview rebuilds them again from the current
        ' control state.
        Call sbrGetSelectString()

        bNotInitialize = True

        clsEagle.讀組織(MDI.ORGANIZATION_ID)

        sbrDataGuard()
        sbrVariable()

    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Removes this form's name from the MDI list of open forms.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        ' Keeps the form from shrinking below a fixed minimum size. Setting Width or Height here
        ' raises SizeChanged again, and that second call passes both checks.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656

    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged

        ' Reacts only when the combo holds a numeric value and its NotLoadDataSet flag is set. It
        ' narrows the product list to the chosen category and resets the product to zero, which
        ' means no product filter.
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            With fcbProductNameNo
                .ViewByCategoryID = CType(fcbCategoryWithProduct.SelectedValue, Integer)
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged

        ' Does the same for customers: it narrows the customer list to the chosen field and resets
        ' the customer to zero.
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
            With fcbCustomerWithSale
                .ViewByFieldID = CType(fcbFieldWithCustomer.SelectedValue, Integer)
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithSale.SelectedIndexChanged

        If IsNumeric(fcbCustomerWithSale.SelectedValue) And fcbCustomerWithSale.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub aynFullPayment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynFullPayment.SelectedIndexChanged

        ' Maps the literal text "Yes" or "No" to the matching done flag, and any other text to
        ' None. It then reloads the customer list so that it matches the SaleCollectionDone
        ' condition that sbrGetSelectString will add.
        If bNotInitialize Then
            With fcbCustomerWithSale
                Select Case aynFullPayment.Text
                    Case "Yes" : .FindByDone = FieldComboBox.eBoolean.Yes
                    Case "No" : .FindByDone = FieldComboBox.eBoolean.No
                    Case Else : .FindByDone = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.CustomerWithSale
                .LoadDataSet()
            End With
        End If

    End Sub

    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged

        If bNotInitialize Then
            ' Assigning the start date first raises dteDate_ValueChanged. If the new start lies
            ' after the old end, that handler moves the end up to the start, and the next line
            ' then sets the real period end.
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            sbrDataGuard()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the start date no later than the end date by moving the other picker to the date of
    ''' the one just changed. For example, if the end date is set before the start date, the start
    ''' date is moved to the same day as the end date.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged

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

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSaleByEmployee.CheckedChanged, radSaleByCustomer.CheckedChanged, radSaleByCategory.CheckedChanged, radSaleCustom.CheckedChanged, radSaleSummary.CheckedChanged

        If bNotInitialize Then
            ' Records the layout, then reloads the saved title, note and other values for that
            ' layout.
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()

            With fcbCategoryWithProduct
                ' The summary layout has no category or product condition in its formula, so both
                ' combos are zeroed and disabled. The other layouts enable them again.
                If sListBy = "radSaleSummary" Then
                    .SelectedValue = 0 '讓其呼叫 fcbCategoryName_SelectedIndexChanged ...
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With
            With fcbProductNameNo
                If sListBy = "radSaleSummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With
        End If

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click

        Dim frmNewChangeLabel As New frmChangeLabel

        ' The dialog scans this form. A non-empty rsNewText means a label was changed; it is
        ' applied to the affected controls, and clsEagle is given the translation dataset again.
        With frmNewChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        ' clsEagle.讀幫助 is called with the form name as both arguments, and the title and note it
        ' leaves in psHelpTipTitle and psHelpTipNote fill the help dialog.
        Dim frmNewHelp As New frmHelp
        With frmNewHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub

#Region "Preview button"

    ''' <summary>
    ''' The local hashtable starts empty on each click. Every layout first tries the
    ''' organisation-specific .rpt file, and only when that file is missing does it fall back to the
    ''' built-in report class with font, decimal, user and section settings. Once a layout is
    ''' chosen, the viewer and the report document both receive the same header values and formula,
    ''' and the parameters are saved.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer
            Select Case sListBy
                Case "radSaleByCategory"
                    ' For example, ORGANIZATION_ID 12 looks for "12lsProductSaleByCategory.rpt" in
                    ' the program directory.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleByCategory.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleByCategory.rpt")
                    Else
                        'report object setting
                        rptTargetReport.Close()
                        ' The current document is closed and disposed before it is replaced, so
                        ' the new built-in instance does not sit alongside the old one.
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductSaleByCategory
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        ' The settings hashtable is passed through four calls, and each call
                        ' returns the updated table. The last call passes Not
                        ' chkHideDetail.Checked for section "secDetail", so ticking that box hides
                        ' the detail section.
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), "."c), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    '設定.SelectString
                    Call sbrGetSelectString()
                    ' For example, with organisation 2, category 5, no other combo selected and
                    ' payment "Yes", this gives the base condition followed by " AND
                    ' {Item.CategoryID} =5", the SaleDate range and " AND
                    ' {ProductSaleInstruction.SaleCollectionDone} = True ".
                    sSelectionFormula = "{ProductSaleInstruction.SaleInstID}>0 AND {ProductSaleInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & _
                                        fsSelectByCategoryID & fsSelectByProductID & fsSelectByFieldID & fsSelectByCustomerID & _
                                        fsSelectByPeriod & fsSelectBySaleCollectionDone
                Case "radSaleByCustomer"
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleByCustomer.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleByCustomer.rpt")
                    Else
                        'report object setting
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductSaleByCustomer
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), "."c), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    '設定.SelectString
                    Call sbrGetSelectString()
                    sSelectionFormula = "{ProductSaleInstruction.SaleInstID}>0 AND {ProductSaleInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & _
                                        fsSelectByCategoryID & fsSelectByProductID & fsSelectByFieldID & fsSelectByCustomerID & _
                                        fsSelectByPeriod & fsSelectBySaleCollectionDone
                Case "radSaleByEmployee"
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleByEmployee.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleByEmployee.rpt")
                    Else
                        'report object setting
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductSaleByEmployee
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), "."c), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    '設定.SelectString
                    Call sbrGetSelectString()
                    sSelectionFormula = "{ProductSaleInstruction.SaleInstID}>0 AND {ProductSaleInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & _
                                        fsSelectByCategoryID & fsSelectByProductID & fsSelectByFieldID & fsSelectByCustomerID & _
                                        fsSelectByPeriod & fsSelectBySaleCollectionDone
                Case "radSaleSummary"
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleSummary.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductSaleSummary.rpt")
                    Else
                        'report object setting
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductSaleSummary
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), "."c), 0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, rptTargetReport, "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If
                    '設定.SelectString
                    Call sbrGetSelectString()
                    ' The summary formula leaves out the category and product fragments, matching
                    ' the combos that radListBy_CheckedChanged disables for this layout.
                    sSelectionFormula = "{ProductSaleInstruction.SaleInstID}>0 AND {ProductSaleInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & _
                                        fsSelectByFieldID & fsSelectByCustomerID & fsSelectByPeriod & fsSelectBySaleCollectionDone
                Case "radSaleCustom"
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSaleCustom.rpt") Then
                        ' The custom layout has no built-in report class, so it is loaded and
                        ' filtered only when its file is present.
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsSaleCustom.rpt")
                        Call sbrGetSelectString()
                        sSelectionFormula = "{ProductSaleInstruction.SaleInstID}>0 AND {ProductSaleInstruction.OrganizationID}=" & MDI.ORGANIZATION_ID.ToString & _
                                            fsSelectByCategoryID & fsSelectByProductID & fsSelectByFieldID & fsSelectByCustomerID & _
                                            fsSelectByPeriod & fsSelectBySaleCollectionDone
                    End If
            End Select

            ' CrystalReportSetting runs after all viewer properties have been assigned, because it
            ' uses them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' The same company, address, period, title and remark values are also set as the
            ' report's pfn parameters. The period is the start and end dates, formatted with
            ' MDI.FORMAT_DATE and joined by " ~ ".
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Saves the title and note under the current sListBy after every preview.
        sbrSaveParameter()

    End Sub

#End Region

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Combo values are converted with CInt, and zero means that no condition is added for that
    ''' combo. The period condition is always added, and the payment condition depends on the
    ''' literal text of aynFullPayment.
    ''' </summary>
    Private Sub sbrGetSelectString()

        If CInt(fcbFieldWithCustomer.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithCustomer.SelectedValue)
        End If

        If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then
            fsSelectByCustomerID = ""
        Else
            fsSelectByCustomerID = " AND {ProductSaleInstruction.CustomerID} =" & CStr(fcbCustomerWithSale.SelectedValue)
        End If

        If CInt(fcbCategoryWithProduct.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
        End If

        If CInt(fcbProductNameNo.SelectedValue) = 0 Then
            fsSelectByProductID = ""
        Else
            fsSelectByProductID = " AND {Product.ProductID} =" & CStr(fcbProductNameNo.SelectedValue)
        End If

        ' The date range is always included; both ends are converted to report date literals by
        ' clsNebula.翻為報告日期 and joined with IN ... TO, so both days are part of the range.
        fsSelectByPeriod = " AND {ProductSaleInstruction.SaleDate} IN DATETIME " _
                           & clsNebula.翻為報告日期(dteDateFrom.Value.Date) _
                           & " TO DATETIME " _
                           & clsNebula.翻為報告日期(dteDateTill.Value.Date)

        Select Case aynFullPayment.Text
            Case "Yes" : fsSelectBySaleCollectionDone = " AND {ProductSaleInstruction.SaleCollectionDone} = True "
            Case "No" : fsSelectBySaleCollectionDone = " AND {ProductSaleInstruction.SaleCollectionDone} = False "
            Case Else : fsSelectBySaleCollectionDone = ""
        End Select

    End Sub

    ''' <summary>
    ''' Called after date and filter changes, so preview is only possible when the start date is on
    ''' or before the end date.
    ''' </summary>
    Private Sub sbrDataGuard()

        If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If

    End Sub

End Class
