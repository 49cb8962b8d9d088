' Prints the back of a bank-in cheque through a Crystal report. When "Add after print" is ticked,
' it also records the deposit as a transaction against the chosen account. On load the form reads
' organization and contact data, fills the combo boxes and printer list, then picks the report in
' sbrDeclareReport. Every edit goes through sbrDataGuard, which enables Preview and Print only
' when fxDataError passes. Printing rebuilds report settings through sbrPreview, sets the report
' parameters, prints one copy, may add the transaction, and saves layout choices keyed by
' organization, form, report and account text.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Public Class frmChequeBankIn
    ''' <summary>
    ''' The connection is configured in sbrApplyOption before any read. After each read, the code
    ''' checks pbDataRead and copies the pi/ps properties it needs before issuing the next read.
    ''' </summary>
    Dim clsEagle As New EagleClass
#Region " Database "
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
#End Region

    Dim MDI As New mdiBusinessSuite2
    Dim iPrinterCount As Integer
    Dim iDocumentID As Integer
    Dim iOrganizationCurID As Integer
    Dim iCountAdd As Integer
    Dim iCompanyID As Integer
    ''' <summary>
    ''' Rebuilt on every sbrPreview by passing the current table in and keeping the returned one;
    ''' sbrLoadReport then hands it to the viewer.
    ''' </summary>
    Dim htReportObjectSetting As New Hashtable
    ''' <summary>
    ''' Never filled here; it is passed to the viewer's ReportObjectText as it stands.
    ''' </summary>
    Dim htReportObjectText As New Hashtable
    ''' <summary>
    ''' False until Load has populated the form, so handlers skip their work during setup. It is set
    ''' before the caller's account is selected, so that selection passes the handler check and
    ''' fills the account number and currency.
    ''' </summary>
    Dim bNotInitialize As Boolean
    ''' <summary>
    ''' True only while btnPreview runs sbrPreview; sbrSaveParameter saves nothing while it is set.
    ''' </summary>
    Dim bPreviewClick As Boolean
    Dim bmm As Boolean
    ''' <summary>
    ''' sAccountNo keeps the account number as last read. Each label string is either empty or a
    ''' label's text plus ": ", and is prefixed to the matching report field.
    ''' </summary>
    Dim sAccountNo, sAccountNoLabel, sPhoneNoLabel, sNameLabel, sMeasurement As String
    Dim ctlForm, ctlContainer As Control
    ''' <summary>
    ''' Replaced in sbrDeclareReport by the built-in prChequeBack when no organization-specific file
    ''' exists; closed and disposed in FormClosed.
    ''' </summary>
    Dim rptTargetReport As New ReportDocument

    ''' <summary>
    ''' Reset to False at the start of btnPrint and set True only after printing, the optional add
    ''' and the settings save all finish without an exception.
    ''' </summary>
    Friend rbPrinted As Boolean

    ''' <summary>
    ''' These Friend fields are filled by a calling form before it shows this one. When rbFromCaller
    ''' is False, the organization comes from the main window instead.
    ''' </summary>
    Friend rbFromCaller As Boolean
    Friend riOrganizationID As Integer
    Friend riToAccountID As Integer
    ''' <summary>
    ''' Receives the ID of the transaction added after printing, so the caller can read it back.
    ''' </summary>
    Friend riToTransactID As Integer
    Friend rsDescription As String
    ''' <summary>
    ''' riCollectCurID and rmAmount give the amount passed in and its currency, which
    ''' batConvertPassedAmount converts to the selected currency.
    ''' </summary>
    Friend riCollectCurID As Integer
    Friend rmAmount As Decimal


