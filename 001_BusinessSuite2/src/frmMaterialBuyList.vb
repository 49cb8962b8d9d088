' Filters material purchase records and previews them in Crystal Reports, in one of several
' layouts: grouped by category, supplier or employee, as a summary, or as an optional
' organization-specific custom file. Form_Load first applies shared connection, format and period
' settings from mdiBusinessSuite2 to the helper classes, combo boxes and date pickers. It then
' restores saved parameters and sets bNotInitialize, after which the period, date, payment and
' radio handlers start reacting. sbrGetSelectString turns each combo, picker and payment choice
' into a record-selection clause. btnPreview_Click joins those clauses, picks a report for the
' checked radio button, passes both to the viewer and the report, and then saves the title and
' note for that listing mode.
Option Explicit On 
Imports System.ComponentModel

''' <summary>
''' Keeps the listing mode and the filter clauses as fields, so each Preview can rebuild the formula
''' from the current state of the controls.
''' </summary>
Public Class frmMaterialBuyList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Each fsSelectBy field holds one clause that begins with " AND ", or an empty string when
    ''' that filter is off. sbrGetSelectString rebuilds all six before each preview formula is
    ''' assembled.
    ''' </summary>
    Private fsSelectByFieldID As String
    Private fsSelectBySupplierID As String
    Private fsSelectByCategoryID As String
    Private fsSelectByMaterialID As String
    Private fsSelectByPeriod As String
    Private fsSelectByBuyCollectionDone As String
    ''' <summary>
    ''' Full record-selection formula handed to both the viewer and the report. It keeps its last
    ''' value when a preview case builds nothing.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked listing radio button. It selects the report case in btnPreview_Click and
    ''' is part of every saved-parameter key, so the title and note are stored separately for each
    ''' mode.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False while Form_Load fills the controls, so the period, date, payment and radio
    ''' handlers ignore the events raised during setup. It becomes True only after the first
    ''' selection string is built.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean
    Private ctlForm As Control
    Private ctlContainer As Control
    ''' <summary>
    ''' Report shown in the viewer. Preview either loads a disk file into it or replaces it with a
    ''' new built-in report object, and Form_FormClosed closes and disposes whichever object it
    ''' holds at the end.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    Private MDI As New mdiBusinessSuite2

    '========================================================================================
    ' Class Procedure
    '========================================================================================

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrVariable()

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrApplyOption()
        ' Must run before sbrApplyConfig and before any handler reads the pickers, because it sets
        ' the helpers' connection settings and the default dates.
        Dim sFilePath As String

        '檢查文件是否存在
        sFilePath = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                  & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                  & "lsBuyCustom.rpt"
        ' The path is the program directory, then the organization ID padded to two digits, then
        ' the file name; for example, ID 7 gives ...07lsBuyCustom.rpt. The custom option is shown
        ' only when that file exists, and btnPreview_Click checks the same path again.
        If System.IO.File.Exists(sFilePath) Then radBuyCustom.Visible = True

        '設定EagleClass
        With clsEagle
            ' EagleClass gets the same server, database and login as clsMDI and the report viewer,
            ' plus the translation dataset its translation calls rely on.
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With

        '設定clsMDI
        With clsMDI
            ' clsMDI gets the decimal-place settings that Preview uses for number objects in
            ' built-in reports, and the help-tip dataset that sbrScanControl reads.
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



        '設定Period Combo Boxes
        With pcbPeriod
            ' Periods are loaded before Text is set, so the shared data period can be found in the
            ' list. Because bNotInitialize is still False, the resulting SelectedIndexChanged
            ' leaves the pickers alone.
            .LoadPeriod()
            .Text = mdiBusinessSuite2.DATA_PERIOD
        End With
        '設定日期顯示格式及內容
        '期間顯示
        With dteDateFrom
            ' The pickers start at the bounds clsNebula returns for the shared data period. Later
            ' period changes take pcbPeriod's own pyDateFrom and pyDateTill instead.
            .Value = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
        End With
        With dteDateTill
            .Value = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
        End With


    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrApplyConfig()
        ' Points each filter combo box at its data and loads it. The Find settings assigned before
        ' LoadDataSet decide which rows the list holds, so they must stay ahead of that call.
        With Me

            '設定顯示的日期格式
            dteDateFrom.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
            dteDateTill.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
            '設定各Field Combo Boxes要顯示的欄位
            '   設定Field Name
            With fcbFieldWithSupplier
                .DisplayField = FieldComboBox.eField.FieldWithCompany
                .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.FieldWithCompany
                .LoadDataSet()
            End With
            '   設定Supplier Name
            With fcbSupplierWithBuy
                .DisplayField = FieldComboBox.eField.SupplierWithBuy
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                ' The supplier list starts limited to entries whose done flag is No.
                ' aynFullPayment_SelectedIndexChanged reloads it whenever the payment choice
                ' changes after setup.
                .FindByDone = FieldComboBox.eBoolean.No
                .DisplayField = FieldComboBox.eField.SupplierWithBuy
                .LoadDataSet()
                ' Set after loading. sbrGetSelectString treats a selected value of 0 as no
                ' supplier filter, and the field handler resets this box to 0.
                .ViewOrSupplierIDZero = True
            End With
            '   設定Category Name
            With fcbCategoryWithMaterial
                .DisplayField = FieldComboBox.eField.CategoryWithItem
                .FindByItemGroup = FieldComboBox.eItemGroup.Material
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.CategoryWithItem
                .LoadDataSet()
            End With
            '   設定ItemNameNoSpecification 
            With fcbMaterialNameNo
                .DisplayField = FieldComboBox.eField.Material
                .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.Material
                .LoadDataSet()
                ' As with suppliers, a material value of 0 means no material clause; the category
                ' handler and the summary mode both reset this box to 0.
                .ViewOrMaterialIDZero = True
            End With

            '設定Report Viewer
            With crvReportViewer
                .ServerName = mdiBusinessSuite2.SERVER_NAME
                .Database = mdiBusinessSuite2.DATABASE
                .UserID = mdiBusinessSuite2.USER_ID
                .Password = mdiBusinessSuite2.PASSWORD
                ' The viewer's date format is the option value stored for the organization under
                ' this key, converted with CInt, so the stored text must be numeric.
                .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID))
            End With

        End With
    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrControlSetting()

        ' Walks only the form's top-level controls; nested controls are reached through the
        ' recursion in sbrScanControl. The field ctlForm serves as the loop variable here.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next ctlForm

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlForm As Control

        ctlForm = ctlAllControl
        ' Each control's tooltip is the help text clsMDI finds for this form name and control
        ' name, passed through EagleClass translation.
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlForm.Name)))

        ' Only controls whose exact runtime type appears in clsMDI.ContainerType are searched for
        ' children. Array.IndexOf compares Type objects, so a derived container type that is not
        ' in the list is not descended into.
        If Array.IndexOf((clsMDI.ContainerType), ctlForm.GetType) >= 0 Then
            For Each ctlContainer In ctlForm.Controls
                sbrScanControl(ctlContainer)
            Next ctlContainer
        End If

        ctlForm = Nothing

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrApplyParameter()
        With Me
            ' Restores saved control values from the shared parameter hashtable. sListBy is passed
            ' along, and the keys written in sbrSaveParameter include it, so Form_Load sets
            ' sListBy before calling this and the radio handler calls it again after a mode
            ' change.
            clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", sListBy, mdiBusinessSuite2.PARAMETER_HASHTABLE)
        End With

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrSaveParameter()

        ' Stores the title and note under keys built from the organization ID, form name, control
        ' name and listing mode. It then writes the whole shared hashtable to PARAMETER_PATH,
        ' including entries that belong to other forms.
        With clsNebula
            '存報告Parameter到Hashtable，再存到檔案
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                      clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), _
                      txtReportTitle.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                     clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), _
                     txtReportNote.Text)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With

    End Sub

    '======================================================================================
    ' System Event
    '======================================================================================

    '--------------------------------------------------------------------------------------
    ' Procedure 	: Form Event
    ' Description	: 
    '
    '
    '								 
    '--------------------------------------------------------------------------------------
    '
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Default Period
        sbrApplyOption()

        ' 設定各控制項的初始值
        sbrApplyConfig()

        '顯示忠言逆耳
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then sbrControlSetting()

        ' Translate the form
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Default listing mode. It must be assigned before sbrApplyParameter because the parameter
        ' keys depend on it, and it stays in effect until the user checks another radio button
        ' after setup.
        sListBy = "radBuyByCategory"
        ' Apply Program Parameter
        sbrApplyParameter()

        ' 載入有/無
        aynFullPayment.LoadAllYesNo()

        ' 取得查詢語法
        sbrGetSelectString()

        ' Handlers guarded by this flag respond from here on; everything above ran with them
        ' muted.
        bNotInitialize = True

        ' Preview later reads psCompanyName and ptLocationContact from clsEagle for the report
        ' header and parameters.
        clsEagle.讀組織(mdiBusinessSuite2.ORGANIZATION_ID)

        '資料檢查
        sbrDataGuard()

        '其他
        sbrVariable()

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Form Event
    ' Description	: 
    '
    '
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing

        '清除Array List
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    ''' <summary>
    ''' Runs after Form_Closing has removed the form from FORM_OPEN_ARRAYLIST. It releases whichever
    ''' report object the last preview left in rptTargetReport.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        rptTargetReport.Close()
        rptTargetReport.Dispose()

    End Sub


    '----------------------------------------------------------------------------------------
    ' Procedure 	: Form Event
    ' Description	: 
    '
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged

        ' 最小表格大小
        If Me.Width < 1016 Then Me.Width = 1016
        ' The form cannot shrink below 1016 by 656. Setting Width or Height here raises
        ' SizeChanged again, but that second pass finds both values within range and changes
        ' nothing.
        If Me.Height < 656 Then Me.Height = 656

    End Sub
    '======================================================================================
    ' FieldComboBox Event
    '======================================================================================

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged

        ' Acts only on a numeric selection made after the combo has finished loading. It narrows
        ' the material list to the chosen category and resets the material choice to 0, so a
        ' material from another category cannot stay selected.
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet Then
            With fcbMaterialNameNo
                .ViewByCategoryID = CInt(fcbCategoryWithMaterial.SelectedValue)
                .SelectedValue = 0
            End With

            '資料檢查
            sbrDataGuard()

            '其他
            sbrVariable()
        End If

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: FieldComboBox Event
    ' Description	: 
    '
    '					
    '----------------------------------------------------------------------------------------
    '
    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged

        ' Same pattern for fields: the supplier list is narrowed to the chosen field and the
        ' supplier choice goes back to 0, which means no supplier clause.
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then
            With fcbSupplierWithBuy
                .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
                .SelectedValue = 0
            End With

            '資料檢查
            sbrDataGuard()

            '其他
            sbrVariable()
        End If

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: FieldComboBox Event
    ' Description	: 
    '
    '					
    '---------------------------------------------------------------------------------------- 
    '
    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fcbSupplierWithBuy.SelectedIndexChanged

        ' A supplier change alters no other control; it only re-runs the date check.
        If IsNumeric(fcbSupplierWithBuy.SelectedValue) And fcbSupplierWithBuy.NotLoadDataSet Then
            '資料檢查
            sbrDataGuard()

            '其他
            sbrVariable()
        End If

    End Sub

    '======================================================================================
    ' YesNoComboBox Event
    '======================================================================================

    '--------------------------------------------------------------------------------------
    ' Procedure 	: YesNoComboBox Event
    ' Description	: 
    '
    '								
    '--------------------------------------------------------------------------------------
    '
    Private Sub aynFullPayment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynFullPayment.SelectedIndexChanged

        '要先有PeriodComboBox
        If bNotInitialize Then
            ' Reloads the supplier list, filtered by done state, to match the payment choice. Any
            ' text other than exactly "Yes" or "No", including blank, removes the filter; the same
            ' text also chooses the payment clause in sbrGetSelectString.
            With fcbSupplierWithBuy
                Select Case aynFullPayment.Text
                    Case "Yes"
                        .FindByDone = FieldComboBox.eBoolean.Yes
                    Case "No"
                        .FindByDone = FieldComboBox.eBoolean.No
                    Case Else
                        .FindByDone = FieldComboBox.eBoolean.None
                End Select

                .DisplayField = FieldComboBox.eField.SupplierWithBuy
                .LoadDataSet()
            End With

        End If

    End Sub

    '======================================================================================
    ' PeriodComboBox Event
    '======================================================================================

    '--------------------------------------------------------------------------------------
    ' Procedure 	: PeriodComboBox Event
    ' Description	: 
    '
    '							 
    '--------------------------------------------------------------------------------------
    '
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        ' Copies the chosen period's bounds into the pickers. From is set first, so if the new
        ' From passes the old Till, dteDate_ValueChanged pulls Till up before it is overwritten
        ' with pyDateTill.
        If bNotInitialize Then
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            '資料檢查
            sbrDataGuard()
        End If
    End Sub

    '======================================================================================
    ' DateTimePicker Event
    '======================================================================================

    Private Sub dteDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged

        If bNotInitialize Then
            ' Keeps From no later than Till by moving the picker that was not edited. For example,
            ' From set to day 10 while Till is on day 5 moves Till to day 10. That assignment
            ' raises ValueChanged for Till, which then finds the two equal and changes nothing.
            If DirectCast(sender, DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            ' The reverse case: Till moved before From drags From back to Till's date, and only
            ' the Date part is copied.
            If DirectCast(sender, DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            '資料檢查
            sbrDataGuard()
        End If

    End Sub

    '======================================================================================
    ' RadioButton Event
    '======================================================================================

    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radBuyCustom.CheckedChanged, radBuySummary.CheckedChanged, radBuyByCategory.CheckedChanged, radBuyByEmployee.CheckedChanged, radBuyBySupplier.CheckedChanged

        '要先有List
        If bNotInitialize Then

            ' CheckedChanged fires for the button being cleared as well as the one being checked,
            ' and Checked is not tested here. sListBy therefore ends with the name of whichever
            ' button raised the event last.
            sListBy = DirectCast(sender, RadioButton).Name
            '設定章節高度
            sbrApplyParameter()

            With fcbCategoryWithMaterial
                ' The summary layout takes no category or material filter. Both boxes are reset to
                ' 0 and disabled, and the summary formula in btnPreview_Click leaves out those two
                ' clauses.
                If sListBy = "radBuySummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With

            With fcbMaterialNameNo
                If sListBy = "radBuySummary" Then
                    .SelectedValue = 0
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            End With
        End If

    End Sub

    '======================================================================================
    ' ContextMenu Event
    '======================================================================================

    '----------------------------------------------------------------------------------------
    ' Procedure 	: ContextMenu Event
    ' Description	: 
    '
    '      				
    '----------------------------------------------------------------------------------------
    '
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        ' Shows frmChangeLabel modally for this form. An empty rsNewText after the dialog closes
        ' means no label is changed.
        Dim frmChange As New frmChangeLabel
        With frmChange
            '把現在這個Form設定到frmChangeLabel的rfrmScannedForm物件
            .rfrmScannedForm = Me
            '顯示frmChangeLabel
            .ShowDialog()
            '把設定的資料翻譯
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' After clsMDI applies the new text to the affected controls, EagleClass is
                ' pointed at the shared translation dataset again.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
        End With
        ' Dispose is needed because a form shown with ShowDialog is not disposed when it closes.
        frmChange.Dispose()

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: ContextMenu Event
    ' Description	: 
    '
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click

        Dim frmHelp As New frmHelp
        With frmHelp

            ' Looks up help with the form name as both form and control, which yields the
            ' form-level title and note that clsEagle exposes as psHelpTipTitle and psHelpTipNote.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()
        End With
        frmHelp.Dispose()

    End Sub

    '======================================================================================
    ' Button Event
    '======================================================================================

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Button Event
    ' Description	:
    '				
    '----------------------------------------------------------------------------------------
    '
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' This local hashtable shadows the field of the same name, so every preview starts from
        ' empty report-object settings.
        Dim htReportObjectSetting As New Hashtable

        With crvReportViewer
            ' Each mode first looks for an organization-specific file named as in sbrApplyOption,
            ' such as 07lsMaterialBuyByCategory.rpt for ID 7, and loads it. Otherwise it swaps in
            ' the built-in report class and builds font, decimal, object and section settings for
            ' the viewer.
            Select Case sListBy
                Case "radBuyByCategory"
                    Dim sFilePath As String

                    sFilePath = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                              & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                              & "lsMaterialBuyByCategory.rpt"
                    If System.IO.File.Exists(sFilePath) Then
                        ' A file loaded from disk gets none of the font, decimal or section
                        ' settings, and the viewer's ReportObjectText and ReportObjectSetting keep
                        ' whatever an earlier preview assigned.
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                                           & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                                           & "lsMaterialBuyByCategory.rpt")
                    Else
                        ' The previous report object is closed and disposed before being replaced,
                        ' which releases its resources.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialBuyByCategory
                        '取報告讀取資料
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        '設字型
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, _
                                                                        rptTargetReport, _
                                                                        mdiBusinessSuite2.FONT_REPORT)
                        '設小數點
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, _
                                                                        rptTargetReport)

                        ' Object settings are recorded under the organization and the last
                        ' "."-separated part of the report's ToString text, with zeros and False
                        ' for the remaining arguments.
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, _
                                                                                mdiBusinessSuite2.ORGANIZATION_ID, _
                                                                                clsNebula.取最後資料(rptTargetReport.ToString(), "."c), _
                                                                                0, 0, 0, False)
                        ' The detail section receives Not chkHideDetail.Checked, so a ticked box
                        ' passes False for secDetail.
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, _
                                                                                rptTargetReport, _
                                                                                "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    '取Select語法
                    sbrGetSelectString()
                    ' sbrGetSelectString runs just before this so that the clauses reflect the
                    ' current controls. Example: organization 3, supplier 12, all other boxes at 0
                    ' and payment "Yes" give {MaterialBuyInstruction.BuyInstID}>0 AND
                    ' {MaterialBuyInstruction.OrganizationID}=3 AND
                    ' {MaterialBuyInstruction.SupplierID} =12, followed by the BuyDate range and
                    ' BuyPaymentDone = True.
                    sSelectionFormula = "{MaterialBuyInstruction.BuyInstID}>0 AND {MaterialBuyInstruction.OrganizationID}=" _
                                & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                fsSelectByFieldID & fsSelectBySupplierID & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByPeriod & fsSelectByBuyCollectionDone

                ' Same steps as the category case, using the supplier layout and the same full
                ' formula.
                Case "radBuyBySupplier"
                    Dim sFilePath As String

                    sFilePath = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                              & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                              & "lsMaterialBuyBySupplier.rpt"
                    If System.IO.File.Exists(sFilePath) Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                                           & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                                           & "lsMaterialBuyBySupplier.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialBuyBySupplier
                        '取報告讀取資料
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        '設字型
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, _
                                                                        rptTargetReport, _
                                                                        mdiBusinessSuite2.FONT_REPORT)
                        '設小數點
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, _
                                                                        rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, _
                                                                                mdiBusinessSuite2.ORGANIZATION_ID, _
                                                                                clsNebula.取最後資料(rptTargetReport.ToString(), "."c), _
                                                                                0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, _
                                                                                rptTargetReport, _
                                                                                "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    '取Select語法
                    sbrGetSelectString()
                    sSelectionFormula = "{MaterialBuyInstruction.BuyInstID}>0 AND {MaterialBuyInstruction.OrganizationID}=" _
                                & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                fsSelectByFieldID & fsSelectBySupplierID & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByPeriod & fsSelectByBuyCollectionDone

                ' Same steps again with the employee layout; the employee grouping comes from the
                ' report itself, since the formula adds no employee clause.
                Case "radBuyByEmployee"
                    Dim sFilePath As String

                    sFilePath = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                              & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                              & "lsMaterialBuyByEmployee.rpt"
                    If System.IO.File.Exists(sFilePath) Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                                           & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                                           & "lsMaterialBuyByEmployee.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialBuyByEmployee
                        '取報告讀取資料
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        '設字型
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, _
                                                                        rptTargetReport, _
                                                                        mdiBusinessSuite2.FONT_REPORT)
                        '設小數點
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, _
                                                                        rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, _
                                                                                mdiBusinessSuite2.ORGANIZATION_ID, _
                                                                                clsNebula.取最後資料(rptTargetReport.ToString(), "."c), _
                                                                                0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, _
                                                                                rptTargetReport, _
                                                                                "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    '取Select語法
                    sbrGetSelectString()
                    sSelectionFormula = "{MaterialBuyInstruction.BuyInstID}>0 AND {MaterialBuyInstruction.OrganizationID}=" _
                                & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                fsSelectByFieldID & fsSelectBySupplierID & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByPeriod & fsSelectByBuyCollectionDone
                    '====================================================================================================================================================================================
                Case "radBuySummary"
                    Dim sFilePath As String

                    sFilePath = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                              & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                              & "lsMaterialBuySummary.rpt"
                    If System.IO.File.Exists(sFilePath) Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                                           & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                                           & "lsMaterialBuySummary.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialBuySummary
                        '取報告讀取資料
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                        '設字型
                        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, _
                                                                        rptTargetReport, _
                                                                        mdiBusinessSuite2.FONT_REPORT)
                        '設小數點
                        htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, _
                                                                        rptTargetReport)

                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, _
                                                                                mdiBusinessSuite2.ORGANIZATION_ID, _
                                                                                clsNebula.取最後資料(rptTargetReport.ToString(), "."c), _
                                                                                0, 0, 0, False)
                        htReportObjectSetting = clsMDI.維散列表_改報告區域設定(htReportObjectSetting, _
                                                                                rptTargetReport, _
                                                                                "secDetail", Not chkHideDetail.Checked)
                        .ReportObjectSetting = htReportObjectSetting
                    End If

                    '取Select語法
                    sbrGetSelectString()
                    ' The summary formula leaves out the category and material clauses, in line
                    ' with the radio handler forcing those boxes to 0 and disabling them.
                    sSelectionFormula = "{MaterialBuyInstruction.BuyInstID}>0 AND {MaterialBuyInstruction.OrganizationID}=" _
                                & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                fsSelectByFieldID & fsSelectBySupplierID & fsSelectByPeriod & fsSelectByBuyCollectionDone
                    '=====================================================================================================================================================================================
                Case "radBuyCustom"
                    Dim sFilePath As String

                    sFilePath = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                              & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                              & "lsBuyCustom.rpt"
                    ' The custom layout has no built-in fallback. When the file is missing, this
                    ' case sets neither the report nor sSelectionFormula, so the viewer receives
                    ' the values left by the previous preview.
                    If System.IO.File.Exists(sFilePath) Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY _
                                           & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) _
                                           & "lsBuyCustom.rpt")
                        '取Select語法
                        sbrGetSelectString()
                        sSelectionFormula = "{MaterialBuyInstruction.BuyInstID}>0 AND {MaterialBuyInstruction.OrganizationID}=" _
                                    & mdiBusinessSuite2.ORGANIZATION_ID.ToString & _
                                    fsSelectByFieldID & fsSelectBySupplierID & fsSelectByCategoryID & fsSelectByMaterialID & fsSelectByPeriod & fsSelectByBuyCollectionDone
                    End If
            End Select

            ' Header values and the formula are set on the viewer before CrystalReportSetting is
            ' called to apply them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            ' The period text is both picker dates in FORMAT_DATE, joined by " ~ ".
            .Period = Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()

        End With

        ' The same header values are also written into the report's own parameters and
        ' record-selection formula, so these parameter names must match parameter fields defined
        ' in the loaded or built-in report.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, mdiBusinessSuite2.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, mdiBusinessSuite2.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With
        ' Title and note are saved only after a preview, under the sListBy that was current for
        ' it.
        sbrSaveParameter()

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Button Event
    ' Description	:
    '				
    '----------------------------------------------------------------------------------------
    '
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click

        ' Close raises Form_Closing and then Form_FormClosed, which clear the open-form entry and
        ' release the report.
        Me.Close()

    End Sub

    '======================================================================================
    ' Class Procedure
    '======================================================================================

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrGetSelectString()

        ' CInt of Nothing is 0, so an empty selection adds no clause, just as a chosen 0 does.
        If CInt(fcbFieldWithSupplier.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            ' IDs are inserted into the formula as bare numbers, with no quotes, since they
            ' compare against numeric fields.
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithSupplier.SelectedValue)
        End If

        If CInt(fcbSupplierWithBuy.SelectedValue) = 0 Then
            fsSelectBySupplierID = ""
        Else
            fsSelectBySupplierID = " AND {MaterialBuyInstruction.SupplierID} =" & CStr(fcbSupplierWithBuy.SelectedValue)
        End If

        If CInt(fcbCategoryWithMaterial.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithMaterial.SelectedValue)
        End If

        If CInt(fcbMaterialNameNo.SelectedValue) = 0 Then
            fsSelectByMaterialID = ""
        Else
            fsSelectByMaterialID = " AND {Material.MaterialID} =" & CStr(fcbMaterialNameNo.SelectedValue)
        End If


        ' The date range is always applied. Both ends are the pickers' Date parts converted by
        ' clsNebula into report date text, and Crystal's IN ... TO range includes both ends.
        fsSelectByPeriod = " AND {MaterialBuyInstruction.BuyDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)
        ' Uses the same "Yes"/"No" text test as aynFullPayment_SelectedIndexChanged; any other
        ' value leaves the payment clause empty.
        Select Case aynFullPayment.Text
            Case "Yes"
                fsSelectByBuyCollectionDone = " AND {MaterialBuyInstruction.BuyPaymentDone} = True "
            Case "No"
                fsSelectByBuyCollectionDone = " AND {MaterialBuyInstruction.BuyPaymentDone} = False "
            Case Else
                fsSelectByBuyCollectionDone = ""
        End Select

    End Sub

    '----------------------------------------------------------------------------------------
    ' Procedure 	: Class Defive
    ' Description	:
    '								
    '----------------------------------------------------------------------------------------
    '
    Private Sub sbrDataGuard()
#Region " Set Condition  "
        With Me
            ' Preview stays enabled only while From is on or before Till, comparing dates without
            ' their time parts.
            If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                btnPreview.Enabled = False
            Else
                btnPreview.Enabled = True
            End If
        End With
#End Region
    End Sub

End Class
