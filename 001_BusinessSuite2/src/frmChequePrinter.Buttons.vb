' Drives a cheque-printing form. It fills the payee pickers from the chosen company group and
' filter check boxes, loads a cheque report layout into a viewer, lets the user edit and save the
' print position of each report object, and prints the cheque. The chosen group is kept as a
' radio-button name in sGroup. The reload routines and the print routine all branch on it, and
' "radAccountNameNo" turns the payment into an account-to-account transfer with two linked
' transactions. After any layout change, the grid is reloaded, the current row is copied out, and
' the report is declared and previewed again, in that order, so the preview matches the stored
' settings. Printing refreshes the preview, prints, may record transactions, and only then saves
' parameters and sets rbPrinted.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmChequePrinter
    Inherits System.Windows.Forms.Form

#Region "Global Variables"
    Private clsEagle As EagleClass
    Private clsNebula As NebulaClassLibrary.NebulaClass
    Private clsMDI As clsMDIClass
    ''' <summary>
    ''' Offset passed to the date-code generator when building a receiving transaction number. It is
    ''' raised by one on every try and never reset here, so later prints carry on from where the
    ''' last one stopped.
    ''' </summary>
    Private iSecondAdd As Double
    ''' <summary>
    ''' Taken from the grid's current row by sbrToText_ReportSettingGrid. btnChangeSide uses it to
    ''' pick the object it acts on.
    ''' </summary>
    Private iReportObjectID As Integer
    Private iReportID As Integer
    Private iDocumentID As Integer
    ''' <summary>
    ''' Width of the "infSentence1" report object. It is read again after every layout change, from
    ''' the stored setting or from the report definition depending on the path.
    ''' </summary>
    Private iLine1Length As Integer
    Private htReportObjectSetting As New Hashtable
    Private sAccountNo As String, sGroup As String
    Private dsModified As DataSet, rwMf As DataRow
    ''' <summary>
    ''' bPreviewClick and bSetDefault are True only while their one sbrPreview call runs. bmm
    ''' chooses the millimetre columns over the inch columns when grid edits are saved.
    ''' </summary>
    Private bPreviewClick As Boolean, bmm As Boolean, bSetDefault As Boolean
    ''' <summary>
    ''' A field, so it keeps the answer from the last confirmation prompt between clicks.
    ''' </summary>
    Private mbrOkCancel As MsgBoxResult
    Private rptTargetReport As ReportDocument
    ''' <summary>
    ''' Set False when printing starts and True only after printing, any recording and
    ''' sbrSaveParameter have all finished without an exception.
    ''' </summary>
    Friend rbPrinted As Boolean
    ''' <summary>
    ''' These are filled by the print routine from piTransactID. riToTransactID is 0 when only one
    ''' transaction is recorded.
    ''' </summary>
    Friend riFromTransactID As Integer, riToTransactID As Integer
    ''' <summary>
    ''' Supplied from outside the form: the organization that scopes the lists and report file, the
    ''' currency of rmAmount, and the amount to prefill.
    ''' </summary>
    Friend riOrganizationID As Integer, riPayCurID As Integer, rmAmount As Decimal
#End Region

