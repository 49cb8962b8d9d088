' Lets the user choose one of four material stock listings (stock value, warehouse stock, material
' in/out, and an optional organization-specific custom listing), narrow it by category, material,
' discontinued flag and date range, and preview it as a Crystal report. Form_Load configures the
' helper classes and controls, restores saved settings for the default listing, and only then sets
' bNotInitialize so that the guarded change handlers begin to react. Each filter change re-runs
' sbrDataGuard, which enables or disables Preview. btnPreview_Click loads the report, rebuilds the
' filter fragments with sbrGetSelectString, joins them into one record selection formula and
' passes everything to crvReportViewer. Title and note text are saved per listing mode after each
' preview.
Imports BusinessSuite2.mdiBusinessSuite2
Public Class frmMaterialStockList
    Inherits System.Windows.Forms.Form

#Region "Var "

    '20060810: Care no change

    '20060810: Class
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Filter fragments come in two parallel sets built by sbrGetSelectString. The fsSelectBy*
    ''' fields target the Warehouse, Item and Material tables, and the fsSelectValueBy* fields
    ''' target the vWarehouse_Stock_Cost view used by the stock value report. Each fragment starts
    ''' with " AND " or is empty, so it can be appended directly to a base condition.
    ''' </summary>
    Dim fsSelectByCategoryID As String
    Dim fsSelectValueByCategoryID As String
    Dim fsSelectByMaterialID As String
    Dim fsSelectValueByMaterialID As String
    Dim fsSelectByPeriod As String
    Dim fsSelectByDisconMaterial As String
    Dim fsSelectValueByDisconMaterial As String

    ''' <summary>
    ''' Holds the complete record selection formula built in btnPreview_Click. It is given both to
    ''' the viewer and to the report document.
    ''' </summary>
    Dim sSelectionFormula As String

    ''' <summary>
    ''' Holds the name of the checked listing radio button, such as "radStockValue". It selects the
    ''' report in btnPreview_Click, forms part of the parameter keys, and drives the rule in
    ''' sbrDataGuard.
    ''' </summary>
    Dim sListBy As String

    Dim htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Stays False until Form_Load has finished its setup, so the guarded handlers ignore the
    ''' change events raised while controls are being filled.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCustomReport As Boolean

    ''' <summary>
    ''' These are form-level fields used as loop variables by sbrControlSetting and the recursive
    ''' sbrScanControl.
    ''' </summary>
    Dim ctlForm As Windows.Forms.Control
    Dim ctlContainer As Windows.Forms.Control

    ''' <summary>
    ''' Holds the current report. btnPreview_Click either loads an .rpt file into it or replaces it
    ''' with a built-in report class, and Form_FormClosed closes and disposes it.
    ''' </summary>
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    Dim MDI As New mdiBusinessSuite2

