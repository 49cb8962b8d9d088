''' <summary>
''' Lets a user pick a customer and one of its sales, adjust the sale and send attention names, then
''' preview, print or export a Crystal Reports sale sheet for that sale. Load configures clsEagle,
''' clsMDI and the viewer from the shared mdiBusinessSuite2 settings, fills the customer, sale and
''' printer lists, restores last-used values, then preselects the customer and sale that the caller
''' put in the Friend fields. Picking a sale reads it through clsEagle into the attention fields and
''' bSaleInstPrint, and sbrDataGuard then enables or disables the actions from that state.
''' sbrPreview builds rptTargetReport and a hashtable of report object settings for crvReportViewer
''' and persists the title and parameters. btnPrint_Click reuses it, prints or exports, marks the
''' sale printed and reloads both lists through the printed filter.
''' </summary>
Public Class frmProductSaleSheet : Inherits System.Windows.Forms.Form
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    Dim iPrinterCount As Integer
    ''' <summary>
    ''' Attention names that sbrPreview writes back to the sale; they are filled when a sale is read
    ''' and updated from user edits in the attention controls.
    ''' </summary>
    Dim sSaleAttention, sSendAttention As String

    Dim htReportObjectSetting As New Hashtable
    Dim htReportObjectText As New Hashtable

    ''' <summary>
    ''' Read from the organization options in sbrApplyOption; when False and the letterhead is not
    ''' hidden by checkbox, sbrPreview asks clsMDI to hide the letterhead with True.
    ''' </summary>
    Dim bLetterHeadImage As Boolean
    Dim bCustomReport As Boolean
    ''' <summary>
    ''' bNotInitialize turns True only near the end of Load, so change handlers ignore text set
    ''' while options and parameters load; bAllYesNoSelect stops the sale handler from reading a
    ''' sale while the lists reload.
    ''' </summary>
    Dim bNotInitialize, bAllYesNoSelect, bTitleChanged, bSaleInstPrint As Boolean, bAddresseeChanged As Boolean

    Dim ctlForm As Control
    Dim ctlContainer As Control

    ''' <summary>
    ''' Replaced by a new shProductSale in sbrPreview when no organization report file exists, and
    ''' closed and disposed when the form closes.
    ''' </summary>
    Dim rptTargetReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    ''' <summary>
    ''' Output for the caller: cleared at the start of btnPrint_Click and set True only after
    ''' printing or export succeeds.
    ''' </summary>
    Friend rbPrinted As Boolean
    ''' <summary>
    ''' Set by the caller before showing: the customer and sale to preselect, and the attention
    ''' persons; a person id of zero or less leaves that attention control editable.
    ''' </summary>
    Friend riCustomerID, riSaleInstID, riSalePerID, riSendPerID As Integer
    Friend rsSoldTo As String

    Dim MDI As New mdiBusinessSuite2

    Dim sTemp As String
    '===========================================================

    Private Sub sbrVariable()
        ' Only in design mode, shows the selected customer, sale, employee and organization in the
        ' title bar.
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Cus:" & fcbCustomerWithSale.SelectedValue _
                    & "   SaleNo:" & fcbSaleNo.SelectedValue _
                    & "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID _
                    & "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Must run before sbrApplyConfig, which reads the report date format through clsEagle and so
    ''' needs the connection settings set here.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' The title is read with the same key that sbrSaveOption writes, so a title saved
            ' earlier for this organization comes back here; "Product Sale" is passed as the final
            ' argument.
            txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), "Product Sale")
            bLetterHeadImage = .取選擇值("chkLetterHeadImage", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

        ' clsMDI gets the connection and the decimal places used by its later calls, including the
        ' number formatting applied to the report.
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
    End Sub

    Private Sub sbrApplyConfig()

        With fcbCustomerWithSale
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' Both lists start with FindByPrint No; aynSalePrint later switches this filter
            ' through sbrReload_fcbCustomerSaleNoByPrint_ViewCustomer.
            .FindByPrint = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .LoadDataSet()
        End With

        With fcbSaleNo
            .DisplayField = FieldComboBox.eField.SaleNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            ' The sale list is limited to the start and end dates of the current data period.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()
            .ViewOrSaleInstIDZero = True
        End With

        With pncSaleAttention
            .FindByPersonID = riSalePerID
            .LoadPersonName()
            ' A person supplied by the caller locks the attention control; without one (zero or
            ' less) the user may type a name.
            If riSalePerID <= 0 Then .AllowEdit = True Else .AllowEdit = False
        End With
        With pncSendAttention
            .FindByPersonID = riSendPerID
            .LoadPersonName()
            If riSendPerID <= 0 Then .AllowEdit = True Else .AllowEdit = False
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With
    End Sub

    ''' <summary>
    ''' Walks the form's controls to attach help tooltips; Load calls it only when SHOW_TOOL_TIP is
    ''' set.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recursive: each control gets a translated tooltip keyed by form and control name, and only
    ''' controls whose type is listed in clsMDI.ContainerType are searched for children.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    Call sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores the printer, note and three checkbox states in the shared parameter hashtable under
    ''' keys built from organization, form and control name, then writes the whole table to
    ''' PARAMETER_PATH.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            ' With no printer selected the printer entry is left as it was.
            If cbxPrinter.SelectedIndex >= 0 Then
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, "", ""), clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            End If
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, ""), txtReportNote.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkHideLetterhead.Name, ""), chkHideLetterhead.Checked)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkShowSignature.Name, ""), chkShowSignature.Checked)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkExport.Name, ""), chkExport.Checked)
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' The title is stored as an organization option only when the user edited it after Load.
    ''' </summary>
    Private Sub sbrSaveOption()
        With clsEagle
            If bTitleChanged Then .維選擇(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), txtReportTitle.Text, EagleClass.ePOP.NONE)
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' The printer list is filled before sbrApplyParameter runs, so it already has entries when
        ' the saved values are applied.
        With System.Drawing.Printing.PrinterSettings.InstalledPrinters
            For iPrinterCount = 0 To (.Count - 1)
                cbxPrinter.Items.Add(.Item(iPrinterCount))
            Next
        End With

        sbrApplyParameter()
        aynSalePrint.LoadAllYesNo()
        ' From here on, text changes count as user edits; this happens before the preselection
        ' below.
        bNotInitialize = True

        fcbCustomerWithSale.SelectedValue = riCustomerID
        ' With no sale from the caller, the sale list gets ViewByCustomerID -2, the same value
        ' used when customer 0 is chosen; otherwise the given sale is selected.
        If riSaleInstID <= 0 Then fcbSaleNo.ViewByCustomerID = -2 Else fcbSaleNo.SelectedValue = riSaleInstID

        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Takes this form's name out of the shared open-form list.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    '===========================================================

    Private Sub fcbCustomer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithSale.SelectedIndexChanged
        ' Reacts only to numeric values while the combo is not loading its data; customer 0 maps
        ' to ViewByCustomerID -2.
        If IsNumeric(fcbCustomerWithSale.SelectedValue) And fcbCustomerWithSale.NotLoadDataSet Then
            With fcbSaleNo
                If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then .ViewByCustomerID = -2 Else .ViewByCustomerID = fcbCustomerWithSale.SelectedValue
                ' Clearing the sale to -1 makes sbrDataGuard disable preview, print and the
                ' attention controls until a sale is chosen.
                .SelectedValue = -1
                bAddresseeChanged = False
            End With
        End If
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub fcbSaleNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbSaleNo.SelectedIndexChanged
        ' Skipped during the aynSalePrint reload; otherwise reads the chosen sale and copies its
        ' customer, attention persons and texts, and printed flag into the form.
        If IsNumeric(fcbSaleNo.SelectedValue) And Not bAllYesNoSelect And fcbSaleNo.NotLoadDataSet Then
            With clsEagle
                .讀產品銷售指示(fcbSaleNo.SelectedValue)
                fcbCustomerWithSale.Word = .psSaleTo

                With pncSaleAttention
                    .FindByPersonID = clsEagle.piSalePerID
                    .LoadPersonName()

                    sSaleAttention = clsEagle.psSaleAttention
                    ' The text stored on the sale is set after the person lookup, so it is shown
                    ' even if it differs from the loaded person name.
                    .Text = sSaleAttention

                End With

                With pncSendAttention
                    .FindByPersonID = clsEagle.piSendPerID
                    .LoadPersonName()

                    sSendAttention = clsEagle.psSendAttention
                    .Text = sSendAttention

                End With
                bSaleInstPrint = .pbSaleInstPrint
                ' Reset after the fields are filled, so text changes caused by reading the sale
                ' are not counted as addressee edits.
                bAddresseeChanged = False
            End With

        End If
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    ''' <summary>
    ''' After Load, edits in either part of the control are copied to sSaleAttention for sbrPreview
    ''' to save.
    ''' </summary>
    Private Sub pncSaleAttention_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pncSaleAttention.TextChanged, pncSaleAttention.SelectedIndexChanged
        If bNotInitialize Then
            sSaleAttention = pncSaleAttention.Text
        End If
    End Sub

    Private Sub pncSendAttention_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pncSendAttention.TextChanged, pncSendAttention.SelectedIndexChanged
        If bNotInitialize Then
            sSendAttention = pncSendAttention.Text
        End If
    End Sub

    ''' <summary>
    ''' bAllYesNoSelect is held True only around the reload, so the sale combo's change events
    ''' during it do not read a sale.
    ''' </summary>
    Private Sub aynSalePrint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aynSalePrint.SelectedIndexChanged
        If bNotInitialize Then
            bAllYesNoSelect = True
            Call sbrReload_fcbCustomerSaleNoByPrint_ViewCustomer()
            bAllYesNoSelect = False
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Export mode relabels the action button and forces the letterhead to show; btnPrint_Click
    ''' checks chkExport to choose the PDF path.
    ''' </summary>
    Private Sub chkExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExport.CheckedChanged
        If chkExport.Checked Then
            btnPrint.Text = "&Export"
            chkHideLetterhead.Checked = False
            chkHideLetterhead.Enabled = False
        Else
            btnPrint.Text = "&Print"
            chkHideLetterhead.Enabled = True
        End If
    End Sub

    Private Sub Addresser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithSale.TextChanged
        If bNotInitialize Then bAddresseeChanged = True
    End Sub

    ''' <summary>
    ''' Marks the title as edited so sbrPreview's call to sbrSaveOption stores it.
    ''' </summary>
    Private Sub txtReportTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then bTitleChanged = True
    End Sub

    ''' <summary>
    ''' Only a non-empty new label is applied to the affected controls; clsEagle then picks up the
    ''' shared translation data again.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frm As New frmChangeLabel
        With frm
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the help dialog with the title and note that clsEagle reads for this form.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frm As New frmHelp
        With frm
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    '===========================================================

    Private Sub sbrReload_fcbCustomerSaleNoByPrint_ViewCustomer()
        With fcbCustomerWithSale
            Select Case aynSalePrint.Text
                Case "Yes" : .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByPrint = FieldComboBox.eBoolean.No
                Case Else : .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.CustomerWithSale
            .LoadDataSet()
        End With

        With fcbSaleNo
            Select Case aynSalePrint.Text
                Case "Yes" : .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No" : .FindByPrint = FieldComboBox.eBoolean.No
                Case Else : .FindByPrint = FieldComboBox.eBoolean.None
            End Select

            .DisplayField = FieldComboBox.eField.SaleNo
            .LoadDataSet()

            If CInt(fcbCustomerWithSale.SelectedValue) = 0 Then .ViewByCustomerID = -2 Else .ViewByCustomerID = fcbCustomerWithSale.SelectedValue
            .SelectedValue = -1

        End With

        ' Both attention controls return to person 0 and become editable, since no sale is
        ' selected after the reload.
        With pncSaleAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
        With pncSendAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call sbrPreview()
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    ''' <summary>
    ''' rbPrinted is cleared first so that a failure below leaves it False.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        rbPrinted = False
        sbrPreview()

        Try
            With rptTargetReport

                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait

                If chkExport.Checked Then
                    btnPrint.Enabled = False
                    ' The PDF goes to DOCUMENT_DIRECTORY and is named from the title, a space and
                    ' the sale number, passed through clsNebula.檢改檔名, for example "Product Sale
                    ' S001.pdf" if that leaves the text unchanged.
                    .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbSaleNo.Text) & ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") & mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbSaleNo.Text) & ".pdf'")
                    btnPrint.Enabled = True
                Else
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    ' One copy, collated, pages 1 to 999.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With


            ' Reached only on success: the sale is marked printed through clsEagle, bSaleInstPrint
            ' blocks further actions, and the reload clears the sale selection.
            rbPrinted = True
            clsEagle.更產品銷售指示_已列印(fcbSaleNo.SelectedValue, True, EagleClass.ePOP.ALL)
            bSaleInstPrint = True
            Call sbrReload_fcbCustomerSaleNoByPrint_ViewCustomer()

        Catch eException As Exception
            ' A failed print or export is only reported; the sale stays unprinted and rbPrinted
            ' stays False.
            MsgBox(eException.Message)
        End Try

        ' Re-decides the button states, including after an export that failed before re-enabling
        ' btnPrint.
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub sbrPreview()
        ' Attention names are written back to the sale only while it is unprinted.
        If Not bSaleInstPrint Then clsEagle.更產品銷售指示_收件人(fcbSaleNo.SelectedValue, sSaleAttention, sSendAttention, EagleClass.ePOP.SYSTEM)
        Dim htTempReportObjectSetting As New Hashtable

        With crvReportViewer
            ' The organization-specific file is the id padded to two digits plus
            ' "shProductSale.rpt" in EAGLE_PROGRAM_DIRECTORY (id 7 gives "07shProductSale.rpt");
            ' when it exists only the 標誌 settings are applied to it.
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductSale.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductSale.rpt")
                htTempReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htTempReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)

            Else
                ' Without that file the previous document is released and the built-in report
                ' takes its place, with fonts, decimals, letterhead and stored object settings
                ' applied.
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shProductSale
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htTempReportObjectSetting = clsMDI.換所有報告物件字型(htTempReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htTempReportObjectSetting = clsMDI.換數目報告物件小數點(htTempReportObjectSetting, rptTargetReport)

                htTempReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htTempReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htTempReportObjectSetting = clsEagle.維散列表_箋頭設定(htTempReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htTempReportObjectSetting = clsEagle.維散列表_報告物件設定(htTempReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)

            End If

            ' The checkbox hides the letterhead with False; otherwise a missing letterhead image
            ' hides it with True; with an image and the box unchecked neither call runs.
            If chkHideLetterhead.Checked Then
                htTempReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htTempReportObjectSetting, rptTargetReport, False)
            ElseIf Not bLetterHeadImage Then
                htTempReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htTempReportObjectSetting, rptTargetReport, True)
            End If

            htTempReportObjectSetting = clsMDI.維散列表_隱藏簽名(htTempReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            sTemp = htTempReportObjectSetting.Item("lblSoldTo")

            ' The viewer receives the settings and text; the selection formula limits the report
            ' to one sale, for example "{ProductSale.SaleInstID}=42".
            .ReportObjectSetting = htTempReportObjectSetting
            .ReportName = rptTargetReport
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            .SelectionFormula = "{ProductSale.SaleInstID}=" & fcbSaleNo.SelectedValue
            .CrystalReportSetting()
        End With

        ' The same title, remark and filter are set on the document itself, because btnPrint_Click
        ' prints or exports rptTargetReport directly.
        With rptTargetReport
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = "{ProductSale.SaleInstID}=" & fcbSaleNo.SelectedValue
        End With

        ' Title and parameters are persisted on each preview and each print.
        Call sbrSaveOption()

        Call sbrSaveParameter()
    End Sub

    ''' <summary>
    ''' No sale (zero or less) or an already printed one disables the actions; for example unprinted
    ''' sale 42 enables them, and after printing bSaleInstPrint turns them off.
    ''' </summary>
    Private Sub sbrDataGuard()
        If CInt(fcbSaleNo.SelectedValue) <= 0 Or bSaleInstPrint Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
            pncSaleAttention.Enabled = False
            pncSendAttention.Enabled = False

        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
            pncSaleAttention.Enabled = True
            pncSendAttention.Enabled = True
        End If
    End Sub
End Class
