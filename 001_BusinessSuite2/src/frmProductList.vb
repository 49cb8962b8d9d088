' Builds a product list report in Crystal Reports in one of three layouts (detail, photo or
' custom), picked by radio button. Form_Load sets up connections, optional tooltips and caption
' translation, restores the saved title and note for the detail layout, builds the filter clauses,
' and only then sets bNotInitialize so the radio handler starts acting. btnPreview_Click loads a
' per-organization .rpt file when one exists, or else creates the built-in report class and its
' object settings. It joins the category and discontinued filters onto a base selection formula,
' hands the result to both the viewer and the report, and saves the title and note under a key
' that includes sListBy.
Option Explicit On 

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports RalleTro
Imports BusinessSuite2.mdiBusinessSuite2
Public Class frmProductList
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    ''' <summary>
    ''' Each holds either "" or a clause that starts with " AND ". sbrGetSelectString rebuilds them,
    ''' and btnPreview_Click appends them to the base formula.
    ''' </summary>
    Private fsSelectByCategoryID, fsSelectByDisconProduct As String
    Private sSelectionFormula As String
    ''' <summary>
    ''' Name of the checked layout radio button. It picks the branch in btnPreview_Click and is part
    ''' of the parameter key, so each layout keeps its own title and note.
    ''' </summary>
    Private sListBy As String
    Private htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Stays False until the end of Form_Load, so radListBy_CheckedChanged ignores changes raised
    ''' while the form is being set up.
    ''' </summary>
    Private bNotInitialize As Boolean
    Private bCustomReport As Boolean
    Private ctlForm As Windows.Forms.Control
    Private ctlContainer As Windows.Forms.Control
    ''' <summary>
    ''' Replaced by a new instance when a built-in report class is used, and closed and disposed in
    ''' Form_FormClosed.
    ''' </summary>
    Private rptTargetReport As New ReportDocument
    Private objReportObject As ReportObject
    Private objTextObject As TextObject
    Private objFieldObject As FieldObject
    Private objBlobFieldObject As BlobFieldObject
    Private objLineObject As LineObject
    Private MDI As New mdiBusinessSuite2

