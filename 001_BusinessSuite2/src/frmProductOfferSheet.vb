' This form lets the user pick a customer and then either one of that customer's offers or the
' standard price list (offer number 0), and previews, prints or exports the matching Crystal
' Reports document as a PDF. Form_Load connects the helper classes, loads the combo boxes, fills
' the printer list and restores saved control values. It then sets bNotInitialize, so the change
' handlers start treating events as user edits. Preview and Print both rebuild rptTargetReport
' through sbrPreviewOffer or sbrPreviewStandardPrice, which then save the title and control
' values. sbrDataGuard keeps the buttons disabled while either combo holds a negative value.
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmProductOfferSheet
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    Private iPrinterCount As Integer
    Private sOfferAttention As String
    Private htReportObjectSetting As New Hashtable
    Private htReportObjectText As New Hashtable
    ''' <summary>
    ''' bNotInitialize stays False until Form_Load has restored options and parameters. Until then
    ''' the title, attention and show-all handlers ignore events raised by that setup.
    ''' bLetterHeadImage is read once at load and only used when building reports.
    ''' </summary>
    Private bLetterHeadImage, bCustomReport, bNotInitialize, bAllYesNoSelect As Boolean
    ''' <summary>
    ''' Set only by txtReportTitle_TextChanged after initialization. sbrSaveOption writes the title
    ''' back only while this is True.
    ''' </summary>
    Private bTitleChanged As Boolean
    Private ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Shared by the preview, print and closing code. The preview methods either load a .rpt file
    ''' into it or replace it with a new compiled report instance, so it may hold a different report
    ''' type after each call.
    ''' </summary>
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    ''' <summary>
    ''' Set by the caller before the form is shown. riCustomerID preselects the customer,
    ''' riOfferInstID preselects the offer when rbFormCall is True, and riPersonID decides whether
    ''' the attention field can be edited.
    ''' </summary>
    Friend riCustomerID, riOfferInstID, riPersonID As Integer
    ''' <summary>
    ''' rbStandardPrice forces the standard-price report path and decides which of the signature and
    ''' photo checkboxes is saved. rbPrinted is cleared at the start of each print and set only when
    ''' printing or exporting finishes without an exception.
    ''' </summary>
    Friend rbPrinted, rbStandardPrice, rbFormCall As Boolean

    Private MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only when DESIGN is True, writes the current customer, offer, employee and organization IDs
    ''' into the caption. It is called after every selection change so the caption stays current.
    ''' </summary>
    Private Sub sbrVariable()
        If DESIGN Then
            Me.Text = "Cus:" & CStr(fcbCustomerWithOffer.SelectedValue) & _
                        "   Offer:" & CStr(fcbOfferNo.SelectedValue) & _
                        "   Emp:" & EMPLOYEE_ID & _
                        "   Org:" & ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Copies the global connection and formatting settings into clsEagle and clsMDI. Form_Load
    ''' runs this before sbrApplyConfig because that method reads the report date format through
    ''' clsEagle.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET

            ' The "Standard" suffix gives the standard-price title its own key, apart from the
            ' offer title key with an empty suffix. fcbOfferNo_SelectedIndexChanged and
            ' sbrSaveOption use the same pair of keys.
            txtReportTitle.Text = .取選擇值(ORGANIZATION_ID, .編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, "Standard"), "Standard Price List")
            ' When this is False and the letterhead is not hidden, both preview methods call
            ' 維散列表_隱藏報告箋頭 with True.
            bLetterHeadImage = CBool(.取選擇值("chkLetterHeadImage", ORGANIZATION_ID))
        End With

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
    End Sub

    ''' <summary>
    ''' The customer combo lists either every customer of the organization or, when
    ''' chkShowAllCustomer is unchecked, customers with offers filtered by FindByExpired = No. The
    ''' offer combo is filtered the same way.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbCustomerWithOffer
            With fcbCustomerWithOffer
                If chkShowAllCustomer.Checked = True Then
                    .DisplayField = FieldComboBox.eField.Customer
                    .FindByORGANIZATION_ID = ORGANIZATION_ID
                    .DisplayField = FieldComboBox.eField.Customer
                Else
                    .DisplayField = FieldComboBox.eField.CustomerWithOffer
                    .FindByORGANIZATION_ID = ORGANIZATION_ID
                    .FindByExpired = FieldComboBox.eBoolean.No
                    .DisplayField = FieldComboBox.eField.CustomerWithOffer
                End If
                .LoadDataSet()
            End With
        End With

        With fcbOfferNo
            .DisplayField = FieldComboBox.eField.OfferNo
            .FindByORGANIZATION_ID = ORGANIZATION_ID
            .FindByExpired = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.OfferNo
            .LoadDataSet()
            .ViewOrOfferIDZero = True
        End With

        With pncOfferAttention
            .FindByPersonID = riPersonID
            .LoadPersonName()
            ' A caller passing riPersonID 0 leaves the attention field editable, while a positive
            ' ID such as 12 locks it to that person.
            If riPersonID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With

        With crvReportViewer
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            ' The stored date format option is converted with CInt, so it must be numeric.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", ORGANIZATION_ID))
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets the tool tip for the control, then recurses into its children when its exact type
    ''' appears in clsMDI.ContainerType. Array.IndexOf compares types by equality, so subclasses of
    ''' a listed container type are not descended into.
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
    ''' Restores the last saved control values from PARAMETER_HASHTABLE. It runs after the printer
    ''' list is filled and before bNotInitialize is set, so restored values do not count as user
    ''' edits in the guarded handlers.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(ORGANIZATION_ID, Me, "", "", PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Each value is stored under a key built from the organization, form name and control name,
    ''' and the whole table is then written to PARAMETER_PATH. The printer is saved only when one is
    ''' selected. Signature is saved only in offer mode and photo only in standard-price mode,
    ''' matching the checkbox Form_Load forces off.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            If cbxPrinter.SelectedIndex >= 0 Then
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, "", ""), clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            End If
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, txtReportNote.Name, ""), txtReportNote.Text)
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkHideLetterhead.Name, ""), CStr(chkHideLetterhead.Checked))
            If rbStandardPrice = False Then
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkShowSignature.Name, ""), CStr(chkShowSignature.Checked))
            End If
            If rbStandardPrice = True Then
                .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkShowPhoto.Name, ""), CStr(chkShowPhoto.Checked))
            End If
            .維散列表(PARAMETER_HASHTABLE, clsEagle.編散列表匙(ORGANIZATION_ID, Me.Name, chkExport.Name, ""), CStr(chkExport.Checked))
            .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' The title is written only if the user edited it. Offer 0 stores it under the "Standard" key;
    ''' any other value, including -1, uses the plain key.
    ''' </summary>
    Private Sub sbrSaveOption()
        With clsEagle
            If CInt(fcbOfferNo.SelectedValue) = 0 Then
                If bTitleChanged Then
                    .維選擇(ORGANIZATION_ID, .編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, "Standard"), txtReportTitle.Text, EagleClass.ePOP.NONE)
                End If
            Else
                If bTitleChanged Then
                    .維選擇(ORGANIZATION_ID, .編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), txtReportTitle.Text, EagleClass.ePOP.NONE)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The order matters: options and connection details first, then the combos, translation,
    ''' printers and restored parameters, and only then the preselected customer and offer.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()

        If SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        ' Adds every installed printer name in the order the system lists them.
        With System.Drawing.Printing.PrinterSettings.InstalledPrinters
            For iPrinterCount = 0 To .Count - 1
                cbxPrinter.Items.Add(.Item(iPrinterCount))
            Next
        End With

        sbrApplyParameter()
        bNotInitialize = True
        ' Selecting the customer raises fcbCustomerName_SelectedIndexChanged, which resets the
        ' offer to -1 outside standard-price mode. The offer must therefore be set after the
        ' customer.
        fcbCustomerWithOffer.SelectedValue = riCustomerID
        If rbFormCall = True Then
            fcbOfferNo.SelectedValue = riOfferInstID
            ' Only one of the two checkboxes applies to each mode, so the other is cleared.
            If rbStandardPrice = True Then
                chkShowSignature.Checked = False
            Else
                chkShowPhoto.Checked = False
            End If
        Else
            ' When the form is not opened by another form, the offer list is filtered to customer
            ' -1 until a customer is chosen.
            fcbOfferNo.ViewByCustomerID = -1
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Removes this form from the open-form list and releases whichever report document is
    ''' currently loaded.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Skips non-numeric SelectedValue values and events raised while the list is loading; the VB
    ''' And operator evaluates both tests. Outside standard-price mode, the offer list is filtered
    ''' to the chosen customer, or -1 for IDs of 0 or less, and cleared to -1. For example, customer
    ''' 7 shows its offers, and sbrDataGuard disables Preview until an offer is picked.
    ''' </summary>
    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCustomerWithOffer.SelectedIndexChanged
        If IsNumeric(fcbCustomerWithOffer.SelectedValue) And fcbCustomerWithOffer.NotLoadDataSet Then
            With fcbOfferNo
                If rbStandardPrice = False Then
                    If CInt(fcbCustomerWithOffer.SelectedValue) <= 0 Then
                        .ViewByCustomerID = -1
                    Else
                        .ViewByCustomerID = CInt(fcbCustomerWithOffer.SelectedValue)
                    End If
                    .SelectedValue = -1
                End If
            End With
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Offer 0 loads the standard title with a translated default. Any other value loads the offer
    ''' title, reads the offer through 讀產品出價 and copies its attention person and text into
    ''' pncOfferAttention and sOfferAttention.
    ''' </summary>
    Private Sub fcbOfferNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbOfferNo.SelectedIndexChanged
        If IsNumeric(fcbOfferNo.SelectedValue) And fcbOfferNo.NotLoadDataSet Then
            With clsEagle
                If CInt(fcbOfferNo.SelectedValue) = 0 Then
                    txtReportTitle.Text = .取選擇值(ORGANIZATION_ID, .編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, "Standard"), clsEagle.譯句子("Standard Price List"))
                Else
                    txtReportTitle.Text = .取選擇值(ORGANIZATION_ID, .編散列表匙(ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), clsEagle.譯句子("Product Offer"))
                    .讀產品出價(CInt(fcbOfferNo.SelectedValue))
                    With pncOfferAttention
                        .FindByPersonID = clsEagle.piOfferPerID
                        .LoadPersonName()
                        sOfferAttention = clsEagle.psOfferAttention
                        .Text = sOfferAttention
                    End With
                End If
                sbrDataGuard()
                sbrVariable()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Keeps sOfferAttention in step with what the user types or selects, because btnPreview_Click
    ''' writes that value back to the offer.
    ''' </summary>
    Private Sub pncOfferAttention_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pncOfferAttention.TextChanged, pncOfferAttention.SelectedIndexChanged
        If bNotInitialize Then
            sOfferAttention = pncOfferAttention.Text
        End If
    End Sub

    Private Sub txtReportTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then
            bTitleChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the customer combo with the same two filters sbrApplyConfig uses, but only after
    ''' initialization.
    ''' </summary>
    Private Sub chkShowAllCustomer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAllCustomer.CheckedChanged
        If bNotInitialize Then
            With fcbCustomerWithOffer
                If chkShowAllCustomer.Checked = True Then
                    .DisplayField = FieldComboBox.eField.Customer
                    .FindByORGANIZATION_ID = ORGANIZATION_ID
                    .DisplayField = FieldComboBox.eField.Customer
                Else
                    .DisplayField = FieldComboBox.eField.CustomerWithOffer
                    .FindByORGANIZATION_ID = ORGANIZATION_ID
                    .FindByExpired = FieldComboBox.eBoolean.No
                    .DisplayField = FieldComboBox.eField.CustomerWithOffer
                End If
                .LoadDataSet()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Export mode relabels the button and forces the letterhead to be shown by unchecking and
    ''' disabling chkHideLetterhead. Leaving export mode re-enables the box but does not re-check
    ''' it.
    ''' </summary>
    Private Sub chkExport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExport.CheckedChanged
        If chkExport.Checked = True Then
            btnPrint.Text = "&Export"
            chkHideLetterhead.Checked = False
            chkHideLetterhead.Enabled = False
        Else
            btnPrint.Text = "&Print"
            chkHideLetterhead.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the label editor on this form. When it returns non-empty text, the change is applied
    ''' to the affected controls and clsEagle.Translate is reassigned from TRANSLATE_DATASET.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel

        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()

            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Help is read with the form name as both arguments, and the dialog is shown modally and then
    ''' disposed.
    ''' </summary>
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp

        With frmHelp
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
    ''' Offer mode requires an offer above 0 and rbStandardPrice False; in that mode the attention
    ''' text is saved to the offer before the report is built. Everything else, such as offer 0,
    ''' goes to the standard price report.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If CInt(fcbOfferNo.SelectedValue) > 0 And rbStandardPrice = False Then
            clsEagle.更產品出價_收件人(CInt(fcbOfferNo.SelectedValue), sOfferAttention, EagleClass.ePOP.SYSTEM)
            sbrPreviewOffer()
        Else
            sbrPreviewStandardPrice()
        End If
        sbrDataGuard()
        sbrVariable()
    End Sub

    ''' <summary>
    ''' Rebuilds the report with the same mode test as Preview, but does not save the attention
    ''' text. It then either exports a PDF or sends the report to the chosen printer.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        rbPrinted = False
        If CInt(fcbOfferNo.SelectedValue) > 0 And rbStandardPrice = False Then
            sbrPreviewOffer()
        Else
            sbrPreviewStandardPrice()
        End If
        Try
            With rptTargetReport
                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
                If chkExport.Checked = True Then
                    ' The button stays disabled during the export and is re-enabled either
                    ' afterwards or in the Catch block.
                    btnPrint.Enabled = False
                    If CInt(fcbOfferNo.SelectedValue) > 0 Then
                        ' The file name is the title plus a space plus the offer text, passed
                        ' through 檢改檔名, with ".pdf" appended in DOCUMENT_DIRECTORY. The same
                        ' expression is rebuilt for the message.
                        .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbOfferNo.Text) & ".pdf")
                        MsgBox(clsEagle.譯句子("Report exported to '") & DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbOfferNo.Text) & ".pdf'")
                    Else
                        .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text) & ".pdf")
                        MsgBox(clsEagle.譯句子("Report exported to '") & DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text) & ".pdf'")
                    End If
                    btnPrint.Enabled = True
                Else
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    ' Prints one collated copy of pages 1 to 999 on the printer named in
                    ' cbxPrinter.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With
            rbPrinted = True
        Catch excError As Exception
            btnPrint.Enabled = True
            MsgBox(excError.Message)
        End Try
        sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Looks for a report file named with the organization ID padded to two digits, so organization
    ''' 3 gives "03shProductOffer.rpt" while 123 stays "123". A file on disk is loaded as it is with
    ''' only 維散列表_標誌報告物件設定 applied. Otherwise a compiled shProductOffer replaces the document and
    ''' gets the full font, decimal, letterhead and object settings.
    ''' </summary>
    Private Sub sbrPreviewOffer()
        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductOffer.rpt") Then
                rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductOffer.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, ORGANIZATION_ID, rptTargetReport)
            Else
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shProductOffer

                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, ORGANIZATION_ID, rptTargetReport)

                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, New Char() {"."c}), 0, 0, 0, False)
            End If
            ' Hidden letterhead calls 維散列表_隱藏報告箋頭 with False. A visible letterhead without an
            ' image calls it with True, and a visible letterhead with an image makes no call.
            If chkHideLetterhead.Checked = True Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            Else
                If bLetterHeadImage = False Then
                    htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
                End If
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)
            .ReportObjectSetting = htReportObjectSetting

            .ReportName = rptTargetReport
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            ' The same filter is set on the viewer and on the report. For organization 2 and offer
            ' 15 it reads "{Product.ProductID} > 0 AND {Offer.OrganizationID}=2 AND
            ' {Offer.OfferID}=15 ".
            .SelectionFormula = "{Product.ProductID} > 0 AND {Offer.OrganizationID}=" & ORGANIZATION_ID & " AND {Offer.OfferID}=" & CStr(fcbOfferNo.SelectedValue) & " "
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' These parameter names must exist in the loaded report, whether it comes from the
            ' disk file or the compiled class.
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)

            .RecordSelectionFormula = "{Product.ProductID} > 0 AND {Offer.OrganizationID}=" & ORGANIZATION_ID & " AND {Offer.OfferID}=" & CStr(fcbOfferNo.SelectedValue) & " "
        End With

        ' Every preview and print saves the title (if edited) and the control values.
        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    ''' <summary>
    ''' chkShowPhoto chooses between the photo and plain standard-price reports, each using the same
    ''' load-from-disk-or-compiled pattern as sbrPreviewOffer. The customer name, mailing address,
    ''' attention, title and remark go both to the viewer and to report parameters.
    ''' </summary>
    Private Sub sbrPreviewStandardPrice()
        Dim htReportObjectSetting As New Hashtable
        With crvReportViewer
            If chkShowPhoto.Checked Then
                If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductStandardPricePhoto.rpt") Then
                    rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductStandardPricePhoto.rpt")
                    htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, ORGANIZATION_ID, rptTargetReport)
                Else
                    rptTargetReport.Close()
                    rptTargetReport.Dispose()
                    rptTargetReport = New shProductStandardPricePhoto

                    .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                    htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                    htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                    htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, ORGANIZATION_ID, rptTargetReport)

                    htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, ORGANIZATION_ID, 0, 0)
                    htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, New Char() {"."c}), 0, 0, 0, False)
                End If
            Else
                If IO.File.Exists(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductStandardPrice.rpt") Then
                    rptTargetReport.Load(EAGLE_PROGRAM_DIRECTORY & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shProductStandardPrice.rpt")
                    htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, ORGANIZATION_ID, rptTargetReport)
                Else
                    rptTargetReport.Close()
                    rptTargetReport.Dispose()
                    rptTargetReport = New shProductStandardPrice

                    .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(ORGANIZATION_ID)

                    htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, FONT_REPORT)
                    htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                    htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, ORGANIZATION_ID, rptTargetReport)

                    htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, ORGANIZATION_ID, 0, 0)
                    htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, New Char() {"."c}), 0, 0, 0, False)
                End If
            End If
            If chkHideLetterhead.Checked = True Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            Else
                If bLetterHeadImage = False Then
                    htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
                End If
            End If
            .ReportObjectSetting = htReportObjectSetting

            .ReportName = rptTargetReport
            .Company = fcbCustomerWithOffer.Text
            ' The address is looked up by the selected customer ID. sbrDataGuard keeps this code
            ' unreachable while that ID is negative.
            .Address = clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, CInt(fcbCustomerWithOffer.SelectedValue), EagleClass.eGetString.MAIL_ADDRESS)
            .Attention = pncOfferAttention.Text
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text

            ' Products are filtered by Product.OrganizationID with the offer fixed at 0. For
            ' organization 2 this gives "{Product.ProductID} > 0 AND {Product.OrganizationID}=2
            ' AND {Offer.OfferID}=0".
            .SelectionFormula = "{Product.ProductID} > 0 AND {Product.OrganizationID}=" & ORGANIZATION_ID & " AND {Offer.OfferID}=0"
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnCompany", fcbCustomerWithOffer.Text)
            .SetParameterValue("pfnAddress", clsEagle.取字串_依證(EagleClass.eTable.CUSTOMER, CInt(fcbCustomerWithOffer.SelectedValue), EagleClass.eGetString.MAIL_ADDRESS))
            .SetParameterValue("pfnAttention", pncOfferAttention.Text)
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)

            .RecordSelectionFormula = "{Product.ProductID} > 0 AND {Product.OrganizationID}=" & ORGANIZATION_ID & " AND {Offer.OfferID}=0"
        End With

        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    ''' <summary>
    ''' Customer 5 with offer -1 disables Preview, Print and attention, while customer 5 with offer
    ''' 0 enables them for the standard price list. It runs after every selection change and after
    ''' each preview.
    ''' </summary>
    Private Sub sbrDataGuard()
        If CInt(fcbOfferNo.SelectedValue) < 0 Or CInt(fcbCustomerWithOffer.SelectedValue) < 0 Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
            pncOfferAttention.Enabled = False
        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
            pncOfferAttention.Enabled = True
        End If
    End Sub


End Class
