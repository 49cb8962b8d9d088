''' <summary>
''' Preview, print or export (PDF) one receipt or payment voucher, opened from frmVoucher's Print.
''' The caller sets the voucher, its transaction and currency, the number, the type and the checked
''' type button; rbPrinted tells it whether the voucher went out.
''' </summary>
Public Class frmVoucherSheet

    '----- Eagle -----
    Dim clsEagle As New EagleClass
    '----- Nebula -----
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    '----- MDI -----
    Dim clsMDI As New clsMDIClass
    '----- local variant -----
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Read once at load from the organisation option. sbrPreview passes True to 維散列表_隱藏報告箋頭 only
    ''' when chkHideLetterhead is unchecked and this flag is False.
    ''' </summary>
    Dim bLetterHeadImage As Boolean
    ''' <summary>
    ''' Stays False until the last steps of Form_Load, so TextChanged and CheckedChanged events
    ''' raised while the form is being filled are ignored.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' Set by any edit to txtReportTitle after load, and cleared when a radio button reloads the
    ''' stored title. sbrSaveOption writes the title back only while it is True.
    ''' </summary>
    Dim bTitleChanged As Boolean
    ''' <summary>
    ''' Holds the voucher's printed state from Form_Load and turns True after a successful print or
    ''' export. sbrDataGuard disables Preview and Print while it is True.
    ''' </summary>
    Dim bVoucherPrint As Boolean
    '----- Method Ctl -----
    Dim ctlForm As Control
    Dim ctlContainer As Control
    '----- Report -----
    Dim rptTargetReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    '----- Link from frmVoucher -----
    Friend riVoucherID As Integer
    Friend riTransactID As Integer
    Friend riCurrencyID As Integer
    Friend rsVoucherNo As String = ""
    ''' <summary>
    ''' Also picks the stored title and note keys, so "Receipt" and "Payment Voucher" keep separate
    ''' titles and notes.
    ''' </summary>
    Friend rsVoucherType As String = ""
    ''' <summary>
    ''' Cleared at the start of each Print click and set only after output succeeds, so the caller
    ''' reads False after any failed attempt.
    ''' </summary>
    Friend rbPrinted As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Private Sub sbr "

    ''' <summary>
    ''' Outside DESIGN mode the caption is left as it is.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Vou:" & riVoucherID & "   Trn:" & riTransactID & "   Cur:" & riCurrencyID & "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID
        End If
    End Sub

    '----- Apply User Option -----
    Private Sub sbrApplyOption()
        ' Must run before any other clsEagle or clsMDI call, because it copies the connection
        ' settings they use. Form_Load calls it first.
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            bLetterHeadImage = .取選擇值("chkLetterHeadImage", mdiBusinessSuite2.ORGANIZATION_ID)
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .CurrencyDecimal = mdiBusinessSuite2.DECIMAL_CURRENCY
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub

    '----- Apply Configuration in Screen -----
    Private Sub sbrApplyConfig()
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = clsEagle.取選擇值("rfbReportDateFormat|Index", mdiBusinessSuite2.ORGANIZATION_ID)
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets a tooltip on every control it reaches. It recurses only into controls whose exact type
    ''' appears in clsMDI.ContainerType, because Array.IndexOf compares Type objects and a subclass
    ''' of a listed container does not match.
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

    '----- Apply Parameter -----
    Private Sub sbrApplyParameter()
        ' Form_Load calls this only after cbxPrinter has been filled with the installed printers.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)
    End Sub

    '----- Save Parameter -----
    Private Sub sbrSaveParameter()
        With clsNebula
            ' With no printer selected, nothing is written, so the previously stored printer entry
            ' stays.
            If cbxPrinter.SelectedIndex >= 0 Then
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, "", ""), clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
            End If
            ' The note key ends with rsVoucherType, while the three check boxes use an empty last
            ' part and are shared by both voucher types.
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportNote.Name, rsVoucherType), txtReportNote.Text)
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkHideLetterhead.Name, ""), CStr(chkHideLetterhead.Checked))
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkShowSignature.Name, ""), CStr(chkShowSignature.Checked))
            .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, chkExport.Name, ""), CStr(chkExport.Checked))
            ' The whole parameter table is written to PARAMETER_PATH on every preview, including
            ' the preview that runs inside Print.
            .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
        End With
    End Sub

    '----- Save Option -----
    Private Sub sbrSaveOption()
        ' Receipt and payment voucher keep their own title.
        If bTitleChanged Then
            clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, rsVoucherType), txtReportTitle.Text, EagleClass.ePOP.NONE)
        End If
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Printers are added in the order InstalledPrinters returns them.
        Dim spsPrinter As Printing.PrinterSettings.StringCollection = System.Drawing.Printing.PrinterSettings.InstalledPrinters
        For iPrinterCount As Integer = 0 To spsPrinter.Count - 1
            cbxPrinter.Items.Add(spsPrinter.Item(iPrinterCount))
        Next
        sbrApplyParameter()

        ' The caller names the type; with none, the checked button decides.
        If rsVoucherType = "" Then
            ' For example, an empty type with radPaymentVoucher checked gives "Payment Voucher".
            ' Any other state, including neither button checked, gives "Receipt".
            If radPaymentVoucher.Checked Then rsVoucherType = "Payment Voucher" Else rsVoucherType = "Receipt"
        End If
        ' This runs before bNotInitialize is set, so loading the stored title does not count as a
        ' user change.
        txtReportTitle.Text = clsEagle.取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, rsVoucherType), clsEagle.譯句子(rsVoucherType))
        clsEagle.讀憑單(riVoucherID)
        ' Read after 讀憑單 has loaded this voucher, and used by sbrDataGuard below.
        bVoucherPrint = clsEagle.pbVoucherPrint
        ' The currency name is added only for a positive currency id. Zero leaves the label as
        ' designed.
        If riCurrencyID > 0 Then lblReportNote.Text = clsEagle.譯句子("Report Note") & " (" & clsEagle.取字串_依證(EagleClass.eTable.CURRENCY, riCurrencyID, EagleClass.eGetString.CURRENCY_NAME) & ")"

        ' Set here, after all controls are filled, so only later edits and clicks are treated as
        ' user actions.
        bNotInitialize = True
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removing the name lets the main window's menu open this form again.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closes whichever document sbrPreview last assigned, which may be an embedded report
        ' instance that replaced the original object.
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub txtReportTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportTitle.TextChanged
        If bNotInitialize Then bTitleChanged = True
    End Sub

    Private Sub radVoucherType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radReceipt.CheckedChanged, radPaymentVoucher.CheckedChanged
        ' Each switch raises CheckedChanged on both buttons, one unchecking and one checking. Only
        ' the newly checked sender passes, so the title reloads once.
        If bNotInitialize And CType(sender, RadioButton).Checked Then
            If radPaymentVoucher.Checked Then rsVoucherType = "Payment Voucher" Else rsVoucherType = "Receipt"
            txtReportTitle.Text = clsEagle.取選擇值(mdiBusinessSuite2.ORGANIZATION_ID, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, txtReportTitle.Name, rsVoucherType), clsEagle.譯句子(rsVoucherType))
            ' The assignment above raised TextChanged, which set the flag. Clearing it keeps the
            ' reloaded title from being saved as a user edit.
            bTitleChanged = False
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog closed without a change.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                ' When rbReverse is set, the whole form is translated again from
                ' TRANSLATE_DATASET.
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Previewing never changes the printed state, but the guard and caption are refreshed
        ' anyway.
        sbrPreview()
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        rbPrinted = False
        ' The report is rebuilt and the options saved before any output, so the printed or
        ' exported copy matches the current screen settings.
        sbrPreview()
        Try
            With rptTargetReport
                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
                If chkExport.Checked Then
                    ' If ExportToDisk throws, the button stays disabled until sbrDataGuard runs
                    ' after the Catch and enables it again while the voucher is still unprinted.
                    btnPrint.Enabled = False
                    ' The path is DOCUMENT_DIRECTORY joined directly to the cleaned name with
                    ' nothing in between. For example, the title "Receipt" and number "R001" pass
                    ' "Receipt R001" to 檢改檔名, then ".pdf" is appended.
                    .ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, mdiBusinessSuite2.DOCUMENT_DIRECTORY + clsNebula.檢改檔名(txtReportTitle.Text + " " + rsVoucherNo) + ".pdf")
                    MsgBox(clsEagle.譯句子("Report exported to '") + mdiBusinessSuite2.DOCUMENT_DIRECTORY + clsNebula.檢改檔名(txtReportTitle.Text + " " + rsVoucherNo) + ".pdf" + "'")
                    btnPrint.Enabled = True
                Else
                    .PrintOptions.PrinterName = cbxPrinter.Text
                    ' One copy, collated, pages 1 to 999.
                    .PrintToPrinter(1, True, 1, 999)
                End If
            End With
            ' Reached only when the export or print above did not throw.
            rbPrinted = True

            ' Marked printed only after the output went out; frmVoucher then locks the voucher.
            clsEagle.改憑單_已列印(riVoucherID, True, EagleClass.ePOP.ALL)
            bVoucherPrint = True
        Catch ex As Exception
            ' On failure the message is shown, rbPrinted stays False and the voucher is not marked
            ' as printed.
            MsgBox(ex.Message)
        End Try
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    '----- Preview -----
    Private Sub sbrPreview()
        Dim sReportFile As String
        ' Cleared so settings collected in an earlier preview do not carry over to a report that
        ' may be of the other type.
        htReportObjectSetting.Clear()

        ' The report follows the checked button, not rsVoucherType.
        If radPaymentVoucher.Checked Then sReportFile = "shPaymentVoucher" Else sReportFile = "shReceipt"

        With crvReportViewer
            ' Looks for an organisation-specific file. For example, organisation 3 with a payment
            ' voucher gives "03shPaymentVoucher.rpt", while organisation 123 gives "123…" because
            ' PadLeft never truncates.
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY + mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) + sReportFile + ".rpt") Then
                ' A report loaded from file gets only the 標誌報告物件設定 settings. The font, decimal,
                ' letterhead and object settings below apply only to the embedded reports.
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY + mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, CChar("0")) + sReportFile + ".rpt")
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
            Else
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                ' The old document is closed and disposed first, then replaced by a new embedded
                ' report instance.
                If radPaymentVoucher.Checked Then rptTargetReport = New shPaymentVoucher Else rptTargetReport = New shReceipt
                .ReportObjectText = clsEagle.讀至散列表_用戶翻譯(mdiBusinessSuite2.ORGANIZATION_ID)
                htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                htReportObjectSetting = clsMDI.換數目報告物件小數點(htReportObjectSetting, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_標誌報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, rptTargetReport)
                htReportObjectSetting = clsEagle.維散列表_箋頭設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, 0, 0)
                htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, mdiBusinessSuite2.ORGANIZATION_ID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, 0, 0, False)
            End If

            ' Checked passes False. Unchecked with no letterhead image passes True. Unchecked with
            ' an image makes no call at all.
            If chkHideLetterhead.Checked Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, False)
            ElseIf bLetterHeadImage = False Then
                htReportObjectSetting = clsMDI.維散列表_隱藏報告箋頭(htReportObjectSetting, rptTargetReport, True)
            End If
            htReportObjectSetting = clsMDI.維散列表_隱藏簽名(htReportObjectSetting, rptTargetReport, chkShowSignature.Checked)

            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .Title = txtReportTitle.Text
            .Remark = txtReportNote.Text
            ' For example, riVoucherID 57 gives "{Voucher.VoucherID}=57", which limits the report
            ' to that single voucher.
            .SelectionFormula = "{Voucher.VoucherID}=" + CStr(riVoucherID)
            .CrystalReportSetting()
        End With

        With rptTargetReport
            .SetParameterValue("pfnTitle", txtReportTitle.Text)
            .SetParameterValue("pfnRemark", txtReportNote.Text)
            ' The same filter and the title and remark parameters are also set on the document
            ' itself, because Print sends rptTargetReport to the printer or exporter rather than
            ' the viewer.
            .RecordSelectionFormula = "{Voucher.VoucherID}=" + CStr(riVoucherID)
        End With

        ' Saving here means the title, note and settings persist even when a later print or export
        ' fails.
        sbrSaveOption()
        sbrSaveParameter()
    End Sub

    Private Sub sbrDataGuard()
        ' A printed voucher is reprinted only after Reprint allows it.
        If riVoucherID <= 0 Or bVoucherPrint Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
        End If
    End Sub

#End Region

End Class
