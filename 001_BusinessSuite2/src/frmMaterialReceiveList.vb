' Collects filter choices for a material-receive listing (supplier field, supplier, category,
' material, date range, bill-done state, discrepancy inclusion, list style) and shows the result
' as a Crystal Reports document in crvReportViewer. Form_Load copies connection and format
' settings from mdiBusinessSuite2 into the helper objects, fills the combo boxes, restores saved
' values for the default list style, and only then sets bNotInitialize so the change handlers
' start reacting. The selection handlers narrow dependent combos and call sbrDataGuard to keep
' Preview consistent with the date range. btnPreview_Click picks a report for sListBy, builds the
' record selection formula from fragments made by sbrGetSelectString, passes report parameters,
' and saves the title and note back to the shared parameter hashtable.
Imports System.IO
Public Class frmMaterialReceiveList
    Inherits System.Windows.Forms.Form

    'Global clsEagleClass.
    Private clsEagle As New EagleClass
    ''' <summary>
    ''' clsNebula supplies period start and end dates, report date text for the selection formula,
    ''' and hashtable persistence for saved parameters.
    ''' </summary>
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    ''' <summary>
    ''' clsMDI is given connection, decimal and help-tip settings in sbrApplyOption, and later
    ''' supplies tooltips, translation, restored control values and report object settings.
    ''' </summary>
    Private clsMDI As New clsMDIClass

    'SELECTION FORMAT
    Dim fsSelectByFieldID As String
    ''' <summary>
    ''' Each fsSelect field holds either an empty string or a fragment beginning with " AND ", so
    ''' sbrGetSelectString's results can be appended directly after the fixed start of the selection
    ''' formula.
    ''' </summary>
    Dim fsSelectByCategoryID As String
    Dim fsSelectBySupplierID As String
    Dim fsSelectByMaterialID As String
    Dim fsSelectByPeriod As String
    Dim fsSelectByBillDone As String
    Dim fsSelectIncludeDiscrepancy As String

    'GLOBAL VARIABLE.
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Holds the Name of the checked list-by radio button; it selects the report in
    ''' btnPreview_Click and is part of the key for both restored and saved parameters.
    ''' </summary>
    Dim sListBy As String
    Dim htReportObjectSetting As New Hashtable

    'FLAG FOR NOT INITIALIZE.
    Dim bNotInitialize As Boolean

    'CUSTOM REPORT.
    Dim bCustomReport As Boolean

    'COMAMND FOR PROPERTY HTC.
    Private ctlForm As Control
    Private ctlContainer As Control

    'REPORT DOCUMENT.
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument  '主控報告文件

    'REPORT OBJECT.
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    Dim MDI As New mdiBusinessSuite2

    'VARIABLE SETTING.
    Private Sub sbrVariable()

    End Sub

    'SUBROUTINE FOR APPLY OPTION.
    Private Sub sbrApplyOption()
        ' The custom list option only appears when an organization-specific file exists; the path
        ' is the program directory plus the organization ID padded to two digits, so organization
        ' 3 looks for "03lsReceiveCustom.rpt".
        If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsReceiveCustom.rpt") Then
            radReceiveCustom.Visible = True
        End If

        'APPLY OPTION.
        With clsEagle
            ' clsEagle needs these connection and translation settings before sbrApplyConfig and
            ' Form_Load make further calls on it.
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        ' The decimal-place settings are copied here so clsMDI holds them before btnPreview_Click
        ' calls it to adjust report objects.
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

        'INITIALIZE PERIOD.
        With pcbPeriod
            ' The period list is loaded before Text is set, so the current data period can be
            ' matched against the loaded entries.
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With

        'INITIALIZE DATE.
        dteDateFrom.Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        ' bNotInitialize is still False during this assignment, so dteDate_ValueChanged and
        ' pcbPeriod_SelectedIndexChanged ignore it and sbrDataGuard is not called yet.
        dteDateTill.Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
    End Sub

    'SUBROUTINE FOR APPLY CONFIGURATION.
    Private Sub sbrApplyConfig()
        'FORMAT.
        dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        ' Both pickers use the application-wide date format, which is also used for the period
        ' text shown on the report.
        dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        'INITIALIZE FIELD.
        With fcbFieldWithSupplier
            ' The field list is restricted to supplier companies of the current organization
            ' before LoadDataSet reads it.
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With

        'INITIALIZE SUPPLIER.
        With fcbSupplierWithReceive
            ' Suppliers start filtered to those with receives and not done, which is the same
            ' filter that aynBillDone's "No" case and an unchecked chkIncludeDiscrepancy later set
            ' before reloading.
            .DisplayField = FieldComboBox.eField.SupplierWithReceive
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByReceive = FieldComboBox.eBoolean.Yes
            .FindByDone = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.SupplierWithReceive
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With

        'INITIALIZE CATEGORY.
        With fcbCategoryWithMaterial
            ' Categories are limited to material items of the current organization; a chosen
            ' category later narrows fcbMaterialNameNo.
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        'INITIALIZE MATERIAL.
        With fcbMaterialNameNo
            .DisplayField = FieldComboBox.eField.Material
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Material
            .LoadDataSet()
            .ViewOrMaterialIDZero = True
        End With

        'DATABASE FOR CRYSTAL REPORT.
        With crvReportViewer
            ' The viewer gets its own copy of the connection settings; DateFormat comes from a
            ' stored option passed through CInt, which throws if that value is not numeric.
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
        End With
    End Sub

    'HTC CONTROL SETTING.
    Private Sub sbrControlSetting()
        'TOOL TIP SETTING.
        For Each ctlForm In Me.Controls
            ' Only top-level controls are visited here; sbrScanControl recurses into nested
            ' containers.
            sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    'SCAN ALL CONTROL IN THE FORM.
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The tooltip text is looked up by form name and control name through clsMDI, then
            ' passed through clsEagle.譯句子 before it is assigned.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Recursion happens only when the control's exact runtime type appears in
            ' clsMDI.ContainerType; Array.IndexOf compares Type objects by equality, so a subclass
            ' of a listed container type is not searched.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub

    'APPLY PARAMETER.
    Private Sub sbrApplyParameter()
        ' Passing sListBy means the values restored are those stored under the current list style,
        ' matching the keys that sbrSaveParameter writes.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    'SAVE PARAMETER.
    Private Sub sbrSaveParameter()
        With clsNebula
            ' Keys combine organization, form name, control name and sListBy, so each list style
            ' keeps its own report title and note.
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            ' The whole shared hashtable is written to PARAMETER_PATH on every preview, not only
            ' this form's entries.
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    'SUBROUTINE WHEN FORM LOAD.
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'APPLY OPTION AND CONFIG.
        Call sbrApplyOption()
        ' sbrApplyOption runs first so clsEagle and clsMDI hold their settings before
        ' sbrApplyConfig calls clsEagle for the viewer date format.
        Call sbrApplyConfig()
        ' Tooltips are only built when enabled, because sbrScanControl does a help lookup for
        ' every control.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()

        'TRANSLATE.
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        'INITIALIZE.
        sListBy = "radReceiveBySupplier"
        ' sListBy must be set before sbrApplyParameter, because the restore is keyed by the list
        ' style.
        Call sbrApplyParameter()
        ' aynBillDone is filled while bNotInitialize is False, so its SelectedIndexChanged does
        ' not reload the supplier list during startup.
        aynBillDone.LoadAllYesNo()
        ' This fills every fsSelect fragment once, so they are not left at Nothing before the
        ' first preview.
        Call sbrGetSelectString()
        ' From this point on, the date, period, bill-done, discrepancy and list-by handlers
        ' respond to changes.
        bNotInitialize = True

        'READ ORGANIZATION.
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)
        ' btnPreview_Click later reads psCompanyName and ptLocationContact from clsEagle after
        ' this organization read; sbrDataGuard then sets the initial Preview state.
        Call sbrDataGuard()

        'VARIABLE.
        sbrVariable()
    End Sub

    'SUBROUTINE WHEN FORM CLOSING.
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'remove this form from arraylist
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' The report document is closed and disposed only after the form has closed, so the viewer no
    ''' longer needs it.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    'SUBROUTINE FOR WHEN SIZE CHANGE.
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' The minimum size of 1016 x 656 is enforced by resizing back; that raises SizeChanged
        ' again, and the second pass finds the size valid.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    'SUBROUTINE WHEN SELECTION CHANGED.
    '=============
    'FIELD
    '=============
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        ' The handler only acts on a numeric SelectedValue while NotLoadDataSet is True, so data
        ' loads and bindings do not set off the cascade.
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then
            With fcbSupplierWithReceive
                ' Suppliers are narrowed to the chosen field and reset to 0, which
                ' sbrGetSelectString treats as no supplier filter.
                .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
                .SelectedValue = 0
            End With

            'DATA GUARD.
            sbrDataGuard()

            'VARIABLE.
            sbrVariable()
        End If
    End Sub

    '=============
    'SUPPLIER
    '=============
    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithReceive.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithReceive.SelectedValue) And fcbSupplierWithReceive.NotLoadDataSet Then
            'DATA GUARD.
            sbrDataGuard()

            'VARIABLE.
            sbrVariable()
        End If
    End Sub

    '=============
    'CATEGORY
    '=============
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet Then
            'MATERIAL
            With fcbMaterialNameNo
                ' Same cascade as for field and supplier: materials are narrowed to the category
                ' and the selection is reset to 0, meaning no material filter.
                .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
                .SelectedValue = 0
            End With

            'DATA GUARD.
            sbrDataGuard()

            'VARIABLE.
            sbrVariable()
        End If
    End Sub

    '=============
    'MATERIAL
    '=============
    Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged
        If IsNumeric(fcbMaterialNameNo.SelectedValue) And fcbMaterialNameNo.NotLoadDataSet Then
            'DATA GUARD.
            sbrDataGuard()

            'VARIABLE.
            sbrVariable()
        End If
    End Sub

    '=============
    'BillDone.
    '=============
    Private Sub aynBillDone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynBillDone.SelectedIndexChanged
        ' Skipped during Form_Load; after that, every bill-done change reloads the supplier list.
        If bNotInitialize Then
            'SUPPLIER.
            With fcbSupplierWithReceive
                ' Only the exact texts "Yes" and "No" set a done filter, and any other text clears
                ' it. sbrGetSelectString uses the same three-way rule for the BillDone fragment.
                Select Case aynBillDone.Text
                    Case "Yes"
                        .FindByDone = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDone = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDone = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.SupplierWithReceive
                .LoadDataSet()
            End With
        End If

    End Sub

    '=============
    'PERIOD
    '=============
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        ' pyDateFrom and pyDateTill are assigned to the pickers, which also raises
        ' dteDate_ValueChanged, so the overlap check and sbrDataGuard run again for each picker.
        If bNotInitialize Then
            'CHANGE DATE.
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            'DATA GUARD.
            sbrDataGuard()
        End If
    End Sub

    '=============
    'DATE
    '=============
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize Then
            'DATE OVERLAP.
            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                ' Moving From past Till drags Till along: From 10th with Till 5th makes Till the
                ' 10th. The assignment raises ValueChanged for dteDateTill, but the dates are now
                ' equal, so nothing else changes.
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then dteDateTill.Value = dteDateFrom.Value.Date
            End If
            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                ' Moving Till before From pulls From back to Till's date, so the range stays valid
                ' from either side.
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then dteDateFrom.Value = dteDateTill.Value.Date
            End If

            'DATA GUARD.
            sbrDataGuard()
        End If
    End Sub

    '=============
    'INCLUDE DISCREPANCY
    '=============
    Private Sub chkIncludeDiscrepancy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeDiscrepancy.CheckedChanged
        If bNotInitialize Then
            'SUPPLIER
            With fcbSupplierWithReceive
                ' When discrepancies are included, the receive filter is dropped so suppliers with
                ' only discrepant receives can also be picked; this matches the wider fragment
                ' sbrGetSelectString builds in that case.
                If chkIncludeDiscrepancy.Checked Then
                    .FindByReceive = FieldComboBox.eBoolean.None
                Else
                    .FindByReceive = FieldComboBox.eBoolean.Yes
                End If
                .DisplayField = FieldComboBox.eField.SupplierWithReceive
                .LoadDataSet()
            End With
        End If
    End Sub

    '=============
    'LIST BY.
    '=============
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radReceiveBySupplier.CheckedChanged, radReceiveByMaterial.CheckedChanged, radReceiveCustom.CheckedChanged
        If bNotInitialize Then
            ' The sender's Name becomes the list style; parameters are restored for that style and
            ' Preview is re-checked.
            sListBy = CType(sender, RadioButton).Name
            Call sbrApplyParameter()
            Call sbrDataGuard()
        End If
    End Sub

    '=============
    'CONTEXT MENU
    '=============
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim myForm As New frmChangeLabel

        'EDIT NEW TEXT FOR THE LABEL.
        With myForm
            .rfrmScannedForm = Me
            .ShowDialog()
            ' Only a non-empty new text is applied; an empty result leaves the labels unchanged.
            If Not (.rsNewText = "") Then
                ' After clsMDI updates the affected controls, clsEagle is pointed at the
                ' translation dataset again so its later text lookups use it.
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)

                '切換資料表.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
        End With
        myForm.Dispose()
    End Sub

    'SUBROUTINE FOR SHOW HELP.
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim myForm As frmHelp = New frmHelp

        With myForm
            ' Help is looked up with the form name as both keys; the title and note are then read
            ' from clsEagle's properties.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
        End With
        myForm.Dispose()
    End Sub

    'SUBROUTINE FOR PREVIEW.
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' htSetting is passed through a chain of calls, each returning the updated table, and the
        ' result becomes the viewer's ReportObjectSetting.
        Dim htSetting As New Hashtable

        With crvReportViewer
            '報告軟體設定
            Select Case sListBy
                Case "radReceiveBySupplier"
                    ' A per-organization .rpt file takes priority over the built-in report class;
                    ' font, decimal and object settings are applied only to the built-in class.
                    If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsMaterialReceiveBySupplier.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsMaterialReceiveBySupplier.rpt")
                    Else
                        ' The old document is disposed before it is replaced by a new built-in
                        ' report instance, so its resources are released.
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialReceiveBySupplier
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        '改變所有報告的字型
                        htSetting = clsMDI.換所有報告物件字型(htSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htSetting = clsMDI.換數目報告物件小數點(htSetting, rptTargetReport)
                        htSetting = clsEagle.維散列表_報告物件設定(htSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)

                        .ReportObjectSetting = htSetting
                    End If

                    'SELECTION FORMULA.
                    Call sbrGetSelectString()
                    ' The formula always starts with ReceiveInstID > 0 and the organization, then
                    ' appends fragments in a fixed order. For example, organization 3, category 5,
                    ' BillDone "Yes" and discrepancy unchecked give "...OrganizationID}=3 AND
                    ' {MaterialReceiveInstruction.ReceiveDate} IN DATETIME ... AND
                    ' {MaterialReceive.BillDone} = True  AND {Item.CategoryID} =5 AND
                    ' {MaterialReceive.DiscrepancyInstID} = 0 ".
                    sSelectionFormula = "{MaterialReceiveInstruction.ReceiveInstID}>0 AND {MaterialReceiveInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                        fsSelectByPeriod & fsSelectByBillDone & fsSelectByCategoryID & fsSelectByFieldID & fsSelectBySupplierID & fsSelectByMaterialID & fsSelectIncludeDiscrepancy
                ' Same steps as the supplier listing, using the by-material report file or
                ' built-in class; the selection formula is identical.
                Case "radReceiveByMaterial"
                    If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsMaterialReceiveByMaterial.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsMaterialReceiveByMaterial.rpt")
                    Else
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialReceiveByMaterial
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)

                        '改變所有報告的字型
                        htSetting = clsMDI.換所有報告物件字型(htSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                        htSetting = clsMDI.換數目報告物件小數點(htSetting, rptTargetReport)
                        htSetting = clsEagle.維散列表_報告物件設定(htSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)

                        .ReportObjectSetting = htSetting
                    End If

                    'SELECTION FORMULA.
                    Call sbrGetSelectString()
                    sSelectionFormula = "{MaterialReceiveInstruction.ReceiveInstID}>0 AND {MaterialReceiveInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                        fsSelectByPeriod & fsSelectByBillDone & fsSelectByCategoryID & fsSelectByFieldID & fsSelectBySupplierID & fsSelectByMaterialID & fsSelectIncludeDiscrepancy
                ' The custom listing has no built-in class, so it is loaded and its formula built
                ' only when the organization's custom file exists.
                Case "radReceiveCustom"
                    If File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsReceiveCustom.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsReceiveCustom.rpt")

                        'SELECTION FORMULA.
                        Call sbrGetSelectString()
                        sSelectionFormula = "{MaterialReceiveInstruction.ReceiveInstID}>0 AND {MaterialReceiveInstruction.OrganizationID}=" & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                            fsSelectByPeriod & fsSelectByBillDone & fsSelectByCategoryID & fsSelectByFieldID & fsSelectBySupplierID & fsSelectByMaterialID & fsSelectIncludeDiscrepancy
                    End If
            End Select

            'REPORT SETTING.
            .ReportName = rptTargetReport
            ' The viewer gets the same company, address, period, title and remark that are passed
            ' below as report parameters.
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            ' The period text is both dates in FORMAT_DATE joined by " ~ ".
            .Period = Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            ' CrystalReportSetting is called after every viewer property above has been assigned.
            .CrystalReportSetting()
        End With

        '傳遞報告參數.
        With rptTargetReport
            ' These parameter names, pfnCompany through pfnRemark, must be defined in every report
            ' used here, whether it is a file or a built-in class.
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            ' The same formula is set on the document itself as well as on the viewer.
            .RecordSelectionFormula = sSelectionFormula
        End With

        'SAVE PARAMETER.
        Call sbrSaveParameter()
    End Sub

    'SUBROUTINE FOR EXIT.
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    'SELECTION STRING
    Private Sub sbrGetSelectString()
        '=============
        'CATEGORY
        '=============
        'CategoryID
        If CInt(fcbCategoryWithMaterial.SelectedValue) = 0 Then
            ' A SelectedValue of 0 means "all", giving an empty fragment; any other ID is appended
            ' unquoted, so 5 becomes " AND {Item.CategoryID} =5".
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithMaterial.SelectedValue)
        End If

        '=============
        'FIELD
        '=============
        'FieldID
        If CInt(fcbFieldWithSupplier.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithSupplier.SelectedValue)
        End If

        '=============
        'SUPPLIER
        '=============
        'SupplierID
        If CInt(fcbSupplierWithReceive.SelectedValue) = 0 Then
            fsSelectBySupplierID = ""
        Else
            ' This filter tests the instruction's SupplierID, while the field filter above tests
            ' the company's FieldID; both can apply at once.
            fsSelectBySupplierID = " AND {MaterialReceiveInstruction.SupplierID} =" & CStr(fcbSupplierWithReceive.SelectedValue)
        End If

        '=============
        'ITEM
        '=============
        'MaterialID.
        If CInt(fcbMaterialNameNo.SelectedValue) = 0 Then
            fsSelectByMaterialID = ""
        Else
            fsSelectByMaterialID = " AND {Material.MaterialID} =" & CInt(fcbMaterialNameNo.SelectedValue)
        End If

        '=============
        'PERIOD
        '=============
        fsSelectByPeriod = " AND {MaterialReceiveInstruction.ReceiveDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)

        '=============
        'BillDone.
        '=============
        Select Case aynBillDone.Text
            ' The period fragment above is always added, with both dates turned into report date
            ' text by clsNebula; the bill-done fragment is added only for "Yes" or "No".
            Case "Yes"
                fsSelectByBillDone = " AND {MaterialReceive.BillDone} = True "
            Case "No"
                fsSelectByBillDone = " AND {MaterialReceive.BillDone} = False "
            Case Else
                fsSelectByBillDone = ""
        End Select

        '=============
        'DISCREPANCY.
        '=============
        If chkIncludeDiscrepancy.Checked Then
            ' When checked, rows with any DiscrepancyInstID are allowed, but ReturnInstID,
            ' DisposeInstID and ReplaceInstID must all be 0. When unchecked, only rows with
            ' DiscrepancyInstID 0 pass.
            fsSelectIncludeDiscrepancy = " AND {MaterialReceive.ReturnInstID} = 0 AND {MaterialReceive.DisposeInstID} = 0 AND {MaterialReceive.ReplaceInstID} = 0 "
        Else
            fsSelectIncludeDiscrepancy = " AND {MaterialReceive.DiscrepancyInstID} = 0 "
        End If
    End Sub

    'DATA GUARD.
    Private Sub sbrDataGuard()
        'PERIOD.
        If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
            ' Preview is disabled while From is later than Till, comparing dates only.
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True

            If (CInt(fcbSupplierWithReceive.SelectedValue) = 0) And (sListBy = "radReceiveBySupplier") Then
            End If
        End If
    End Sub
End Class
