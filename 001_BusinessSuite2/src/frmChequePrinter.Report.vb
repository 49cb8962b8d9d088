' Builds and previews a cheque as a Crystal report on this form. sbrPreview takes the selected tab
' (front page, back page or setup), refreshes the object settings, and formats the amount and
' crossing text. It then calls sbrLoadReport, which turns the amount into words, splits them into
' lines through clsNebula, sets the paper and selection formula, and hands everything to
' crvReportViewer. sbrShowFrontBack fills each report parameter and its matching viewer property
' from the form fields. Fields such as sAmount, sCross, iAmountWidth and htReportObjectSetting
' carry state between these steps, and sbrDataGuard sets the buttons from the current input and
' the tab of the last preview.
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NebulaClassLibrary.NebulaClass

Partial Public Class frmChequePrinter
    Inherits System.Windows.Forms.Form

    '20101126
    '----- ----- ----- ----- ----- Private Declare Variable Begin
    '----- declare class

    '----- relate to report

    Private iAmountWidth As Integer
    ''' <summary>
    ''' Handed as it stands to crvReportViewer.ReportObjectText on every load.
    ''' </summary>
    Private htReportObjectText As Hashtable

    ''' <summary>
    ''' Either thirty X characters when the cheque is crossed or a single space; it reaches the
    ''' report only when infCross is shown.
    ''' </summary>
    Private sCross As String
    ''' <summary>
    ''' Formatted amount, star-padded when chkPad is checked; built in sbrPreview and read in
    ''' sbrShowFrontBack.
    ''' </summary>
    Private sAmount As String
    Private sSentence As String
    ''' <summary>
    ''' Unit passed with the offset spinner values to clsNebula.變長度為點 before they go into the object
    ''' settings.
    ''' </summary>
    Private sMeasurement As String

    ''' <summary>
    ''' These, with sJoin and sEnding, are passed to clsNebula.翻金額為拉丁文 when the amount sentence is
    ''' built.
    ''' </summary>
    Private sPrefixSmallerUnit As String
    Private sSuffixSmallerUnit As String
    Private sJoin As String
    Private sEnding As String

    ''' <summary>
    ''' True only after a preview from the setup tab, and sbrDataGuard then keeps Print disabled.
    ''' </summary>
    Private bShowBackGround As Boolean

    ''' <summary>
    ''' Wraps the payee and the amount sentence on both sides, and leads the amount when padding is
    ''' on but no amount width is set.
    ''' </summary>
    Private sStarPad As String
    Private sAccountNoLabel As String
    Private sPhoneNoLabel As String
    Private sNameLabel As String
    '----- ----- ----- ----- ----- Private Declare Variable End

    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button

    '20101207
    Private Sub sbrPreview()
        '20101207
        If iReportID >= 1 And iReportID <= 5 And Not rptTargetReport Is Nothing And numAmount.NotError Then
            ' Runs only for report IDs 1 to 5 with a report object and a valid amount; otherwise
            ' nothing changes. Each tab reapplies the report font to all settings. Unless
            ' bSetDefault is set, it also recomputes the object settings: front and back pages
            ' pass the offset spinners and False or True as the last argument, while setup passes
            ' zero offsets and the back-page checkbox.
            Select Case tbcCheque.SelectedTab.Name
                Case "tabFrontPage"
                    '20110114
                    bShowBackGround = False
                    htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                    If bSetDefault = False Then
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, riOrganizationID, clsNebula.取最後資料(rptTargetReport.ToString, "."), iDocumentID, clsNebula.變長度為點(nudLeftOffset.Value, sMeasurement), clsNebula.變長度為點(nudTopOffset.Value, sMeasurement), False)
                    End If
                Case "tabBackPage"
                    '20110114
                    bShowBackGround = False
                    htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                    If bSetDefault = False Then
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, riOrganizationID, clsNebula.取最後資料(rptTargetReport.ToString, "."), iDocumentID, clsNebula.變長度為點(nudLeftOffset.Value, sMeasurement), clsNebula.變長度為點(nudTopOffset.Value, sMeasurement), True)
                    End If
                Case "tabSetup"
                    bShowBackGround = True
                    htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
                    If bSetDefault = False Then
                        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, riOrganizationID, clsNebula.取最後資料(rptTargetReport.ToString, "."), iDocumentID, 0, 0, chkBackPage.Checked)
                    End If
            End Select
            ' A missing key gives an empty string here, so the earlier iLine1Length and
            ' iAmountWidth are kept. Otherwise the setting text is read at position 2 with the "|"
            ' separator.
            If CStr(htReportObjectSetting("infSentence1")) <> "" Then iLine1Length = clsNebula.取指定資料(CStr(htReportObjectSetting("infSentence1")), 2, "|")
            If CStr(htReportObjectSetting("infAmount")) <> "" Then iAmountWidth = clsNebula.取指定資料(CStr(htReportObjectSetting("infAmount")), 2, "|")
            If chkPad.Checked = True Then
                If iAmountWidth > 0 Then
                    ' Dividing by 101 turns the stored width into a character count, and two of
                    ' those characters are kept for the trailing "**". Example: a width of 2020
                    ' gives CInt(20) - 2 = 18, so an 8-character formatted amount gets 10 leading
                    ' stars plus "**", 20 characters in all. An amount already 18 characters or
                    ' longer gets no stars in front.
                    sAmount = (Format(CDec(numAmount.Text), mdiBusinessSuite2.FORMAT_CURRENCY)).PadLeft(CInt(iAmountWidth / 101) - 2, "*") & "**"
                Else
                    ' Without a stored width, the fixed sStarPad goes in front instead.
                    sAmount = sStarPad & Format(CDec(numAmount.Text), mdiBusinessSuite2.FORMAT_CURRENCY) & "**"
                End If
            Else
                sAmount = Format(CDec(numAmount.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
            End If
            If chkCrossOrBearer.Checked = True Then
                sCross = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
            Else
                sCross = " "
            End If
            sbrLoadReport()
        End If
    End Sub
    Private Sub sbrLoadReport()
        sbrDeclareReport()
        '20101125
        sSentence = clsNebula.翻金額為拉丁文(CDec(numAmount.Text), mdiBusinessSuite2.DECIMAL_CURRENCY, mdiBusinessSuite2.DECIMAL_CURRENCY, "", "", sJoin, sPrefixSmallerUnit, sSuffixSmallerUnit, sEnding, "")

        ' The split is given the sentence wrapped in sStarPad, the first-line length from the
        ' settings, and the average character width from fxCalCharacterWidth. sbrShowFrontBack
        ' later reads clsNebula.psFit and psExcess as the two sentence lines, so this call must
        ' come first.
        clsNebula.字句分行(sStarPad & sSentence & sStarPad, iLine1Length, fxCalCharacterWidth(sSentence))

        With rptTargetReport
            ' Side loading prints on A5 landscape; otherwise A4 portrait.
            If chkSideLoading.Checked = True Then
                .PrintOptions.PaperSize = PaperSize.PaperA5
                .PrintOptions.PaperOrientation = PaperOrientation.Landscape
            Else
                .PrintOptions.PaperSize = PaperSize.PaperA4
                .PrintOptions.PaperOrientation = PaperOrientation.Portrait
            End If
            'load report by seection formula condition

            Select Case tbcCheque.SelectedTab.Name
                ' Front and back pages filter on DocumentID 0 in both the report and the viewer
                ' and enable Print. The setup tab disables Print and filters on the current
                ' document only when iDocumentID is positive; otherwise the earlier formula stays.
                Case "tabFrontPage"
                    sbrShowFrontBack()
                    If Not rptTargetReport Is Nothing Then
                        btnPrint.Enabled = True
                        .RecordSelectionFormula = "{Document.DocumentID} =" & 0
                    End If
                    CType(crvReportViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).SelectionFormula = "{Document.DocumentID} =" & 0
                Case "tabBackPage"
                    sbrShowFrontBack()
                    If Not rptTargetReport Is Nothing Then
                        btnPrint.Enabled = True
                        .RecordSelectionFormula = "{Document.DocumentID} =" & 0
                    End If
                    CType(crvReportViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).SelectionFormula = "{Document.DocumentID} =" & 0
                Case "tabSetup"
                    sbrShowFrontBack()
                    btnPrint.Enabled = False
                    If iDocumentID > 0 Then
                        .RecordSelectionFormula = "{Document.DocumentID} =" & iDocumentID
                        CType(crvReportViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).SelectionFormula = "{Document.DocumentID} =" & iDocumentID
                    End If
            End Select
        End With

        ' The viewer receives both hashtables and the report before CrystalReportSetting runs as
        ' the last step.
        With crvReportViewer
            .ReportObjectText = htReportObjectText
            .ReportObjectSetting = htReportObjectSetting
            '20101202
            .ReportName = rptTargetReport
            .CrystalReportSetting()
        End With
    End Sub
    ''' <summary>
    ''' For each report object marked as shown in the settings, the same text goes to the viewer
    ''' property and to the matching pfn report parameter; otherwise both get an empty string.
    ''' Either branch sets the parameter, so every parameter has a value after each call.
    ''' </summary>
    Private Sub sbrShowFrontBack()
        With rptTargetReport
            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infPay", clsMDIClass.eObject.ShowObject) Then
                ' The payee is wrapped in sStarPad on both sides.
                crvReportViewer.Pay = sStarPad & txtPay.Text & sStarPad
                .SetParameterValue("pfnPay", sStarPad & txtPay.Text & sStarPad)
            Else
                crvReportViewer.Pay = ""
                .SetParameterValue("pfnPay", "")
            End If

            '20101202
            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infIssueDate", clsMDIClass.eObject.ShowObject) Then
                ' The date text has spaces inserted by nudDateSpace.
                crvReportViewer.IssueDate = clsNebula.加字間空格(dteDate.Text, nudDateSpace.Value)
                .SetParameterValue("pfnIssueDate", clsNebula.加字間空格(dteDate.Text, nudDateSpace.Value))
            Else
                crvReportViewer.IssueDate = ""
                .SetParameterValue("pfnIssueDate", "")
            End If


            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infAmount", clsMDIClass.eObject.ShowObject) Then
                crvReportViewer.Amount = sAmount
                .SetParameterValue("pfnAmount", sAmount)
            Else
                'Set pfnString empty
                crvReportViewer.Amount = ""
                .SetParameterValue("pfnAmount", "")
            End If

            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infSentence1", clsMDIClass.eObject.ShowObject) Then
                ' psFit and psExcess come from the split done in sbrLoadReport.
                crvReportViewer.Sentence1 = clsNebula.psFit
                .SetParameterValue("pfnSentence1", clsNebula.psFit)
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Sentence1 = ""
                .SetParameterValue("pfnSentence1", "")
            End If

            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infSentence2", clsMDIClass.eObject.ShowObject) Then
                crvReportViewer.Sentence2 = clsNebula.psExcess
                .SetParameterValue("pfnSentence2", clsNebula.psExcess)
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Sentence2 = ""
                .SetParameterValue("pfnSentence2", "")
            End If

            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infCross", clsMDIClass.eObject.ShowObject) Then
                crvReportViewer.Cross = sCross
                .SetParameterValue("pfnCross", sCross)
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Cross = ""
                .SetParameterValue("pfnCross", "")
            End If

            ' A blank account number prints nothing even when the object is shown. The label is
            ' always put in front; with chkIncludeLabel checked the number is used as typed,
            ' otherwise nudAccountSpace spaces its characters.
            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infAccount", clsMDIClass.eObject.ShowObject) Then
                If Trim(txtAccountNo.Text) <> "" Then
                    If chkIncludeLabel.Checked = True Then
                        crvReportViewer.Account = sAccountNoLabel & txtAccountNo.Text
                        .SetParameterValue("pfnAccount", sAccountNoLabel & txtAccountNo.Text)
                    Else
                        crvReportViewer.Account = sAccountNoLabel & clsNebula.加字間空格(txtAccountNo.Text, nudAccountSpace.Value)
                        .SetParameterValue("pfnAccount", sAccountNoLabel & clsNebula.加字間空格(txtAccountNo.Text, nudAccountSpace.Value))
                    End If
                Else
                    'Set pfnString empty
                    '20101202
                    crvReportViewer.Account = ""
                    .SetParameterValue("pfnAccount", "")
                End If
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Account = ""
                .SetParameterValue("pfnAccount", "")
            End If

            ' Name and phone follow the same rule: shown and non-blank gives the label plus the
            ' text, anything else an empty string.
            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infOrganization", clsMDIClass.eObject.ShowObject) Then
                If Trim(txtName.Text) <> "" Then
                    crvReportViewer.Organization = sNameLabel & txtName.Text
                    .SetParameterValue("pfnOrganization", sNameLabel & txtName.Text)
                Else
                    '20101207
                    'Set pfnString empty
                    crvReportViewer.Organization = ""
                    .SetParameterValue("pfnOrganization", "")
                End If
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Organization = ""
                .SetParameterValue("pfnOrganization", "")
            End If

            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infPhone", clsMDIClass.eObject.ShowObject) Then
                If Trim(txtPhoneNo.Text) <> "" Then
                    crvReportViewer.Phone = sPhoneNoLabel & txtPhoneNo.Text
                    .SetParameterValue("pfnPhone", sPhoneNoLabel & txtPhoneNo.Text)
                Else
                    'Set pfnString empty
                    '20101202
                    crvReportViewer.Phone = ""
                    .SetParameterValue("pfnPhone", "")
                End If
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Phone = ""
                .SetParameterValue("pfnPhone", "")
            End If

            If clsMDI.取報告物件設定內容(htReportObjectSetting, "infRemark", clsMDIClass.eObject.ShowObject) Then
                crvReportViewer.Remark = txtRemark.Text
                .SetParameterValue("pfnRemark", txtRemark.Text)
            Else
                'Set pfnString empty
                '20101202
                crvReportViewer.Remark = ""
                .SetParameterValue("pfnRemark", "")
            End If

        End With
    End Sub

    ''' <summary>
    ''' Fills name and phone only for the radAccountNameNo group. It reads either the company chosen
    ''' in fcbCompany or the current organisation, and any other group clears both boxes.
    ''' </summary>
    Private Sub sbrReadOrganizationContact()
        With clsEagle
            If sGroup = "radAccountNameNo" Then
                If chkByOrganization.Checked = True Then
                    .讀公司(fcbCompany.SelectedValue)
                Else
                    .讀組織(riOrganizationID)
                End If

                ' Both reads give the name through psCompanyName. pbDataRead is checked again
                ' after the contact read, so a failed contact lookup leaves the phone box as it
                ' was while the name is already set.
                If .pbDataRead = True Then
                    txtName.Text = .psCompanyName
                    .讀通訊(.piCommunicationID)
                    '20101126
                    If .pbDataRead = True Then
                        '20101123
                        If Trim(.psPhoneNo) = "" Then
                            ' The handphone is used only when the phone number is blank.
                            txtPhoneNo.Text = .psHandphone
                        Else
                            txtPhoneNo.Text = .psPhoneNo
                        End If
                    End If
                End If
            Else
                txtName.ResetText()
                txtPhoneNo.ResetText()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Shows every key and value of htReportObjectSetting in a frmEvent window, one line each,
    ''' between a heading and an end line. A Hashtable has no defined order, so the entries come in
    ''' no set order.
    ''' </summary>
    Private Sub sbrList_ReportObjectSettingHashTable()
        Dim frmObj As New frmEvent
        Dim oKey As Object

        With frmObj
            .Display("Report Object Setting", "Listing...", False)
            For Each oKey In htReportObjectSetting.Keys
                .Display(CStr(oKey) & " - " & CStr(htReportObjectSetting(oKey)))
            Next

            .Display("End of list", True)
        End With
    End Sub
    ''' <summary>
    ''' Joins the non-blank lines after a leading space, each one trimmed and followed by a newline.
    ''' Example: "A", "", " B ", "" gives " A", newline, "B", newline. With all four blank the
    ''' result is a single space, never an empty string.
    ''' </summary>
    Private Function fxMerge4Line(ByVal sLine1 As String, ByVal sLine2 As String, ByVal sLine3 As String, ByVal sLine4 As String) As String
        Dim sCombine(3) As String
        Dim sAns As String
        Dim iCounter As Integer

        sCombine(0) = sLine1
        sCombine(1) = sLine2
        sCombine(2) = sLine3
        sCombine(3) = sLine4

        sAns = " "

        For iCounter = 0 To UBound(sCombine)
            If Trim(sCombine(iCounter)) <> "" Then
                sAns = sAns & Trim(sCombine(iCounter)) & vbNewLine
            End If
        Next

        Return sAns
    End Function

    ''' <summary>
    ''' Puts the trimmed sentence in nblMeasureCharacterWidth, reads the label's Width, scales it by
    ''' 15 and divides by the character count, rounding up. Example: a width of 300 for 20
    ''' characters gives 300 * 15 / 20 = 225. A blank sentence returns 90 and leaves the label as it
    ''' is.
    ''' </summary>
    Private Function fxCalCharacterWidth(ByVal _Sentence As String) As Integer

        If _Sentence.Trim() <> "" Then
            nblMeasureCharacterWidth.Text = _Sentence.Trim()
            Return Math.Ceiling(nblMeasureCharacterWidth.Width * 15 / _Sentence.Trim().Length)
        Else
            Return 90
        End If
    End Function


    ''' <summary>
    ''' True when the payee or cheque number is blank or the amount control reports an error.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If Trim(txtPay.Text) = "" Or Trim(numChequeNo.Text) = "" Or numAmount.IsError Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Preview needs a valid amount and a selected source account; a missing selection converts to
    ''' 0 and counts as none. Print also needs fxDataError to be False and the last preview to have
    ''' come from a tab other than setup.
    ''' </summary>
    Private Sub sbrDataGuard()
        If numAmount.IsError Or CInt(fcbFromAccountNo.SelectedValue) <= 0 Then
            btnPreview.Enabled = False
        Else
            btnPreview.Enabled = True
        End If
        If CInt(fcbFromAccountNo.SelectedValue) <= 0 Or fxDataError() Or bShowBackGround Then
            btnPrint.Enabled = False
        Else
            btnPrint.Enabled = True
        End If
        ' For report IDs 1 to 5, Change Side is blocked while the settings grid has unsaved
        ' changes or no report object is selected. Outside that range all three setting buttons
        ' are disabled.
        If iReportID >= 1 And iReportID <= 5 Then
            If grdReportSetting.DataSet.HasChanges() Or iReportObjectID <= 0 Then
                btnChangeSide.Enabled = False
            Else
                btnChangeSide.Enabled = True
            End If
            btnUpdateAll.Enabled = True
            btnDefault.Enabled = True
        Else
            btnChangeSide.Enabled = False
            btnUpdateAll.Enabled = False
            btnDefault.Enabled = False
        End If
    End Sub

End Class
