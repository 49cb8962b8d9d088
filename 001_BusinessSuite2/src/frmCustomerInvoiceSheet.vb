''' <summary>
''' Lets the user pick a customer and one of its invoices, then previews, prints or exports that
''' invoice as a Crystal Reports document. Form_Load sets up the helper objects and combo boxes,
''' restores saved control values, and preselects riCustomerID and riInvoiceInstID. After that, the
''' selection handlers cascade from customer to invoice to attention person. sbrPreview rebuilds
''' rptTargetReport, either from an organization-specific .rpt file on disk or from the built-in
''' shCustomerInvoice, and pushes its settings into crvReportViewer; btnPrint_Click calls it first
''' and then sends that same document to a printer or to PDF. sbrDataGuard runs after each state
''' change and enables Preview and Print only when a customer and invoice are chosen and the invoice
''' is not flagged as printed, while bNotInitialize and bAllYesNoSelect keep handlers from reacting
''' during loading and reloading.
''' </summary>
Public Class frmCustomerInvoiceSheet

    '----- Eagle -----
    Dim clsEagle As New EagleClass
    '----- Nebula -----
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    '----- MDI -----
    Dim clsMDI As New clsMDIClass
    '----- local struct -----
    Dim iPrinterCount As Integer 'counter for available printer listing  
    ''' <summary>
    ''' Attention text that sbrPreview writes back to the invoice instruction; filled from
    ''' clsEagle.psInvoiceAttention when an invoice is chosen, then replaced by user edits in
    ''' pncInvoiceAttention once loading is done.
    ''' </summary>
    Dim sInvoiceAttention As String
    '----- local variant -----
    Dim htReportObjectSetting As New Hashtable  'The types and names of report objects and their settings.
    Dim htReportObjectText As New Hashtable  'The types and names of report objects and their texts.
    ''' <summary>
    ''' Read from the "chkLetterHeadImage" option; when False and chkHideLetterhead is unchecked,
    ''' sbrPreview still calls the letterhead-hiding routine with True.
    ''' </summary>
    Dim bLetterHeadImage As Boolean
    Dim bCustomReport As Boolean
    ''' <summary>
    ''' Stays False through most of Form_Load and is set just before the caller's selections are
    ''' applied, so the attention, title and yes/no handlers ignore changes made while loading.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' True only while the print-status filter reloads the combos, so
    ''' fcbInvoiceNo_SelectedIndexChanged does not read an invoice instruction in the middle of that
    ''' reload.
    ''' </summary>
    Dim bAllYesNoSelect As Boolean
    ''' <summary>
    ''' Set by title edits made after loading; sbrSaveOption stores the title option only when this
    ''' is True.
    ''' </summary>
    Dim bTitleChanged As Boolean
    ''' <summary>
    ''' Printed flag of the selected invoice instruction, copied from clsEagle on selection and set
    ''' True after a successful print or export; sbrDataGuard disables preview and print while it is
    ''' True.
    ''' </summary>
    Dim bInvoiceInstPrint As Boolean
    '----- Method Ctl -----
    Dim ctlForm As Control
    Dim ctlContainer As Control
    '----- Report -----
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument   'The target report,
    Dim objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Dim objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Dim objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Dim objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Dim objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject
    '-----  -----
    Friend riCustomerID As Integer
    Friend riInvoiceInstID As Integer
    Friend riPersonID As Integer
    ''' <summary>
    ''' Set False at the start of each print attempt and True only after the print or export call
    ''' returns without an exception.
    ''' </summary>
    Friend rbPrinted As Boolean

    Dim MDI As New mdiBusinessSuite2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Private Sub sbr "

    Private Sub sbrVariable()

        ' Shows the current customer, invoice and employee IDs in the caption only when the DESIGN
        ' flag is on.
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Cus:" + CStr(fcbCustomerWithInvoice.SelectedValue) + _
                            "   Inv:" + CStr(fcbInvoiceNo.SelectedValue) + _
                            "   Emp:" + CStr(mdiBusinessSuite2.EMPLOYEE_ID)
        End If
    End Sub

    '----- Apply User Option -----
    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' The key from 編散列表匙 (organization, form name, control name) must match the one used
            ' in sbrSaveOption and sbrSaveParameter, or a saved title will not be found again.
            txtReportTitle.Text = .取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), "Customer Invoice")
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

    '----- Apply Configuration in Screen -----
    Private Sub sbrApplyConfig()

        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
        End With

        '----- Apply Configuration in Screen -----
        With fcbCustomerWithInvoice
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            ' Both combos start filtered to FindByPrint = No; later changes to aynInvoicePrint
            ' recompute this filter in sbrReload_fcbCustomerInvoiceNoByPrint_ViewCustomer.
            .FindByPrint = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .LoadDataSet()
        End With

        '----- Apply Configuration in Screen -----
        With fcbInvoiceNo
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .FindByORGANIZATION_ID = mdiBusinessSuite2.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            ' The invoice list is limited to the start and end dates that clsNebula derives from
            ' DATA_PERIOD.
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
            .ViewOrInvoiceInstIDZero = True
        End With

        '----- Apply Configuration in Screen -----
        With pncInvoiceAttention
            .FindByPersonID = riPersonID
            .LoadPersonName()
            ' The attention person is editable only when no positive person ID was supplied; for
            ' example, riPersonID 0 allows editing and riPersonID 12 locks it.
            If riPersonID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With

        '----- Load Report Viewer Control -----
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' The viewer's date format comes from the stored option "rfbReportDateFormat|Index"
            ' for this organization.
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

    End Sub

    '----- Apply Help Tip -----
    Private Sub sbrControlSetting()

        ' Walks only the top-level controls; sbrScanControl handles the nesting.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    '----- Apply Help Tip -----
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Recurses only when the control's exact runtime type is listed in
            ' clsMDI.ContainerType, because Array.IndexOf compares Type objects by equality and a
            ' subclass of a listed type does not match.
            If System.Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With

    End Sub

    '----- Apply Parameter -----
    Private Sub sbrApplyParameter()

        ' Restores last-used control values from PARAMETER_HASHTABLE, the same table that
        ' sbrSaveParameter fills and writes to disk.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)
        With clsEagle
        End With

    End Sub

    '----- Save Option -----
    Private Sub sbrSaveParameter()

        With clsNebula

            '----- Panel Touch -----
            If cbxPrinter.SelectedIndex >= 0 Then
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                            clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, "", ""), _
                            clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            End If

            '----- Common -----
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                        clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), _
                        txtReportTitle.Text)
            ' Checkbox states below are stored as strings through CStr, giving "True" or "False".
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                        clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, ""), _
                        txtReportNote.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                        clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkHideLetterhead.Name, ""), _
                        CStr(chkHideLetterhead.Checked))

            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                        clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkShowSignature.Name, ""), _
                        CStr(chkShowSignature.Checked))

            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                        clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkExport.Name, ""), _
                        CStr(chkExport.Checked))

            '----- Save Parameter -----
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)

        End With

    End Sub

    '----- Save Option -----
    Private Sub sbrSaveOption()

        With clsEagle
            ' The title option is written only after a user edit, so simply opening and previewing
            ' leaves it unchanged.
            If bTitleChanged Then
                .維選擇(mdiBusinessSuite2.ORGANIZATION_ID, _
                        .編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), _
                            txtReportTitle.Text, EagleClass.ePOP.NONE)
            End If
        End With

    End Sub

    '----- For CheckBox and ComboBox in INPUT Tab -----
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '----- Apply Option -----
        sbrApplyOption()
        '----- Apply Configuration in Screen -----
        sbrApplyConfig()
        '----- Apply Tool to Screen -----
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then
            ' Tooltips are applied only when SHOW_TOOL_TIP is on; translation then runs over every
            ' control either way.
            sbrControlSetting()
        End If
        '----- Apply Language to Screen -----
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        '----- EX. Fill Printer Combo List -----
        Dim spsPrinter As Printing.PrinterSettings.StringCollection = System.Drawing.Printing.PrinterSettings.InstalledPrinters
        ' The installed printers are listed before sbrApplyParameter runs on the next step.
        For iPrinterCount = 0 To spsPrinter.Count - 1
            cbxPrinter.Items.Add(spsPrinter.Item(iPrinterCount))
        Next

        '----- Apply Parameter -----
        sbrApplyParameter()

        ' Runs while bNotInitialize is still False, so any SelectedIndexChanged raised here leaves
        ' both combos alone.
        aynInvoicePrint.LoadAllYesNo()

        '----- ItemCheck Dectection Start -----
        bNotInitialize = True

        '----- Link from Previous Screen -----
        '----- Link to Customer for Apply Parameter -----
        fcbCustomerWithInvoice.SelectedValue = riCustomerID
        ' With no incoming invoice ID the invoice list gets ViewByCustomerID -1; with one, that
        ' invoice is selected directly and its handler reads the instruction.
        If riInvoiceInstID <= 0 Then
            fcbInvoiceNo.ViewByCustomerID = -1
        Else
            fcbInvoiceNo.SelectedValue = riInvoiceInstID
        End If

        '----- Data Guard -----
        Call sbrDataGuard()

        '----- Variable Testing
        '----- Read version in MDI from function/sub
        '----- Reveal in form design view
        sbrVariable()

    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Removes this form's name from the MDI's open-form list as soon as closing begins.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Releases the report document only after the form is fully closed, since the viewer holds
        ' it until then.
        rptTargetReport.Close()
        rptTargetReport.Dispose()

    End Sub

    '----- 1. Customer Name and Branch -----
    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithInvoice.SelectedIndexChanged

        '----- To Retrieve the Customer Deivery Invoice No only if Loaded -----
        If fcbCustomerWithInvoice.NotSystemChange Then
            With fcbInvoiceNo
                ' Customer 0 maps to ViewByCustomerID -2 and any other value passes through; the
                ' invoice is reset to -1, so sbrDataGuard disables the buttons until an invoice is
                ' picked.
                If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
                    .ViewByCustomerID = -2
                Else
                    .ViewByCustomerID = CInt(fcbCustomerWithInvoice.SelectedValue)
                End If
                .SelectedValue = -1
            End With

        End If

        '----- Data Guard -----
        sbrDataGuard()
        '----- Variable Testing -----
        '----- Read version in MDI from function/sub
        '----- Reveal in form design view
        sbrVariable()

    End Sub

    '----- 4. Print Invoice, Invoice No -----
    Private Sub fcbInvoiceNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbInvoiceNo.SelectedIndexChanged

        'bAllYesNoSelect = True makes fcbInvoiceNo reload not to change the value of aynIsuued
        If fcbInvoiceNo.NotSystemChange And bAllYesNoSelect = False Then
            With clsEagle

                ' Reads the instruction for the chosen invoice and copies its printed flag,
                ' attention person and attention text into the form.
                .讀客戶發票指示(CInt(fcbInvoiceNo.SelectedValue))
                bInvoiceInstPrint = .pbInvoiceInstPrint
                With pncInvoiceAttention
                    .FindByPersonID = clsEagle.piInvoicePerID
                    .LoadPersonName()
                    sInvoiceAttention = clsEagle.psInvoiceAttention
                    .Text = sInvoiceAttention
                End With

            End With

        End If

        '----- Data Guard -----
        sbrDataGuard()
        '----- Variable Testing -----
        '----- Read version in MDI from function/sub
        '----- Reveal in form design view
        sbrVariable()

    End Sub

    Private Sub pncInvoiceAttention_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pncInvoiceAttention.SelectedIndexChanged, pncInvoiceAttention.TextChanged

        ' Ignores text set during loading; later edits become the attention text that sbrPreview
        ' saves.
        If bNotInitialize Then
            sInvoiceAttention = pncInvoiceAttention.Text
        End If  'ItemCheck Dectection

    End Sub

    '----- 3. Reload (for Printed Invoice) -----
    Private Sub aynInvoicePrint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aynInvoicePrint.SelectedIndexChanged

        If bNotInitialize Then
            ' Example: choosing "Yes" refilters both combos to printed invoices, resets the
            ' invoice to -1 and clears the attention person, all without reading an instruction.
            bAllYesNoSelect = True
            Call sbrReload_fcbCustomerInvoiceNoByPrint_ViewCustomer()
            bAllYesNoSelect = False
            '----- Data Guard -----
            sbrDataGuard()
            '----- Variable Testing -----
            '----- Read version in MDI from function/sub
            '----- Reveal in form design view
            sbrVariable()
        End If

    End Sub

    Private Sub txtReportTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then
            bTitleChanged = True
        End If
    End Sub

    Private Sub chkExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExport.CheckedChanged

        ' Export mode relabels the button and forces letterhead hiding off and disabled;
        ' unchecking only re-enables the box and does not restore its earlier state.
        If chkExport.Checked Then
            btnPrint.Text = "&Export"
            chkHideLetterhead.Checked = False
            chkHideLetterhead.Enabled = False

        Else
            btnPrint.Text = "&Print"
            chkHideLetterhead.Enabled = True

        End If

    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            ' Relabeling is applied only when the dialog returns non-empty text; Translate is then
            ' reassigned so clsEagle works with the current translation dataset.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With

    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
            ' Help is looked up with the form name as both arguments, so it is form-level rather
            ' than per-control.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote


            .ShowDialog()
            .Dispose()
        End With

    End Sub

    '-------------------------------------------------- Re-Load functions --------------------------------------------------

    Private Sub sbrReload_fcbCustomerInvoiceNoByPrint_ViewCustomer()

        With fcbCustomerWithInvoice
            ' Only the exact texts "Yes" and "No" set a filter; any other text, such as an empty
            ' selection, gives None.
            Select Case aynInvoicePrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.CustomerWithInvoice
            .LoadDataSet()
        End With

        With fcbInvoiceNo
            Select Case aynInvoicePrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.InvoiceNo
            .LoadDataSet()
            ' Uses the same customer-to-view mapping as the customer handler, 0 becoming -2, and
            ' resets the invoice to -1.
            If CInt(fcbCustomerWithInvoice.SelectedValue) = 0 Then
                .ViewByCustomerID = -2
            Else
                .ViewByCustomerID = CInt(fcbCustomerWithInvoice.SelectedValue)
            End If
            .SelectedValue = -1
        End With

        With pncInvoiceAttention
            ' Clears the attention person and makes it editable, since no invoice is selected
            ' after a reload.
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With

    End Sub

    '----- 5. Preview Report -----
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        sbrPreview()

        '----- Data Guard -----
        sbrDataGuard()
        '----- Variable Testing -----
        '----- Read version in MDI from function/sub
        '----- Reveal in form design view
        sbrVariable()

    End Sub

    '----- 6. Print Report -----
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Reset first, so a cancelled or failed print leaves it False.
        rbPrinted = False   'prinring progress is cancelled

        ' sbrPreview rebuilds rptTargetReport and saves options, so the printed document matches
        ' what a preview would show.
        sbrPreview()
        Try
            With rptTargetReport
                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
                If chkExport.Checked Then
                    ' Example: title "Customer Invoice" and invoice "INV001" are joined as
                    ' "Customer Invoice INV001", passed through 檢改檔名, then given ".pdf" in
                    ' DOCUMENT_DIRECTORY; the button is disabled during export and re-enabled
                    ' afterwards.
                    btnPrint.Enabled = False
                    .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, mdiBusinessSuite2.DOCUMENT_DIRECTORY + clsNebula.檢改檔名(txtReportTitle.Text + " " + fcbInvoiceNo.Text) + ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") + mdiBusinessSuite2.DOCUMENT_DIRECTORY + clsNebula.檢改檔名(txtReportTitle.Text + " " + fcbInvoiceNo.Text) + ".pdf" + "'")
                    btnPrint.Enabled = True
                Else
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    ' Prints one collated copy of pages 1 to 999 on the printer named in
                    ' cbxPrinter.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With
            rbPrinted = True   'is altogether finished

            ' Marks the instruction printed and reloads the combos; with the invoice reset to -1
            ' and bInvoiceInstPrint True, the guard below disables preview and print.
            clsEagle.更客戶發票指示_已列印(CInt(fcbInvoiceNo.SelectedValue), True, EagleClass.ePOP.ALL)
            bInvoiceInstPrint = True

            sbrReload_fcbCustomerInvoiceNoByPrint_ViewCustomer()
        Catch myError As Exception

            ' On any exception only the message is shown: rbPrinted stays False and the
            ' instruction is not marked printed.
            MsgBox(myError.Message)

        End Try

        '----- Data Guard -----
        sbrDataGuard()

        '----- Variable Testing -----
        '----- Read version in MDI from function/sub
        '----- Reveal in form design view
        sbrVariable()
    End Sub

    '----- Exit -----
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    '----- Preview -----
    Private Sub sbrPreview()
        '---- To change the invoice attention according screen value
        If clsEagle.pbInvoiceInstPrint = False Then
            clsEagle.更客戶發票指示_收件人(CInt(fcbInvoiceNo.SelectedValue), sInvoiceAttention, EagleClass.ePOP.SYSTEM)
        End If

        '----- Change the Object Setting Earlier for consistant lor ex. Printing -----
        htReportObjectSetting.Clear()

        With crvReportViewer
            '----- Load Report Object and Save the Structure in Hashtable  -----
            '----- Change Report Object Font -----
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY + mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) + "shCustomerInvoice.rpt") Then
                ' A custom file gets only the flag settings; the font, decimal-point and
                ' letterhead steps of the standard branch are skipped.
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY + mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) + "shCustomerInvoice.rpt")
                '----- Initialize the Deisgning Settings of Report Object -----
                '----- Save Report Object Structure in Hastable -----
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, _
                                                                        mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                '----- Standard Report -----
            Else
                '----- Set the Target Report -----
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shCustomerInvoice
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                '----- Load Report Object and Save the Structure in Hashtable  -----
                '----- Change Report Object Font -----
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                '----- Change Report Object Decimal Point -----
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                '----- Initialize the Deisgning Settings of Report Object -----
                '----- Save Report Object Structure in Hastable -----
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, _
                                                                        mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                '----- Save Report Object Settings in Hashtable -----
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, _
                                                                        mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)

                ' Passes the last "."-separated segment of rptTargetReport.ToString as the report
                ' name.
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            ' Checked calls the routine with False; unchecked calls it with True only when
            ' bLetterHeadImage is False; unchecked with an image makes no call.
            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            Else
                If bLetterHeadImage = False Then
                    htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
                End If
            End If
            ' Signature visibility follows chkShowSignature and is set on both report branches.
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting

            .ReportName = rptTargetReport
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            ' Example: invoice 57 gives "{CustomerInvoice.InvoiceInstID}=57"; the same filter is
            ' set on the document below so printing selects the same record.
            .SelectionFormula = "{CustomerInvoice.InvoiceInstID}=" + CStr(fcbInvoiceNo.SelectedValue)

            '----- Report Parameter Setting -----
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' Title and remark are set as report parameters on the document itself, which is what
            ' PrintToPrinter and ExportToDisk use.
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = "{CustomerInvoice.InvoiceInstID}=" + CStr(fcbInvoiceNo.SelectedValue)
        End With
        '----- Save Window Setting -----
        sbrSaveOption()

        '----- Save Parameter -----
        sbrSaveParameter()

    End Sub
    Private Sub sbrDataGuard()

        ' Or evaluates all three conditions; for example, invoice -1 with customer 5 still
        ' disables preview, print and attention editing.
        If CInt(fcbInvoiceNo.SelectedValue) <= 0 Or _
        CInt(fcbCustomerWithInvoice.SelectedValue) <= 0 Or _
        bInvoiceInstPrint = True Then 'if this is a Printed instruction then ok

            btnPreview.Enabled = False
            btnPrint.Enabled = False
            pncInvoiceAttention.Enabled = False

        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
            pncInvoiceAttention.Enabled = True

        End If

    End Sub

#End Region

End Class