#Region " Functions or Subroutines "
    Private Sub sbrVariable()
    End Sub
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            ' The radmm option for the organization decides whether the offset boxes are in
            ' millimetres or inches. sMeasurement is later used to convert those offsets to
            ' points.
            bmm = CBool(.取選擇值("radmm", riOrganizationID))
            If bmm Then
                sMeasurement = "mm"
            Else
                sMeasurement = "Inch"
            End If
            infUnit.Text = "Unit: " & sMeasurement
        End With

        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' Translates every control of the form with the shared translation dataset.
            .翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With
    End Sub
    Private Sub sbrApplyConfig()
        dteDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        ' Populate Account Type
        With fcbAccountTypeWithAccount
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .FindByORGANIZATION_ID = riOrganizationID
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountTypeWithAccount
            .LoadDataSet()
        End With

        ' Populate Account No.
        With fcbToAccountNo
            'AccountNo Field Combo Box
            .DisplayField = FieldComboBox.eField.AccountNo
            .FindByORGANIZATION_ID = riOrganizationID
            'Condition for Professional Version
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = 0
            End If
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
            ' Set after LoadDataSet, so it applies to the list already loaded.
            .ViewOrAccountIDZero = True
        End With

        ' Populate TransactionDescription
        With dcbDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            ' Without the global right, descriptions are limited to this organization. They are
            ' always limited to the start and end dates of the current data period.
            If Not mdiBusinessSuite2.RIGHT_GLOBAL Then
                .FindByORGANIZATION_ID = riOrganizationID
            End If
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        'Symbol Field Combo Box
        With fcbSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            ' The report date format comes from an organization option, converted to an Integer
            ' index.
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", riOrganizationID))
        End With
    End Sub

    Private Sub sbrControlSetting()
        ' The field ctlForm is reused as the loop variable; each top-level control is scanned
        ' recursively.
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ' A tooltip is set on every control visited, including containers. The text comes from
            ' the help entry for this form and control name, translated through clsEagle.
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            ' Only controls whose exact type is in clsMDI.ContainerType are descended into, so
            ' children of other controls get no tooltip.
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                ' To control control that has container inside - GroupBox, Panel and TabControl
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If
        End With
    End Sub

    Private Sub sbrApplyParameter()
        If Not rptTargetReport Is Nothing Then
            With clsMDI
                ' Restores the last saved settings for this organization, form, report key and the
                ' account text now shown. Because the account text is part of the key, each
                ' account can keep its own layout.
                .用表格物件最後設定值(riOrganizationID, Me, clsNebula.取最後資料(rptTargetReport.ToString, "."c), fcbToAccountNo.Text, mdiBusinessSuite2.PARAMETER_HASHTABLE)
                'Add after print = True
                If rbFromCaller Then
                    ' Runs after the restore, so a caller-opened form always ends with "Add after
                    ' print" ticked, even if an unticked value was saved.
                    chkAddAfterPrint.Checked = True
                End If
            End With
        End If
    End Sub
    Private Sub sbrSaveParameter()
        With clsNebula
            If Not rptTargetReport Is Nothing And Not bPreviewClick Then
                ' Stores the offsets converted to points with the printer name, then spacing,
                ' label, add and side-loading choices. Each key is built from organization, form
                ' name, item and account text. The table is written to the parameter file only
                ' after all five entries are updated.
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(riOrganizationID, Me.Name, .取最後資料(rptTargetReport.ToString, "."c), fcbToAccountNo.Text), clsEagle.編最後列印設定值碼(.變長度為點(nudLeftOffset.Value, sMeasurement), .變長度為點(nudTopOffset.Value, sMeasurement), True, False, cbxPrinter.Text))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(riOrganizationID, Me.Name, nudAccountSpace.Name, fcbToAccountNo.Text), CStr(nudAccountSpace.Value))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(riOrganizationID, Me.Name, chkIncludeLabel.Name, fcbToAccountNo.Text), CStr(chkIncludeLabel.Checked))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(riOrganizationID, Me.Name, chkAddAfterPrint.Name, fcbToAccountNo.Text), CStr(chkAddAfterPrint.Checked))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, clsEagle.編散列表匙(riOrganizationID, Me.Name, chkSideLoading.Name, fcbToAccountNo.Text), CStr(chkSideLoading.Checked))
                .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)
            End If
        End With
    End Sub
#End Region

