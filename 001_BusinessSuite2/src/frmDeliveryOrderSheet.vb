' Runs a form where the user picks a customer and one of its delivery orders, previews the
' delivery order sheet in a Crystal Reports viewer, then prints it or exports it to PDF and marks
' it as printed. Form_Load configures the helper objects, loads the pick lists, printers and saved
' parameters, and only then applies the caller's customer and delivery selection. Each selection
' handler reloads the delivery instruction or the lists and ends with sbrDataGuard, which decides
' whether Preview and Print are usable. Printing always runs sbrPreview first, so the attention
' text and the form settings are saved before anything is printed.
Imports System.ComponentModel

Public Class frmDeliveryOrderSheet
    ''' <summary>
    ''' Receives the connection settings in sbrApplyOption, and holds the loaded delivery
    ''' instruction's values (piDeliveryPerID, psDeliveryAttention, pbDeliveryInstPrint) after a
    ''' delivery order is read.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass 'Carry out all the class in Eagle.dll

    'local variable
    Private iPrinterCount As Integer
    ''' <summary>
    ''' Attention text that sbrPreview writes back to the selected delivery instruction; filled from
    ''' the loaded record and, after initialization, from the user's edits.
    ''' </summary>
    Private sDeliveryAttention As String

    'Flags for hiding object
    Private htReportObjectSetting As New Hashtable
    Private htReportObjectText As New Hashtable
    Private bLetterHeadImage As Boolean
    Private bCustomReport As Boolean

    ''' <summary>
    ''' Becomes True in Form_Load just before the initial selections are applied; until then the
    ''' attention, print/clear filter and title handlers ignore their events.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' True only while the print/clear filters reload the lists, so
    ''' fcbDeliveryNo_SelectedIndexChanged does not read a delivery instruction for each transient
    ''' selection.
    ''' </summary>
    Private bAllYesNoSelect As Boolean
    ''' <summary>
    ''' Set once the title is edited after initialization and never reset, so from then on every
    ''' preview saves the title.
    ''' </summary>
    Private bTitleChanged As Boolean

    ''' <summary>
    ''' True when the selected delivery order has already been printed; sbrDataGuard then disables
    ''' Preview and Print.
    ''' </summary>
    Private bDeliveryInstPrint As Boolean

    'Carry out declaration of the translation prosedure
    Private ctlForm As Control
    Private ctlContainer As Control

    'Carry out the declaration of the variables for report
    Private rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private objReportObject As CrystalDecisions.CrystalReports.Engine.ReportObject
    Private objTextObject As CrystalDecisions.CrystalReports.Engine.TextObject
    Private objFieldObject As CrystalDecisions.CrystalReports.Engine.FieldObject
    Private objBlobFieldObject As CrystalDecisions.CrystalReports.Engine.BlobFieldObject
    Private objLineObject As CrystalDecisions.CrystalReports.Engine.LineObject

    ''' <summary>
    ''' Set by the caller before the form loads; riCustomerID and riDeliveryInstID are applied as
    ''' the initial selections, and a riDeliveryInstID of zero or less selects no delivery order.
    ''' </summary>
    Friend riCustomerID As Integer 'Carry in value for Customer
    Friend riDeliveryInstID As Integer 'Carry in value for DO
    Friend riDeliveryPerID As Integer
    ''' <summary>
    ''' Reset on each Print click and set True only when printing or exporting finishes without an
    ''' exception.
    ''' </summary>
    Friend rbPrinted As Boolean

    Dim MDI As New mdiBusinessSuite2

    ''' <summary>
    ''' Only when MDI.DESIGN is True, shows the current customer, delivery, employee and
    ''' organization IDs in the caption; called at the end of each handler to keep it current.
    ''' </summary>
    Private Sub sbrVariable()
        If MDI.DESIGN Then
            Me.Text = "Cus:" & CStr(fcbCustomerWithDelivery.SelectedValue) & _
                      "   D/O:" & CStr(fcbDeliveryNo.SelectedValue) & _
                      "   Emp:" & MDI.EMPLOYEE_ID & _
                      "   Org:" & MDI.ORGANIZATION_ID
        End If
    End Sub

    ''' <summary>
    ''' Copies the connection settings into both helper objects, so it must run before any of their
    ''' database calls; Form_Load calls it first. The title is set here while bNotInitialize is
    ''' still False, so it does not count as a user edit.
    ''' </summary>
    Private Sub sbrApplyOption()
        'Carry value to the class
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET

            txtReportTitle.Text = .取選擇值(MDI.ORGANIZATION_ID, _
                                            .編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), _
                                            "Delivery Order")
            ' Used in sbrPreview: when the letterhead is not hidden by the user and this is False,
            ' the letterhead hiding call is still made with True.
            bLetterHeadImage = .取選擇值("chkLetterHeadImage", MDI.ORGANIZATION_ID)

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

    ''' <summary>
    ''' Both lists start filtered to the organization with the print filter at No; the delivery list
    ''' is also limited to the start and end dates derived from MDI.DATA_PERIOD.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbCustomerWithDelivery
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .LoadDataSet()
        End With
        With fcbDeliveryNo
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByPrint = FieldComboBox.eBoolean.No
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .LoadDataSet()
            .ViewOrDeliveryInstIDZero = True
        End With
        With pncDeliveryAttention
            .FindByPersonID = riDeliveryPerID
            .LoadPersonName()
            ' The attention person is editable only when the caller passed no person, e.g.
            ' riDeliveryPerID 0 allows editing and 15 locks it.
            If riDeliveryPerID <= 0 Then
                .AllowEdit = True
            Else
                .AllowEdit = False
            End If
        End With

        'Apply configuration to the Crystal Report Viewer
        With crvReportViewer
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", MDI.ORGANIZATION_ID)
        End With

    End Sub

    'Carry out the procedure for translation
    Private Sub sbrControlSetting()
        ' Tooltips are applied to top-level controls here, and sbrScanControl descends into nested
        ' ones.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next ctlForm
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Matches the exact runtime type, so a subclass of a listed container type is not
            ' descended into.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the last saved control values; Form_Load calls it after cbxPrinter is filled.
    ''' </summary>
    Private Sub sbrApplyParameter()
        clsMDI.用表格物件最後設定值(MDI.ORGANIZATION_ID, Me, "", "", MDI.PARAMETER_HASHTABLE)
    End Sub

    ''' <summary>
    ''' Stores the printer (only when one is selected), the note and three checkbox states under
    ''' keys built from the organization, form and control names, then writes the whole table to
    ''' MDI.PARAMETER_PATH. Called from sbrPreview, so every preview and print persists them.
    ''' </summary>
    Private Sub sbrSaveParameter()
        With clsNebula
            If cbxPrinter.SelectedIndex >= 0 Then
                .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, "", ""), clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            End If
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportNote.Name, ""), txtReportNote.Text)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, chkHideLetterhead.Name, ""), chkHideLetterhead.Checked)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, chkShowSignature.Name, ""), chkShowSignature.Checked)
            .維散列表(MDI.PARAMETER_HASHTABLE, clsEagle.編散列表匙(MDI.ORGANIZATION_ID, Me.Name, chkExport.Name, ""), chkExport.Checked)

            .存散列表至二元檔(MDI.PARAMETER_PATH, MDI.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    Private Sub sbrSaveOption()
        With clsEagle
            ' Skips the store call when the title was never edited, leaving the stored value
            ' untouched.
            If bTitleChanged Then
                .維選擇(MDI.ORGANIZATION_ID, .編散列表匙(MDI.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, ""), txtReportTitle.Text, EagleClass.ePOP.NONE)
            End If
        End With
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim scnPrinterName As System.Drawing.Printing.PrinterSettings.StringCollection

        'To carry out configuration of the form,data
        sbrApplyOption()

        'To carry out other configuration
        sbrApplyConfig()

        'To ensure it first time carry if ToolTip Text available it will popup
        If MDI.SHOW_TOOL_TIP Then sbrControlSetting()

        'Carry out the translation
        clsMDI.翻譯表格所有物件(Me, MDI.TRANSLATE_DATASET)

        'Carry out the scanning of printer and load ComboBox
        scnPrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters
        ' The field iPrinterCount serves as the loop counter; every installed printer name is
        ' added in the order reported by the system.
        For iPrinterCount = 0 To scnPrinterName.Count - 1
            cbxPrinter.Items.Add(scnPrinterName.Item(iPrinterCount))
        Next

        'To carry out the return of the parameter to the form
        Call sbrApplyParameter()

        'Carry out the configuration of the ComboBox for print and clear indicator
        aynDeliveryPrint.LoadAllYesNo()
        aynDeliveryClear.LoadAllYesNo()

        'Carry out the initial of the component and form object for eary open
        bNotInitialize = True

        'Carry out the guard
        fcbCustomerWithDelivery.SelectedValue = riCustomerID
        If riDeliveryInstID <= 0 Then
            fcbDeliveryNo.ViewByCustomerID = -1
        Else
            fcbDeliveryNo.SelectedValue = riDeliveryInstID
        End If

        Call sbrDataGuard()

        'To display version
        Call sbrVariable()
    End Sub

    ''' <summary>
    ''' Removes the form's name from MDI.FORM_OPEN_ARRAYLIST before the form closes.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Carry out the removal of the form from arraylist
        MDI.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Releases the report document after the form has closed.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub fcbCustomerName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbCustomerWithDelivery.SelectedIndexChanged

        ' Acts only on a numeric value while NotLoadDataSet is True. Customer 0 maps the delivery
        ' list view to -2, any other ID filters it by that customer; the delivery selection is
        ' cleared to -1 so sbrDataGuard disables the buttons until a delivery order is chosen.
        If IsNumeric(fcbCustomerWithDelivery.SelectedValue) And fcbCustomerWithDelivery.NotLoadDataSet Then
            With fcbDeliveryNo
                If CInt(fcbCustomerWithDelivery.SelectedValue) = 0 Then
                    .ViewByCustomerID = -2
                Else
                    .ViewByCustomerID = fcbCustomerWithDelivery.SelectedValue
                End If
                .SelectedValue = -1
            End With

        End If

        'To carry out the Data Guard
        Call sbrDataGuard()

        'To display version
        Call sbrVariable()
    End Sub

    Private Sub fcbDeliveryNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbDeliveryNo.SelectedIndexChanged
        ' Skipped while the filters reload the lists. Otherwise the delivery instruction is read
        ' and its person, attention text and printed flag are copied into the form.
        If IsNumeric(fcbDeliveryNo.SelectedValue) And Not bAllYesNoSelect And fcbDeliveryNo.NotLoadDataSet Then
            With clsEagle
                .讀產品交貨指示(fcbDeliveryNo.SelectedValue)

                pncDeliveryAttention.FindByPersonID = clsEagle.piDeliveryPerID
                pncDeliveryAttention.LoadPersonName()
                sDeliveryAttention = clsEagle.psDeliveryAttention
                ' Setting Text raises pncDeliveryAttention_TextChanged, which copies the same text
                ' into sDeliveryAttention once bNotInitialize is True.
                pncDeliveryAttention.Text = sDeliveryAttention

                bDeliveryInstPrint = .pbDeliveryInstPrint
            End With
        End If

        'To carry out the Data Guard
        Call sbrDataGuard()

        'To display version
        Call sbrVariable()
    End Sub

    Private Sub pncDeliveryAttention_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pncDeliveryAttention.TextChanged, pncDeliveryAttention.SelectedIndexChanged
        If bNotInitialize Then sDeliveryAttention = pncDeliveryAttention.Text
    End Sub

    Private Sub aynDeliveryPrint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aynDeliveryPrint.SelectedIndexChanged
        If bNotInitialize Then
            ' The flag brackets the reload so the delivery handler ignores the selection changes
            ' it causes; sbrDataGuard then runs on the final state.
            bAllYesNoSelect = True

            Call sbrReload_fcbCustomerDeliveryNoByPrintClear_ViewCustomer()

            bAllYesNoSelect = False

            'To carry out the Data Guard
            Call sbrDataGuard()

            'To display version
            Call sbrVariable()
        End If
    End Sub

    Private Sub aynDeliveryClear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aynDeliveryClear.SelectedIndexChanged
        If bNotInitialize Then
            ' Same bracketing as the print filter, for the clear filter.
            bAllYesNoSelect = True

            Call sbrReload_fcbCustomerDeliveryNoByPrintClear_ViewCustomer()

            bAllYesNoSelect = False

            'To carry out the Data Guard
            Call sbrDataGuard()

            'To display version
            Call sbrVariable()
        End If
    End Sub

    Private Sub txtReportTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then
            bTitleChanged = True
        End If
    End Sub

    Private Sub chkExport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExport.CheckedChanged
        ' Export forces the letterhead option off and locks it, so exported PDFs go through the
        ' letterhead branch of sbrPreview with the box unchecked; unchecking Export only
        ' re-enables the box.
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
        Dim frmDialog As New frmChangeLabel

        'To carry in value to the dialogbox
        With frmDialog
            .rfrmScannedForm = Me
            .ShowDialog()

            'To carry in the value from the dialogbox
            If .rsNewText <> "" Then
                'Apply the translation
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = MDI.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim objDialogBox As New frmHelp

        'To apply Help Dataset
        clsEagle.讀幫助(Me.Name, Me.Name)

        With objDialogBox
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote

            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from the filter texts: "Yes" maps to eBoolean.Yes, "No" to eBoolean.No,
    ''' any other text to eBoolean.None. The delivery list is then narrowed by customer, its
    ''' selection cleared to -1, and the attention reset to person 0 and made editable.
    ''' </summary>
    Private Sub sbrReload_fcbCustomerDeliveryNoByPrintClear_ViewCustomer()
        With fcbCustomerWithDelivery
            Select Case aynDeliveryPrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            Select Case aynDeliveryClear.Text
                Case "Yes"
                    .FindByClear = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByClear = FieldComboBox.eBoolean.No
                Case Else
                    .FindByClear = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.CustomerWithDelivery
            .LoadDataSet()
        End With

        With fcbDeliveryNo
            Select Case aynDeliveryPrint.Text
                Case "Yes"
                    .FindByPrint = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByPrint = FieldComboBox.eBoolean.No
                Case Else
                    .FindByPrint = FieldComboBox.eBoolean.None
            End Select
            Select Case aynDeliveryClear.Text
                Case "Yes"
                    .FindByClear = FieldComboBox.eBoolean.Yes
                Case "No"
                    .FindByClear = FieldComboBox.eBoolean.No
                Case Else
                    .FindByClear = FieldComboBox.eBoolean.None
            End Select
            .DisplayField = FieldComboBox.eField.DeliveryNo
            .LoadDataSet()

            ' CInt of Nothing gives 0, so no customer selected is treated like customer 0 and maps
            ' to -2.
            If CInt(fcbCustomerWithDelivery.SelectedValue) = 0 Then
                .ViewByCustomerID = -2
            Else
                .ViewByCustomerID = fcbCustomerWithDelivery.SelectedValue
            End If
            .SelectedValue = -1
        End With

        With pncDeliveryAttention
            .FindByPersonID = 0
            .LoadPersonName()
            .AllowEdit = True
        End With

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        ' The data guard runs after the preview to recompute the button states.
        Call sbrPreview()

        'To carry out the Data Guard
        Call sbrDataGuard()

        'To display version
        Call sbrVariable()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Cleared first so a failed or interrupted print leaves it False.
        rbPrinted = False

        'To carry out the preview process
        Call sbrPreview()

        Try
            With rptTargetReport
                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
                If chkExport.Checked Then
                    btnPrint.Enabled = False
                    ' The PDF path is MDI.DOCUMENT_DIRECTORY plus the result of passing title, a
                    ' space and the delivery number text to 檢改檔名, plus ".pdf"; e.g. title
                    ' "Delivery Order" and delivery "DO123" pass "Delivery Order DO123". Print
                    ' stays disabled while exporting.
                    .ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, MDI.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbDeliveryNo.Text) & ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") & MDI.DOCUMENT_DIRECTORY & clsNebula.檢改檔名(txtReportTitle.Text & " " & fcbDeliveryNo.Text) & ".pdf'")

                    btnPrint.Enabled = True
                Else
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    ' Prints one collated copy of pages 1 through 999 to the printer named in
                    ' cbxPrinter.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With

            'Indicate print is completed or not, for print or export
            rbPrinted = True

            'Carry out the update of the return flag
            clsEagle.更產品交貨指示_已列印(fcbDeliveryNo.SelectedValue, True, EagleClass.ePOP.ALL)
            bDeliveryInstPrint = True

            'To carry out the reload of the field combo box of DO again
            Call sbrReload_fcbCustomerDeliveryNoByPrintClear_ViewCustomer()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'To carry out the Data Guard
        Call sbrDataGuard()

        'To display version
        Call sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The attention text is written before the report is built so the report reads the updated
    ''' value. The settings table is a local that is handed to the viewer at the end.
    ''' </summary>
    Private Sub sbrPreview()
        Dim htReportObjectSetting As Hashtable

        'Carry out the saving process
        clsEagle.更產品交貨指示_收件人(fcbDeliveryNo.SelectedValue, sDeliveryAttention, EagleClass.ePOP.SYSTEM)

        htReportObjectSetting = New Hashtable

        'To carry out the cleaning text
        With crvReportViewer
            ' The file name is the organization ID padded to two digits, e.g. organization 3 gives
            ' "03shDeliveryOrder.rpt" and 123 stays "123shDeliveryOrder.rpt". When that file
            ' exists it is loaded and only the flag settings are applied; otherwise the built-in
            ' shDeliveryOrder gets the full font, decimal, flag, letterhead and object settings.
            If System.IO.File.Exists(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shDeliveryOrder.rpt") Then
                rptTargetReport.Load(MDI.EAGLE_PROGRAM_DIRECTORY & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "shDeliveryOrder.rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, rptTargetReport)
            Else
                ' The previous document is closed and disposed before it is replaced by a new
                ' built-in report.
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New shDeliveryOrder
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(MDI.ORGANIZATION_ID)

                'All field object change the font
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, MDI.FONT_REPORT)

                'All field object change the decimal place
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)

                'Update every sort field object with X
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, rptTargetReport)

                'Configure heading and footing
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, MDI.ORGANIZATION_ID, 0, 0)

                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, MDI.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            'last process for hide Letterhead and Signature
            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            Else
                If Not bLetterHeadImage Then
                    htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
                End If
            End If
            ' Always applied, with the checkbox state passed through.
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)


            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport

            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            ' Both the viewer and the document are restricted to the selected delivery order, e.g.
            ' ID 57 gives "{DeliveryOrder.DeliveryInstID}=57".
            .SelectionFormula = "{DeliveryOrder.DeliveryInstID}=" & CStr(fcbDeliveryNo.SelectedValue)
            .CrystalReportSetting()
        End With

        With rptTargetReport
            ' The report must define pfnTitle and pfnRemark for these calls to succeed.
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            .RecordSelectionFormula = "{DeliveryOrder.DeliveryInstID}=" & CStr(fcbDeliveryNo.SelectedValue)
        End With


        'Carry out the maintaining of the option
        Call sbrSaveOption()

        'Carry out the maintain of the parameter
        Call sbrSaveParameter()
    End Sub

    Private Sub sbrDataGuard()
        ' Buttons are enabled only for a positive customer and delivery ID on an unprinted order;
        ' e.g. customer 12, delivery 57, not printed enables them, while delivery -1 or an
        ' unselected list (CInt of Nothing is 0) disables them.
        If CInt(fcbDeliveryNo.SelectedValue) <= 0 Or CInt(fcbCustomerWithDelivery.SelectedValue) <= 0 Or bDeliveryInstPrint Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
        End If
    End Sub
End Class
