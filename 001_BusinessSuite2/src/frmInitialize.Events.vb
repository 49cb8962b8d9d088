' Event code for a settings form that loads and saves the local currency, standard unit, payment
' mode, ship method and the prefix and digit patterns used for automatic numbering. Load sets up
' clsEagle and clsMDI, hides rows for unlicensed modules, and fills controls from the properties
' clsEagle exposes after its .讀貨幣, .讀單位, .讀付款 and .讀運送 calls with 0. Only after that does Load
' turn on change tracking. The flags bNotInitialize and bDataChanged are shared by the change
' handlers, sbrDataGuard, the Closing prompt and btnOK. btnOK compares each group with the values
' Load cached, writes only the changed groups, then writes every numbering pattern and closes.
Imports System.ComponentModel
Partial Public Class frmInitialize
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the connection settings and the app-data directory into clsEagle and clsMDI before
    ''' anything else queries them, then hides each numbering row whose license flag in
    ''' CONFIG_HASHTABLE is off.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            .Translate = TRANSLATE_DATASET

            ' A missing key gives Nothing from the Hashtable, and CBool(Nothing) is False, so an
            ' absent license flag hides the row just like an explicit False.
            If Not CBool(CONFIG_HASHTABLE("Purchasing2Lic")) Then
                lblPurchaseOrderNo.Visible = False
                txtPrefixPurchaseNo.Visible = False
                infPurchaseOrgNo.Visible = False
                numDigitPurchaseNo.Visible = False
            End If
            ' One flag covers three rows: offer, delivery and invoice numbering.
            If Not CBool(CONFIG_HASHTABLE("Invoicing2Lic")) Then
                lblOfferNo.Visible = False
                txtPrefixOfferNo.Visible = False
                infOfferOrgNo.Visible = False
                numDigitOfferNo.Visible = False

                lblDeliveryOrderNo.Visible = False
                txtPrefixDeliveryNo.Visible = False
                infDeliveryOrgNo.Visible = False
                numDigitDeliveryNo.Visible = False

                lblInvoiceNo.Visible = False
                txtPrefixInvoiceNo.Visible = False
                infInvoiceOrgNo.Visible = False
                numDigitInvoiceNo.Visible = False
            End If
            If CBool(CONFIG_HASHTABLE("Inventory2Lic")) Then

            End If
            If Not CBool(CONFIG_HASHTABLE("ProductSale2Lic")) Then
                lblSaleNo.Visible = False
                txtPrefixSaleNo.Visible = False
                infSaleOrgNo.Visible = False
                numDigitSaleNo.Visible = False
            End If
            If Not CBool(CONFIG_HASHTABLE("FinanceTool2Lic")) Then
                lblReceiptNo.Visible = False
                txtPrefixReceiptNo.Visible = False
                infReceiptOrgNo.Visible = False
                numDigitReceiptNo.Visible = False

                lblPaymentVoucherNo.Visible = False
                txtPrefixPaymentVoucherNo.Visible = False
                infPaymentVoucherOrgNo.Visible = False
                numDigitPaymentVoucherNo.Visible = False
            End If
            If CBool(CONFIG_HASHTABLE("Contact2Lic")) Then

            End If
        End With
        ' clsMDI gets its own copy of the connection values plus the help-tip dataset, which
        ' sbrScanControl later reads through clsMDI.載幫助.
        With clsMDI
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET

        End With
    End Sub
    ''' <summary>
    ''' The country combo must be bound and loaded here, before Load assigns SelectedValue from
    ''' clsEagle.piCountryID; otherwise there is no item to select.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With fcbLocalCountryName
            .DisplayField = FieldComboBox.eField.CountryName
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next ctlForm
    End Sub
    ''' <summary>
    ''' Walks the control tree depth-first. Each control gets a tooltip keyed by this form's Name
    ''' and the control's own name. Recursion only enters controls whose exact runtime type appears
    ''' in clsMDI.ContainerType, so a derived container type not listed there is not searched.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Name, .Name)))

            If Array.IndexOf(clsMDI.ContainerType, .GetType()) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next ctlContainer
            End If

        End With
    End Sub

    ''' <summary>
    ''' Order matters: options and combo data come first, then tooltips and the label pass, then
    ''' values are filled in. Change tracking is switched on last, so the TextChanged and
    ''' ValueChanged events raised while filling do not mark the form dirty.
    ''' </summary>
    Private Sub frmInitialize_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Hide Controls non-suitable for this product type
        sbrApplyOption()

        'Fill datasource and default value for combo box which has field
        sbrApplyConfig()


        ' Tooltips are attached only when SHOW_TOOL_TIP is on; the recursive scan is skipped
        ' otherwise.
        If SHOW_TOOL_TIP = True Then
            'Set Tooltip for every controls
            sbrControlSetting()
        End If

        'Translate all forms, menu and control
        clsMDI.翻譯表格所有物件(Me, TRANSLATE_DATASET)

        sbrConvertInitialize()
        sbrCheckStartUse()

        ' PadLeft pads but never truncates: ORGANIZATION_ID 3 becomes "03", 12 stays "12" and 123
        ' stays "123". The result is shown in every org-number field and is also embedded in the
        ' saved numbering patterns.
        sOrganizationNo = ORGANIZATION_ID.ToString.PadLeft(2, "0"c)

        infEmployeeOrgNo.Text = sOrganizationNo
        infOfferOrgNo.Text = sOrganizationNo
        infPurchaseOrgNo.Text = sOrganizationNo
        infDeliveryOrgNo.Text = sOrganizationNo
        infInvoiceOrgNo.Text = sOrganizationNo

        infSaleOrgNo.Text = sOrganizationNo

        infReceiptOrgNo.Text = sOrganizationNo
        infPaymentVoucherOrgNo.Text = sOrganizationNo

        infDiscrepancyOrgNo.Text = sOrganizationNo
        infDebitOrgNo.Text = sOrganizationNo
        infReturnOrgNo.Text = sOrganizationNo
        infDisposeOrgNo.Text = sOrganizationNo

        ' Each 讀… call with 0 fills the ps/pi/pc/pt properties that the following lines copy into
        ' controls. btnOK later compares against these same cached values to decide what to write.
        With clsEagle
            .讀貨幣(0)
            iLocalCountryID = .piCountryID
            fcbLocalCountryName.SelectedValue = iLocalCountryID
            txtSymbol.Text = .psSymbol
            txtCurrencyName.Text = .psCurrencyName
            txtSmallerUnit.Text = .psSmallerUnit

            .讀單位(0)
            txtUnitSign.Text = .psUnitSign
            txtUnitName.Text = .psUnitName

            .讀付款(0)
            txtPaymentMode.Text = .psPaymentMode
            nudPaymentTerm.Value = .piPaymentTerm
            ' Charges are held as fractions and shown as percentages, so a stored 0.05 appears as
            ' 5 and btnOK divides by 100 again when saving.
            nudPaymentCharge.Value = .pcPaymentCharge * 100
            txtPaymentNote.Text = .ptPaymentNote

            .讀運送(0)
            txtShipMethod.Text = .psShipMethod
            nudShipCharge.Value = .pcShipCharge * 100
            txtShipNote.Text = .ptShipNote
        End With

        ' Any organization other than 0 can only view the unit, payment, shipping and currency
        ' groups; the help dialog tells users these are changed at ID 0 (Head Quarter).
        If ORGANIZATION_ID <> 0 Then ' Not HQ 
            gbxStandardUnit.Enabled = False
            gbxStandardPaymentMode.Enabled = False
            gbxStandardShipMethod.Enabled = False

            gbxLocalCurrency.Enabled = False
        End If

        ' From here on the change handlers count edits. bDataChanged is reset so sbrDataGuard
        ' starts from a clean state.
        bNotInitialize = True
        bDataChanged = False
        sbrDataGuard()

        txtUnitSign.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when something changed. Answering No cancels the close. Both
    ''' other paths remove this form's name from FORM_OPEN_ARRAYLIST, so a cancelled close keeps it
    ''' registered as open.
    ''' </summary>
    Private Sub frmInitialize_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If bDataChanged = True Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Text))
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else ' Quit without save
                FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
    End Sub

    ''' <summary>
    ''' A single handler serves the digit fields and the key text and numeric fields. Events are
    ''' ignored until Load sets bNotInitialize, which keeps the filling done by Load from counting
    ''' as an edit.
    ''' </summary>
    Private Sub numKeyTextDigit_TextChanged(sender As Object, e As EventArgs) Handles numDigitItemCode.TextChanged, numDigitPaymentVoucherNo.TextChanged, numDigitReceiptNo.TextChanged, numDigitDebitNo.TextChanged, numDigitDisposeNo.TextChanged, numDigitDiscrepancyNo.TextChanged, numDigitReturnNo.TextChanged, numDigitSaleNo.TextChanged, numDigitInvoiceNo.TextChanged, numDigitDeliveryNo.TextChanged, numDigitOfferNo.TextChanged, numDigitPurchaseNo.TextChanged, numDigitEmployeeNo.TextChanged, txtSymbol.TextChanged, txtUnitSign.TextChanged, txtPaymentMode.TextChanged, txtShipMethod.TextChanged, nudPaymentTerm.ValueChanged, nudPaymentCharge.ValueChanged, nudShipCharge.ValueChanged
        If bNotInitialize = True Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other change handlers, this one marks the form changed without checking
    ''' bNotInitialize.
    ''' </summary>
    Private Sub chkAutoItemCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoItemCode.CheckedChanged
        bDataChanged = True
        sbrDataGuard()
    End Sub

    ''' <summary>
    ''' If the shell cannot launch the tutorial page, the same address is shown in a message box so
    ''' it can be opened by hand.
    ''' </summary>
    Private Sub lnkTutorial_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=147#Open_Initialize")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=147#Open_Initialize' with other browser")
        End Try
    End Sub

    ''' <summary>
    ''' Covers the descriptive and prefix fields and the country combo. It follows the same
    ''' bNotInitialize gate as numKeyTextDigit_TextChanged.
    ''' </summary>
    Private Sub Particular_Changed(sender As Object, e As EventArgs) Handles fcbLocalCountryName.SelectedIndexChanged, txtCurrencyName.TextChanged, txtShipNote.TextChanged, txtPaymentNote.TextChanged, txtSmallerUnit.TextChanged, txtUnitName.TextChanged, txtPrefixItemCode.TextChanged, txtPrefixPaymentVoucherNo.TextChanged, txtPrefixDisposeNo.TextChanged, txtPrefixDebitNo.TextChanged, txtPrefixReturnNo.TextChanged, txtPrefixDiscrepancyNo.TextChanged, txtPrefixReceiptNo.TextChanged, txtPrefixEmployeeNo.TextChanged, txtPrefixSaleNo.TextChanged, txtPrefixInvoiceNo.TextChanged, txtPrefixDeliveryNo.TextChanged, txtPrefixPurchaseNo.TextChanged, txtPrefixOfferNo.TextChanged
        If bNotInitialize = True Then
            bDataChanged = True
            sbrDataGuard()
        End If
    End Sub

