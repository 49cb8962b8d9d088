Imports CrystalDecisions.Shared

''' <summary>
''' Envelope Printer: prints an envelope (size 10, C4, C5 or C6) to an addressee picked from the
''' companies (all, banks, suppliers, customers) or persons, the way frmChequePrinter prints a
''' cheque to a payee picked from the masters. Name, attention and address are filled from the
''' master and may be edited before printing.
''' </summary>
Public Class frmEnvelopePrinter

    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    Private rptTargetReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private htReportObjectSetting As New Hashtable

    Private sGroup As String = "radAllCompany"
    ''' <summary>
    ''' False until the load handler has restored saved settings and filled the addressee list. The
    ''' radio, combobox and text handlers do nothing while it is False, so changes raised during
    ''' loading neither reload the list nor fill the envelope.
    ''' </summary>
    Private bNotInitialize As Boolean
    ''' <summary>
    ''' Used as the loop variables of sbrControlSetting and sbrScanControl.
    ''' </summary>
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' Only in design mode, the title bar shows the group, the selected ID and the report name, so
    ''' they can be checked while the form runs.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "Group: " & sGroup & "  ID: " & CStr(fcbAddressee.SelectedValue) & "  Report: " & fxReportName()
        End If
    End Sub

    ''' <summary>
    ''' Copies the connection and translation settings from mdiBusinessSuite2 onto the helpers. The
    ''' load handler calls this first, before any lookup, translation or help call uses them.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub

    Private Sub sbrApplyConfig()
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Sets each control's tooltip from its help text. It recurses only into controls whose type is
    ''' listed in clsMDI.ContainerType, so children of any other control keep no tooltip.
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

    Private Sub frmEnvelopePrinter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        With System.Drawing.Printing.PrinterSettings.InstalledPrinters
            ' Printers are listed in the order InstalledPrinters gives them. Printing uses
            ' cbxPrinter.Text, not the index.
            For iPrinterCount As Integer = 0 To .Count - 1
                cbxPrinter.Items.Add(.Item(iPrinterCount))
            Next
        End With
        ' Any CheckedChanged raised while saved values are applied is ignored, because
        ' bNotInitialize is still False. The list is then loaded once, on the next line.
        clsMDI.用表格物件最後設定值(mdiBusinessSuite2.ORGANIZATION_ID, Me, "", "", mdiBusinessSuite2.PARAMETER_HASHTABLE)

        batReload_fcbAddressee()
        bNotInitialize = True
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub frmEnvelopePrinter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form from the shared list of open forms as it closes.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub frmEnvelopePrinter_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        sbrReleaseReport()
    End Sub

    Private Sub radGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radAllCompany.CheckedChanged, radBank.CheckedChanged, radSupplier.CheckedChanged, radCustomer.CheckedChanged, radPerson.CheckedChanged
        ' Switching groups raises CheckedChanged on both the old and the new button. The Checked
        ' test lets only the newly checked one reload the list.
        If bNotInitialize And CType(sender, RadioButton).Checked Then
            sGroup = CType(sender, RadioButton).Name
            batReload_fcbAddressee()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Picking an addressee fills the envelope lines from the master; a person goes to Attention.
    ''' </summary>
    Private Sub fcbAddressee_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbAddressee.SelectedIndexChanged
        ' A value of 0 or below, as btnNext sets, leaves the text boxes untouched but still
        ' refreshes the buttons and the title.
        If bNotInitialize And fcbAddressee.NotLoadDataSet And IsNumeric(fcbAddressee.SelectedValue) Then
            If CInt(fcbAddressee.SelectedValue) > 0 Then
                If sGroup = "radPerson" Then
                    txtCompany.ResetText()
                    txtAttention.Text = fcbAddressee.Text
                    txtAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.PERSON, CInt(fcbAddressee.SelectedValue), EagleClass.eGetString.MAIL_ADDRESS)
                Else
                    ' A company without branch is listed as "Name()"; the envelope shows the name alone.
                    txtCompany.Text = fcbAddressee.Text.Replace("()", "").Trim
                    txtAttention.ResetText()
                    txtAddress.Text = clsEagle.取字串_依證(EagleClass.eTable.COMPANY, CInt(fcbAddressee.SelectedValue), EagleClass.eGetString.MAIL_ADDRESS)
                End If
            End If
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Typing in any envelope line rechecks whether preview and print are allowed.
    ''' </summary>
    Private Sub Envelope_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompany.TextChanged, txtAttention.TextChanged, txtAddress.TextChanged
        If bNotInitialize Then sbrDataGuard()
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        With New frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' An empty rsNewText means the dialog applied nothing, so no relabelling is done.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                ' Reassigned from the same dataset that sbrApplyOption used, after the labels are
                ' changed.
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            End If
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        With New frmHelp
            ' The form name is passed as both the form key and the control key. The title and note
            ' are then read back from clsEagle's properties.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            .ShowDialog()
        End With
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Each preview rebuilds the report from the current size and text boxes.
        sbrPreview()
        sbrVariable()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Printing always rebuilds the report first, so what prints matches the current inputs,
        ' even without a prior preview.
        sbrPreview()
        Try
            With rptTargetReport
                .PrintOptions.PrinterName = cbxPrinter.Text
                ' One envelope: one copy, first page only.
                .PrintToPrinter(1, True, 1, 1)
            End With
            ' A printer name typed or left unmatched (SelectedIndex -1) is still tried for
            ' printing, but it is not saved.
            If cbxPrinter.SelectedIndex >= 0 Then
                ' Stores the printer in the same parameter hashtable that the load handler passes
                ' to clsMDI, keyed by organization and form name. The whole table is then written
                ' to PARAMETER_PATH.
                clsNebula.維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(mdiBusinessSuite2.ORGANIZATION_ID, Me.Name, "", ""), clsEagle.編最後列印設定值碼(0, 0, True, False, cbxPrinter.Text))
                clsNebula.存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
            End If
        Catch myErro As Exception
            ' A failure in printing or in saving is only shown in a message box. The form stays
            ' open and nothing is rethrown.
            MsgBox(myErro.Message)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Clears every line, including Destination, which picking an addressee never fills. The
        ' guard then disables preview and print.
        fcbAddressee.SelectedValue = 0
        txtCompany.ResetText()
        txtAttention.ResetText()
        txtAddress.ResetText()
        txtDestination.ResetText()
        sbrDataGuard()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the display and value members and the filters, then loads last, so the list is built
    ''' with this group's settings.
    ''' </summary>
    Private Sub batReload_fcbAddressee()
        With fcbAddressee
            If sGroup = "radPerson" Then
                .DisplayMember = "FullName"
                .ValueMember = "PersonID"
                .DisplayField = FieldComboBox.eField.Person
                .濾PersonGroup = FieldComboBox.eCompanyGroup.All
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.Person
            Else
                .DisplayMember = "CompanyNameBranch"
                .ValueMember = "CompanyID"
                .DisplayField = FieldComboBox.eField.Company
                Select Case sGroup
                    Case "radBank" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                    Case "radSupplier" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                    Case "radCustomer" : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                    ' Covers radAllCompany and any button name not matched above. Renaming a radio
                    ' button therefore silently falls back to all companies.
                    Case Else : .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
                End Select
                .FindByMasterORGANIZATION_IDs = mdiBusinessSuite2.ORGANIZATION_ID
                .DisplayField = FieldComboBox.eField.Company
            End If
            .LoadDataSet()
        End With
    End Sub

    ''' <summary>
    ''' The sizes are tested in the order C4, C5, C6. With none checked, the result is size 10. The
    ''' name selects both the custom file and the built-in report class.
    ''' </summary>
    Private Function fxReportName() As String
        If radEnvelopeC4.Checked Then Return "prEnvelope_C4"
        If radEnvelopeC5.Checked Then Return "prEnvelope_C5"
        If radEnvelopeC6.Checked Then Return "prEnvelope_C6"
        Return "prEnvelope_10"
    End Function

    ''' <summary>
    ''' Loads the envelope of the chosen size (an organization's own Eagle\NN[name].rpt first) and
    ''' fills its Company, Attention, Address and Destination.
    ''' </summary>
    Private Sub sbrPreview()
        ' Example: organization 3 with C5 gives the directory followed by "03prEnvelope_C5.rpt".
        ' An ID of 123 stays "123". The directory is joined as is, so it needs its trailing
        ' separator for the file to be found.
        Dim sCustomFile As String = mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & mdiBusinessSuite2.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & fxReportName() & ".rpt"
        htReportObjectSetting.Clear()
        ' Any earlier report is closed and disposed before a new one takes its place.
        sbrReleaseReport()
        If IO.File.Exists(sCustomFile) Then
            rptTargetReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            rptTargetReport.Load(sCustomFile)
        Else
            Select Case fxReportName()
                Case "prEnvelope_C4" : rptTargetReport = New prEnvelope_C4
                Case "prEnvelope_C5" : rptTargetReport = New prEnvelope_C5
                Case "prEnvelope_C6" : rptTargetReport = New prEnvelope_C6
                Case Else : rptTargetReport = New prEnvelope_10
            End Select
            ' Report fonts are replaced only for the built-in reports. A custom file keeps its own
            ' fonts, and the settings table stays empty for it.
            htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
        End If

        With rptTargetReport
            ' Landscape is forced for every size, custom files included.
            .PrintOptions.PaperOrientation = PaperOrientation.Landscape
            ' These parameter names must match the parameter fields of every envelope report,
            ' custom files too.
            .SetParameterValue("pfnCompany", txtCompany.Text.Trim)
            .SetParameterValue("pfnAttention", txtAttention.Text.Trim)
            .SetParameterValue("pfnAddress", txtAddress.Text.Trim)
            .SetParameterValue("pfnDestination", txtDestination.Text.Trim)
        End With

        With crvReportViewer
            ' The settings and the report are assigned before CrystalReportSetting is called.
            .ReportObjectSetting = htReportObjectSetting
            .ReportName = rptTargetReport
            .CrystalReportSetting()
        End With
    End Sub

    Private Sub sbrReleaseReport()
        ' Does nothing before the first preview. After it runs, the field still refers to the
        ' closed report until sbrPreview assigns a new one.
        If rptTargetReport Is Nothing Then Exit Sub
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' An envelope needs a name (company or attention) and an address.
    ''' </summary>
    Private Sub sbrDataGuard()
        ' Whitespace-only lines count as empty. Example: Company blank, Attention "Accounts" and
        ' an address enables both buttons. Company "X" with a blank address disables both.
        Dim bReady As Boolean = (txtCompany.Text.Trim <> "" Or txtAttention.Text.Trim <> "") And txtAddress.Text.Trim <> ""
        btnPreview.Enabled = bReady
        btnPrint.Enabled = bReady
    End Sub

End Class
