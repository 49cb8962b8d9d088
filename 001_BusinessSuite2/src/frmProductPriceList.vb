' A product price list form: the user picks a category, customer field, customer, an as-at date
' and a list-by option, then previews a Crystal report filtered by a selection formula built from
' those choices. Form_Load sets up the helper objects from MDI settings, fills the three filter
' combo boxes, restores the saved title and note for the default list-by option, and only then
' sets bNotInitialize so the change handlers start reacting. btnPreview_Click picks the report
' from sListBy, preferring an organization-specific .rpt file on disk over the built-in report
' class. It then calls sbrGetSelectString to rebuild the filter fragments, composes the formula
' and passes everything to both the viewer and the report document. sListBy is shared state that
' keys both the restored and the saved parameters.
Imports System.IO

Public Class frmProductPriceList

    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Formula fragments produced by sbrGetSelectString and read by btnPreview_Click; each is
    ''' either empty or starts with " AND ", so they can be appended to the formula in any order.
    ''' </summary>
    Dim fsSelectByCategoryID, fsSelectByFieldID, fsSelectByCustomerID As String
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Holds the Name of the active list-by radio button; its values must match the Case strings in
    ''' btnPreview_Click and it is part of every saved-parameter key.
    ''' </summary>
    Dim sListBy As String

    Dim htReportObjectSetting As New Hashtable

    ''' <summary>
    ''' Stays False until Form_Load finishes, so the date, radio and checkbox handlers ignore events
    ''' raised while the form is being filled.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim bCustomReport As Boolean

    '要找所有字的控制項責成

    Dim ctlForm As System.Windows.Forms.Control
    Dim ctlContainer As System.Windows.Forms.Control

    '用作裝飾報告物件

    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    Dim MDI As New mdiBusinessSuite2

    Private Sub sbrVariable()
    End Sub

    Private Sub sbrApplyOption()
        ' The custom option stays hidden unless the organization's file exists; with
        ' ORGANIZATION_ID 3 the name becomes "03lsPriceCustom.rpt". PadLeft only pads and never
        ' truncates, so 123 stays "123".
        If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPriceCustom.rpt") = True Then
            radPriceCustom.Visible = True
        End If

        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
            ' The standard-price filter is offered only when the product-sale right is at least 1.
            If MDI.RIGHT_PRODUCT_SALE >= 1 Then
                chkStandardPrice.Visible = True
            Else
                chkStandardPrice.Visible = False
            End If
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
    End Sub

    Private Sub sbrApplyConfig()
        dtePriceAsAt.CustomFormat = MDI.FORMAT_DATE
        With fcbFieldWithCustomer
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.FieldWithCompany
            .LoadDataSet()
        End With
        ' Customers are first loaded for offers valid today; dtePriceAsAt_ValueChanged reloads
        ' them for the chosen date. ViewOrCustomerIDZero is set after LoadDataSet, and the date
        ' handler keeps the same order.
        With fcbCustomerWithOffer
            .DisplayField = FieldComboBox.eField.CustomerWithOffer
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByDateAsAt = Today
            .DisplayField = FieldComboBox.eField.CustomerWithOffer
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With
        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With
        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID))
        End With
    End Sub

    '設定Control和Object

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from its help text, then recurses into its children.
    ''' Array.IndexOf matches the exact runtime type, so only containers whose type is listed in
    ''' clsMDI.ContainerType are descended into, not subclasses of them.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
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
        ' Restores this form's controls to their last saved values for the current organization
        ' and sListBy, so each list-by option keeps its own settings.
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)
    End Sub


    Private Sub sbrSaveParameter()
        With clsNebula
            ' The keys combine organization, form name, control name and sListBy, matching what
            ' sbrApplyParameter reads back. The whole hashtable is then written to PARAMETER_PATH.
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' sListBy must be set before sbrApplyParameter, because the restored values are looked up
        ' under it.
        sListBy = "radPriceByCategory"
        sbrApplyParameter()
        ' Fills the filter fragments once at load; btnPreview_Click rebuilds them before each use
        ' anyway.
        sbrGetSelectString()
        bNotInitialize = True

        clsEagle.讀組織(MDI.ORGANIZATION_ID)

        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Enforces a minimum size of 1016 by 656 by snapping back whenever the form is shrunk
        ' below it.
        If Me.Width < 1016 Then
            Me.Width = 1016
        End If
        If Me.Height < 656 Then
            Me.Height = 656
        End If
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        ' Reacts only when the selected value is numeric and the combo is not in the middle of
        ' loading its data, so binding-time events are ignored.
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFieldWithCustomer.SelectedIndexChanged
        If IsNumeric(fcbFieldWithCustomer.SelectedValue) And fcbFieldWithCustomer.NotLoadDataSet Then
            With fcbCustomerWithOffer
                ' Narrows the customer list to the chosen field and resets the customer to 0,
                ' which sbrGetSelectString treats as no customer filter.
                .ViewByFieldID = CInt(fcbFieldWithCustomer.SelectedValue)
                .SelectedValue = 0
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOffer.SelectedIndexChanged
        If IsNumeric(fcbCustomerWithOffer.SelectedValue) And fcbCustomerWithOffer.NotLoadDataSet Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub dtePriceAsAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtePriceAsAt.ValueChanged
        If bNotInitialize = True Then
            With fcbCustomerWithOffer
                ' Only the date part is used, so every customer with an offer valid on that day is
                ' listed regardless of the time portion.
                .FindByDateAsAt = dtePriceAsAt.Value.Date
                .DisplayField = FieldComboBox.eField.CustomerWithOffer
                .LoadDataSet()
                .ViewOrCustomerIDZero = True
            End With
        End If
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radPriceByCustomer.CheckedChanged, radPriceByCategory.CheckedChanged, radPriceCustom.CheckedChanged
        If bNotInitialize = True Then
            ' Whichever button raised the event becomes sListBy, and that option's saved title and
            ' note are restored at once.
            sListBy = (CType(sender, RadioButton)).Name
            sbrApplyParameter()
        End If
    End Sub

    Private Sub chkStandardPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStandardPrice.CheckedChanged
        If bNotInitialize = True Then
            ' Standard price clears both filters to 0 and locks them; the standard-price formulas
            ' leave out the field and customer fragments anyway.
            If chkStandardPrice.Checked = True Then
                With fcbFieldWithCustomer
                    .SelectedValue = 0
                    .Enabled = False
                End With
                With fcbCustomerWithOffer
                    .SelectedValue = 0
                    .Enabled = False
                End With
            Else
                fcbFieldWithCustomer.Enabled = True
                fcbCustomerWithOffer.Enabled = True
            End If
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel()
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' Applies the change only when new text was entered, then refreshes clsEagle.Translate
            ' from MDI.TRANSLATE_DATASET.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            ' 讀幫助 fills psHelpTipTitle and psHelpTipNote on clsEagle, so it must run before they
            ' are read.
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
    ''' Builds and previews the report for the active list-by option, then saves the title and note.
    ''' The formula is applied twice, once to the viewer and once to the report document.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim aphReportObjectSetting As New Hashtable()

        With crvReportViewer
            Select Case sListBy
                Case "radPriceByCategory"
                    ' An organization file such as "03lsProductPriceByCategory.rpt" in the program
                    ' directory overrides the built-in layout. Font, decimal and object settings
                    ' are applied only to the built-in report.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductPriceByCategory.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductPriceByCategory.rpt")
                    Else
                        ' The previous document is closed and disposed before the field is pointed
                        ' at a new built-in report instance.
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductPriceByCategory
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        aphReportObjectSetting = clsMDI.換所有報告物件字型(aphReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        aphReportObjectSetting = clsMDI.換數目報告物件小數點(aphReportObjectSetting, rptTargetReport)
                        aphReportObjectSetting = clsEagle.維散列表_報告物件設定(aphReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = aphReportObjectSetting
                    End If
                    ' Rebuilds the fragments from the current combo values so the formula reflects
                    ' the latest selection.
                    sbrGetSelectString()
                    If chkStandardPrice.Checked = True Then
                        ' Standard prices use OfferID 0 and keep only the category filter;
                        ' otherwise OfferID > 0 with the field and customer fragments added. Both
                        ' keep offers where OfferDate <= as-at <= OfferWETill. For example,
                        ' category 5 with standard price gives "{Offer.OfferID} =0 AND ... =3 AND
                        ' {Item.CategoryID} =5 AND {Offer.OfferDate} <= DATETIME ...".
                        Me.sSelectionFormula = "{Offer.OfferID} =0 AND {UnitPrice.PriceID}>0 AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString & fsSelectByCategoryID & " AND {Offer.OfferDate} <= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date) & " AND {Offer.OfferWETill} >= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date)
                    Else
                        Me.sSelectionFormula = "{Offer.OfferID} >0 AND {UnitPrice.PriceID}>0 AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByFieldID & fsSelectByCustomerID & " AND {Offer.OfferDate} <= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date) & " AND {Offer.OfferWETill} >= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date)
                    End If
                Case "radPriceByCustomer"

                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductPriceByCustomer.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsProductPriceByCustomer.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductPriceByCustomer
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        aphReportObjectSetting = clsMDI.換所有報告物件字型(aphReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)
                        aphReportObjectSetting = clsMDI.換數目報告物件小數點(aphReportObjectSetting, rptTargetReport)
                        aphReportObjectSetting = clsEagle.維散列表_報告物件設定(aphReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = aphReportObjectSetting
                    End If
                    sbrGetSelectString()
                    If chkStandardPrice.Checked = True Then
                        Me.sSelectionFormula = "{Offer.OfferID} =0 AND {UnitPrice.PriceID} >0 AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString & fsSelectByCategoryID & " AND {Offer.OfferDate} <= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date) & " AND {Offer.OfferWETill} >= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date)
                    Else
                        Me.sSelectionFormula = "{Offer.OfferID} >0 AND {UnitPrice.PriceID} >0 AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByFieldID & fsSelectByCustomerID & " AND {Offer.OfferDate} <= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date) & " AND {Offer.OfferWETill} >= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date)
                    End If
                Case "radPriceCustom"
                    ' The custom option has no built-in fallback; it is only visible when this
                    ' file exists.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPriceCustom.rpt") = True Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0") & "lsPriceCustom.rpt")
                        sbrGetSelectString()
                        If chkStandardPrice.Checked = True Then
                            Me.sSelectionFormula = "{Offer.OfferID} =0 AND {UnitPrice.PriceID}>0 AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString & fsSelectByCategoryID & " AND {Offer.OfferDate} <= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date) & " AND {Offer.OfferWETill} >= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date)
                        Else
                            Me.sSelectionFormula = "{Offer.OfferID} >0 AND {UnitPrice.PriceID}>0 AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByFieldID & fsSelectByCustomerID & " AND {Offer.OfferDate} <= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date) & " AND {Offer.OfferWETill} >= DATETIME " & clsNebula.翻為報告日期(dtePriceAsAt.Value.Date)
                        End If
                    End If
            End Select
            ' The viewer receives the same issue date, company, address, title, remark and formula
            ' as the report parameters below.
            .IssueDate = dtePriceAsAt.Text
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = Me.sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' These values fill the report's named parameters directly, alongside what
            ' CrystalReportSetting does on the viewer.
            .SetParameterValue("pfnIssueDate", dtePriceAsAt.Text)
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Saving after the preview keeps the title and note just used as the next default for this
        ' sListBy.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns each combo selection into a formula fragment, with 0 meaning no filter. CInt of a
    ''' Nothing value is 0 in VB, so an empty selection also means no filter.
    ''' </summary>
    Private Sub sbrGetSelectString()
        If CInt(fcbCategoryWithProduct.SelectedValue) = 0 Then
            ' A category of 0 still yields a fragment, ProductID > 0, so the formula always has a
            ' product condition; category 5 gives " AND {Item.CategoryID} =5".
            fsSelectByCategoryID = " AND {Product.ProductID} > 0 "
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
        End If
        If CInt(fcbFieldWithCustomer.SelectedValue) = 0 Then
            ' An empty fragment drops the field condition entirely; field 7 would give " AND
            ' {Company.FieldID} =7".
            fsSelectByFieldID = ""
        Else
            fsSelectByFieldID = " AND {Company.FieldID} =" & CStr(fcbFieldWithCustomer.SelectedValue)
        End If
        If CInt(fcbCustomerWithOffer.SelectedValue) = 0 Then
            fsSelectByCustomerID = ""
        Else
            fsSelectByCustomerID = " AND {Offer.CustomerID} =" & CStr(fcbCustomerWithOffer.SelectedValue)
        End If
    End Sub

#Region "Data Control"
    Private Sub sbrDataGuard()
    End Sub
#End Region

End Class
