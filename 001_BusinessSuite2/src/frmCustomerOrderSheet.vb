' Lets the user choose a customer and one of its order instructions, edit the order, delivery and
' invoice attention names, and then preview, print or export to PDF a customer order sheet report
' limited to that order. Load copies connection and decimal settings into the helper objects, sets
' up the two linked combo boxes and the three person-name controls, restores saved parameters, and
' preselects the customer and order passed in through the Friend fields. Choosing a customer
' narrows the order list, and choosing an order reads its attention names and printed flag.
' sbrDataGuard then enables or disables the buttons from that state. Print runs the preview build
' first, then marks the order printed and reloads both lists.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Math
Imports System.Drawing.Printing

Public Class frmCustomerOrderSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' clsEagle reads and saves options, reads and updates the order instruction, and translates
    ''' text. clsMDI translates controls, supplies help text and adjusts report fonts and decimals.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass
    Private iPrinterCount As Integer
    ''' <summary>
    ''' These three strings are the attention texts written back by sbrPreview. They are filled when
    ''' an order is read and again whenever the user edits a name control after initialization.
    ''' </summary>
    Private sOrderAttention As String
    Private sDeliveryAttention As String
    Private sInvoiceAttention As String
    Private htReportObjectSetting As New Hashtable
    Private htReportObjectText As New Hashtable
    ''' <summary>
    ''' Read from options at load. When the hide-letterhead box is unchecked and this is False,
    ''' sbrPreview still makes the letterhead call, passing True as its last argument.
    ''' </summary>
    Private bLetterHeadImage As Boolean
    Private bCustomReport As Boolean
    ''' <summary>
    ''' Set True only at the end of Form_Load. Until then the name, print-filter and title handlers
    ''' ignore events, so filling controls during load neither overwrites the attention strings nor
    ''' marks the title as changed.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True only while the print filter reloads the lists, so fcbOrderNo_SelectedIndexChanged does
    ''' not read an order instruction in the middle of the reload.
    ''' </summary>
    Private bAllYesNoSelect As Boolean
    Private bTitleChanged As Boolean
    ''' <summary>
    ''' The printed flag of the selected order. While it is True, sbrPreview skips the attention
    ''' update and sbrDataGuard disables the buttons and name controls.
    ''' </summary>
    Private bOrderInstPrint As Boolean

    Private ctlForm As Control
    Private ctlContainer As Control

    ''' <summary>
    ''' Either loaded from an organization-specific .rpt file or replaced by a new shCustomerOrder
    ''' in sbrPreview. It is closed and disposed in Form_FormClosed.
    ''' </summary>
    Private rptTargetReport As New ReportDocument
    Private objReportObject As ReportObject
    Private objTextObject As TextObject
    Private objFieldObject As FieldObject
    Private objBlobFieldObject As BlobFieldObject
    Private objLineObject As LineObject

    ''' <summary>
    ''' Set by the caller before the form is shown. The customer and order IDs are preselected on
    ''' load, and a person ID of 0 or less leaves the matching name control editable. rbPrinted
    ''' tells the caller whether the last Print reached output.
    ''' </summary>
    Friend riCustomerID As Integer
    Friend riOrderInstID As Integer
    Friend riOrderPerID As Integer
    Friend riDeliveryPerID As Integer
    Friend riInvoicePerID As Integer
    Friend rbPrinted As Boolean

    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only in design mode, shows the selected customer, order and employee IDs in the caption. It
    ''' is called after every selection change so the caption stays current.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Text = "Cus" + CStr(fcbCustomerWithOfferOrder.SelectedValue) + "   Order:" + CStr(fcbOrderNo.SelectedValue) + "   Emp:" + CStr(mdiBusinessSuite2.EMPLOYEE_ID)
        End If
    End Sub

    ''' <summary>
    ''' Copies connection settings, data directory, translation data and decimal places from the
    ''' shared MDI values into both helpers. It must run before sbrApplyConfig, which reads the
    ''' date-format option through clsEagle.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' The key is built from the organization, form name and title box name, the same key
            ' sbrSaveOption writes, so an edited title comes back on the next load. "Customer
            ' Order" is passed as the fallback value.
            txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), "Customer Order")
            bLetterHeadImage = .取選擇值("chkLetterHeadImage", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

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
    ''' <summary>
    ''' The customer list is filtered by organization as at today. The order list is limited to the
    ''' start and end dates of the current data period.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbCustomerWithOfferOrder
            .DisplayField = FieldComboBox.eField.CustomerWithOfferOrder
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByDateAsAt = Today
            .DisplayField = FieldComboBox.eField.CustomerWithOfferOrder
            .LoadDataSet()
            .ViewOrCustomerIDZero = True
        End With

        With fcbOrderNo
            .DisplayField = FieldComboBox.eField.OrderNoInvoiceInstPrint
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.OrderNoInvoiceInstPrint
            .LoadDataSet()
            .ViewOrOrderInstIDZero = True
        End With

        ' A person ID of 0 or less (none passed in) lets the user type a name. A positive ID locks
        ' the control to that person. The same rule is applied to delivery and invoice below.
        With pncOrderAttention
            .FindByPersonID = riOrderPerID
            .LoadPersonName()
            If riOrderPerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With
        With pncDeliveryAttention
            .FindByPersonID = riDeliveryPerID
            .LoadPersonName()
            If riDeliveryPerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With
        With pncInvoiceAttention
            .FindByPersonID = riInvoicePerID
            .LoadPersonName()
            If riInvoicePerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With

        ' The viewer gets the same connection as the helpers, plus the organization's stored
        ' report date format.
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a translated help tooltip on the control. It recurses only into controls whose type is
    ''' listed in clsMDI.ContainerType, so children of any other type get no tooltip.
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

    ''' <summary>
    ''' Runs after the printer list is filled and before the preselection, restoring this form's
    ''' stored control values from the shared parameter table.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub
    ''' <summary>
    ''' Each value is stored under a key of organization, form name and control name. The printer is
    ''' stored only when one is selected. The whole shared table is then written to the binary file
    ''' at PARAMETER_PATH, on every preview.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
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
    ''' The title is saved as an organization option only when the user edited it after load.
    ''' </summary>
    Private Sub sbrSaveOption()
        With clsEagle
            If bTitleChanged Then
                .維選擇(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), txtReportTitle.Text, EagleClass.ePOP.NONE)
            End If
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            sbrControlSetting()
        End If

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Fills the printer box with every installed printer name, in system order.
        With Drawing.Printing.PrinterSettings.InstalledPrinters
            For iPrinterCount = 0 To .Count - 1
                cbxPrinter.Items.Add(.Item(iPrinterCount))
            Next
        End With

        sbrApplyParameter()

        aynOrderInstPrint.LoadAllYesNo()
        ' Set after LoadAllYesNo, so filling the print filter does not trigger a reload, but
        ' before preselection, so later name changes are tracked.
        bNotInitialize = True
        fcbCustomerWithOfferOrder.SelectedValue = riCustomerID
        ' With no order passed in, the order list view is set to -1. Otherwise the order is
        ' selected, and when the selection changes fcbOrderNo_SelectedIndexChanged reads that
        ' order's attention names and printed flag.
        If riOrderInstID <= 0 Then
            fcbOrderNo.ViewByCustomerID = -1
        Else
            fcbOrderNo.SelectedValue = riOrderInstID
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The report is released only after the form has closed, since the viewer may still
        ' reference it while closing.
        If rptTargetReport.IsLoaded Then rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOfferOrder.SelectedIndexChanged
        ' Acts only when the value is numeric, so CInt cannot fail, and when the combo is not in
        ' the middle of loading its dataset. Customer 0 maps to view -2, and customer 12 maps to
        ' view 12. Setting the order to -1 clears the selection, so sbrDataGuard disables the
        ' buttons.
        If IsNumeric(fcbCustomerWithOfferOrder.SelectedValue) And fcbCustomerWithOfferOrder.NotLoadDataSet Then
            With fcbOrderNo
                If CInt(fcbCustomerWithOfferOrder.SelectedValue) = 0 Then
                    .ViewByCustomerID = -2
                Else
                    .ViewByCustomerID = fcbCustomerWithOfferOrder.SelectedValue
                End If
                .SelectedValue = -1
            End With
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub
    Private Sub fcbOrderNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbOrderNo.SelectedIndexChanged
        ' Skipped while the print filter is reloading the lists. clsEagle.讀客戶訂單指示 fills the person
        ' IDs, attention strings and printed flag that are copied below.
        If IsNumeric(fcbOrderNo.SelectedValue) And Not bAllYesNoSelect And fcbOrderNo.NotLoadDataSet Then
            With clsEagle
                .讀客戶訂單指示(fcbOrderNo.SelectedValue)
                With pncOrderAttention
                    ' The person is loaded first, then the control text is overwritten with the
                    ' stored attention string, which may differ from the person's name.
                    .FindByPersonID = clsEagle.piOrderPerID
                    .LoadPersonName()
                    sOrderAttention = clsEagle.psOrderAttention
                    .Text = sOrderAttention
                End With
                With pncDeliveryAttention
                    .FindByPersonID = clsEagle.piDeliveryPerID
                    .LoadPersonName()
                    sDeliveryAttention = clsEagle.psDeliveryAttention
                    .Text = sDeliveryAttention
                End With
                With pncInvoiceAttention
                    .FindByPersonID = clsEagle.piInvoicePerID
                    .LoadPersonName()
                    sInvoiceAttention = clsEagle.psInvoiceAttention
                    .Text = sInvoiceAttention
                End With
                bOrderInstPrint = .pbOrderInstPrint
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' After initialization, both typing and picking a person update the string that sbrPreview
    ''' writes back. The two handlers below do the same for delivery and invoice.
    ''' </summary>
    Private Sub pncOrderAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pncOrderAttention.TextChanged, pncOrderAttention.SelectedIndexChanged
        If bNotInitialize Then
            sOrderAttention = pncOrderAttention.Text
        End If
    End Sub
    Private Sub pncDeliveryAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pncDeliveryAttention.TextChanged, pncDeliveryAttention.SelectedIndexChanged
        If bNotInitialize Then
            sDeliveryAttention = pncDeliveryAttention.Text
        End If
    End Sub
    Private Sub pncInvoiceAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pncInvoiceAttention.TextChanged, pncInvoiceAttention.SelectedIndexChanged
        If bNotInitialize Then
            sInvoiceAttention = pncInvoiceAttention.Text
        End If
    End Sub

    ''' <summary>
    ''' The guard flag is raised around the reload so the order handler stays idle. It is cleared
    ''' before sbrDataGuard re-evaluates the now-cleared selection.
    ''' </summary>
    Private Sub aynOrderInstPrint_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aynOrderInstPrint.SelectedIndexChanged
        If bNotInitialize Then
            bAllYesNoSelect = True
            sbrReload_fcbCustomerOrderNoByPrint_ViewCustomer()
            bAllYesNoSelect = False
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub txtReportTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then
            bTitleChanged = True
        End If
    End Sub

    Private Sub chkExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExport.CheckedChanged
        ' Export always goes to PDF with the letterhead shown, so hiding is unchecked and locked.
        ' Unchecking export re-enables the box but leaves it unchecked.
        If chkExport.Checked Then
            btnPrint.Text = "&Export"
            chkHideLetterhead.Checked = False
            chkHideLetterhead.Enabled = False
        Else
            btnPrint.Text = "&Print"
            chkHideLetterhead.Enabled = True
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim dlgChangeLabel As New frmChangeLabel
        With dlgChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog made no change. Otherwise the affected controls
            ' are retranslated and clsEagle.Translate is reassigned from the shared dataset.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim dlgHelp As New frmHelp
        With dlgHelp
            ' The form name is used both as the form and the control key, giving the form-level
            ' help entry.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote


            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub sbrReload_fcbCustomerOrderNoByPrint_ViewCustomer()
        With fcbCustomerWithOfferOrder
            ' "Yes" and "No" map to the matching filter. Any other text, including a blank,
            ' removes the print filter. The order list below uses the same mapping.
            Select Case aynOrderInstPrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            ' The lists are reloaded with CustomerWithOrder and OrderNo, not the display fields
            ' used at load.
            .DisplayField = FieldComboBox.eField.CustomerWithOrder
            .LoadDataSet()
        End With

        With fcbOrderNo
            Select Case aynOrderInstPrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.OrderNo
            .LoadDataSet()
            ' Uses the same mapping as the customer handler: 0 becomes view -2, and any other ID
            ' filters to that customer. The order selection is then cleared.
            If CInt(fcbCustomerWithOfferOrder.SelectedValue) = 0 Then
                .ViewByCustomerID = -2
            Else
                .ViewByCustomerID = fcbCustomerWithOfferOrder.SelectedValue
            End If
            .SelectedValue = -1
        End With

        ' All three name controls are reset to no person and made editable, because no order is
        ' selected after the reload.
        With pncOrderAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
        With pncDeliveryAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
        With pncInvoiceAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        sbrPreview()
        sbrDataGuard()
        sbrVariable()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Cleared first, so the caller sees False if building or output throws.
        rbPrinted = False
        ' The report, filter and parameters are built and saved by the preview routine before any
        ' output.
        sbrPreview()

        Try
            With rptTargetReport
                .PrintOptions.PaperOrientation = CrystalDecisions.[Shared].PaperOrientation.Portrait
                ' The file name is the document directory plus 檢改檔名 applied to title, space and
                ' order text, then ".pdf". For example, "Customer Order" and order "A123" pass
                ' "Customer Order A123". If the export throws, sbrDataGuard after the Try sets the
                ' button state again.
                If chkExport.Checked Then
                    btnPrint.Enabled = False
                    .ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbOrderNo.Text) & ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") & mdiBusinessSuite2.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbOrderNo.Text) & ".pdf'")
                    btnPrint.Enabled = True
                Else
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    ' One copy, collated, pages 1 through 999.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With
            ' Reached only when output succeeded. The order is marked printed and the lists are
            ' reloaded, so sbrDataGuard then disables the buttons.
            rbPrinted = True
            clsEagle.更客戶訂單指示_已列印(fcbOrderNo.SelectedValue, True, EagleClass.ePOP.ALL)
            bOrderInstPrint = True
            sbrReload_fcbCustomerOrderNoByPrint_ViewCustomer()
        Catch eException As System.Exception
            MsgBox(eException.Message)
        End Try
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrPreview()
        ' Attention names are written back only for an order not yet printed.
        If Not bOrderInstPrint Then
            clsEagle.更客戶訂單指示_收件人(fcbOrderNo.SelectedValue, sOrderAttention, sDeliveryAttention, sInvoiceAttention, EagleClass.ePOP.SYSTEM)
        End If

        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            ' The organization ID is padded to two digits, so organization 3 looks for
            ' "03shCustomerOrder.rpt". A found file gets only the logo settings. Otherwise the
            ' built-in report gets translations, fonts, decimals, logo, letterhead and object
            ' settings.
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shCustomerOrder.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shCustomerOrder.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                If rptTargetReport.IsLoaded Then rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shCustomerOrder
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                ' The settings key is the last dot-separated segment of the report's ToString
                ' text.
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."), 0, 0, 0, False)
            End If

            ' Hiding is requested when the box is checked, or when the letterhead image option is
            ' off, with a different last argument in each case.
            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            Else
                If Not bLetterHeadImage Then htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            ' Restricts the viewer to the chosen order, for example order 57 gives
            ' "{CustomerOrder.OrderInstID}=57". The same formula is set on the report itself
            ' below, because Print outputs rptTargetReport directly.
            .SelectionFormula = "{CustomerOrder.OrderInstID}=" & CStr(fcbOrderNo.SelectedValue)

            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' The report expects parameters named pfnTitle and pfnRemark.
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = "{CustomerOrder.OrderInstID}=" & CStr(fcbOrderNo.SelectedValue)
        End With

        ' Options and parameters are saved on every preview, including the one Print runs.
        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    Private Sub sbrDataGuard()
        ' Disables output and name editing when no order or customer is chosen (ID 0 or less) or
        ' the order is already printed. For example, customer 12 with order -1 after a customer
        ' change stays disabled.
        If CInt(fcbOrderNo.SelectedValue) <= 0 Or CInt(fcbCustomerWithOfferOrder.SelectedValue) <= 0 Or bOrderInstPrint Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
            pncOrderAttention.Enabled = False
            pncDeliveryAttention.Enabled = False
            pncInvoiceAttention.Enabled = False
        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
            pncOrderAttention.Enabled = True
            pncDeliveryAttention.Enabled = True
            pncInvoiceAttention.Enabled = True
        End If
    End Sub
End Class
