' Drives a cheque-printing form: Load fixes the organization, applies options and configuration,
' lists printers and, when opened by a caller (rbFromCaller), pre-fills group, payee, account and
' cheque number from the r-prefixed values. Most handlers do nothing until bNotInitialize is set
' late in Load, so control changes made during setup are ignored. Choosing a source account is the
' main path: it reads the account, picks a measuring font and currency, declares the report,
' restores saved settings and then loads defaults or previews. Nearly every handler ends with
' sbrDataGuard followed by sbrVariable. sbrSaveParameter stores offsets, printer and option states
' in PARAMETER_HASHTABLE under keys built from organization, form, item name and account, then
' writes the table to PARAMETER_PATH.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports NebulaClassLibrary
Imports RalleTro


Partial Public Class frmChequePrinter
    Inherits System.Windows.Forms.Form


#Region " Var "

#End Region

#Region " Sub "
    ''' <summary>
    ''' Only in DESIGN mode, the title is overwritten with the current report, document, object and
    ''' account identifiers; CInt of an empty SelectedValue gives 0, so "FrAccID:0" means no account
    ''' is chosen.
    ''' </summary>
    Private Sub sbrVariable()
        If mdiBusinessSuite2.DESIGN Then Me.Text = "RptID:" & iReportID & "  DocID:" & iDocumentID & _
            "   ObjID:" & iReportObjectID & "    AccNo:" & sAccountNo & "    FrAccID:" & CInt(fcbFromAccountNo.SelectedValue) & _
            "   Emp:" & mdiBusinessSuite2.EMPLOYEE_ID
    End Sub

    ''' <summary>
    ''' Copies connection settings into clsEagle and clsMDI and reads this organization's join text,
    ''' ending text and measurement unit; bmm set here is read later by sbrApplyConfig for the grid
    ''' column style.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            sJoin = .取選擇值("txtJoin", riOrganizationID)
            sEnding = .取選擇值("txtEnding", riOrganizationID)

            ' The stored radmm option must convert with CBool; it decides every unit-dependent
            ' setting below.
            bmm = CBool(.取選擇值("radmm", riOrganizationID))

            ' The mm branch keeps the offset spinners as designed; the inch branch switches both
            ' offsets to three decimal places and caps them at 21.65.
            If bmm Then
                sMeasurement = "mm"
            Else
                sMeasurement = "Inch"
                nudLeftOffset.DecimalPlaces = 3
                nudLeftOffset.Maximum = 21.65D
                nudTopOffset.DecimalPlaces = 3
                nudTopOffset.Maximum = 21.65D
            End If

            infUnit.Text = "Unit: " & sMeasurement

            ' The all-organization checkbox is shown only to users with the global right.
            If mdiBusinessSuite2.RIGHT_GLOBAL Then chkAllOrganization.Visible = True _
            Else chkAllOrganization.Visible = False
        End With

        ' clsMDI receives the help-tip dataset here, which sbrScanControl later reads for tooltip
        ' text.
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

    End Sub

    ''' <summary>
    ''' Sets the filters of each combo box and loads its list before anything is selected, so Load
    ''' can assign SelectedValue afterwards.
    ''' </summary>
    Private Sub sbrApplyConfig()

        ' Both pickers start with FORMAT_DATE.
        dteDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE
        dteToRemitDate.CustomFormat = mdiBusinessSuite2.FORMAT_DATE

        With dfbDateFormat
            .LoadDate()
        End With

        ' Companies are limited to masters of riOrganizationID, any company group, with no filter
        ' on discontinued masters.
        With fcbCompany
            .DisplayField = FieldComboBox.eField.Company
            .FindByMasterORGANIZATION_IDs = riOrganizationID
            .FindByDisconMasters = FieldComboBox.eBoolean.None
            .FindByCompanyGroup = FieldComboBox.eCompanyGroup.All
            .DisplayField = FieldComboBox.eField.Company
            .LoadDataSet()
            .ViewOrCompanyIDZero = True
        End With

        ' The payee list is loaded with the -2 filters; Load disables it and batReload_fcbPay
        ' replaces it when the group or individual option changes.
        With fcbPay
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .FindByORGANIZATION_ID = -2
            .FindByMasterORGANIZATION_IDs = -2
            .DisplayField = FieldComboBox.eField.PersonForAllOrganization
            .LoadDataSet()
            .ViewByPersonID = -2
        End With

        With dcbToTransactionDescription
            .DisplayField = DistinctComboBox.eField.TransactDescription
            ' Without the global right, descriptions are limited to this organization; with it, no
            ' organization filter is set here. The date range always spans the current
            ' DATA_PERIOD.
            If mdiBusinessSuite2.RIGHT_GLOBAL = False Then .FindByORGANIZATION_ID = riOrganizationID
            .FindFromDate = clsNebula.取時期之開始日(mdiBusinessSuite2.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(mdiBusinessSuite2.DATA_PERIOD)
            .DisplayField = DistinctComboBox.eField.TransactDescription
            .LoadDistinctData()
        End With

        With fcbFromAccountNo
            .DisplayField = FieldComboBox.eField.AccountNo
            .FindByORGANIZATION_ID = riOrganizationID
            ' The Professional edition uses currency filter -2, every other edition 0; in both,
            ' only non-discontinued accounts with a cheque book are listed.
            If CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("Edition")) = "Professional" Then
                .FindByCurrencyID = -2
            Else
                .FindByCurrencyID = 0
            End If
            .FindByChequeBook = FieldComboBox.eBoolean.Yes
            .FindByDiscon = FieldComboBox.eBoolean.No
            .DisplayField = FieldComboBox.eField.AccountNo
            .LoadDataSet()
        End With

        With fcbSymbol
            .DisplayField = FieldComboBox.eField.CurrencyName
            .LoadDataSet()
        End With

        ' The column style follows bmm, so the size columns match the unit shown in infUnit.
        With grdReportSetting
            If bmm Then .ShowColumn = ReportSettingGrid.eGridStyle.ObjectSize_mm_Auto Else _
            .ShowColumn = ReportSettingGrid.eGridStyle.ObjectSize_Inch_Auto
            .FindByORGANIZATION_ID = riOrganizationID
            If bmm Then .ShowColumn = ReportSettingGrid.eGridStyle.ObjectSize_mm_Auto Else _
                .ShowColumn = ReportSettingGrid.eGridStyle.ObjectSize_Inch_Auto
            .CaptionText = clsEagle.譯句子("Print Setting: ")
        End With

        ' The viewer gets the connection and a date format index read from the organization's
        ' rfbReportDateFormat option.
        With crvReportViewer
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE
            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .DateFormat = CInt(clsEagle.取選擇值("rfbReportDateFormat|Index", riOrganizationID))
        End With

    End Sub

    ''' <summary>
    ''' Starts the tooltip walk from the form's top-level controls; nesting is handled by
    ''' sbrScanControl.
    ''' </summary>
    Private Sub sbrControlSetting()

        For Each ctlForm In Me.Controls

            sbrScanControl(ctlForm)

        Next

    End Sub

    ''' <summary>
    ''' Gives a control its translated help tooltip keyed by form and control name, then recurses
    ''' into its children only when the control's exact type is listed in clsMDI.ContainerType;
    ''' Array.IndexOf compares Type objects, so a subclass of a listed container is not descended
    ''' into.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)

        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then

                For Each ctlContainer In .Controls

                    sbrScanControl(ctlContainer)

                Next

            End If

        End With

    End Sub

    ''' <summary>
    ''' Runs only once a report is declared, restoring the last saved settings for this report and
    ''' account from PARAMETER_HASHTABLE; a caller-opened form then forces chkAddAfterPrint on,
    ''' overriding whatever was restored.
    ''' </summary>
    Private Sub sbrApplyParameter()

        With clsEagle

            If rptTargetReport IsNot Nothing Then
                clsMDI.用表格物件最後設定值(riOrganizationID, Me, clsNebula.取最後資料(rptTargetReport.ToString(), "."c), CStr(fcbFromAccountNo.SelectedValue), mdiBusinessSuite2.PARAMETER_HASHTABLE)
                If rbFromCaller = True Then chkAddAfterPrint.Checked = True
            End If

        End With

    End Sub

    ''' <summary>
    ''' Saves nothing when no report is declared or when bPreviewClick is set. Every key ends with
    ''' the selected account, so each account keeps its own offsets, printer and options; the first
    ''' entry is keyed by the report and holds offsets, flags and printer text, the rest by control
    ''' name.
    ''' </summary>
    Private Sub sbrSaveParameter()

        With clsNebula
            If rptTargetReport IsNot Nothing And bPreviewClick = False Then
                ' Both offsets are passed through clsNebula together with sMeasurement, so the
                ' stored values depend on the unit in force when saving.
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, .取最後資料(rptTargetReport.ToString(), "."c), CStr(fcbFromAccountNo.SelectedValue)), _
                clsEagle.編最後列印設定值碼(.變長度為點(nudLeftOffset.Value, sMeasurement), .變長度為點(nudTopOffset.Value, sMeasurement), True, False, cbxPrinter.Text))

                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkAddAfterPrint.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkAddAfterPrint.Checked))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkNameOnly.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkNameOnly.Checked))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkCrossOrBearer.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkCrossOrBearer.Checked))

                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkPad.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkPad.Checked))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, dfbDateFormat.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(dfbDateFormat.SelectedIndex))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, nudDateSpace.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(nudDateSpace.Value))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, nudAccountSpace.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(nudAccountSpace.Value))
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkIncludeLabel.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkIncludeLabel.Checked))

                ' Like the other entries, this key uses the account's SelectedValue.
                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkSideLoading.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkSideLoading.Checked))

                .維散列表(mdiBusinessSuite2.PARAMETER_HASHTABLE, _
                clsEagle.編散列表匙(riOrganizationID, Me.Name, chkByOrganization.Name, CStr(fcbFromAccountNo.SelectedValue)), CStr(chkByOrganization.Checked))

                ' The whole table is written to PARAMETER_PATH once, after all entries are
                ' updated.
                .存散列表至二元檔(mdiBusinessSuite2.PARAMETER_PATH, mdiBusinessSuite2.PARAMETER_HASHTABLE, True)

            End If
        End With

    End Sub

#End Region

#Region " Event "

    ''' <summary>
    ''' The order matters: organization, options, configuration, tooltips and translation come
    ''' first, then printers, then bNotInitialize, then the caller values that rely on handlers now
    ''' running.
    ''' </summary>
    Private Sub frmChequePrinter_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        ' A caller sets riOrganizationID beforehand. It must be final before sbrApplyOption,
        ' which reads every option by that organization.
        If rbFromCaller = False Then riOrganizationID = mdiBusinessSuite2.ORGANIZATION_ID

        sbrApplyOption()
        sbrApplyConfig()
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then sbrControlSetting()

        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        ' The payee combo starts disabled in both the caller and the normal path.
        fcbPay.Enabled = False

        ' Fills the printer list from installed printers; the chosen text is what sbrSaveParameter
        ' stores.
        Dim sPrinters As Printing.PrinterSettings.StringCollection
        sPrinters = Printing.PrinterSettings.InstalledPrinters
        For iPrinterCount = 0 To sPrinters.Count - 1
            cbxPrinter.Items.Add(sPrinters(iPrinterCount))
        Next

        ' From here on, guarded handlers react, so assignments below can fire selection and check
        ' events.
        bNotInitialize = True
        ' The organization's currency is kept in iOrganizationCurID so the symbol can fall back to
        ' it when an account cannot be read.
        iOrganizationCurID = clsEagle.取證_依證(EagleClass.eTable.ORGANIZATION, riOrganizationID, 0, EagleClass.eGetInteger.CURRENCY_ID)
        fcbSymbol.SelectedValue = iOrganizationCurID

        If rbFromCaller = True Then

            ' rsGroup names one of the group radio buttons; checking it runs
            ' radGroup_CheckedChanged, which sets sGroup again and reloads lists. An unknown name
            ' selects radAccountNameNo.
            sGroup = rsGroup

            batReload_fcbCompany()
            Select Case sGroup
                Case "radAll"
                    radAll.Checked = True
                Case "radBankNameBranch"
                    radBankNameBranch.Checked = True
                Case "radSupplierNameBranch"
                    radSupplierNameBranch.Checked = True
                Case "radCustomerNameBranch"
                    radCustomerNameBranch.Checked = True
                Case "radOrganizationNameBranch"
                    radOrganizationNameBranch.Checked = True
                Case "radUnspecified"
                    radUnspecified.Checked = True
                Case "radAccountNameNo"
                    radAccountNameNo.Checked = True
                Case Else
                    radAccountNameNo.Checked = True
            End Select

            ' The caller's company is selected and then locked.
            fcbCompany.SelectedValue = riCompanyID
            ' A positive person id ticks chkIndividual, which runs
            ' chkIndividualLeft_CheckedChanged and reloads the payee list.
            If riPersonID > 0 Then chkIndividual.Checked = True
            fcbCompany.Enabled = False
            If riPayID > 0 Then fcbPay.Enabled = False
            fcbPay.SelectedValue = riPayID
            ' Selecting the account can load the next cheque number through its handler, so a
            ' non-blank rsTransactNo is applied afterwards to override it.
            fcbFromAccountNo.SelectedValue = riFromAccountID
            sbrReadOrganizationContact()
            ' A blank or whitespace rsTransactNo leaves the loaded number alone.
            If rsTransactNo.Trim = "" Then Else numChequeNo.Text = rsTransactNo
            ' A company id of zero or less, with no person passed in, means the payee is not
            ' registered, so its name is taken from rsUnregCompany.
            If riCompanyID <= 0 And riPersonID <= 0 Then txtPay.Text = rsUnregCompany

        Else
            ' Outside caller mode the group starts as radAll.
            sGroup = "radAll"
            infGroup.Text = clsEagle.譯句子("All Company")
        End If

        ' Both Load paths finish by refreshing guards and the design title.
        sbrDataGuard()
        sbrVariable()

    End Sub

    ''' <summary>
    ''' Removes this form's name from FORM_OPEN_ARRAYLIST when it closes.
    ''' </summary>
    Private Sub frmChequePrinter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)

    End Sub

    ''' <summary>
    ''' The report is released only after the form has fully closed.
    ''' </summary>
    Private Sub frmChequePrinter_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        sbrReleaseReport()
    End Sub

    ''' <summary>
    ''' Skipped while the grid is loading its data; bCellChange tells the MouseUp of the same click
    ''' that this work is already done.
    ''' </summary>
    Private Sub grdReportSetting_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReportSetting.CurrentCellChanged

        If grdReportSetting.NotLoadDataSet Then
            bCellChange = True
            sbrToText_ReportSettingGrid()
            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    ''' <summary>
    ''' Example: clicking a new cell runs CurrentCellChanged, which sets the flag, so this MouseUp
    ''' skips and clears it; clicking the current cell raises no cell change, so this MouseUp copies
    ''' the row instead.
    ''' </summary>
    Private Sub grdReportSetting_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReportSetting.MouseUp

        If Not bCellChange Then
            sbrToText_ReportSettingGrid()
            sbrDataGuard()
            sbrVariable()
        End If
        bCellChange = False

    End Sub

    ''' <summary>
    ''' Clearing the flag on leave keeps a leftover true value from suppressing the next MouseUp.
    ''' </summary>
    Private Sub grdReportSetting_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReportSetting.Leave

        bCellChange = False

    End Sub

    ''' <summary>
    ''' Ignores programmatic changes, changes before setup ends, and changes made while chkNameOnly
    ''' rebuilds the list; payees are reloaded only for individuals or the account-name group.
    ''' </summary>
    Private Sub fcbCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbCompany.SelectedIndexChanged

        If fcbCompany.NotSystemChange And bNotInitialize And Not bNameOnlyChecking Then

            With fcbPay
                If chkIndividual.Checked = True Or sGroup = "radAccountNameNo" Then batReload_fcbPay()
            End With
            sbrFillPayText()


            sbrReadOrganizationContact()
            sbrDataGuard()
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' A user choice of payee refills the pay text and refreshes guards.
    ''' </summary>
    Private Sub fcbPay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbPay.SelectedIndexChanged

        If fcbPay.NotSystemChange And bNotInitialize Then

            sbrFillPayText()


            sbrDataGuard()
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Account change: the next cheque number is loaded first, then the account is read and the
    ''' report set up only when the read succeeds for a positive id.
    ''' </summary>
    Private Sub fcbFromAccountNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbFromAccountNo.SelectedIndexChanged

        If fcbFromAccountNo.NotSystemChange And bNotInitialize Then

            With clsEagle

                numChequeNo.Text = .取下支票號碼(CInt(fcbFromAccountNo.SelectedValue))

                .讀戶口(CInt(fcbFromAccountNo.SelectedValue))
                ' A failed read or a zero id hides the viewer and restores the organization
                ' currency.
                If .pbDataRead And CInt(fcbFromAccountNo.SelectedValue) > 0 Then

                    crvReportViewer.Visible = True

                    iReportID = .piReportID
                    iDocumentID = .piDocumentID

                    ' The measuring font is FONT_REPORT when set, otherwise the font of this
                    ' report's infSentence1 object, at 9.75 points; any failure leaves the
                    ' previous font in place.
                    Try
                        If mdiBusinessSuite2.FONT_REPORT = "" Then
                            nblMeasureCharacterWidth.Font = New System.Drawing.Font( _
                            .取列印物件字型(riOrganizationID, iReportID, iDocumentID, "infSentence1"), 9.75F, Drawing.FontStyle.Regular, _
                                Drawing.GraphicsUnit.Point, CType(0, Byte))
                        Else
                            nblMeasureCharacterWidth.Font = New System.Drawing.Font( _
                            mdiBusinessSuite2.FONT_REPORT, 9.75F, Drawing.FontStyle.Regular, _
                                Drawing.GraphicsUnit.Point, CType(0, Byte))
                        End If
                    Catch ex As Exception

                    End Try
                    .讀貨幣(.piCurrencyID)
                    fcbSymbol.SelectedValue = .piCurrencyID

                    ' An empty option gives prefix "Cent" and no suffix; True puts the currency's
                    ' smaller unit before the amount, False after it.
                    If .取選擇值("radPrefixSmallerUnit", riOrganizationID) = "" Then
                        sPrefixSmallerUnit = "Cent"
                        sSuffixSmallerUnit = ""
                    ElseIf CBool(.取選擇值("radPrefixSmallerUnit", riOrganizationID)) Then
                        sPrefixSmallerUnit = .psSmallerUnit
                        sSuffixSmallerUnit = ""
                    Else
                        sPrefixSmallerUnit = ""
                        sSuffixSmallerUnit = .psSmallerUnit
                    End If

                    ' The report must be declared before sbrApplyParameter, which does nothing
                    ' while rptTargetReport is Nothing.
                    sbrDeclareReport()

                    sbrApplyParameter()

                    ' When print settings for this organization, report and document are not yet
                    ' set, the grid and defaults are loaded; otherwise the preview is shown
                    ' directly.
                    If CInt(fcbFromAccountNo.SelectedValue) > 0 And Not .查列印設定是否已設(riOrganizationID, iReportID, iDocumentID) Then
                        batReload_grdReportSettingByReportDocument()
                        batSetDefault()
                    Else
                        sbrPreview()
                    End If
                Else
                    fcbSymbol.SelectedValue = iOrganizationCurID
                    crvReportViewer.Visible = False
                End If

                ' Runs after both outcomes of the account read.
                batConvertPassedAmount()

            End With

            sbrDataGuard()
            sbrVariable()
        End If

    End Sub

    Private Sub dfbDateFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dfbDateFormat.SelectedIndexChanged
        ' Only dteDate follows the chosen format. dteToRemitDate keeps FORMAT_DATE. An empty
        ' pattern falls back to the current culture's short date.
        If dfbDateFormat.psDateFormat = "" Then dteDate.CustomFormat = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern Else _
            dteDate.CustomFormat = dfbDateFormat.psDateFormat
    End Sub

    ''' <summary>
    ''' Entering tabSetup reloads the settings grid first; any tab change then previews again.
    ''' </summary>
    Private Sub tbcCheque_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcCheque.SelectedIndexChanged
        If bNotInitialize Then
            If tbcCheque.SelectedTab.Name = "tabSetup" Then batReload_grdReportSettingByReportDocument()

            sbrPreview()
            sbrDataGuard()
            sbrVariable()
        End If
    End Sub

    ''' <summary>
    ''' Opens the cheque printing tutorial page in the default browser; if that fails, a message
    ''' shows the same address to open manually.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked

        Try
            Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
                          "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Cheque_Printing")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & _
                   mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=154#Cheque_Printing' with other browser")
        End Try

    End Sub

    ''' <summary>
    ''' Shared by the group radios and two checkboxes. Unchecking the old radio fires with Checked
    ''' False and is ignored, so only the newly checked radio proceeds; a checkbox keeps the last
    ''' radio status and sGroup, rerunning the current group.
    ''' </summary>
    Private Sub radGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    radAll.CheckedChanged, radBankNameBranch.CheckedChanged, radOrganizationNameBranch.CheckedChanged, radUnspecified.CheckedChanged, _
    radSupplierNameBranch.CheckedChanged, radCustomerNameBranch.CheckedChanged, radAccountNameNo.CheckedChanged, _
    chkDiscontinued.CheckedChanged, chkAllOrganization.CheckedChanged

        If sender.GetType Is GetType(RadioButton) Then bRadioBoxCheckStatus = CType(sender, RadioButton).Checked

        If bNotInitialize And bRadioBoxCheckStatus Then

            If sender.GetType Is GetType(RadioButton) Then sGroup = CType(sender, RadioButton).Name

            ' An unspecified group with an individual payee needs no company, so the company combo
            ' is locked.
            If sGroup = "radUnspecified" And chkIndividual.Checked Then fcbCompany.Enabled = False Else fcbCompany.Enabled = True
            With chkIndividual
                ' The account-name group clears and hides the individual option.
                If sGroup = "radAccountNameNo" Then .Checked = False : .Visible = False Else _
                    .Visible = True
            End With

            ' In this single-line If, everything after Else runs together: outside
            ' all-organization account-name mode, chkByOrganization is both cleared and hidden.
            If chkAllOrganization.Checked And sGroup = "radAccountNameNo" Then _
                chkByOrganization.Visible = True Else chkByOrganization.Checked = False : _
                chkByOrganization.Visible = False

            ' Remit-to fields are usable only for the account-name group.
            If sGroup = "radAccountNameNo" Then gbxRemitTo.Enabled = True Else _
                gbxRemitTo.Enabled = False

            batReload_fcbCompany()
            batReload_fcbPay()
            sbrFillPayText()
            sbrDataGuard()
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the company list and restores the previous index and payee; bNameOnlyChecking stops
    ''' fcbCompany_SelectedIndexChanged from reacting while the selection is restored.
    ''' </summary>
    Private Sub chkNameOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNameOnly.CheckedChanged

        If bNotInitialize Then

            bNameOnlyChecking = True
            iLastMailToIndex = fcbCompany.SelectedIndex
            iLastPayID = CInt(fcbPay.SelectedValue)

            batReload_fcbCompany()
            fcbCompany.SelectedIndex = iLastMailToIndex
            ' Both the reload and the payee restore belong to the If, since the colon keeps them
            ' on one line.
            If chkIndividual.Checked Then batReload_fcbPay() : fcbPay.SelectedValue = iLastPayID
            sbrFillPayText()
            bNameOnlyChecking = False

            sbrDataGuard()
            sbrVariable()

        End If

    End Sub

    ''' <summary>
    ''' Not guarded by bNotInitialize, so it also runs when Load ticks chkIndividual for a caller.
    ''' </summary>
    Private Sub chkIndividualLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkIndividual.CheckedChanged, chkLeft.CheckedChanged

        ' An unspecified group with an individual selects the first company and locks the combo;
        ' otherwise the combo is unlocked only when no caller company was given, so a caller's
        ' company stays locked.
        If sGroup = "radUnspecified" And chkIndividual.Checked Then fcbCompany.SelectedIndex = 0 : fcbCompany.Enabled = False _
        Else If riCompanyID <= 0 Then fcbCompany.Enabled = True

        ' The account-name group keeps its payee list.
        If Not sGroup = "radAccountNameNo" Then batReload_fcbPay()
        sbrFillPayText()

    End Sub

    Private Sub chkByOrganization_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkByOrganization.CheckedChanged
        If bNotInitialize Then sbrReadOrganizationContact()
    End Sub

    ''' <summary>
    ''' sStarPad becomes " *** " when checked and empty otherwise; toggles before setup ends leave
    ''' it unchanged.
    ''' </summary>
    Private Sub chkPad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPad.CheckedChanged
        If bNotInitialize Then
            If chkPad.Checked Then sStarPad = " *** " Else sStarPad = ""
        End If
    End Sub

    ''' <summary>
    ''' Checked, each label text gains ": " and the full account number is shown; unchecked, the
    ''' labels are empty and the account number is passed through clsNebula first.
    ''' </summary>
    Private Sub chkIncludeLabel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeLabel.CheckedChanged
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

    ''' <summary>
    ''' With add-after-print, the cheque number becomes editable, Next is enabled and the viewer's
    ''' print button is hidden; unchecking reverses all three.
    ''' </summary>
    Private Sub chkAddAfterPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddAfterPrint.CheckedChanged

        If chkAddAfterPrint.Checked Then
            numChequeNo.ReadOnly = False
            btnNext.Enabled = True
            crvReportViewer.ShowPrintButton = False
        Else
            numChequeNo.ReadOnly = True
            btnNext.Enabled = False
            crvReportViewer.ShowPrintButton = True
        End If

        sbrDataGuard()

    End Sub

    ''' <summary>
    ''' The back-page option changes the report layout, so settings reload and the preview
    ''' refreshes.
    ''' </summary>
    Private Sub chkBackPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBackPage.CheckedChanged

        batReload_grdReportSettingByReportDocument()
        sbrPreview()
        sbrDataGuard()

    End Sub

    Private Sub nudSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bNotInitialize Then sbrDataGuard()
    End Sub

    ''' <summary>
    ''' The transfer number mirrors the cheque number only in the account-name group; other groups
    ''' clear it.
    ''' </summary>
    Private Sub numChequeNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numChequeNo.TextChanged

        If bNotInitialize Then
            If sGroup = "radAccountNameNo" Then txtToTransactNo.Text = numChequeNo.Text Else txtToTransactNo.ResetText()
        End If

    End Sub

    Private Sub numPayAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPay.TextChanged, numAmount.TextChanged

        If bNotInitialize Then

            sbrDataGuard()

        End If


    End Sub

    ''' <summary>
    ''' Reformats only when the text is numeric, so CDec cannot fail; for example "1234.5" becomes
    ''' "1,234.50" if FORMAT_CURRENCY were "#,##0.00".
    ''' </summary>
    Private Sub numAmount_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numAmount.LostFocus
        If numAmount.IsNumber Then numAmount.Text = Format(CDec(numAmount.Text), mdiBusinessSuite2.FORMAT_CURRENCY)
    End Sub

    ''' <summary>
    ''' MinDate is raised before Value is assigned, since assigning a date below the old MinDate
    ''' would throw; the remit date thus never precedes the cheque date.
    ''' </summary>
    Private Sub dteDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDate.ValueChanged
        If bNotInitialize Then

            With dteToRemitDate
                .MinDate = dteDate.Value.Date
                .Value = dteDate.Value.Date
            End With
            sbrDataGuard()

        End If
    End Sub

#End Region

End Class
