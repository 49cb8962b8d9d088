' Lets the user filter material unit costs by category, supplier field, supplier and an as-at
' date, then builds a Crystal Reports selection formula and previews a cost listing in
' crvReportViewer. On load, connection, format and decimal settings are copied from an
' mdiBusinessSuite2 instance into the helper objects and the three filter combos are loaded. Saved
' title and note values for the current list mode are then restored, and bNotInitialize is set so
' later change events take effect. The list-by radio buttons set sListBy, which picks the report
' in btnPreview_Click, and sbrGetSelectString turns the combo selections into formula fragments
' kept in three shared fields. After each preview, the title and note are written back to the
' parameter hashtable and saved to disk.
Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel

Public Class frmMaterialCostList

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ''' <summary>
    ''' Formula fragments rebuilt by sbrGetSelectString. Each is either empty, meaning no filter, or
    ''' starts with " AND " so it can be appended directly after the organization clause.
    ''' </summary>
    Private fsSelectByFieldID As String
    Private fsSelectByCategoryID As String
    Private fsSelectBySupplierID As String

    ''' <summary>
    ''' Formula built by the last preview. It is handed to both the viewer and the report document.
    ''' </summary>
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the chosen list-by radio button, set to "radCostByCategory" on load. It decides the
    ''' report in btnPreview_Click and is part of the key under which the title and note are saved
    ''' and restored.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load has restored its values, so the date, radio and standard-cost
    ''' handlers ignore events raised during setup.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean
    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Report shown by the viewer. Each preview reloads or replaces it, and it is closed and
    ''' disposed when the form closes.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    ''' <summary>
    ''' Server, database, format and directory settings are read from this instance's members
    ''' throughout the form.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
        
    End Sub

    Private Sub sbrApplyOption()
        ' The custom option appears only when an organization-specific file exists. The
        ' organization ID is padded to two digits, so organization 7 looks for
        ' "07lsCostCustom.rpt" in the program directory.
        If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsCostCustom.rpt") Then
            radCostCustom.Visible = True
        End If

        ' clsEagle needs these connection details before sbrApplyConfig calls it for the report
        ' date format, which is why Form_Load runs this method first.
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With

        ' clsMDI gets the same connection details plus the decimal-place counts and help-tip data
        ' set it uses elsewhere in this form.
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
    End Sub

    Private Sub sbrApplyConfig()
        dteCostAsAt.CustomFormat = MDI.FORMAT_DATE

        ' Field combo for supplier companies of this organization. Its selection later narrows
        ' fcbSupplierWithQuote through ViewByFieldID.
        With fcbFieldWithSupplier
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        ' Supplier combo is first loaded for quotes as at Today. dteCostAsAt_ValueChanged reloads
        ' it with the chosen date once initialization is done.
        With fcbSupplierWithQuote
            .DisplayField = FieldComboBox.eField.SupplierWithQuote
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDateAsAt = Today
            .DisplayField = FieldComboBox.eField.SupplierWithQuote
            .LoadDataSet()
            .ViewOrSupplierIDZero = True
        End With
        With fcbCategoryWithMaterial
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Material
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With

        ' The viewer gets its own copy of the connection details. Its date format is the
        ' organization's stored rfbReportDateFormat choice, converted with CInt.
        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD

            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID))
        End With
    End Sub

    Private Sub sbrControlSetting()
        ' Runs only when MDI.SHOW_TOOL_TIP is set. It starts at the top-level controls, and
        ' sbrScanControl recurses from there.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' Every control, container or not, gets a tooltip looked up by this form's name and
            ' the control's name.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            ' Recursion descends only into controls whose exact type is listed in
            ' clsMDI.ContainerType, because Array.IndexOf compares Type objects for equality and
            ' does not match subclasses.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        ' sListBy is passed so the restored values match the keys that sbrSaveParameter writes for
        ' the same list mode.
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)
    End Sub

    Private Sub sbrSaveParameter()
        With clsNebula
            ' Each key combines the organization, the form name, the control name and sListBy, so
            ' every list mode keeps its own title and note.
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, Me.txtReportTitle.Name, sListBy), Me.txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, Me.txtReportNote.Name, sListBy), Me.txtReportNote.Text)
            ' The whole hashtable is written to MDI.PARAMETER_PATH after every preview.
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If MDI.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' sListBy must be set before sbrApplyParameter, which uses it to pick the saved values.
        sListBy = "radCostByCategory"
        sbrApplyParameter()
        sbrGetSelectString()

        ' Set only after parameters are restored and the selection fragments are built, so values
        ' applied during load do not trigger the change handlers.
        bNotInitialize = True

        clsEagle.讀組織(MDI.ORGANIZATION_ID)

        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing fires before FormClosed. This removes the form's name from the open-forms list,
        ' and the report cleanup happens afterwards.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases whichever report document the last preview left in rptTargetReport.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Enforces a minimum size of 1016 x 656 by snapping back. For example, dragging the width
        ' to 900 resets it to 1016.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithMaterial.SelectedIndexChanged
        ' Acts only when the selected value is numeric and the combo's NotLoadDataSet flag is set.
        If IsNumeric(fcbCategoryWithMaterial.SelectedValue) And fcbCategoryWithMaterial.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbFieldWithSupplier.SelectedIndexChanged
        If IsNumeric(fcbFieldWithSupplier.SelectedValue) And fcbFieldWithSupplier.NotLoadDataSet Then
            With fcbSupplierWithQuote
                ' Limits the supplier list to the chosen field and resets the supplier to 0, which
                ' sbrGetSelectString treats as no supplier filter.
                .ViewByFieldID = CInt(fcbFieldWithSupplier.SelectedValue)
                .SelectedValue = 0
            End With

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbSupplierName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSupplierWithQuote.SelectedIndexChanged
        If IsNumeric(fcbSupplierWithQuote.SelectedValue) And fcbSupplierWithQuote.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub dteCostAsAt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteCostAsAt.ValueChanged
        ' Reloads suppliers whose quotes fit the new date. During load this is skipped because
        ' sbrApplyConfig already loaded them for Today.
        If bNotInitialize Then
            With fcbSupplierWithQuote
                .FindByDateAsAt = dteCostAsAt.Value.Date
                .DisplayField = FieldComboBox.eField.SupplierWithQuote
                .LoadDataSet()
                .ViewOrSupplierIDZero = True
            End With
        End If
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radCostCustom.CheckedChanged, radCostBySupplier.CheckedChanged, radCostByCategory.CheckedChanged
        If bNotInitialize Then
            ' The sender's name becomes sListBy, so the radio button names must match the Case
            ' labels in btnPreview_Click.
            sListBy = CType(sender, RadioButton).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub chkStandardCost_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStandardCost.CheckedChanged
        If bNotInitialize Then
            ' Checking standard cost forces the field and supplier to 0 and locks them. Unchecking
            ' only unlocks them and leaves their values at 0.
            If chkStandardCost.Checked Then
                With fcbFieldWithSupplier
                    .SelectedValue = 0
                    .Enabled = False
                End With
                With fcbSupplierWithQuote
                    .SelectedValue = 0
                    .Enabled = False
                End With
            Else
                Me.fcbFieldWithSupplier.Enabled = True
                Me.fcbSupplierWithQuote.Enabled = True
            End If
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim zfrmChangeLabel As New frmChangeLabel

        With zfrmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' Changes are applied only when the dialog returns non-empty text. clsEagle.Translate
            ' is then reassigned from MDI.TRANSLATE_DATASET.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim zfrmHelpTip As New frmHelp

        With zfrmHelpTip
            ' Both lookup keys are the form name, so this shows form-level help rather than help
            ' for a single control.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim zhtReportSetting As New Hashtable

        With crvReportViewer
            ' Each mode first tries an organization-specific .rpt file. If it is missing,
            ' by-category and by-supplier fall back to the built-in report class and apply fonts,
            ' decimals and stored object settings. The custom mode does nothing when its file is
            ' missing, leaving rptTargetReport and sSelectionFormula as they were.
            Select Case sListBy
                Case "radCostByCategory"
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & _
                                   MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & _
                                   "lsMaterialCostByCategory.rpt") Then

                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & _
                                             MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & _
                                             "lsMaterialCostByCategory.rpt")
                    Else
                        ' The old document is closed and disposed before a new instance replaces
                        ' it. The file branch instead reloads the same object.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialCostByCategory

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        zhtReportSetting = clsMDI.換所有報告物件字型(zhtReportSetting, rptTargetReport, MDI.FONT_REPORT)
                        zhtReportSetting = clsMDI.換數目報告物件小數點(zhtReportSetting, rptTargetReport)
                        ' The report name passed is the text after the last dot of
                        ' rptTargetReport.ToString.
                        zhtReportSetting = clsEagle.維散列表_報告物件設定(zhtReportSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = zhtReportSetting
                    End If

                    ' Rebuilt here so the fragments reflect the current combo values rather than
                    ' those from load.
                    sbrGetSelectString()

                    ' Standard cost selects rows with QuoteID =0 and applies only the category
                    ' filter. Otherwise quoted rows with QuoteID >0 get field, supplier and
                    ' category filters. For example, organization 3, supplier 12, category 5 and
                    ' no field give "... {Material.OrganizationID} =3 AND {Quotation.SupplierID}
                    ' =12 AND {Item.CategoryID} =5" followed by the two date bounds.
                    If chkStandardCost.Checked Then
                        ' Both variants keep only quotes dated on or before the as-at date whose
                        ' QuoteWETill is on or after it, so the date must fall inside the quote's
                        ' range.
                        sSelectionFormula = "{Quotation.QuoteID} =0 AND {UnitCost.CostID} >0 AND {Material.OrganizationID} =" & _
                                             MDI.ORGANIZATION_ID.ToString & _
                                             fsSelectByCategoryID & _
                                             " AND {Quotation.QuoteDate} <= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date) & _
                                             " AND {Quotation.QuoteWETill} >= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date)
                    Else
                        sSelectionFormula = "{Quotation.QuoteID} >0 AND {UnitCost.CostID} >0 AND {Material.OrganizationID} =" & _
                                             MDI.ORGANIZATION_ID.ToString & _
                                             fsSelectByFieldID & _
                                             fsSelectBySupplierID & _
                                             fsSelectByCategoryID & _
                                             " AND {Quotation.QuoteDate} <= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date) & _
                                             " AND {Quotation.QuoteWETill} >= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date)
                    End If

                Case "radCostBySupplier"
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & _
                                   MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & _
                                   "lsMaterialCostBySupplier.rpt") Then

                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & _
                                             MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & _
                                             "lsMaterialCostBySupplier.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsMaterialCostBySupplier

                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        zhtReportSetting = clsMDI.換所有報告物件字型(zhtReportSetting, rptTargetReport, MDI.FONT_REPORT)
                        zhtReportSetting = clsMDI.換數目報告物件小數點(zhtReportSetting, rptTargetReport)
                        zhtReportSetting = clsEagle.維散列表_報告物件設定(zhtReportSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = zhtReportSetting
                    End If

                    sbrGetSelectString()

                    ' Builds the same formula as the by-category branch; only the report differs.
                    If chkStandardCost.Checked Then
                        sSelectionFormula = "{Quotation.QuoteID} =0 AND {UnitCost.CostID} >0 AND {Material.OrganizationID} =" & _
                                             MDI.ORGANIZATION_ID.ToString & _
                                             fsSelectByCategoryID & _
                                             " AND {Quotation.QuoteDate} <= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date) & _
                                             " AND {Quotation.QuoteWETill} >= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date)
                    Else
                        sSelectionFormula = "{Quotation.QuoteID} >0 AND {UnitCost.CostID} >0 AND {Material.OrganizationID} =" & _
                                             MDI.ORGANIZATION_ID.ToString & _
                                             fsSelectByFieldID & _
                                             fsSelectBySupplierID & _
                                             fsSelectByCategoryID & _
                                             " AND {Quotation.QuoteDate} <= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date) & _
                                             " AND {Quotation.QuoteWETill} >= DATETIME " & _
                                             clsNebula.翻為報告日期(dteCostAsAt.Value.Date)
                    End If

                Case "radCostCustom"
                    If File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & _
                                   MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & _
                                   "lsCostCustom.rpt") Then

                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & _
                                             MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & _
                                             "lsCostCustom.rpt")

                        ' Inside the file check, so the custom formula is built only when the
                        ' custom file was loaded.
                        sbrGetSelectString()

                        If chkStandardCost.Checked Then
                            sSelectionFormula = "{Quotation.QuoteID} =0 AND {UnitCost.CostID} >0 AND {Material.OrganizationID} =" & _
                                                 MDI.ORGANIZATION_ID.ToString & _
                                                 fsSelectByCategoryID & _
                                                 " AND {Quotation.QuoteDate} <= DATETIME " & _
                                                 clsNebula.翻為報告日期(dteCostAsAt.Value.Date) & _
                                                 " AND {Quotation.QuoteWETill} >= DATETIME " & _
                                                 clsNebula.翻為報告日期(dteCostAsAt.Value.Date)
                        Else
                            sSelectionFormula = "{Quotation.QuoteID} >0 AND {UnitCost.CostID} >0 AND {Material.OrganizationID} =" & _
                                                 MDI.ORGANIZATION_ID.ToString & _
                                                 fsSelectByFieldID & _
                                                 fsSelectBySupplierID & _
                                                 fsSelectByCategoryID & _
                                                 " AND {Quotation.QuoteDate} <= DATETIME " & _
                                                 clsNebula.翻為報告日期(dteCostAsAt.Value.Date) & _
                                                 " AND {Quotation.QuoteWETill} >= DATETIME " & _
                                                 clsNebula.翻為報告日期(dteCostAsAt.Value.Date)
                        End If
                    End If
            End Select

            ' The viewer receives the date text, company, address, title, remark and formula. The
            ' same values are also set below on the document as pfn parameters and as its
            ' RecordSelectionFormula.
            .IssueDate = dteCostAsAt.Text
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnIssueDate", dteCostAsAt.Text)
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Saving after every preview keeps the title and note under the current sListBy for the
        ' next time the form opens.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closing runs Form_Closing and then Form_FormClosed, which releases the report.
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()
        ' CInt turns Nothing or 0 into 0, which means no filter. Otherwise the ID is appended;
        ' category 5 gives " AND {Item.CategoryID} =5".
        If CInt(fcbCategoryWithMaterial.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithMaterial.SelectedValue)
        End If

        If CInt(fcbFieldWithSupplier.SelectedValue) = 0 Then
            fsSelectByFieldID = ""
        Else
            ' A field filter narrows by {Company.FieldID}, but the standard-cost formulas never
            ' include this fragment.
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithSupplier.SelectedValue)
        End If

        If CInt(fcbSupplierWithQuote.SelectedValue) = 0 Then
            fsSelectBySupplierID = ""
        Else
            ' The supplier filter is on {Quotation.SupplierID}, so it only affects the quoted-cost
            ' formulas, which are the ones that include it.
            fsSelectBySupplierID = " AND {Quotation.SupplierID} =" & CStr(fcbSupplierWithQuote.SelectedValue)
        End If
    End Sub

    Private Sub sbrDataGuard()
        
    End Sub
End Class
