' Builds and previews product stock reports in a Crystal Reports viewer, filtered by category,
' product, discontinued flag and a date range. Form_Load sets up the helper objects and combo
' boxes from the MDI settings and restores the saved title and note for the current report choice.
' Only after that does it set bNotInitialize, so the change handlers stay idle during loading.
' Each filter change calls sbrDataGuard to enable or disable Preview. On Preview, sListBy picks an
' organization-specific .rpt file if one exists, or a built-in report class otherwise;
' sbrGetSelectString rebuilds the filter fragments, the formula and header values go to both the
' viewer and the report document, and the title and note are saved.
Option Explicit On

Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmProductStockList
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Filter fragments rebuilt by sbrGetSelectString. Each is either empty or starts with " AND ",
    ''' so it can be appended directly to a base formula. The "Value" variants use
    ''' vProductStore_Stock_Price fields for the stock value report; the others use the
    ''' ProductStore, Item and Product tables.
    ''' </summary>
    Dim fsSelectByCategoryID As String
    Dim fsSelectValueByCategoryID As String
    Dim fsSelectByProductID As String
    Dim fsSelectValueByProductID As String
    Dim fsSelectByPeriod As String
    Dim fsSelectByDisconProduct As String
    Dim fsSelectValueByDisconProduct As String


    ''' <summary>
    ''' Record selection formula assembled in btnPreview_Click and handed to both the viewer and the
    ''' report document.
    ''' </summary>
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked list-by radio button. It picks the report in btnPreview_Click and is
    ''' part of the key for the saved title and note; Form_Load starts it at "radStockValue".
    ''' </summary>
    Dim sListBy As String

    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load is nearly done. The filter handlers test it so that events
    ''' raised while controls load do not reload lists or move dates.
    ''' </summary>
    Dim bNotInitialize As Boolean

    Dim bCustomReport As Boolean
    'traverse all control variable
    Dim ctlForm As Control
    Dim ctlContainer As Control
    'create the temporary control/object for shortcut reference in the run-time process
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As TextObject
    Dim objFieldObject As FieldObject
    Dim objBlobFieldObject As BlobFieldObject
    Dim objLineObject As LineObject
    'another application-defined form variable 
    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()


    End Sub

    ''' <summary>
    ''' Shows the custom report choice only when the organization's file exists. The file name is
    ''' prefixed with the organization ID padded to two digits, so ID 3 looks for
    ''' "03lsProductStoreCustom.rpt" in EAGLE_PROGRAM_DIRECTORY. It then copies connection and
    ''' decimal settings into both helpers, fills the period list and sets both date pickers from
    ''' clsNebula for MDI.DATA_PERIOD.
    ''' </summary>
    Private Sub sbrApplyOption()

        'if exist, set up product store custom report
        If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStoreCustom.rpt") Then radProductStoreCustom.Visible = True

        With clsEagle 'calculation class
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

        With pcbPeriod
            .LoadPeriod()
            .Text = MDI.DATA_PERIOD
        End With

        dteDateFrom.Value = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
        dteDateTill.Value = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
    End Sub

    ''' <summary>
    ''' Applies the date format, loads the category and product lists for this organization, and
    ''' gives the viewer its connection and the report date format read through clsEagle.取選擇值. Both
    ''' lists must be loaded before sbrGetSelectString reads their SelectedValue.
    ''' </summary>
    Private Sub sbrApplyConfig()
        dteDateFrom.CustomFormat = MDI.FORMAT_DATE
        dteDateTill.CustomFormat = MDI.FORMAT_DATE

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
            'append all product category selection at the top of combo box list
            .ViewOrProductIDZero = True
        End With

        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID)
        End With
    End Sub

    ''' <summary>
    ''' Attaches tooltips to every top-level control and, through sbrScanControl, to nested ones.
    ''' Form_Load calls it only when MDI.SHOW_TOOL_TIP is True.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recurses only into controls whose runtime type is listed in clsMDI.ContainerType; children
    ''' of other control types get no tooltip. The recursion reuses the ctlContainer field, but each
    ''' For Each keeps its own enumerator, so the outer loop keeps its place.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            'display form tooltip at the time when control tooltip display
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Passes sListBy so that the values sbrSaveParameter stored for the current report choice are
    ''' read back into the form's controls.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores the title and note in MDI.PARAMETER_HASHTABLE under keys built from organization,
    ''' form name, control name and sListBy. It then writes the whole table to MDI.PARAMETER_PATH,
    ''' and this happens after every preview.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            'save report object parameter
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' The order is needed. The combos must be loaded before sbrGetSelectString reads them, and
    ''' sListBy must be set before sbrApplyParameter uses it as a key. bNotInitialize is raised only
    ''' after aynDisconProduct.LoadAllYesNo, so loading that list does not trigger a product reload.
    ''' sbrDataGuard then sets the first Preview state.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()


        If MDI.SHOW_TOOL_TIP = True Then
            'go through the form to find every control tooltip
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        sListBy = "radStockValue"
        sbrApplyParameter()

        aynDisconProduct.LoadAllYesNo()

        sbrGetSelectString()

        bNotInitialize = True

        clsEagle.讀組織(MDI.ORGANIZATION_ID)
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'remove the form name from the arraylist
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Releases the report document that rptTargetReport holds at close, which is whichever report
    ''' was last loaded or built.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps a minimum size of 1016 by 656; for example, a resize to 900 wide snaps back to 1016.
    ''' </summary>
    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    ''' <summary>
    ''' Acts only on a numeric selection while the category combo reports NotLoadDataSet True. It
    ''' narrows the product list to the chosen category and resets the product to 0, then rechecks
    ''' Preview, because product 0 matters for the In/Out report.
    ''' </summary>
    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged

        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet = True Then
            With fcbProductNameNo
                'find by category, and after edit by category, find by item
                .ViewByCategoryID = fcbCategoryWithProduct.SelectedValue
                .SelectedValue = 0 '輸入法提高
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Same guard as the category handler; rechecks Preview because a product of 0 disables it for
    ''' the In/Out report.
    ''' </summary>
    Private Sub fcbProductNameNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbProductNameNo.SelectedIndexChanged
        If IsNumeric(fcbProductNameNo.SelectedValue) And fcbProductNameNo.NotLoadDataSet = True Then

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the product list by the discontinued choice; any text other than "Yes" or "No"
    ''' removes the filter. The product selection may change after the reload, so Preview is checked
    ''' again.
    ''' </summary>
    Private Sub aynDisconProduct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynDisconProduct.SelectedIndexChanged
        If bNotInitialize = True Then
            With fcbProductNameNo
                Select Case aynDisconProduct.Text
                    Case "Yes" : .FindByDiscon = FieldComboBox.eBoolean.Yes
                    Case "No" : .FindByDiscon = FieldComboBox.eBoolean.No
                    Case Else : .FindByDiscon = FieldComboBox.eBoolean.None
                End Select
                .DisplayField = FieldComboBox.eField.Product
                .LoadDataSet()
            End With
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen period's range into the pickers; each assignment also raises
    ''' dteDate_ValueChanged, which keeps the range ordered.
    ''' </summary>
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        If bNotInitialize = True Then
            dteDateFrom.Value = pcbPeriod.pyDateFrom
            dteDateTill.Value = pcbPeriod.pyDateTill
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Keeps From no later than Till by moving the other picker. For example, with From at 10 Mar,
    ''' setting Till to 5 Mar pulls From to 5 Mar. That assignment raises this handler again, but
    ''' the dates are then equal, so it stops.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDateFrom.ValueChanged, dteDateTill.ValueChanged
        If bNotInitialize = True Then

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteDateFrom" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateTill.Value = dteDateFrom.Value.Date
                End If
            End If

            If CType(sender, System.Windows.Forms.DateTimePicker).Name = "dteDateTill" Then
                If dteDateFrom.Value.Date > dteDateTill.Value.Date Then
                    dteDateFrom.Value = dteDateTill.Value.Date
                End If
            End If
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Takes the sender's name as the new report choice, restores the title and note saved for it,
    ''' and rechecks Preview.
    ''' </summary>
    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radStockValue.CheckedChanged, radProductInOut.CheckedChanged, radProductStoreStock.CheckedChanged, radProductStoreCustom.CheckedChanged
        If bNotInitialize = True Then
            sListBy = CType(sender, System.Windows.Forms.RadioButton).Name
            sbrApplyParameter()
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Opens the label editor modally. When it returns non-empty text, the affected control is
    ''' relabeled through clsMDI and clsEagle is given MDI.TRANSLATE_DATASET again, so later
    ''' translations use the current data.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabelForm As New frmChangeLabel
        With frmChangeLabelForm
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Loads this form's help entry into clsEagle and shows its title and note in a modal help
    ''' dialog.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelpForm As New frmHelp
        With frmHelpForm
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
    ''' The formula and header values are set on the viewer first and then repeated as parameters on
    ''' rptTargetReport. The title and note are saved once the report is set up.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htHash As New Hashtable

        With crvReportViewer
            'setting and showing the report
            Select Case sListBy
                Case "radStockValue"
                    ' An organization-specific file is loaded into the current document.
                    ' Otherwise, the current document is closed and disposed, a built-in
                    ' lsProductStockValue instance replaces it, and the viewer gets translated
                    ' text plus a settings table built up through three helper calls.
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStockValue.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStockValue.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductStockValue
                        '查出舊的報告物件資料  translate report object text
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)

                        '報告物件字型
                        htHash = clsMDI.換所有報告物件字型(htHash, rptTargetReport, MDI.FONT_REPORT)
                        '變更數目報告物件小數長度
                        htHash = clsMDI.換數目報告物件小數點(htHash, rptTargetReport)
                        '賦予報告物件屬性
                        htHash = clsEagle.維散列表_報告物件設定(htHash, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), CChar(".")), 0, 0, 0, False)
                        .ReportObjectSetting = htHash
                    End If
                    ' Rebuilds the fragments from the current controls so the formula matches the
                    ' latest selection.
                    Call sbrGetSelectString()
                    ' Uses view fields, excludes ProductID 0 and rows with a nonzero OfferID, and
                    ' has no date range. For organization 2, category 5 and discontinued "No", it
                    ' ends "OrganizationID}=2 AND {vProductStore_Stock_Price.CategoryID} =5 AND
                    ' {vProductStore_Stock_Price.DisconProduct} = False ".
                    sSelectionFormula = "{vProductStore_Stock_Price.ProductID}>0 AND {vProductStore_Stock_Price.OfferID} =0 AND {vProductStore_Stock_Price.OrganizationID}=" & CStr(MDI.ORGANIZATION_ID) & fsSelectValueByCategoryID & fsSelectValueByProductID & fsSelectValueByDisconProduct

                Case "radProductStoreStock"
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStock.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStock.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductStock
                        '查出舊的報告物件資料  translate report object text
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)

                        '報告物件字型
                        htHash = clsMDI.換所有報告物件字型(htHash, rptTargetReport, MDI.FONT_REPORT)
                        '變更數目報告物件小數長度
                        htHash = clsMDI.換數目報告物件小數點(htHash, rptTargetReport)
                        '賦予報告物件屬性
                        htHash = clsEagle.維散列表_報告物件設定(htHash, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), CChar(".")), 0, 0, 0, False)
                        .ReportObjectSetting = htHash
                    End If
                    Call sbrGetSelectString()
                    ' Table-based fragments for category, product and discontinued flag; like the
                    ' stock value report, no date range applies.
                    sSelectionFormula = "{ProductStore.ProductStoreID}>0 AND {ProductStore.OrganizationID}=" & CStr(MDI.ORGANIZATION_ID) & fsSelectByCategoryID & fsSelectByProductID & fsSelectByDisconProduct

                Case "radProductInOut"
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductInOut.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductInOut.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductInOut
                        '查出舊的報告物件資料  translate report object text
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)

                        '報告物件字型
                        htHash = clsMDI.換所有報告物件字型(htHash, rptTargetReport, MDI.FONT_REPORT)
                        '變更數目報告物件小數長度
                        htHash = clsMDI.換數目報告物件小數點(htHash, rptTargetReport)
                        '賦予報告物件屬性
                        htHash = clsEagle.維散列表_報告物件設定(htHash, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString(), CChar(".")), 0, 0, 0, False)
                        .ReportObjectSetting = htHash
                    End If
                    Call sbrGetSelectString()

                    ' Filters by date range and product only, ignoring category and the
                    ' discontinued flag. sbrDataGuard keeps Preview disabled here while the
                    ' product is 0.
                    sSelectionFormula = "{ProductStore.ProductStoreID}>0 AND {ProductStore.OrganizationID}=" & CStr(MDI.ORGANIZATION_ID) & fsSelectByPeriod & fsSelectByProductID
                ' This choice has no built-in fallback, so the formula is set only when the
                ' organization's file is present.
                Case "radProductStoreCustom"
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStoreCustom.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductStoreCustom.rpt")
                        Call sbrGetSelectString()

                        sSelectionFormula = "{ProductStore.ProductStoreID}>0 AND {ProductStore.OrganizationID}=" & CStr(MDI.ORGANIZATION_ID) & fsSelectByPeriod & fsSelectByProductID
                    End If
            End Select

            ' Passes the report, company, address, period text, title, note and formula to the
            ' viewer before CrystalReportSetting applies them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Period = Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE)
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula

            '有設定檔CrystalReportSetting function
            .CrystalReportSetting()

        End With


        'send report object parameter to the report       
        With rptTargetReport
            ' The same header values go to the report as the pfnCompany, pfnAddress, pfnPeriod,
            ' pfnTitle and pfnRemark parameters. The period reads as the two dates in
            ' MDI.FORMAT_DATE joined by " ~ ".
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnPeriod", Format(dteDateFrom.Value.Date, MDI.FORMAT_DATE) & " ~ " & Format(dteDateTill.Value.Date, MDI.FORMAT_DATE))
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        'save the setting of the report object
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A combo value of 0 means "all" and gives empty fragments. Any other value adds a clause, so
    ''' category 5 gives " AND {Item.CategoryID} =5" and " AND
    ''' {vProductStore_Stock_Price.CategoryID} =5". The period fragment is always built from both
    ''' pickers' dates.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbCategoryWithProduct.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
            fsSelectValueByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
            fsSelectValueByCategoryID = " AND {vProductStore_Stock_Price.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
        End If

        '貨品
        If CInt(fcbProductNameNo.SelectedValue) = 0 Then
            fsSelectByProductID = ""
            fsSelectValueByProductID = ""
        Else
            fsSelectByProductID = " AND {ProductStore.ProductID} =" & CStr(fcbProductNameNo.SelectedValue)
            fsSelectValueByProductID = " AND {vProductStore_Stock_Price.ProductID} =" & CStr(fcbProductNameNo.SelectedValue)
        End If

        '日期時間
        fsSelectByPeriod = " AND {ProductStore.ProductStoreDate} IN DATETIME " & clsNebula.翻為報告日期(dteDateFrom.Value.Date) & " TO DATETIME " & clsNebula.翻為報告日期(dteDateTill.Value.Date)

        '貨品終止
        Select Case aynDisconProduct.Text
            ' Only the literal texts "Yes" and "No" add a discontinued clause; anything else
            ' leaves both fragments empty.
            Case "Yes"
                fsSelectByDisconProduct = " AND {Product.DisconProduct} = True "
                fsSelectValueByDisconProduct = " AND {vProductStore_Stock_Price.DisconProduct} = True "
            Case "No"
                fsSelectByDisconProduct = " AND {Product.DisconProduct} = False "
                fsSelectValueByDisconProduct = " AND {vProductStore_Stock_Price.DisconProduct} = False "
            Case Else : fsSelectByDisconProduct = "" : fsSelectValueByDisconProduct = ""
        End Select
    End Sub

    ''' <summary>
    ''' VB's And binds tighter than Or. Preview is therefore disabled when the In/Out report has no
    ''' product, or whenever From is after Till. For example, product 0 with radStockValue and a
    ''' valid range leaves Preview enabled.
    ''' </summary>
    Private Sub sbrDataGuard()
        If CInt(fcbProductNameNo.SelectedValue) = 0 And sListBy = "radProductInOut" Or _
           dteDateFrom.Value.Date > dteDateTill.Value.Date _
        Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If
    End Sub
End Class