#End Region

    Private Sub sbrVariable()
    End Sub
    ''' <summary>
    ''' Shows the custom listing option only when the organization has its own report file. With
    ''' ORGANIZATION_ID 3 the padded prefix is "03", so the file checked is EAGLE_PROGRAM_DIRECTORY
    ''' &amp; "03lsWarehouseCustom.rpt"; an ID of 12 stays "12".
    ''' </summary>
    Private Sub sbrApplyOption()

        '20060812: Option
        If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsWarehouseCustom.rpt") Then _
        radWarehouseCustom.Visible = True



        '20060810: Eagle
        With clsEagle

            ' Copies the global connection settings into both helper objects, because later calls
            ' on them in this form depend on these values.
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD

            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY

            .Translate = TRANSLATE_DATASET

        End With

        '20030810: MDI
        With clsMDI

            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD

            .MaterialQuantityDecimal = DECIMAL_MATERIAL_QUANTITY
            .ProductQuantityDecimal = DECIMAL_PRODUCT_QUANTITY
            .UnitCostDecimal = DECIMAL_UNIT_COST
            .UnitPriceDecimal = DECIMAL_UNIT_PRICE
            .PercentDecimal = DECIMAL_PERCENT
            .CurrencyDecimal = DECIMAL_CURRENCY
            .HelpTipDataSet = HELPTIP_DATASET

        End With

        ' The period list is loaded and set to DATA_PERIOD before bNotInitialize is True, so
        ' pcbPeriod_SelectedIndexChanged does not overwrite the dates here. They are set
        ' explicitly below instead.
        With pcbPeriod
            .LoadPeriod()
            .Text = DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(DATA_PERIOD)

    End Sub

    Private Sub sbrApplyConfig()

        'Date Rang Text
        dteDateFrom.CustomFormat = FORMAT_DATE
        ' Both date pickers display dates in the same global format that the report period text
        ' uses.
        dteDateTill.CustomFormat = FORMAT_DATE

        'fcb
        With fcbCategoryWithMaterial

            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()

        End With

        ' The material list starts with no category filter. fcbCategoryName_SelectedIndexChanged
        ' later narrows it with ViewByCategoryID.
        With fcbMaterialNameNo

            .DisplayField = FieldComboBox.eField.Material
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.Material
            .LoadDataSet()
            .ViewOrMaterialIDZero = True

        End With

        '20060810: Report Viewer
        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD

            ' Reads the stored date format choice for this organization and converts it to an
            ' integer for the viewer.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID))
        End With

    End Sub
    ''' <summary>
    ''' Walks every top-level control. sbrScanControl assigns each one a tooltip and then descends
    ''' into nested controls.
    ''' </summary>
    Private Sub sbrControlSetting()

        Dim ctlAllControl As Windows.Forms.Control

        For Each ctlForm In Me.Controls

            ctlAllControl = ctlForm

            sbrScanControl(ctlAllControl)

        Next ctlForm

    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Windows.Forms.Control)

        'Set Control Tool Tips
        With ctlAllControl

            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Recurses only into controls whose type appears in clsMDI.ContainerType, so children
            ' of other control types get no tooltip.
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then

                For Each ctlContainer In .Controls

                    sbrScanControl(ctlContainer)

                Next ctlContainer

            End If

        End With

    End Sub

    ''' <summary>
    ''' Restores the saved settings for this form under the current sListBy. For this reason,
    ''' sListBy must be set before the call, as Form_Load and radListBy_CheckedChanged both do.
    ''' </summary>
    Private Sub sbrApplyParameter()

        '20060810: MDI
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)

    End Sub
    Private Sub sbrSaveParameter()

        With clsNebula

            ' Each key is built from the organization, form name, control name and sListBy, so
            ' every listing mode keeps its own title and note. The whole hashtable is then written
            ' to PARAMETER_PATH.
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)

            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)

        End With

    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '20060810: apply option for the first time only
        sbrApplyOption()
        ' Configuration must run before anything reads the helper classes or combo boxes, because
        ' it sets their connection properties and loads their data.
        sbrApplyConfig()

        '20060810: Control Setting
        If SHOW_TOOL_TIP Then sbrControlSetting()

        '20061127: Foreign Table Move to form_load
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        ' Starts in stock value mode. This must be set before sbrApplyParameter, which uses it to
        ' pick the saved settings.
        sListBy = "radStockValue"

        sbrApplyParameter()

        'Yes No for BOM
        aynDisconMaterial.LoadAllYesNo()

        sbrGetSelectString()

        ' From this point on, the guarded handlers for period, dates, discontinued flag and
        ' listing mode react to changes.
        bNotInitialize = True

        clsEagle.讀組織(ORGANIZATION_ID)

        ' Sets the Preview button's initial enabled state from the starting filter values.
        sbrDataGuard()

        '20060805: Variable
        sbrVariable()

    End Sub

    ''' <summary>
    ''' Removes this form's name from the global list of open forms.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    ''' <summary>
    ''' Releases the report document that this form owns once the form has closed.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        ' Enforces a minimum size of 1016 by 656; any smaller resize is pushed back to these
        ' values.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656

    End Sub

    ''' <summary>
    ''' This handler is not guarded by bNotInitialize; it relies on IsNumeric and NotLoadDataSet
    ''' instead. VB's And evaluates both operands.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged

        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet Then
            With fcbMaterialNameNo

                ' Limits the material list to the chosen category and resets it to 0. A material
                ' value of 0 makes sbrGetSelectString drop the material filter.
                .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
                .SelectedValue = 0

            End With
            sbrDataGuard()
            sbrVariable()
        End If


    End Sub

    Private Sub fcbMaterialNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbMaterialNameNo.SelectedIndexChanged

        ' Only a numeric selection made outside a data load re-checks the Preview button.
        If IsNumeric(fcbMaterialNameNo.SelectedValue) And fcbMaterialNameNo.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the material list so that it shows only discontinued materials, only active
    ''' materials, or all materials. Any text other than "Yes" or "No" maps to None.
    ''' </summary>
    Private Sub aynDisconMaterial_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynDisconMaterial.SelectedIndexChanged

        If bNotInitialize Then

            With fcbMaterialNameNo

                Select Case aynDisconMaterial.Text
                    Case "Yes"
                        .FindByDiscon = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDiscon = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDiscon = FieldComboBox.eBoolean.None
                End Select

                .DisplayField = FieldComboBox.eField.Material

                .LoadDataSet()
            End With

            sbrDataGuard()

        End If

    End Sub
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged

        ' Copies the chosen period's date range into the pickers. Each assignment raises
        ' dteDate_ValueChanged, which keeps the two dates in order.
        If bNotInitialize Then
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill

            '20060818: Variable
            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Keeps the range valid by moving the other picker. For example, if From is moved to the 10th
    ''' while Till is the 5th, Till becomes the 10th. The second ValueChanged event that follows
    ''' finds the dates in order and changes nothing.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged

        If bNotInitialize Then


            If CType(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then dteDateTill.Value = dteDateFrom.Value.Date
            End If

            If CType(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then dteDateFrom.Value = dteDateTill.Value.Date
            End If

            sbrVariable()
        End If

    End Sub
    ''' <summary>
    ''' Handles all four listing radio buttons. The sender's name becomes sListBy, and then the
    ''' saved settings for that mode are re-applied and the Preview guard is re-checked.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radStockValue.CheckedChanged, radWarehouseStock.CheckedChanged, radMaterialInOut.CheckedChanged, radWarehouseCustom.CheckedChanged

        If bNotInitialize Then

            sListBy = CType(sender, RadioButton).Name

            sbrApplyParameter()
            sbrDataGuard()

        End If

    End Sub

    ''' <summary>
    ''' Opens the label editor on this form. An empty rsNewText counts as no change and skips the
    ''' update.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            '20051109: Declare the form
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl,
                                                                                .rsNewText, .rsShortForm, .rbReverse)

                ' Re-assigns the translation dataset to clsEagle after the labels have been
                ' changed.
                clsEagle.Translate = TRANSLATE_DATASET
            End If

            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        '20060810: Help Form
        Dim frmHelp As New frmHelp
        With frmHelp

            ' Loads help text using the form's name for both arguments and shows it in a modal
            ' dialog.
            clsEagle.讀幫助(Me.Name, Me.Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()

            .Dispose()
        End With

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' Collects report object settings. Each helper call below takes the hashtable and returns
        ' it, and the result is passed on to the next call.
        Dim htObjectSetting As New Hashtable

        'RESET
        With crvReportViewer

            Select Case sListBy
                Case "radStockValue"

                    'Load Report
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialStockValue.rpt") Then
                        ' A file named with the padded organization prefix, such as
                        ' "01lsMaterialStockValue.rpt", takes priority over the built-in report.
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialStockValue.rpt")
                    Else

                        ' With no custom file, the previous document is closed and disposed and
                        ' replaced with the built-in report class. Its fonts, number decimals and
                        ' object settings are then prepared for the viewer.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialStockValue

                        '20060810: Report Object
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        htObjectSetting =
                        clsMDI.換所有報告物件字型(htObjectSetting,
                                        rptTargetReport,
                                        FONT_REPORT)
                        htObjectSetting =
                        clsMDI.換數目報告物件小數點(htObjectSetting, rptTargetReport)

                        htObjectSetting =
                        clsEagle.維散列表_報告物件設定(htObjectSetting,
                                            ORGANIZATION_ID,
                                            clsNebula.取最後資料(rptTargetReport.ToString, "."c),
                                            0,
                                            0,
                                            0,
                                            False)

                        .ReportObjectSetting = htObjectSetting

                    End If

                    ' Fragments are rebuilt just before use, so the formula reflects the current
                    ' combo box and date values.
                    sbrGetSelectString()

                    ' The stock value report filters on the view and uses no period fragment. For
                    ' example, organization 1, category 5, material 0 and flag "Yes" give "...
                    ' OrganizationID}=1 AND {vWarehouse_Stock_Cost.CategoryID} =5 AND
                    ' {vWarehouse_Stock_Cost.DisconMaterial} = True ".
                    sSelectionFormula = _
                        "{vWarehouse_Stock_Cost.MaterialID} >0 AND {vWarehouse_Stock_Cost.QuoteID} =0 AND {vWarehouse_Stock_Cost.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectValueByCategoryID & fsSelectValueByMaterialID & fsSelectValueByDisconMaterial


                Case "radWarehouseStock"

                    'Load Report
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialStock.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialStock.rpt")
                    Else

                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialStock

                        '20060810: Report Object
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        htObjectSetting =
                        clsMDI.換所有報告物件字型(htObjectSetting,
                                        rptTargetReport,
                                        FONT_REPORT)
                        htObjectSetting =
                        clsMDI.換數目報告物件小數點(htObjectSetting, rptTargetReport)

                        htObjectSetting =
                        clsEagle.維散列表_報告物件設定(htObjectSetting,
                                            ORGANIZATION_ID,
                                            clsNebula.取最後資料(rptTargetReport.ToString, "."c),
                                            0,
                                            0,
                                            0,
                                            False)

                        .ReportObjectSetting = htObjectSetting

                    End If

                    sbrGetSelectString()

                    ' Warehouse stock uses the table fragments but no date range.
                    sSelectionFormula = _
                        "{Warehouse.WarehouseID} >0 AND {Warehouse.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByDisconMaterial


                Case "radMaterialInOut"

                    'Load Report
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialInOut.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsMaterialInOut.rpt")
                    Else

                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialInOut

                        '20060810: Report Object
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                        htObjectSetting =
                        clsMDI.換所有報告物件字型(htObjectSetting,
                                        rptTargetReport,
                                        FONT_REPORT)
                        htObjectSetting =
                        clsMDI.換數目報告物件小數點(htObjectSetting, rptTargetReport)

                        htObjectSetting =
                        clsEagle.維散列表_報告物件設定(htObjectSetting,
                                            ORGANIZATION_ID,
                                            clsNebula.取最後資料(rptTargetReport.ToString, "."c),
                                            0,
                                            0,
                                            0,
                                            False)

                        .ReportObjectSetting = htObjectSetting

                    End If

                    sbrGetSelectString()


                    ' The in/out listing is the only built-in mode that appends fsSelectByPeriod,
                    ' which limits WarehouseDate to the picker range.
                    sSelectionFormula = _
                        "{Warehouse.WarehouseID} >0 AND {Warehouse.OrganizationID}=" & ORGANIZATION_ID.ToString &
                            fsSelectByPeriod & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByDisconMaterial

                ' The custom report is used only when its file exists. It applies the same filters
                ' as the in/out listing, including the period.
                Case "radWarehouseCustom"

                    'Load Report
                    If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY &
                                        ORGANIZATION_ID.ToString.PadLeft(2, "0") &
                                        "lsWarehouseCustom.rpt") Then


                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY &
                                        ORGANIZATION_ID.ToString.PadLeft(2, "0") &
                                        "lsWarehouseCustom.rpt")


                        sbrGetSelectString()

                        sSelectionFormula =
                            "{Warehouse.WarehouseID} >0 AND {Warehouse.OrganizationID}=" & ORGANIZATION_ID.ToString &
                                fsSelectByPeriod & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByDisconMaterial


                    End If

                Case Else
            End Select

            ' The viewer receives the report and its header values, then CrystalReportSetting
            ' applies them.
            .ReportName = rptTargetReport

            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            ' Period text is produced in FORMAT_DATE as "From ~ Till". The same string is sent
            ' below as the pfnPeriod parameter.
            .Period = Format(dteDateFrom.Value.Date, FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, FORMAT_DATE)
            .Title = txtReportTitle.Text

            .Remark = txtReportNote.Text


            .SelectionFormula = sSelectionFormula

            .CrystalReportSetting()

        End With

        '20060810: Crystal Report Parameter Field
        With rptTargetReport
            '20060205: Crystal Report Parameter
            '20041022: Note
            'send a paramter string with ""
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            ' The same header values are also passed as report parameters by name (pfnCompany,
            ' pfnAddress, pfnPeriod, pfnTitle, pfnRemark), together with the selection formula.
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, FORMAT_DATE) & " ~ " &
                                            Format(dteDateTill.Value.Date, FORMAT_DATE))

            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Saves the title and note only after a preview, under the current listing mode.
        sbrSaveParameter()

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the filter fragments. CInt of an empty selection gives 0, which is treated as "all"
    ''' and produces an empty fragment.
    ''' </summary>
    Private Sub sbrGetSelectString()

        '20060810: revised

        '20050103: category
        If CInt(fcbCategoryWithMaterial.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
            fsSelectValueByCategoryID = ""
        Else
            ' Category 7 gives " AND {Item.CategoryID} =7" for the table reports and " AND
            ' {vWarehouse_Stock_Cost.CategoryID} =7" for the view.
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithMaterial.SelectedValue)
            fsSelectValueByCategoryID = " AND {vWarehouse_Stock_Cost.CategoryID} =" & CStr(fcbCategoryWithMaterial.SelectedValue)
        End If

        If CInt(fcbMaterialNameNo.SelectedValue) = 0 Then
            fsSelectByMaterialID = ""
            fsSelectValueByMaterialID = ""
        Else
            fsSelectByMaterialID = " AND {Warehouse.MaterialID} =" & CInt(fcbMaterialNameNo.SelectedValue)
            fsSelectValueByMaterialID = " AND {vWarehouse_Stock_Cost.MaterialID} =" & CInt(fcbMaterialNameNo.SelectedValue)
        End If

        ' The period fragment is always built, but only the in/out and custom formulas use it.
        fsSelectByPeriod = " AND {Warehouse.WarehouseDate} IN DATETIME " &
                                        clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)


        ' Matches the discontinued selector's text exactly. "Yes" and "No" add a Boolean test, and
        ' anything else adds no filter.
        Select Case aynDisconMaterial.Text
            Case "Yes"
                fsSelectByDisconMaterial = " AND {Material.DisconMaterial} = True "
                fsSelectValueByDisconMaterial = " AND {vWarehouse_Stock_Cost.DisconMaterial} = True "
            Case "No"
                fsSelectByDisconMaterial = " AND {Material.DisconMaterial} = False "
                fsSelectValueByDisconMaterial = " AND {vWarehouse_Stock_Cost.DisconMaterial} = False "
            Case Else
                fsSelectByDisconMaterial = ""
                fsSelectValueByDisconMaterial = ""
        End Select

    End Sub
    Private Sub sbrDataGuard()
        With fcbMaterialNameNo
            ' VB's And binds tighter than Or, so Preview is disabled when the in/out listing has
            ' no material chosen, or when From is after Till. For example, stock value mode with
            ' material 0 leaves Preview enabled.
            If CInt(.SelectedValue) = 0 And sListBy = "radMaterialInOut" Or dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                btnPreview.Enabled = False
            Else
                btnPreview.Enabled = True
            End If
        End With

    End Sub

End Class