#Region "Mandatory Subroutine"
    ''' <summary>
    ''' Opens the label editor on this form. Only a non-empty new text is applied to the affected
    ''' controls, and then TRANSLATE_DATASET is assigned to clsEagle.Translate again, as in
    ''' sbrApplyOption.
    ''' </summary>
    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmForm As New frmChangeLabel()
        With frmForm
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
    ''' The form's Name is passed as both arguments of 讀幫助, so the form-level help entry is shown
    ''' together with the company name for ORGANIZATION_ID.
    ''' </summary>
    Private Sub cmnHelp_Click(sender As Object, e As EventArgs) Handles cmnHelp.Click
        Dim frmForm As New frmHelp()
        With frmForm
            clsEagle.讀幫助(Name, Name)

            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .pnlName
                .Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, ORGANIZATION_ID, EagleClass.eGetString.COMPANY_NAME)
            End With
            With .pnlStatus1
                If ORGANIZATION_ID = 0 Then
                    .Text = clsEagle.譯句子("Head Quarter")
                Else
                    .Text = clsEagle.譯句子("Branch")
                End If
                .ToolTipText = clsEagle.譯句子("Standard Unit / Payment Mode / Ship Method or Local Currency only can Changed by Head Quarter")

            End With

            .ShowDialog()
            .Dispose()
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Each settings group is written only when a control differs from the value cached at Load.
    ''' The numbering patterns are always written, all inside one Try block.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        With clsEagle
            ' Or evaluates every comparison; any single difference in country or currency text
            ' triggers the country step and the currency update.
            If CInt(fcbLocalCountryName.SelectedValue) <> .piCountryID Or txtSymbol.Text <> .psSymbol Or txtCurrencyName.Text <> .psCurrencyName Or txtSmallerUnit.Text <> .psSmallerUnit Then
                With fcbLocalCountryName
                    Try
                        ' 增國家 is called with the combo's typed text. On success the list is
                        ' reloaded, and then the combo selects piCountryID. If this throws, the
                        ' message is shown but 更貨幣 below still runs with whatever value is
                        ' selected.
                        clsEagle.增國家(.Text, EagleClass.ePOP.SYSTEM)
                        If clsEagle.pbSuccess = True Then
                            .LoadDataSet()
                        End If
                        .SelectedValue = clsEagle.piCountryID
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End With

                .更貨幣(0, CInt(fcbLocalCountryName.SelectedValue), txtSymbol.Text, txtCurrencyName.Text, txtSmallerUnit.Text, EagleClass.ePOP.ALL)
            End If
            If txtUnitSign.Text <> .psUnitSign Or txtUnitName.Text <> .psUnitName Then
                .改單位(0, txtUnitSign.Text, txtUnitName.Text, EagleClass.ePOP.ALL)
            End If
            ' The term and charge are compared against the cached values in display units, for
            ' example a cached 0.05 against 5.
            If txtPaymentMode.Text <> .psPaymentMode Or nudPaymentTerm.Value <> .piPaymentTerm Or nudPaymentCharge.Value <> .pcPaymentCharge * 100 Or txtPaymentNote.Text <> .ptPaymentNote Then
                .改付款(0, txtPaymentMode.Text, CInt(nudPaymentTerm.Value), 0, nudPaymentCharge.Value / 100, txtPaymentNote.Text, EagleClass.ePOP.ALL)
            End If
            If txtShipMethod.Text <> .psShipMethod Or nudShipCharge.Value <> .pcShipCharge * 100 Or txtShipNote.Text <> .ptShipNote Then
                .改運送(0, txtShipMethod.Text, 0, nudShipCharge.Value / 100, txtShipNote.Text, EagleClass.ePOP.ALL)
            End If
            ' With THROW_EX the first failing write jumps to the Catch. Later patterns are then
            ' not written, bDataChanged stays True and the form stays open.
            Try
                ' A pattern is prefix, then org number, then digit text, with the prefix and digit
                ' lengths passed separately: prefix "EMP", org "03" and digits "0000" give
                ' "EMP030000", 3 and 4.
                .維自動號碼(ORGANIZATION_ID, "Employee No", Trim(txtPrefixEmployeeNo.Text) & sOrganizationNo & Trim(numDigitEmployeeNo.Text), Trim(txtPrefixEmployeeNo.Text).Length, Trim(numDigitEmployeeNo.Text).Length, EagleClass.ePOP.THROW_EX)
                If chkAutoItemCode.Checked Then
                    ' The item code pattern has no org number in it. When auto item code is off,
                    ' an empty pattern with zero lengths is stored instead.
                    .維自動號碼(ORGANIZATION_ID, "Item Code", Trim(txtPrefixItemCode.Text) & Trim(numDigitItemCode.Text), Trim(txtPrefixItemCode.Text).Length, Trim(numDigitItemCode.Text).Length, EagleClass.ePOP.THROW_EX)
                Else
                    .維自動號碼(ORGANIZATION_ID, "Item Code", "", 0, 0, EagleClass.ePOP.THROW_EX)
                End If
                .維自動號碼(ORGANIZATION_ID, "Offer No", Trim(txtPrefixOfferNo.Text) & sOrganizationNo & Trim(numDigitOfferNo.Text), Trim(txtPrefixOfferNo.Text).Length, Trim(numDigitOfferNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Purchase No", Trim(txtPrefixPurchaseNo.Text) & sOrganizationNo & Trim(numDigitPurchaseNo.Text), Trim(txtPrefixPurchaseNo.Text).Length, Trim(numDigitPurchaseNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Delivery No", Trim(txtPrefixDeliveryNo.Text) & sOrganizationNo & Trim(numDigitDeliveryNo.Text), Trim(txtPrefixDeliveryNo.Text).Length, Trim(numDigitDeliveryNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Invoice No", Trim(txtPrefixInvoiceNo.Text) & sOrganizationNo & Trim(numDigitInvoiceNo.Text), Trim(txtPrefixInvoiceNo.Text).Length, Trim(numDigitInvoiceNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Sale No", Trim(txtPrefixSaleNo.Text) & sOrganizationNo & Trim(numDigitSaleNo.Text), Trim(txtPrefixSaleNo.Text).Length, Trim(numDigitSaleNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Receipt No", Trim(txtPrefixReceiptNo.Text) & sOrganizationNo & Trim(numDigitReceiptNo.Text), Trim(txtPrefixReceiptNo.Text).Length, Trim(numDigitReceiptNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Payment Voucher No", Trim(txtPrefixPaymentVoucherNo.Text) & sOrganizationNo & Trim(numDigitPaymentVoucherNo.Text), Trim(txtPrefixPaymentVoucherNo.Text).Length, Trim(numDigitPaymentVoucherNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Discrepancy No", Trim(txtPrefixDiscrepancyNo.Text) & sOrganizationNo & Trim(numDigitDiscrepancyNo.Text), Trim(txtPrefixDiscrepancyNo.Text).Length, Trim(numDigitDiscrepancyNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Debit No", Trim(txtPrefixDebitNo.Text) & sOrganizationNo & Trim(numDigitDebitNo.Text), Trim(txtPrefixDebitNo.Text).Length, Trim(numDigitDebitNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Return No", Trim(txtPrefixReturnNo.Text) & sOrganizationNo & Trim(numDigitReturnNo.Text), Trim(txtPrefixReturnNo.Text).Length, Trim(numDigitReturnNo.Text).Length, EagleClass.ePOP.THROW_EX)
                .維自動號碼(ORGANIZATION_ID, "Dispose No", Trim(txtPrefixDisposeNo.Text) & sOrganizationNo & Trim(numDigitDisposeNo.Text), Trim(txtPrefixDisposeNo.Text).Length, Trim(numDigitDisposeNo.Text).Length, EagleClass.ePOP.THROW_EX)

                ' bDataChanged is cleared before Close so the Closing handler skips its prompt and
                ' removes the form from FORM_OPEN_ARRAYLIST.
                bDataChanged = False
                Me.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Cancelling goes through the normal Closing handler, so unsaved edits still trigger the
    ''' confirmation.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