#Region " Sub Procedures "

    Private Sub sbrVariable()
    End Sub

    Private Sub sbrApplyConfig()
        ' The custom layout button is shown only when the organization's file exists. The path is
        ' the program directory plus the organization ID zero-padded to two digits, e.g. ID 5
        ' gives "05lsProductCustom.rpt".
        If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductCustom.rpt") Then
            radProductCustom.Visible = True
        End If
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With
        ' Lists categories for this organization; a SelectedValue of 0 means no category filter in
        ' sbrGetSelectString.
        With fcbCategoryWithProduct
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .FindByItemGroup = FieldComboBox.eItemGroup.Product
            .FindByMasterORGANIZATION_IDs = ORGANIZATION_ID
            .DisplayField = FieldComboBox.eField.CategoryWithItem
            .LoadDataSet()
        End With
        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            ' The stored setting comes back as a value that CInt converts to the viewer's date
            ' format index.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID))
        End With

    End Sub

    Private Sub sbrControlSetting()
        ' Only top-level controls are visited here; sbrScanControl handles the nesting.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from its help text, then recurses into children only when the
    ''' control's type is listed in clsMDI.ContainerType. Children of other controls get no tooltip.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        ' Restores the last saved values for this form under the current sListBy, so sListBy must
        ' be set before this is called.
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", sListBy, PARAMETER_HASHTABLE)
    End Sub

    Private Sub sbrSaveParameter()
        ' store all parameter & segment parameter into hashtable & save into binary file
        With clsNebula
            ' The key combines organization, form name, control name and sListBy. Both values are
            ' updated before the whole hashtable is written to PARAMETER_PATH.
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, sListBy), txtReportTitle.Text)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, sListBy), txtReportNote.Text)
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub


#End Region

#Region " Events Declaration "

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyConfig()
        If SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)   ' Translate Caption

        ' The detail layout is the starting choice; sbrApplyParameter below reads this value.
        sListBy = "radProductDetail"
        'Apply Parameter
        sbrApplyParameter()

        aynDisconProduct.LoadAllYesNo()
        sbrGetSelectString()
        ' Set last so that radio changes made during loading do not reapply parameters.
        bNotInitialize = True
        clsEagle.讀組織(ORGANIZATION_ID)
    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Drops this form's name from the list of open forms.
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)    'Remove from arraylist
    End Sub

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The report document is released only after the form has closed.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub Form_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Keeps the form at 1016 by 656 or larger.
        If Me.Width < 1016 Then Me.Width = 1016
        If Me.Height < 656 Then Me.Height = 656
    End Sub

    Private Sub radListBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radProductPhoto.CheckedChanged, radProductDetail.CheckedChanged, radProductCustom.CheckedChanged
        If Not bNotInitialize Then Exit Sub
        ' One handler serves all three layout buttons: the sender's name becomes sListBy and that
        ' layout's saved title and note are loaded.
        sListBy = CType(sender, RadioButton).Name
        sbrApplyParameter()
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Using frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' Empty text means nothing was changed; the Using block still disposes the dialog.
            If .rsNewText = "" Then Exit Sub
            clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
            clsEagle.Translate = TRANSLATE_DATASET
        End With
        End Using
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Using frmNewForm As New frmHelp
        With frmNewForm
            ' Fills psHelpTipTitle and psHelpTipNote, which are read on the next two lines.
            clsEagle.讀幫助(Me.Name, Me.Name)   ' Read from database
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
        End With
        End Using
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim htReportObjectTranslate As New Hashtable
        With crvReportViewer
            ' The detail and photo cases prefer the organization's .rpt file. Otherwise the old
            ' document is disposed and the built-in class is created, and fonts, decimal places
            ' and stored settings are collected into htReportObjectTranslate, keyed by the last
            ' dot-separated part of rptTargetReport.ToString.
            Select Case sListBy
                Case "radProductDetail"
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductDetail.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductDetail.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductDetail
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectTranslate = clsMDI.換所有報告物件字型(htReportObjectTranslate, rptTargetReport, FONT_REPORT)
                        htReportObjectTranslate = clsMDI.換數目報告物件小數點(htReportObjectTranslate, rptTargetReport)
                        htReportObjectTranslate = clsEagle.維散列表_報告物件設定(htReportObjectTranslate, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectTranslate
                    End If
                    sbrGetSelectString()
                    ' Example: organization 3, category 7, discontinued "Yes" gives
                    ' "{Product.ProductID} > 0 AND {Product.OrganizationID}=3 AND
                    ' {Item.CategoryID} =7 AND {Product.DisconProduct}=True ".
                    sSelectionFormula = "{Product.ProductID} > 0 AND {Product.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByDisconProduct
                Case "radProductPhoto"
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductPhoto.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductPhoto.rpt")
                    Else
                        rptTargetReport.Close()
                        rptTargetReport.Dispose()
                        rptTargetReport = New lsProductPhoto
                        .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)
                        htReportObjectTranslate = clsMDI.換所有報告物件字型(htReportObjectTranslate, rptTargetReport, FONT_REPORT)
                        htReportObjectTranslate = clsMDI.換數目報告物件小數點(htReportObjectTranslate, rptTargetReport)
                        htReportObjectTranslate = clsEagle.維散列表_報告物件設定(htReportObjectTranslate, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
                        .ReportObjectSetting = htReportObjectTranslate
                    End If
                    sbrGetSelectString()
                    sSelectionFormula = "{Product.ProductID} > 0 AND {Product.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByDisconProduct
                ' The custom layout has no built-in class. When its file is absent,
                ' rptTargetReport and sSelectionFormula keep the values from the previous preview.
                Case "radProductCustom"
                    If System.IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductCustom.rpt") Then
                        rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) & "lsProductCustom.rpt")
                        sbrGetSelectString()
                        sSelectionFormula = "{Product.ProductID} > 0 AND {Product.OrganizationID}=" & ORGANIZATION_ID.ToString & fsSelectByCategoryID & fsSelectByDisconProduct
                    End If
            End Select
            ' The viewer receives the report and header values, and CrystalReportSetting applies
            ' them.
            .ReportName = rptTargetReport
            .Company = clsEagle.psCompanyName
            .Address = clsEagle.ptLocationContact
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = sSelectionFormula
            .CrystalReportSetting()
        End With
        ' The same values are also set directly as report parameters, so the report is expected to
        ' define pfnCompany, pfnAddress, pfnTitle and pfnRemark.
        With rptTargetReport
            .SetParameterValue("pfnCompany", clsEagle.psCompanyName)
            .SetParameterValue("pfnAddress", clsEagle.ptLocationContact)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = sSelectionFormula
        End With
        ' Saved after each preview, so the title and note are kept per layout.
        sbrSaveParameter()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrGetSelectString()
        ' A value of 0 means all categories; any other value is embedded as the category ID.
        If CInt(fcbCategoryWithProduct.SelectedValue) = 0 Then
            fsSelectByCategoryID = ""
        Else
            fsSelectByCategoryID = " AND {Item.CategoryID} =" & CStr(fcbCategoryWithProduct.SelectedValue)
        End If
        ' Only the exact texts "Yes" and "No" add a discontinued filter; any other text leaves the
        ' filter empty.
        Select Case aynDisconProduct.Text
            Case "Yes" : fsSelectByDisconProduct = " AND {Product.DisconProduct}=True "
            Case "No" : fsSelectByDisconProduct = " AND {Product.DisconProduct}=False "
            Case Else : fsSelectByDisconProduct = ""
        End Select
    End Sub

#End Region



End Class