#Region " KeyEventHander "
    Private Sub frmChequeBankInLite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A caller sets riOrganizationID before the form loads. It must be set before
        ' sbrApplyOption, which reads the radmm option for that organization.
        If Not rbFromCaller Then
            riOrganizationID = mdiBusinessSuite2.ORGANIZATION_ID
        End If

        ' The options must come first: they configure clsEagle, which sbrApplyConfig then uses to
        ' read the report date format.
        sbrApplyOption()
        sbrApplyConfig()

        'Activate the tool tip function - ShowTooTip
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()
        'Translation
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        With Me
            'Account No Field Combo Box
            With fcbToAccountNo
            End With
            With clsEagle
                ' Reading the organization gives the company, currency and name. The phone number
                ' falls back to the handphone number when the phone field is blank.
                .讀組織(riOrganizationID)
                If .pbDataRead Then
                    iCompanyID = .piCompanyID
                    iOrganizationCurID = .piCurrencyID
                    txtName.Text = .psCompanyName
                    .讀通訊(.piCommunicationID)
                    If .pbDataRead Then
                        If Trim(.psPhoneNo) = "" Then
                            txtPhoneNo.Text = .psHandphone
                        Else
                            txtPhoneNo.Text = .psPhoneNo
                        End If
                    End If
                End If
            End With

            ' The currency shows the organization's currency until an account is chosen.
            fcbSymbol.SelectedValue = iOrganizationCurID

            Dim spColl As System.Drawing.Printing.PrinterSettings.StringCollection = System.Drawing.Printing.PrinterSettings.InstalledPrinters
            ' The field iPrinterCount serves as the loop index over the installed printers.
            For iPrinterCount = 0 To spColl.Count - 1
                cbxPrinter.Items.Add(spColl.Item(iPrinterCount))
            Next
        End With

        ' Comes after the name and phone boxes are filled, because sbrDeclareReport may call
        ' sbrPreview, which copies those boxes into the report.
        sbrDeclareReport()

        bNotInitialize = True

        ' With a caller-supplied account, the account is selected, a non-blank description is
        ' copied in, and "Add after print" is ticked. batEnableDisable_CheckAddRecord then locks
        ' date, description and amount because riToAccountID is positive.
        If riToAccountID > 0 Then
            fcbToAccountNo.SelectedValue = riToAccountID
            If Not rsDescription.Trim = "" Then dcbDescription.Text = rsDescription
            chkAddAfterPrint.Checked = True
        Else
            dcbDescription.ResetBox()
        End If

        ' Called directly as well, because the checkbox event only fires when Checked actually
        ' changes.
        batEnableDisable_CheckAddRecord()

        sbrDataGuard()
        sbrVariable()
    End Sub
    Private Sub frmChequeBankInLite_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Removes this form's name from the shared list of open forms.
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub frmChequeBankInLite_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    Private Sub fcbAccountTypeName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbAccountTypeWithAccount.SelectedIndexChanged
        ' A new account type filters the account list by the selected type ID and resets the
        ' account to 0. With "Add after print" ticked, the data guard then disables Preview and
        ' Print until an account is picked.
        If fcbAccountTypeWithAccount.NotSystemChange And bNotInitialize Then
            With fcbToAccountNo
                If .SelectedIndex > 0 Then .SelectedIndex = 0
                .ViewByAccountTypeIDMid = CInt(fcbAccountTypeWithAccount.SelectedValue)
                .SelectedValue = 0
            End With

            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    Private Sub fcbAccountNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fcbToAccountNo.SelectedIndexChanged
        If fcbToAccountNo.NotSystemChange And bNotInitialize Then
            With clsEagle
                .讀戶口(CInt(fcbToAccountNo.SelectedValue))
                ' The account fields are filled only when the read succeeds and the selected ID is
                ' positive. Otherwise only the currency falls back to the organization's currency,
                ' and the account number box keeps its text.
                If .pbDataRead And CInt(fcbToAccountNo.SelectedValue) > 0 Then
                    iDocumentID = .piDocumentID
                    sAccountNo = .psAccountNo
                    If chkIncludeLabel.Checked Then
                        txtAccountNo.Text = sAccountNo
                    Else
                        ' Without labels, the account number is passed through clsNebula.取淨數字
                        ' before it is shown.
                        txtAccountNo.Text = clsNebula.取淨數字(sAccountNo)
                    End If
                    fcbSymbol.SelectedValue = .piCurrencyID
                Else
                    fcbSymbol.SelectedValue = iOrganizationCurID
                End If
                ' Reconverts the passed amount, since the selected currency may have just changed.
                batConvertPassedAmount()
            End With

            ' Loads the saved settings for the newly shown account text, because the keys include
            ' it.
            sbrApplyParameter()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    ''' <summary>
    ''' Handles both typing and picking from the list, so either one reruns the data guard.
    ''' </summary>
    Private Sub dcbDescription_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dcbDescription.TextChanged, dcbDescription.SelectedIndexChanged
        If dcbDescription.NotSystemChange And bNotInitialize Then
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub
    Private Sub numBankCredit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTransactCredit.TextChanged
        If bNotInitialize Then
            sbrDataGuard()
        End If
    End Sub
    Private Sub numBankCredit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numTransactCredit.LostFocus
        If numTransactCredit.IsNumber Then
            ' When focus leaves the amount box and the text is a number, it is rewritten in the
            ' currency format.
            numTransactCredit.Text = Format(CDec(numTransactCredit.Text), mdiBusinessSuite2.FORMAT_CURRENCY)

        End If
    End Sub
    Private Sub Data_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChequeNo.TextChanged, txtAccountNo.TextChanged
        If bNotInitialize Then
            sbrDataGuard()
        End If
    End Sub

    Private Sub lnkTutorial_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' Opens the tutorial topic in the default browser. If starting the process throws, the
            ' same address is shown in a message instead.
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Cheque_Bank_In")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Cheque_Bank_In' with other browser")
        End Try

    End Sub

    Private Sub chkAddAfterPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddAfterPrint.CheckedChanged
        batEnableDisable_CheckAddRecord()
        sbrDataGuard()
    End Sub

    Private Sub chkIncludeLabel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeLabel.CheckedChanged
        ' Each label becomes the on-screen label text plus ": ". For example, a label "Account
        ' No." gives the prefix "Account No.: " before the spaced account number in the report.
        ' Until this box changes, the label strings are Nothing, and concatenation treats them as
        ' empty.
        If chkIncludeLabel.Checked Then
            sAccountNoLabel = lblAccountNo.Text & ": "
            sNameLabel = lblName.Text & ": "
            sPhoneNoLabel = lblPhoneNo.Text & ": "
            txtAccountNo.Text = sAccountNo
        Else
            sAccountNoLabel = ""
            sNameLabel = ""
            sPhoneNoLabel = ""
            txtAccountNo.Text = clsNebula.取淨數字(sAccountNo)
        End If
    End Sub
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDate.ValueChanged
        If bNotInitialize Then
            ' A new date reconverts the passed amount, because the conversion uses the selected
            ' date.
            batConvertPassedAmount()
            sbrDataGuard()
        End If
    End Sub
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frm As New frmChangeLabel
        With frm
            .rfrmScannedForm = Me
            .ShowDialog()

            ' The changed label is applied only when the dialog returns non-empty text. clsEagle
            ' is then pointed at the shared translation dataset again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                'Refresh the 譯句子 dataset
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()

        End With
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frm As New frmHelp
        With frm
            ' The help entry is read with the form name as both keys.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub batConvertPassedAmount()
        With clsEagle
            ' Only a positive passed amount is written. For example, rmAmount 100 in the same
            ' currency as the selected symbol is shown as 100 in FORMAT_CURRENCY. In any other
            ' currency, it is converted from riCollectCurID to the selected currency at the chosen
            ' date.
            If rmAmount > 0 Then
                If riCollectCurID = CInt(fcbSymbol.SelectedValue) Then
                    numTransactCredit.Text = Format(rmAmount, mdiBusinessSuite2.FORMAT_CURRENCY)
                Else
                    numTransactCredit.Text = Format(.算日期之貨幣兌換(riCollectCurID, rmAmount, CInt(fcbSymbol.SelectedValue), dteDate.Value.Date), mdiBusinessSuite2.FORMAT_CURRENCY)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' When ticked, the account becomes mandatory and the cheque number editable and highlighted.
    ''' If no account was passed in, date, description and amount are editable and the viewer's own
    ''' print button is hidden, leaving btnPrint, which records the transaction. When unticked, all
    ''' of these are locked and the viewer's print button is shown.
    ''' </summary>
    Private Sub batEnableDisable_CheckAddRecord()
        If chkAddAfterPrint.Checked Then
            fcbToAccountNo.Mandatory = True
            With txtChequeNo
                .ReadOnly = False
                .BackColor = Color.LightYellow
            End With
            'Only enable the following control if no transaction select in the first place.
            If riToAccountID <= 0 Then
                dteDate.Enabled = True
                dcbDescription.Enabled = True
                numTransactCredit.ReadOnly = False
                crvReportViewer.ShowPrintButton = False
            Else
                'If riToTransactID has value (from passed value from other form), then all the following data does not allow to change. 
                dteDate.Enabled = False
                dcbDescription.Enabled = False
                numTransactCredit.ReadOnly = True
                crvReportViewer.ShowPrintButton = True
            End If
        Else
            fcbToAccountNo.Mandatory = False
            With txtChequeNo
                .ReadOnly = True
                .BackColor = SystemColors.Control
            End With
            dteDate.Enabled = False
            dcbDescription.Enabled = False
            numTransactCredit.ReadOnly = True
            crvReportViewer.ShowPrintButton = True
        End If
    End Sub
#End Region

#Region " Buttons Click Event " ' Button Click Event
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' The flag is true only for the duration of the preview call.
        bPreviewClick = True
        sbrPreview()
        bPreviewClick = False
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        rbPrinted = False
        ' Rebuilds the settings and reloads the report first. Every parameter is then set again,
        ' with "" for blank fields, whereas sbrLoadReport skips blank ones.
        sbrPreview()
        Try
            With rptTargetReport
                .PrintOptions.PrinterName = cbxPrinter.Text
                If Trim(txtAccountNo.Text) = "" Then
                    .SetParameterValue("pfnAccount", "")
                Else
                    .SetParameterValue("pfnAccount", sAccountNoLabel & clsNebula.加字間空格(txtAccountNo.Text, nudAccountSpace.Value))
                End If
                If Trim(txtName.Text) = "" Then
                    .SetParameterValue("pfnOrganization", "")
                Else
                    .SetParameterValue("pfnOrganization", sNameLabel & txtName.Text)
                End If
                If Trim(txtPhoneNo.Text) = "" Then
                    .SetParameterValue("pfnPhone", "")
                Else
                    .SetParameterValue("pfnPhone", sPhoneNoLabel & txtPhoneNo.Text)
                End If
                .SetParameterValue("pfnRemark", txtRemark.Text)
                ' One copy, collated, from page 1 to page 1.
                .PrintToPrinter(1, True, 1, 1)
            End With


            'Add to record after print
            If chkAddAfterPrint.Checked Then
                With clsEagle
                    ' The amount is passed in two positions. The remark merges the account number,
                    ' name, phone and remark lines. If this throws, the cheque has already
                    ' printed, rbPrinted stays False, the settings are not saved and the message
                    ' is shown.
                    .增交易(CInt(fcbToAccountNo.SelectedValue), iCompanyID, 0, mdiBusinessSuite2.EMPLOYEE_ID, dteDate.Value.Date, txtChequeNo.Text, dcbDescription.Text, 0, CDec(numTransactCredit.Text), 0, CDec(numTransactCredit.Text), fxMerge4Line(txtAccountNo.Text, txtName.Text, txtPhoneNo.Text, txtRemark.Text), False, EagleClass.ePOP.ALL)
                    'Add with EagleClass this variable
                    riToTransactID = .piTransactID
                End With
            End If

            Call sbrSaveParameter()
            'This to control the it will close from old form or not
            rbPrinted = True
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnEditAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccount.Click
        Dim frm As New frmBasicAccount
        With frm
            .Icon = Me.Icon
            .ShowDialog()
        End With

        ' The account list is reloaded and the returned account selected only when the edit dialog
        ' reports a change.
        If frm.rbChanged Then
            With fcbToAccountNo
                .LoadDataSet()
                .SelectedValue = frm.riAccountID
            End With

            sbrDataGuard()
            sbrVariable()
        End If
        frm.Dispose()

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region " Cheque Report "
    Private Sub sbrPreview()
        ' Applies the report font to all objects first. The object settings are then updated with
        ' the left and top offsets converted to points using sMeasurement.
        htReportObjectSetting = clsMDI.換所有報告物件字型(htReportObjectSetting, rptTargetReport, mdiBusinessSuite2.FONT_REPORT)
        htReportObjectSetting = clsEagle.維散列表_報告物件設定(htReportObjectSetting, riOrganizationID, clsNebula.取最後資料(rptTargetReport.ToString, "."c), 0, clsNebula.變長度為點(nudLeftOffset.Value, sMeasurement), clsNebula.變長度為點(nudTopOffset.Value, sMeasurement), False)
        sbrLoadReport()
    End Sub
    Private Sub sbrDeclareReport()
        With crvReportViewer
            ' An organization-specific file is tried first, with the ID padded to at least two
            ' digits. For example, organization 3 gives "03prChequeBack.rpt" and 123 gives
            ' "123prChequeBack.rpt".
            If System.IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & riOrganizationID.ToString.PadLeft(2, "0"c) & "prChequeBack.rpt") Then
                rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & riOrganizationID.ToString.PadLeft(2, "0"c) & "prChequeBack.rpt")
            Else
                rptTargetReport.Close()
                rptTargetReport.Dispose()
                rptTargetReport = New prChequeBack
            End If
        End With
        'Check have record or not
        With clsEagle
            ' When no print setting exists yet for this report, the viewer is hidden and the
            ' report previewed. Its default object settings are then stored, and it is previewed
            ' again with them before the viewer is shown.
            If Not .查列印設定是否已設(riOrganizationID, clsNebula.取最後資料(rptTargetReport.ToString, "."c)) Then   'Check if not yet arrange "no of print" in report setting
                crvReportViewer.Visible = False
                sbrPreview()
                ' save default data from crystal report to report setting
                With clsMDI
                    .維所有報告物件列印設定(rptTargetReport, riOrganizationID, clsEagle.取報告證(clsNebula.取最後資料(rptTargetReport.ToString, "."c)), 0, clsMDIClass.eReport.General)
                    crvReportViewer.Refresh()
                End With
                sbrPreview()
                crvReportViewer.Visible = True
            End If

        End With
    End Sub
    Private Sub sbrLoadReport()
        If Not (rptTargetReport Is Nothing) Then btnPrint.Enabled = True
        With rptTargetReport
            ' Side loading prints on A5 landscape; otherwise on A4 portrait.
            If chkSideLoading.Checked = True Then
                .PrintOptions.PaperSize = PaperSize.PaperA5
                .PrintOptions.PaperOrientation = PaperOrientation.Landscape
            Else
                .PrintOptions.PaperSize = PaperSize.PaperA4
                .PrintOptions.PaperOrientation = PaperOrientation.Portrait
            End If
            ' Blank fields leave the report parameter as it was; the viewer below receives "" for
            ' them instead.
            If Trim(txtAccountNo.Text) <> "" Then
                .SetParameterValue("pfnAccount", sAccountNoLabel & clsNebula.加字間空格(txtAccountNo.Text, nudAccountSpace.Value))
            End If
            If Trim(txtName.Text) <> "" Then .SetParameterValue("pfnOrganization", sNameLabel & txtName.Text)
            If Trim(txtPhoneNo.Text) <> "" Then .SetParameterValue("pfnPhone", sPhoneNoLabel & txtPhoneNo.Text)
            .SetParameterValue("pfnRemark", txtRemark.Text)
            ' Both the report and the viewer select DocumentID 0.
            .RecordSelectionFormula = "{Document.DocumentID} =0"
        End With
        With crvReportViewer
            .ReportObjectText = htReportObjectText
            .ReportObjectSetting = htReportObjectSetting
            .SelectionFormula = "{Document.DocumentID} =0"
            If Trim(txtAccountNo.Text) <> "" Then .Account = sAccountNoLabel & clsNebula.加字間空格(txtAccountNo.Text, nudAccountSpace.Value) Else .Account = ""
            If Trim(txtName.Text) <> "" Then .Organization = sNameLabel & txtName.Text Else .Organization = ""
            If Trim(txtPhoneNo.Text) <> "" Then .Phone = sPhoneNoLabel & txtPhoneNo.Text Else .Phone = ""
            .Remark = txtRemark.Text
            .ReportName = rptTargetReport
            .CrystalReportSetting()
        End With
    End Sub
    ''' <summary>
    ''' Trims each of the four lines, drops blank ones, and ends each kept line with a newline. For
    ''' example, ("123", " ", "Name", "") gives "123", newline, "Name", newline. Four blank lines
    ''' give "".
    ''' </summary>
    Private Function fxMerge4Line(ByVal sLine1 As String, ByVal sLine2 As String, ByVal sLine3 As String, ByVal sLine4 As String) As String
        Dim saLine() As String = {sLine1, sLine2, sLine3, sLine4}
        Dim i As Integer
        Dim sRemark As String = ""
        For i = 0 To UBound(saLine)
            If Trim(saLine(i)) <> "" Then
                sRemark &= Trim(saLine(i)) & ControlChars.NewLine
            End If
        Next i
        Return sRemark
    End Function
#End Region

#Region "Error Checking"
    ''' <summary>
    ''' With "Add after print" ticked, an error is a zero account, a blank description, an empty
    ''' cheque number or an invalid amount. Otherwise, only a blank account number is an error.
    ''' </summary>
    Private Function fxDataError() As Boolean
        If chkAddAfterPrint.Checked Then
            If CInt(fcbToAccountNo.SelectedValue) = 0 Or _
                dcbDescription.IsBlank Or _
                txtChequeNo.Text = "" Or _
                numTransactCredit.IsError Then
                Return True
            End If
        Else
            If txtAccountNo.Text.Trim = "" Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Preview and Print are always enabled or disabled together, from fxDataError.
    ''' </summary>
    Private Sub sbrDataGuard()
        If fxDataError() Then
            btnPreview.Enabled = False
            btnPrint.Enabled = False
        Else
            btnPreview.Enabled = True
            btnPrint.Enabled = True
        End If
    End Sub
#End Region

End Class