#Region "Menu Drop Down"

    ''' <summary>
    ''' Opens the label editor as a modal dialog. Translation is applied only when the dialog
    ''' returns non-empty text. A reverse result also resets the grid's column style and translates
    ''' every grid object again. The dialog is disposed in every case.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmaChangeLabel As New frmChangeLabel
        With frmaChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
                If .rbReverse Then
                    grdReportSetting.ShowColumn = ReportSettingGrid.eGridStyle.ObjectNameList_Auto
                    clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
                End If
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmaHelp As New frmHelp
        With frmaHelp
            ' The form's Name is passed as both arguments. The help title and note are then read
            ' back from clsEagle properties.
            clsEagle.讀幫助(Name, Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote


            .ShowDialog()
            .Dispose()
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Does nothing when rmAmount is zero or negative. When the passed currency equals the selected
    ''' symbol, the amount is formatted as it is. Otherwise it is converted through clsEagle using
    ''' the date part of dteDate before formatting.
    ''' </summary>
    Private Sub batConvertPassedAmount()
        With clsEagle
            If rmAmount > 0 Then
                If riPayCurID = CInt(fcbSymbol.SelectedValue) Then
                    numAmount.Text = Format(rmAmount, mdiBusinessSuite2.FORMAT_CURRENCY)
                Else
                    numAmount.Text = Format(.算日期之貨幣兌換(riPayCurID, rmAmount, fcbSymbol.SelectedValue, dteDate.Value.Date), mdiBusinessSuite2.FORMAT_CURRENCY)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the display and filter options, then loads the list. The list is loaded last because it
    ''' is built from the filter values set before it.
    ''' </summary>
    Private Sub batReload_fcbCompany()
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            If chkNameOnly.Checked Then
                .DisplayMember = "CompanyName"
            Else
                .DisplayMember = "CompanyNameRegistrationNo"
            End If
            .ValueMember = "CompanyID"
            If chkAllOrganization.Checked Then
                ' -2 is sent in place of riOrganizationID when chkAllOrganization is checked.
                .FindByMasterORGANIZATION_IDs = -2
            Else
                .FindByMasterORGANIZATION_IDs = riOrganizationID
            End If
            If chkDiscontinued.Checked Then
                .FindByDisconMasters = FieldComboBox.eBoolean.Yes
            Else
                .FindByDisconMasters = FieldComboBox.eBoolean.No
            End If
            ' sGroup holds a radio button's name. Each case sets a translated caption and a
            ' company group. "radAccountNameNo" uses the Organization group, as
            ' "radOrganizationNameBranch" does, but with the caption "Account Holder".
            Select Case sGroup
                Case "radAll"
                    infGroup.Text = clsEagle.譯句子("All Company")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
                Case "radBankNameBranch"
                    infGroup.Text = clsEagle.譯句子("Bank")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Bank
                Case "radSupplierNameBranch"
                    infGroup.Text = clsEagle.譯句子("Supplier")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Supplier
                Case "radCustomerNameBranch"
                    infGroup.Text = clsEagle.譯句子("Customer")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Customer
                Case "radOrganizationNameBranch"
                    infGroup.Text = clsEagle.譯句子("Organization")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                Case "radAccountNameNo"
                    infGroup.Text = clsEagle.譯句子("Account Holder")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Organization
                Case Else
                    infGroup.Text = clsEagle.譯句子("Unspecified Company")
                    .FindByCompanyGroup = FieldComboBox.eCompanyGroup.Unspecified
            End Select

            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            ' Leaves no company selected after the reload.
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' Puts the payee list into one of three modes. Account mode lists accounts. Individual mode
    ''' lists persons filtered by group and by the selected company. Otherwise the list is disabled
    ''' and the company itself is the payee.
    ''' </summary>
    Private Sub batReload_fcbPay()
        With fcbPay
            If sGroup = "radAccountNameNo" Then
                ' The data source is cleared before DisplayMember and ValueMember are switched to
                ' the account columns.
                .DataSource = Nothing
                inflSelectPay.Text = clsEagle.譯句子("Account")
                .DisplayField = FieldComboBox.eField.AccountNo
                .DisplayMember = "AccountCodeNo"
                .ValueMember = "AccountID"

                If chkAllOrganization.Checked Then
                    ' With all organizations allowed, no selected company gives -2. A selected
                    ' company gives the organization ID looked up from that company through
                    ' clsEagle.
                    If CInt(fcbCompany.SelectedValue) = 0 Then
                        .FindByORGANIZATION_ID = -2
                    Else
                        .FindByORGANIZATION_ID = clsEagle.取證_依證(EagleClass.eTable.ORGANIZATION, fcbCompany.SelectedValue, 0, EagleClass.eGetInteger.ORGANIZATION_ID)
                    End If
                Else
                    .FindByORGANIZATION_ID = riOrganizationID
                End If
                If chkDiscontinued.Checked Then
                    .FindByDiscon = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDiscon = FieldComboBox.eBoolean.No
                End If
                .FindByMasterORGANIZATION_IDs = -2
                .DisplayField = FieldComboBox.eField.AccountNo
                .LoadDataSet()
                .ViewOrAccountIDZero = True
                .Enabled = True
                ' chkLeft is enabled only in individual mode, the only mode that reads it.
                chkLeft.Enabled = False

            ElseIf chkIndividual.Checked Then
                .DataSource = Nothing
                .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                If chkNameOnly.Checked Then
                    .DisplayMember = "FullName"
                Else
                    .DisplayMember = "FullNameIdentity"
                End If
                .ValueMember = "PersonID"

                .FindByORGANIZATION_ID = -2
                .FindByDiscon = FieldComboBox.eBoolean.None
                ' chkLeft controls FindByDisconMasters here. FindByDiscon is set to None.
                If chkLeft.Checked Then
                    .FindByDisconMasters = FieldComboBox.eBoolean.Yes
                Else
                    .FindByDisconMasters = FieldComboBox.eBoolean.No
                End If
                If chkAllOrganization.Checked Then
                    .FindByMasterORGANIZATION_IDs = -2
                Else
                    .FindByMasterORGANIZATION_IDs = riOrganizationID
                End If
                Select Case sGroup
                    Case "radAll"
                        inflSelectPay.Text = clsEagle.譯句子("All Person")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.All
                    Case "radBankNameBranch"
                        inflSelectPay.Text = clsEagle.譯句子("Bank Staff")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Bank
                    Case "radSupplierNameBranch"
                        inflSelectPay.Text = clsEagle.譯句子("Supplier Staff")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Supplier
                    Case "radCustomerNameBranch"
                        inflSelectPay.Text = clsEagle.譯句子("Customer Staff")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Customer
                    Case "radOrganizationNameBranch"
                        inflSelectPay.Text = clsEagle.譯句子("Employee")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Organization
                    Case Else
                        inflSelectPay.Text = clsEagle.譯句子("Unspecified Person")
                        .濾PersonGroup = FieldComboBox.eCompanyGroup.Unspecified
                End Select
                ' Limits the persons to the company currently chosen in fcbCompany.
                .FindByMasterCompanyID = fcbCompany.SelectedValue
                .DisplayField = FieldComboBox.eField.PersonForAllOrganization
                .LoadDataSet()
                .ViewByPersonID = 0
                .ViewOrPersonIDZero = True
                .Enabled = True
                chkLeft.Enabled = True
                ' txtPay takes the list's text before the selection is set to 0 at the end.
                txtPay.Text = fcbPay.Text

            Else
                ' Company-as-payee mode: the person view is set to -2, the list is disabled, and
                ' txtPay takes the company name.
                .ViewByPersonID = -2
                .Enabled = False
                chkLeft.Enabled = False
                txtPay.Text = fcbCompany.Text
            End If
            .SelectedValue = 0
        End With
    End Sub

    ''' <summary>
    ''' When no from-account is selected, or iReportID is 0 or less, both filters become -1. For
    ''' example, with fcbFromAccountNo at 0, -1 and -1 are used whatever iReportID holds.
    ''' </summary>
    Private Sub batReload_grdReportSettingByReportDocument()
        With grdReportSetting
            If CInt(fcbFromAccountNo.SelectedValue) = 0 Or iReportID <= 0 Then
                .FindByReportID = -1
                .FindByDocumentID = -1
            Else
                .FindByReportID = iReportID
                .FindByDocumentID = iDocumentID
            End If
            .FindByShowReport = ReportSettingGrid.eBoolean.Yes
            ' The grid shows only shown objects of one side at a time, the back side when
            ' chkBackPage is checked.
            If chkBackPage.Checked Then
                .FindByBackPage = ReportSettingGrid.eBoolean.Yes
            Else
                .FindByBackPage = ReportSettingGrid.eBoolean.No
            End If
            .LoadReportSetting()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the layout from defaults. The flag is raised and the cached object settings are
    ''' cleared, then the report is previewed and every object's setting is reset for the two-sided
    ''' cheque type. The grid is reloaded and the line width read, then a second preview runs with
    ''' the flag lowered. The viewer stays hidden through both previews.
    ''' </summary>
    Private Sub batSetDefault()
        bSetDefault = True
        htReportObjectSetting.Clear()
        crvReportViewer.Visible = False
        sbrPreview()
        clsMDI.維所有報告物件列印設定(rptTargetReport, riOrganizationID, iReportID, iDocumentID, clsMDIClass.eReport.Cheque2Side)
        batReload_grdReportSettingByReportDocument()
        ' Reads the width straight from the report definition rather than from the stored setting.
        iLine1Length = rptTargetReport.ReportDefinition.ReportObjects("infSentence1").Width
        crvReportViewer.Refresh()
        bSetDefault = False
        sbrPreview()
        crvReportViewer.Visible = True
    End Sub

#Region "Button Click"

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bPreviewClick = True
        ' The flag is True only during this one preview call.
        sbrPreview()
        bPreviewClick = False
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        rbPrinted = False
        ' Previews first so the report sent to the printer holds the current field values.
        sbrPreview()

        Try
            With rptTargetReport
                .PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
                .PrintOptions.PrinterName = cbxPrinter.Text
                ' Prints one collated copy of page 1 only to the printer named in cbxPrinter.
                .PrintToPrinter(1, True, 1, 1)
            End With

            ' Transactions are recorded only when chkAddAfterPrint is checked. Any failure here
            ' skips sbrSaveParameter and leaves rbPrinted False.
            If chkAddAfterPrint.Checked Then
                With clsEagle
                    If sGroup = "radAccountNameNo" Then
                        ' Records the paying side of a transfer. The counterpart is the company
                        ' that owns the payee account. The amount and 0 swap places between this
                        ' call and the receiving-side calls, and so do the True and False
                        ' arguments.
                        .維支票交易(fcbFromAccountNo.SelectedValue, .取證_依證(EagleClass.eTable.ACCOUNT, fcbPay.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID), 0, mdiBusinessSuite2.EMPLOYEE_ID, dteDate.Value.Date, numChequeNo.Text, txtPay.Text, numAmount.Text, 0, fxMerge4Line(txtAccountNo.Text, txtName.Text, txtPhoneNo.Text, txtRemark.Text), True, EagleClass.ePOP.ALL)
                        riFromTransactID = .piTransactID

                        ' A blank receiving number is built as "t" plus a date code for the remit
                        ' date and iSecondAdd. It is retried until unused or until iSecondAdd
                        ' reaches 300. For example, with iSecondAdd at 0 and the first two codes
                        ' taken, the third try succeeds and iSecondAdd ends at 3. If the last code
                        ' tried is still in use, the cheque number is used instead.
                        If txtToTransactNo.Text.Trim = "" Then
                            Dim bNumberUsed As Boolean
                            Do
                                txtToTransactNo.Text = "t" & clsNebula.編自動日期碼(dteToRemitDate.Value, iSecondAdd)
                                iSecondAdd = iSecondAdd + 1
                                bNumberUsed = .查交易號碼_已使用(fcbFromAccountNo.SelectedValue, fcbPay.SelectedValue, dteToRemitDate.Value, txtToTransactNo.Text, 15)
                            Loop Until iSecondAdd >= 300 Or Not bNumberUsed
                            If bNumberUsed Then
                                txtToTransactNo.Text = numChequeNo.Text
                            End If
                        End If
                        If dcbToTransactionDescription.Text.Trim = "" Then
                            dcbToTransactionDescription.Text = txtPay.Text
                        End If
                        ' With chkByOrganization checked, the receiving entry's counterpart is the
                        ' selected company. Otherwise it is the company that owns the
                        ' from-account.
                        If chkByOrganization.Checked Then
                            .維支票交易(fcbPay.SelectedValue, fcbCompany.SelectedValue, 0, mdiBusinessSuite2.EMPLOYEE_ID, dteToRemitDate.Value, txtToTransactNo.Text, dcbToTransactionDescription.Text, 0, numAmount.Text, fxMerge4Line(txtAccountNo.Text, txtName.Text, txtPhoneNo.Text, txtRemark.Text), False, EagleClass.ePOP.ALL)
                        Else
                            .維支票交易(fcbPay.SelectedValue, .取證_依證(EagleClass.eTable.ACCOUNT, fcbFromAccountNo.SelectedValue, 0, EagleClass.eGetInteger.COMPANY_ID), 0, mdiBusinessSuite2.EMPLOYEE_ID, dteToRemitDate.Value, txtToTransactNo.Text, dcbToTransactionDescription.Text, 0, numAmount.Text, fxMerge4Line(txtAccountNo.Text, txtName.Text, txtPhoneNo.Text, txtRemark.Text), False, EagleClass.ePOP.ALL)
                        End If
                        ' The description list is reloaded only when the text is new to it.
                        If Not dcbToTransactionDescription.Items.Contains(dcbToTransactionDescription.Text) Then
                            dcbToTransactionDescription.LoadDistinctData()
                        End If
                        riToTransactID = .piTransactID
                        ' Links the paying and receiving transactions by their IDs, with the same
                        ' four-line note.
                        .維匯款(riFromTransactID, riToTransactID, fxMerge4Line(txtAccountNo.Text, txtName.Text, txtPhoneNo.Text, txtRemark.Text), EagleClass.ePOP.ALL)
                    Else
                        ' Outside account mode, one transaction carries both the company and the
                        ' selected person, and no receiving ID exists.
                        .維支票交易(fcbFromAccountNo.SelectedValue, fcbCompany.SelectedValue, fcbPay.SelectedValue, mdiBusinessSuite2.EMPLOYEE_ID, dteDate.Value.Date, numChequeNo.Text, txtPay.Text, numAmount.Text, 0, fxMerge4Line(txtAccountNo.Text, txtName.Text, txtPhoneNo.Text, txtRemark.Text), True, EagleClass.ePOP.ALL)
                        riFromTransactID = .piTransactID
                        riToTransactID = 0
                    End If
                End With
            End If

            sbrSaveParameter()
            rbPrinted = True
        Catch ex As Exception
            ' Any exception from printing or recording is shown as a message box, and the routine
            ' stops before parameters are saved.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes back only rows in the Modified state of "dtReport_PrintSetting". Rows whose
    ''' ShowObject is null are skipped. Position and size are read from the mm or inch columns,
    ''' chosen by bmm, and converted with the matching unit string before storing.
    ''' </summary>
    Private Sub btnUpdateAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateAll.Click
        With grdReportSetting
            If .DataSet.HasChanges Then
                dsModified = .DataSet.GetChanges(DataRowState.Modified)
                If dsModified IsNot Nothing Then
                    For Each rwMf In dsModified.Tables("dtReport_PrintSetting").Rows
                        With clsNebula
                            If bmm Then
                                If IsDBNull(rwMf("ShowObject")) = False Then
                                    clsEagle.改列印設定(rwMf("ReportObjectID"), rwMf("ReportID"), rwMf("DocumentID"), rwMf("ReportObject"), rwMf("ReportObjectName"), .變長度為點(rwMf("mmLeft"), "mm"), .變長度為點(rwMf("mmTop"), "mm"), .變長度為點(rwMf("mmWidth"), "mm"), .變長度為點(rwMf("mmHeight"), "mm"), rwMf("FontName"), rwMf("FontSize"), rwMf("FontStyleCode"), rwMf("FontColor"), rwMf("Alignment"), rwMf("DecimalPlace"), rwMf("ShowObject"), EagleClass.ePOP.ALL)
                                End If
                            Else
                                If IsDBNull(rwMf("ShowObject")) = False Then
                                    clsEagle.改列印設定(rwMf("ReportObjectID"), rwMf("ReportID"), rwMf("DocumentID"), rwMf("ReportObject"), rwMf("ReportObjectName"), .變長度為點(rwMf("InchLeft"), "Inch"), .變長度為點(rwMf("InchTop"), "Inch"), .變長度為點(rwMf("InchWidth"), "Inch"), .變長度為點(rwMf("InchHeight"), "Inch"), rwMf("FontName"), rwMf("FontSize"), rwMf("FontStyleCode"), rwMf("FontColor"), rwMf("Alignment"), rwMf("DecimalPlace"), rwMf("ShowObject"), EagleClass.ePOP.ALL)
                                End If
                            End If
                        End With
                    Next

                    ' After saving, the report is refreshed in order: reload the grid, clamp the
                    ' row index, copy the row out, declare the report, preview, then read the line
                    ' width.
                    batReload_grdReportSettingByReportDocument()
                    With grdReportSetting
                        If .VisibleRowCount > 0 Then
                            ' The old row index and the last valid index are both passed, so the
                            ' grid is not left beyond its end after the reload.
                            .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
                        End If
                    End With
                    sbrToText_ReportSettingGrid()
                    sbrDeclareReport()
                    sbrPreview()
                    iLine1Length = clsEagle.取列印物件寬度設定(riOrganizationID, iReportID, iDocumentID, "infSentence1")
                    sbrDataGuard()
                    sbrVariable()
                End If
            End If
        End With
    End Sub

    Private Sub btnChangeSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeSide.Click
        ' Acts on the object last copied from the grid and passes the opposite of chkBackPage's
        ' state. The grid is filtered on that check box, so the row count can change after the
        ' reload, and the index is clamped again.
        clsEagle.改列印設定_物件面(iReportObjectID, Not chkBackPage.Checked, EagleClass.ePOP.ALL)
        batReload_grdReportSettingByReportDocument()
        With grdReportSetting
            If .VisibleRowCount > 0 Then
                .CurrentRowIndex = clsNebula.修超出為正整數(.RowIndex, .RowCount - 1)
            End If
        End With
        sbrToText_ReportSettingGrid()
        sbrDeclareReport()
        sbrPreview()
        iLine1Length = clsEagle.取列印物件寬度設定(riOrganizationID, iReportID, iDocumentID, "infSentence1")
        sbrDataGuard()
        sbrVariable()
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' The confirmation appears only when settings rows exist. An empty grid is reset without
        ' asking.
        If grdReportSetting.RowCount > 0 Then
            mbrOkCancel = MsgBox(clsEagle.譯句子("Print Setting will be reset!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Set Default"))
        End If
        If mbrOkCancel = MsgBoxResult.Ok Or grdReportSetting.RowCount = 0 Then
            batSetDefault()
            sbrToText_ReportSettingGrid()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Opens the account editor as a modal dialog. Only when it reports a change is the
    ''' from-account list reloaded and the returned account selected. The dialog is disposed after
    ''' its results are read.
    ''' </summary>
    Private Sub btnEditAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditAccount.Click
        Dim frmaBasicAccount As New frmBasicAccount
        With frmaBasicAccount
            .Icon = Icon
            .ShowDialog()
        End With

        If frmaBasicAccount.rbChanged Then
            With fcbFromAccountNo
                .LoadDataSet()
                .SelectedValue = frmaBasicAccount.riAccountID
            End With
            sbrDataGuard()
            sbrVariable()
        End If
        frmaBasicAccount.Dispose()
    End Sub
#End Region

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Fills in the next cheque number for the from-account.
        numChequeNo.Text = clsEagle.取下支票號碼(fcbFromAccountNo.SelectedValue)
        ' A blank receiving number stays blank, so printing builds one. A filled one is replaced
        ' by the new cheque number.
        If txtToTransactNo.Text.Trim = "" Then
        Else
            txtToTransactNo.Text = numChequeNo.Text
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Copies the grid's current row into the grid's own variables and keeps its report object ID.
    ''' </summary>
    Private Sub sbrToText_ReportSettingGrid()
        With grdReportSetting
            .TransferToVariable()
            iReportObjectID = .piReportObjectID
        End With
    End Sub

    ''' <summary>
    ''' In account mode the payee account is read through clsEagle. Its repay name is used when
    ''' present, and the company name otherwise. The account number is shown whole when
    ''' chkIncludeLabel is checked, and otherwise passed through clsNebula first. The remark comes
    ''' from the repay note. Other modes use the person's or the company's text.
    ''' </summary>
    Private Sub sbrFillPayText()
        txtPay.ResetText()
        If sGroup = "radAccountNameNo" Then
            With clsEagle
                .讀戶口(fcbPay.SelectedValue)

                If .psRepay = "" Then
                    txtPay.Text = fcbCompany.Text
                Else
                    txtPay.Text = .psRepay
                End If
                sAccountNo = .psAccountNo
                If chkIncludeLabel.Checked Then
                    txtAccountNo.Text = sAccountNo
                Else
                    txtAccountNo.Text = clsNebula.取淨數字(sAccountNo)
                End If
                txtRemark.Text = .ptRepayNote
            End With
        Else
            If chkIndividual.Checked Then
                txtPay.Text = fcbPay.Text
            Else
                txtPay.Text = fcbCompany.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Report IDs 1 and 0 both load a file named from the program directory, the organization ID
    ''' padded to two digits, and "prCheque.rpt". For example, 7 gives "07prCheque.rpt", while 123
    ''' stays "123". When the file is absent, the built-in prCheque is used. ID 1 takes the line
    ''' width from the stored setting and ID 0 takes it from the report definition. Any other ID
    ''' shows rpError.
    ''' </summary>
    Private Sub sbrDeclareReport()
        With crvReportViewer
            Select Case iReportID
                Case 1
                    If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & riOrganizationID.ToString.PadLeft(2, "0"c) & "prCheque.rpt") Then
                        ' Load is called on the current rptTargetReport, so a report object must
                        ' already be assigned on this path.
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & riOrganizationID.ToString.PadLeft(2, "0"c) & "prCheque.rpt")
                    Else
                        'Did not install yet.
                        sbrReleaseReport()
                        rptTargetReport = New prCheque
                    End If
                    iLine1Length = clsEagle.取列印物件寬度設定(riOrganizationID, iReportID, iDocumentID, "infSentence1")
                Case 0
                    If IO.File.Exists(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & riOrganizationID.ToString.PadLeft(2, "0"c) & "prCheque.rpt") Then
                        rptTargetReport.Load(mdiBusinessSuite2.EAGLE_PROGRAM_DIRECTORY & riOrganizationID.ToString.PadLeft(2, "0"c) & "prCheque.rpt")
                    Else
                        'Did not install yet.
                        sbrReleaseReport()
                        rptTargetReport = New prCheque
                    End If
                    iLine1Length = rptTargetReport.ReportDefinition.ReportObjects("infSentence1").Width
                Case Else
                    sbrReleaseReport()
                    rptTargetReport = New rpError
                    If Not htReportObjectSetting Is Nothing Then
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns at once when no report is held, and otherwise closes and disposes it. The reference
    ''' is not cleared, so callers assign a new report straight after.
    ''' </summary>
    Private Sub sbrReleaseReport()
        If rptTargetReport Is Nothing Then Exit Sub
        rptTargetReport.Close()
        rptTargetReport.Dispose()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach to these controls' events.
    ''' </summary>
    Friend WithEvents crvReportViewer As RalleTro.ReportViewer
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkIndividual As System.Windows.Forms.CheckBox
    Friend WithEvents radBankNameBranch As System.Windows.Forms.RadioButton
    Friend WithEvents radOrganizationNameBranch As System.Windows.Forms.RadioButton

End Class
