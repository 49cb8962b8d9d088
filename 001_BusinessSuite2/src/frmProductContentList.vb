' Shows a Crystal Reports listing of product contents for the current organization in one of three
' layouts chosen by radio buttons, optionally narrowed to one category. Form_Load copies
' connection and format settings from an mdiBusinessSuite2 instance into the helper classes, sets
' up tooltips and translation, then restores the saved title and note for the layout. sListBy
' holds the chosen layout's radio button name and keys both the saved parameters and the report
' choice in btnPreview_Click. Preview loads a per-organization .rpt file when one exists,
' otherwise a built-in report class, then builds a record selection formula and saves the title
' and note.
Imports System.Windows.Forms
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports RalleTro
Imports NebulaClassLibrary
Imports System.ComponentModel

Public Class frmProductContentList
    '-----variable in this program------
    Dim clsEagle As New EagleClass
    Private clsNebula As New NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Category part of the selection formula, set by sbrGetSelectString; empty when no category is
    ''' chosen, otherwise it begins with " AND " so it can be appended after another condition.
    ''' </summary>
    Dim fsSelectByCategoryID As String
    Dim sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked layout radio button, such as "radContentByCategory"; it picks the report
    ''' in btnPreview_Click and is the last part of every saved parameter key.
    ''' </summary>
    Private sListBy As String
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until Form_Load has finished, so radio button events raised while the form is
    ''' loading do not change sListBy.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean
    '-----Tool Tips Variable------
    Private ctlForm As Control
    Private ctlContainer As Control
    '-----Crystal Report Variable------
    Dim rptTargetReport As New ReportDocument
    Dim objReportObject As ReportObject
    Dim objTextObject As TextObject
    Dim objFieldObject As FieldObject
    Dim objBlobFieldObject As BlobFieldObject
    Dim objLineObject As LineObject

    Private MDI As mdiBusinessSuite2 = New mdiBusinessSuite2

    Private Sub sbrVariable()

    End Sub

    Private Sub sbrApplyOption()
        ' The file name is the program directory, the organization ID padded to two digits, then
        ' the layout name; for organization 3 it ends in "03lsContentCustom.rpt". The custom
        ' layout can only be chosen when that file exists.
        If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsContentCustom.rpt") Then
            radContentCustom.Visible = True
        End If

        ' Connection details must be copied here before sbrApplyConfig, which reads a stored
        ' setting through clsEagle.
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
    End Sub

    Private Sub sbrApplyConfig()
        '-----filter organization dataset
        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = MDI.ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem 'show category name with item code
            ' The filter and display settings are assigned first so that LoadDataSet reads only
            ' this organization's product categories.
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD

            ' The stored report date format is converted to an integer for the viewer.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID))
        End With

    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' The tooltip text is looked up by form name and control name, then passed through 譯句子
            ' before it is assigned.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            '-----have to reset tool tip for the control inside group box, panel and tab-----
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        ' Restores saved control values for this organization and form; sListBy is passed so each
        ' layout keeps its own values.
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", sListBy, MDI.PARAMETER_HASHTABLE)
    End Sub

    Private Sub sbrSaveParameter()
        With clsNebula
            ' Each key combines the organization, form name, control name and layout, so the title
            ' saved under one layout does not overwrite another's.
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            ' Writes the whole parameter table to the binary file so the values survive a restart.
            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call sbrApplyOption()
        Call sbrApplyConfig()
        If MDI.SHOW_TOOL_TIP Then
            Call sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        ' sListBy must be set before sbrApplyParameter, since the saved keys include it; the form
        ' starts on the by-category layout.
        sListBy = "radContentByCategory"
        Call sbrApplyParameter()
        ' Fills fsSelectByCategoryID from the combo box's current value before any preview.
        Call sbrGetSelectString()
        ' Set only after the parameters are restored, so radio events raised while loading are
        ' ignored.
        bNotInitialize = True

        clsEagle.讀組織(MDI.ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Removes the form's name from the shared list of open forms.
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the form at least 1016 by 656.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    Private Sub fcbCategoryName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCategoryWithProduct.SelectedIndexChanged
        If IsNumeric(fcbCategoryWithProduct.SelectedValue) And fcbCategoryWithProduct.NotLoadDataSet Then
        End If
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radContentByCategory.CheckedChanged, radContentCustom.CheckedChanged, radContentByCategoryPhoto.CheckedChanged
        ' All three radio buttons share this handler; after loading, the sender's name becomes the
        ' layout and its saved title and note are reloaded.
        If bNotInitialize Then
            sListBy = DirectCast(sender, RadioButton).Name
            Call sbrApplyParameter()
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim dlgChangeLabel As New frmChangeLabel
        With dlgChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty new text means no label change was made; otherwise the affected controls
            ' are relabelled and clsEagle gets the translation data set again.
            If .rsNewText = "" Then
            Else
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnHelp.Click
        Dim dlgHelp As New frmHelp
        With dlgHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items

            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim fhSetting As New Hashtable
        With crvReportViewer
            Select Case sListBy
                Case "radContentByCategory"
                    ' A per-organization file replaces the built-in layout; only the built-in
                    ' branch applies report fonts, decimal places and stored object settings to
                    ' the viewer.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductContent.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductContent.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductContent
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        fhSetting = clsMDI.換所有報告物件字型(fhSetting, rptTargetReport, MDI.FONT_REPORT)
                        fhSetting = clsMDI.換數目報告物件小數點(fhSetting, rptTargetReport)
                        ' The settings table passes through three helpers in turn, each returning
                        ' it with its own entries added.
                        fhSetting = clsEagle.維散列表_報告物件設定(fhSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = fhSetting
                    End If

                    sbrGetSelectString()
                    ' When the box is unchecked, rows whose material item equals the product item
                    ' are left out. With category 5 and organization 1 the checked formula is
                    ' "{ProductContent.ProductContentID} > 0  AND {Category.CategoryID} =5 AND
                    ' {Product.DisconProduct} =False AND {Product.OrganizationID} =1".
                    If chkIncludeIsProduct.Checked Then
                        sSelectionFormula = "{ProductContent.ProductContentID} > 0 " & fsSelectByCategoryID & _
                                            " AND {Product.DisconProduct} =False" & _
                                            " AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString
                    Else
                        sSelectionFormula = "{ProductContent.ProductContentID} > 0" & _
                                            " AND {ProductItem.ItemID} <> {MaterialItem.ItemID} " & fsSelectByCategoryID & _
                                            " AND {Product.DisconProduct} =False" & _
                                            " AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString
                    End If

                Case "radContentByCategoryPhoto"
                    ' Same steps as the by-category layout, using the photo report file or the
                    ' built-in photo report.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductContentPhoto.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsProductContentPhoto.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductContentPhoto
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)
                        fhSetting = clsMDI.換所有報告物件字型(fhSetting, rptTargetReport, MDI.FONT_REPORT)
                        fhSetting = clsMDI.換數目報告物件小數點(fhSetting, rptTargetReport)
                        fhSetting = clsEagle.維散列表_報告物件設定(fhSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
                        .ReportObjectSetting = fhSetting
                    End If

                    sbrGetSelectString()
                    If chkIncludeIsProduct.Checked Then
                        sSelectionFormula = "{ProductContent.ProductContentID} > 0 " & fsSelectByCategoryID & _
                                            " AND {Product.DisconProduct} =False" & _
                                            " AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString
                    Else
                        sSelectionFormula = "{ProductContent.ProductContentID} > 0" & _
                                            " AND {ProductItem.ItemID} <> {MaterialItem.ItemID} " & fsSelectByCategoryID & _
                                            " AND {Product.DisconProduct} =False" & _
                                            " AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString
                    End If

                Case "radContentCustom"
                    ' The custom layout has no built-in fallback, and its formula does not filter
                    ' out discontinued products or matching items.
                    If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsContentCustom.rpt") Then
                        rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "lsContentCustom.rpt")

                        sbrGetSelectString()
                        sSelectionFormula = "{ProductContent.ProductContentID} > 0 " & fsSelectByCategoryID & _
                                            " AND {Product.OrganizationID} =" & MDI.ORGANIZATION_ID.ToString
                    End If

            End Select

            ' The viewer receives the report, heading texts and formula, and CrystalReportSetting
            ' applies them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' These names must match parameters declared in each report used here; the formula is
            ' also set on the report itself.
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With

        ' Title and note are saved under the current layout after each preview.
        Call sbrSaveParameter()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()
        ' CInt turns a missing selection (Nothing) into 0, so having no category selected and
        ' choosing value 0 both mean every category. Value 12 gives " AND {Category.CategoryID}
        ' =12".
        If CInt(fcbCategoryWithProduct.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Category.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
        End If

    End Sub

End Class
