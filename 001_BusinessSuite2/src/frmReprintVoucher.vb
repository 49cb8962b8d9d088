''' <summary>
''' Lists the organization's printed receipts (or payment vouchers) dated within the current data
''' period and lets the user clear a chosen voucher's printed flag so it can be printed again. Load
''' configures and fills the combo, adds tooltips, translates the form and reads the receipt number
''' layout, and only then marks the form initialized so the radio buttons may reload the list. A
''' voucher is chosen from the list or by typing a full-length number. After any change of
''' selection, sbrDataGuard enables the reprint button only for a positive voucher id.
''' </summary>
Public Class frmReprintVoucher
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    Dim iLastReceiptID As Integer
    Dim MDI As New mdiBusinessSuite2
    ''' <summary>
    ''' Set True only at the end of Load, so radio events raised before the combo is configured do
    ''' nothing.
    ''' </summary>
    Dim bNotInitialize As Boolean
    Dim mbrOkCancel As MsgBoxResult

    Dim sFirstReceiptNo As String
    ''' <summary>
    ''' Filled by sbrApplyInitialize; iReceiptNoLen decides when typed text is complete enough to
    ''' look up.
    ''' </summary>
    Dim iPrefixLen, iDigitLen, iReceiptNoLen As Integer

    Dim ctlForm, ctlContainer As System.Windows.Forms.Control

    Private Sub sbrVariable()
        ' The title shows the selected voucher id and organization only when the DESIGN flag is
        ' on.
        If mdiBusinessSuite2.DESIGN Then
            Me.Text = "VouID:" & CStr(fcbVoucherNo.SelectedValue) & "   Org:" & mdiBusinessSuite2.ORGANIZATION_ID
        End If
    End Sub

    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .APPLICATION_DATA_DIRECTORY = MDI.APPLICATION_DATA_DIRECTORY
            .Translate = MDI.TRANSLATE_DATASET
        End With
        With clsMDI
            .ServerName = MDI.SERVER_NAME
            .Database = MDI.DATABASE
            .UserID = MDI.USER_ID
            .Password = MDI.PASSWORD
            .HelpTipDataSet = MDI.HELPTIP_DATASET
        End With
        ' Restricts the combo to this organization's vouchers with the print flag Yes, dated
        ' between the period bounds that clsNebula returns for DATA_PERIOD.
        With fcbVoucherNo
            .DisplayField = FieldComboBox.eField.VoucherNo
            .FindByORGANIZATION_ID = MDI.ORGANIZATION_ID
            .FindByVoucherType = FieldComboBox.eVoucherType.Receipt
            .FindByPrint = FieldComboBox.eBoolean.Yes
            .FindFromDate = clsNebula.取時期之開始日(MDI.DATA_PERIOD)
            .FindTillDate = clsNebula.取時期之結束日(MDI.DATA_PERIOD)
            .DisplayField = FieldComboBox.eField.VoucherNo
            .LoadDataSet()
        End With
    End Sub

    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub

    ''' <summary>
    ''' Recursive: sets each control's tooltip from the help text for this form and control name,
    ''' and descends only into controls whose type appears in clsMDI.ContainerType.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        With ctlAllControl
            ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, .Name)))
            If Array.IndexOf(clsMDI.ContainerType, .GetType) >= 0 Then
                For Each ctlContainer In .Controls
                    sbrScanControl(ctlContainer)
                Next
            End If
        End With
    End Sub

    Private Sub sbrApplyInitialize()
        With clsEagle
            .讀自動號碼("Receipt No", MDI.ORGANIZATION_ID)
            ' With no stored numbering, the first number defaults to "R", the organization id
            ' padded to two digits, then "000001"; organization 3 gives "R03000001".
            If Not .pbDataRead Then
                sFirstReceiptNo = "R" & MDI.ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "000001"
            Else
                sFirstReceiptNo = .psFirstNo
            End If
            iPrefixLen = .piPrefixLength
            iDigitLen = .piDigitLength
            ' The extra 2 matches the two-digit organization part; prefix 1 and digits 6 give 9,
            ' the length of "R03000001".
            iReceiptNoLen = .piPrefixLength + 2 + .piDigitLength

        End With
    End Sub

    Private Sub frmResetReceiptOrderLite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyConfig()  'Variable Setup, which not yet need to show the users.
        If mdiBusinessSuite2.SHOW_TOOL_TIP Then Call sbrControlSetting()
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)
        Call sbrApplyInitialize()
        bNotInitialize = True
        Call sbrDataGuard()
        Call sbrVariable()
    End Sub

    Private Sub frmReprintReceipt_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    Private Sub fcbReceiptNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fcbVoucherNo.SelectedIndexChanged
        ' Both conditions are evaluated; the button and title are refreshed only for a numeric
        ' value while NotLoadDataSet is True.
        If IsNumeric(fcbVoucherNo.SelectedValue) And fcbVoucherNo.NotLoadDataSet Then
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub fcbReceiptNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fcbVoucherNo.KeyUp
        ' Once the trimmed text reaches the full receipt length, the typed number is looked up in
        ' the VOUCHER table with the remaining arguments fixed, and the id found becomes the
        ' selection.
        If Trim(fcbVoucherNo.Text).Length = iReceiptNoLen Then
            fcbVoucherNo.SelectedValue = clsEagle.取證(EagleClass.eTable.VOUCHER, fcbVoucherNo.Text, "", 0, 0, 0, 0, #1/1/2000#)
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub radVoucher_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radReceipt.CheckedChanged, radPaymentVoucher.CheckedChanged
        ' The list is reloaded for whichever radio button is now checked, keeping the other
        ' filters set in sbrApplyConfig.
        If bNotInitialize Then
            If radReceipt.Checked = True Then
                With fcbVoucherNo
                    .FindByVoucherType = FieldComboBox.eVoucherType.Receipt
                    .DisplayField = FieldComboBox.eField.VoucherNo
                    .LoadDataSet()
                End With
            End If

            If radPaymentVoucher.Checked = True Then
                With fcbVoucherNo
                    .FindByVoucherType = FieldComboBox.eVoucherType.PaymentVoucher
                    .DisplayField = FieldComboBox.eField.VoucherNo
                    .LoadDataSet()
                End With
            End If
        End If
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmNewForm As New frmChangeLabel
        With frmNewForm
            .rfrmScannedForm = Me
            .ShowDialog()
            ' A non-empty rsNewText means the dialog produced a new label; clsEagle then picks up
            ' the shared translation dataset again.
            If .rsNewText <> "" Then
                Call clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmNewForm As New frmHelp
        With frmNewForm
            ' The form name is passed as both help keys, so the help shown is for the whole form.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            With .lstStatus.Items
            End With
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnAllowRePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllowRePrint.Click
        ' Each text fragment is translated separately, and the voucher number is inserted
        ' untranslated between them.
        mbrOkCancel = MsgBox(clsEagle.譯句子("Receipt # '") & Me.fcbVoucherNo.Text & clsEagle.譯句子("' will allow to Re-Print!"), MsgBoxStyle.OkCancel, clsEagle.譯句子("Reprint Receipt"))
        If mbrOkCancel = MsgBoxResult.Ok Then
            With fcbVoucherNo
                ' Clears the printed flag for the selected id. Because the list holds only printed
                ' vouchers, reloading drops this voucher, and sbrDataGuard then reflects whatever
                ' is now selected.
                clsEagle.改憑單_已列印(CInt(.SelectedValue), False, EagleClass.ePOP.ALL)
                .DisplayField = FieldComboBox.eField.VoucherNo
                .LoadDataSet()
            End With
            Call sbrDataGuard()
            Call sbrVariable()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sbrDataGuard()
        ' CInt turns an empty selection (Nothing) into 0, which disables the button.
        If CInt(fcbVoucherNo.SelectedValue) > 0 Then
            btnAllowRePrint.Enabled = True
        Else
            btnAllowRePrint.Enabled = False
        End If
    End Sub
End Class
