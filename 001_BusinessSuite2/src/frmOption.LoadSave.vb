' Loads and saves the form's options for the current organization, using each control's Name as
' its storage key. sbrConvertOption visits the form's top-level group boxes, and
' sbrConvertOptionInGroupBox descends through nested group boxes, giving each supported control
' the value that clsEagle.取選擇值 returns. sbrScanGroupBoxMaintainOption walks the same kind of tree
' and writes values back through clsEagle.維選擇 under the same keys, so renaming a control cuts it
' off from its saved value. Combo boxes are stored by SelectedIndex under Name & "|Index". The
' shared fields chkCheckBox, radRadioButton and the combo-box fields are reused as typed
' references while looping.
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only GroupBox controls sitting directly in Me.Controls are visited, so an option control
    ''' placed outside a group box is never loaded.
    ''' </summary>
    Private Sub sbrConvertOption()
        For Each ctlForm In Me.Controls
            If ctlForm.GetType Is GetType(GroupBox) Then
                Call sbrConvertOptionInGroupBox(ctlForm)
            End If
        Next
        ' The period label is built after the loop, so pcbPeriod already holds its loaded text,
        ' and both the start and end dates come from that one value.
        infPeriod.Text = clsEagle.譯句子("Period: ") & clsNebula.取時期之開始日(pcbPeriod.Text) & " ~ " & clsNebula.取時期之結束日(pcbPeriod.Text)
    End Sub
    ''' <summary>
    ''' Each checkbox is disabled when 查仍活躍 returns true for its table and the current organization,
    ''' and enabled otherwise.
    ''' </summary>
    Private Sub sbrDisableActiveProductPriceSetting()
        ' 寫入權限, 視項目之現存否
        With clsEagle
            chkProductFee.Enabled = Not .查仍活躍(EagleClass.eTable.FEE, mdiBusinessSuite2.ORGANIZATION_ID)
            chkProductCharge.Enabled = Not .查仍活躍(EagleClass.eTable.CHARGE, mdiBusinessSuite2.ORGANIZATION_ID)
            chkOfferTax.Enabled = Not .查仍活躍(EagleClass.eTable.TAX, mdiBusinessSuite2.ORGANIZATION_ID)
            chkOfferGST.Enabled = Not .查仍活躍(EagleClass.eTable.GST, mdiBusinessSuite2.ORGANIZATION_ID)
            chkOrderDiscount.Enabled = Not .查仍活躍(EagleClass.eTable.DISCOUNT, mdiBusinessSuite2.ORGANIZATION_ID)
        End With
    End Sub
    ''' <summary>
    ''' Matching uses exact types, so a control whose type derives from, say, CheckBox matches no
    ''' branch and keeps its value. Controls of any unlisted type are left unchanged.
    ''' </summary>
    Private Sub sbrConvertOptionInGroupBox(ByVal ctlGroupBox As Control)
        For Each ctlControl In ctlGroupBox.Controls
            If ctlControl.GetType Is GetType(GroupBox) Then
                ' Nested group boxes are handled by recursion and then skipped, since a GroupBox
                ' matches no other branch.
                Call sbrConvertOptionInGroupBox(ctlControl)
                Continue For
            End If
            If ctlControl.GetType Is GetType(Label) Then Continue For
            If ctlControl.GetType Is GetType(NumericUpDown) Or ctlControl.GetType Is GetType(TextBox) Then
                ctlControl.Text = clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            If ctlControl.GetType Is GetType(CheckBox) Then
                chkCheckBox = ctlControl
                With chkCheckBox
                    Select Case .Name
                        Case "chkShipToStock", "chkLockShipToStock", "chkAllowNegativeMaterialStock", _
                             "chkShipFromStock", "chkLockShipFromStock", "chkAllowNegativeProductStock"
                            ' The inventory checkboxes take their stored value only when the
                            ' "Inventory2Lic" entry in CONFIG_HASHTABLE is true. Otherwise they
                            ' are unchecked, and a later save writes False for them.
                            If mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic") Then
                                chkCheckBox.Checked = clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)
                            Else
                                chkCheckBox.Checked = False
                            End If
                        Case Else
                            chkCheckBox.Checked = clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)
                    End Select
                End With
            End If
            If ctlControl.GetType Is GetType(RadioButton) Then
                radRadioButton = ctlControl
                radRadioButton.Checked = clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            If ctlControl.GetType Is GetType(RalleTro.PeriodComboBox) Then
                ctlControl.Text = clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            If ctlControl.GetType Is GetType(RalleTro.NumberBox) Then
                ' The stored value goes through CDec and is formatted "n" with nudCurrencyDecimal
                ' digits. For example, 1234.5 with 2 decimals becomes "1,234.50" in an en-US
                ' culture. nudCurrencyDecimal's value at this moment is what counts, so when it
                ' loads relative to this control matters. A stored value that CDec cannot convert
                ' raises an exception.
                ctlControl.Text = Format(CDec(clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)), "n" & nudCurrencyDecimal.Value.ToString)
            End If
            If ctlControl.GetType Is GetType(RalleTro.NumberUpDown) Then
                ctlControl.Text = clsEagle.取選擇值(ctlControl.Name, mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            If ctlControl.GetType Is GetType(RalleTro.DateFormatComboBox) Then
                dfbDateFormatComboBox = ctlControl
                ' The index is read from the Name & "|Index" key, the same key
                ' sbrScanGroupBoxMaintainOption writes.
                dfbDateFormatComboBox.SelectedIndex = clsEagle.取選擇值(dfbDateFormatComboBox.Name & "|Index", mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            If ctlControl.GetType Is GetType(RalleTro.ReportDateFormatComboBox) Then
                rfbReportDateFormatComboBox = ctlControl
                rfbReportDateFormatComboBox.SelectedIndex = clsEagle.取選擇值(rfbReportDateFormatComboBox.Name & "|Index", mdiBusinessSuite2.ORGANIZATION_ID)
            End If
            If ctlControl.GetType Is GetType(RalleTro.AddressFormatComboBox) Then
                afbAddressFormatComboBox = ctlControl
                afbAddressFormatComboBox.SelectedIndex = clsEagle.取選擇值(afbAddressFormatComboBox.Name & "|Index", mdiBusinessSuite2.ORGANIZATION_ID)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Mirrors sbrConvertOptionInGroupBox, so any control type added to one should be added to the
    ''' other. Every write passes ePOP.NONE.
    ''' </summary>
    Private Sub sbrScanGroupBoxMaintainOption(ByVal ctlGroupBox As GroupBox)
        For Each ctlControl In ctlGroupBox.Controls
            If ctlControl.GetType Is GetType(GroupBox) Then
                Call sbrScanGroupBoxMaintainOption(ctlControl)
                Continue For
            End If
            If ctlControl.GetType Is GetType(NumericUpDown) Or ctlControl.GetType Is GetType(TextBox) Then
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(CheckBox) Then
                chkCheckBox = ctlControl
                ' The Boolean Checked state is stored, and loading assigns it straight back to
                ' Checked.
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, chkCheckBox.Checked, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RadioButton) Then
                radRadioButton = ctlControl
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, radRadioButton.Checked, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RalleTro.PeriodComboBox) Then
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RalleTro.NumberBox) Then
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RalleTro.NumberUpDown) Then
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, ctlControl.Name, ctlControl.Text, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RalleTro.DateFormatComboBox) Then
                dfbDateFormatComboBox = ctlControl
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, dfbDateFormatComboBox.Name & "|Index", dfbDateFormatComboBox.SelectedIndex, EagleClass.ePOP.NONE)
                ' Besides the index, the date format string from psDateFormat is kept under the
                ' plain Name key. Loading only reads the index key.
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, dfbDateFormatComboBox.Name, dfbDateFormatComboBox.psDateFormat, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RalleTro.ReportDateFormatComboBox) Then
                rfbReportDateFormatComboBox = ctlControl
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, rfbReportDateFormatComboBox.Name & "|Index", rfbReportDateFormatComboBox.SelectedIndex, EagleClass.ePOP.NONE)
            End If
            If ctlControl.GetType Is GetType(RalleTro.AddressFormatComboBox) Then
                afbAddressFormatComboBox = ctlControl
                clsEagle.維選擇(mdiBusinessSuite2.ORGANIZATION_ID, afbAddressFormatComboBox.Name & "|Index", afbAddressFormatComboBox.SelectedIndex, EagleClass.ePOP.NONE)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The amount sample is rebuilt only when numAmountExample reports no error. The currency and
    ''' smaller-unit decimal counts are converted to Int32 and passed along with the prefix and
    ''' suffix fields and the join and ending text.
    ''' </summary>
    Private Sub sbrApplyAmountSentence()
        If numAmountExample.NotError Then
            infAmountInSentence.Text = "Example: " & _
            clsNebula.翻金額為拉丁文( _
            numAmountExample.Text, Convert.ToInt32(nudCurrencyDecimal.Value), Convert.ToInt32(nudSmallerUnitDecimal.Value), _
            sPrefixCurrency, _
            sSuffixCurrency, _
            txtJoin.Text, _
            sPrefixSmallerUnit, _
            sSuffixSmallerUnit, _
            txtEnding.Text, _
            "")
        Else
            ' When the example amount is invalid, only the fixed prefix is shown.
            infAmountInSentence.Text = "Example: "
        End If
    End Sub
    ''' <summary>
    ''' Nothing happens until bNotInitialize is set, so loading does not toggle OK. After that, OK
    ''' is enabled exactly when numFee has no error.
    ''' </summary>
    Private Sub sbrDataGuard()
        If bNotInitialize Then
            btnOK.Enabled = Not numFee.IsError
        End If
    End Sub
End Class
