' Runs the options window: on load it copies connection and translation settings from
' mdiBusinessSuite2 into clsEagle and clsMDI, applies license limits, fills the date, address and
' period boxes, then sets bNotInitialize and clears bDataChanged. After that, most handlers set
' bDataChanged when bNotInitialize is True, so only edits made after load count as unsaved
' changes. Each decimal-place spinner rounds its own value and refreshes a sample, and the percent
' spinner also pushes its precision into the charge, tax, GST and discount spinners. OK passes
' each top-level GroupBox to sbrScanGroupBoxMaintainOption, clears bDataChanged and closes; the
' Closing handler asks before discarding changes and removes the form from FORM_OPEN_ARRAYLIST.
Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region " Setup "
#Region "Form Load"
    ''' <summary>
    ''' Runs first in Load, before bNotInitialize is set, so the check boxes it clears for license
    ''' limits do not go through the edit-tracking branch of their handlers. Both clsEagle and
    ''' clsMDI get the connection values because later steps in Load call into each.
    ''' </summary>
    Private Sub sbrApplyConfig()
        With clsEagle
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE

            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.APPLICATION_DATA_DIRECTORY
            .Translate = mdiBusinessSuite2.TRANSLATE_DATASET

            ' A missing key reads as Nothing, which CType turns into False, so an absent
            ' Inventory2Lic entry also clears every stock option and disables the group.
            If CType(mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic"), Boolean) = False Then
                chkShipToStock.Checked = False
                chkLockShipToStock.Checked = False
                chkShipFromStock.Checked = False
                chkLockShipFromStock.Checked = False
                chkAllowNegativeMaterialStock.Checked = False
                chkAllowNegativeProductStock.Checked = False
                gbxStockInOutSetting.Enabled = False
            End If
            ' The same Nothing-to-False rule applies here, so a missing FinanceTool2Lic entry
            ' disables the amount-in-sentence group.
            gbxAmountInSentence.Enabled = CType(mdiBusinessSuite2.CONFIG_HASHTABLE("FinanceTool2Lic"), Boolean)

            ' Any license text other than "Trial", or design mode, leaves the choice to the user;
            ' a trial license forces the box checked and locks it.
            If CType(mdiBusinessSuite2.CONFIG_HASHTABLE("License"), String) <> "Trial" Or mdiBusinessSuite2.DESIGN Then
                chkShowNebulaURL.Enabled = True
            Else
                chkShowNebulaURL.Checked = True
                chkShowNebulaURL.Enabled = False
            End If

        End With
        With clsMDI
            .ServerName = mdiBusinessSuite2.SERVER_NAME
            .Database = mdiBusinessSuite2.DATABASE

            .UserID = mdiBusinessSuite2.USER_ID
            .Password = mdiBusinessSuite2.PASSWORD
            .HelpTipDataSet = mdiBusinessSuite2.HELPTIP_DATASET
        End With

        ' The date and address boxes fill their own lists here, before Load selects from or reads
        ' them.
        With dfbDateFormat
            .LoadDate()
        End With

        With rfbReportDateFormat
            .LoadDate()
        End With

        With afbAddressFormat
            .LoadAddressFormat()
        End With
    End Sub
    ''' <summary>
    ''' Walks only the form's direct children; sbrScanControl handles the descent into nested
    ''' controls.
    ''' </summary>
    Private Sub sbrControlSetting()
        For Each ctlForm In Me.Controls
            Call sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As System.Windows.Forms.Control)
        ' Each control gets a tooltip from clsMDI.載幫助, keyed by this form's name and the control's
        ' name, passed through clsEagle.譯句子 before display.
        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlAllControl.Name)))
        ' Array.IndexOf compares Type objects by equality, so only controls whose exact type is
        ' listed in clsMDI.ContainerType are descended into; a subclass of a listed container gets
        ' its own tooltip but its children are not scanned.
        If Array.IndexOf(clsMDI.ContainerType, ctlAllControl.GetType) >= 0 Then
            For Each ctlContainer In ctlAllControl.Controls
                Call sbrScanControl(ctlContainer)
            Next ctlContainer
        End If
    End Sub
    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbrApplyConfig()
        ' Help tooltips are attached only when the global SHOW_TOOL_TIP setting is on.
        If mdiBusinessSuite2.SHOW_TOOL_TIP = True Then
            sbrControlSetting()
        End If
        clsMDI.翻譯表格所有物件(Me, mdiBusinessSuite2.TRANSLATE_DATASET)

        ' Puts every price spinner in its disabled, locked state; the CheckedChanged handlers of
        ' chkProductFee, chkProductCharge and the others re-enable a spinner only when its box
        ' becomes checked.
        Call sbrResetPriceSetting()

        clsEagle.讀貨幣(0)

        pcbPeriod.LoadPeriod()

        ' Handlers that test this flag start recording edits, and running their refresh work, only
        ' from this point in Load.
        bNotInitialize = True

        Call sbrConvertOption()


        ' Prefix placement is the starting state: the currency name and smaller unit both go
        ' before the amount until a suffix radio button is chosen.
        sPrefixCurrency = clsEagle.psCurrencyName
        sPrefixSmallerUnit = clsEagle.psSmallerUnit
        Call sbrApplyAmountSentence()
        ' Cleared after sbrConvertOption and sbrApplyAmountSentence, which run with bNotInitialize
        ' already True, so any handler they trigger does not leave the form marked as changed.
        bDataChanged = False

        With afbAddressFormat
            ' SelectedIndexChanged does not fire when the index is set to the value it already
            ' has, so stepping through -1 forces the handler to run and set the tooltip for the
            ' first format.
            If .SelectedIndex = 0 Then
                .SelectedIndex = -1
                .SelectedIndex = 0
            End If
        End With

    End Sub
    Private Sub frmOption_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bDataChanged = True Then
            mbrYesNo = MsgBox(clsEagle.譯句子("Some change had made, are you sure you want to quit without save?"), MsgBoxStyle.YesNo, clsEagle.譯句子("Exit " & Me.Text))
            ' Cancelling the event keeps the window open with its edits intact.
            If mbrYesNo = MsgBoxResult.No Then
                e.Cancel = True
            Else
                '　退出窗體
                mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
            End If
        Else
            mdiBusinessSuite2.FORM_OPEN_ARRAYLIST.Remove(Me.Name)
        End If
        ' Runs only when no unsaved changes remain and the text is a listed period, so a discarded
        ' or kept-open edit leaves the period in use as it was.
        If bDataChanged = False And pcbPeriod.Items.Contains(Trim(pcbPeriod.Text)) Then
            mdiBusinessSuite2.DATA_PERIOD = pcbPeriod.Text
        End If
    End Sub
#End Region
#End Region

#Region "DecimalSetting"
    Private Sub nudQuantityDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudQuantityDecimal.ValueChanged
        ' Convert.ToInt32 rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4; writing back
        ' a different value raises ValueChanged once more with the whole number, and it stops
        ' there because an equal value raises no event.
        nudQuantityDecimal.Value = Convert.ToInt32(nudQuantityDecimal.Value)
        ' For a value of 3 the format string is "n3", so the sample shows zero with three
        ' decimals, such as 0.000, using the current culture's separators.
        infQuantityExample.Text = "Example: " & 0.ToString("n" & nudQuantityDecimal.Value.ToString)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudMaterialQuantityDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMaterialQuantityDecimal.ValueChanged
        nudMaterialQuantityDecimal.Value = Convert.ToInt32(nudMaterialQuantityDecimal.Value)
        infMaterialQuantityExample.Text = "Example: " & 0.ToString("n" & nudMaterialQuantityDecimal.Value.ToString)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudProductQuantityDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudProductQuantityDecimal.ValueChanged
        nudProductQuantityDecimal.Value = Convert.ToInt32(nudProductQuantityDecimal.Value)
        infProductQuantityExample.Text = "Example: " & 0.ToString("n" & nudProductQuantityDecimal.Value.ToString)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudCurrencyDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCurrencyDecimal.ValueChanged
        nudCurrencyDecimal.Value = Convert.ToInt32(nudCurrencyDecimal.Value)
        infCurrencyExample.Text = "Example: $" & 0.ToString("n" & nudCurrencyDecimal.Value.ToString)

        ' The fee text is redrawn with the new currency precision, e.g. "12.5" at 2 decimals
        ' becomes "12.50".
        numFee.Text = Format(CDec(numFee.Text), "n" & nudCurrencyDecimal.Value.ToString)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudSmallerUnitDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSmallerUnitDecimal.ValueChanged
        nudSmallerUnitDecimal.Value = Convert.ToInt32(nudSmallerUnitDecimal.Value)
        infSmallerUnitExample.Text = "Example: " & 0.ToString("n" & nudSmallerUnitDecimal.Value.ToString) & "¢"

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudUnitPriceDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudUnitPriceDecimal.ValueChanged
        nudUnitPriceDecimal.Value = Convert.ToInt32(nudUnitPriceDecimal.Value)
        infUnitPriceExample.Text = "Example: $" & 0.ToString("n" & nudUnitPriceDecimal.Value.ToString)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudUnitCostDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudUnitCostDecimal.ValueChanged
        nudUnitCostDecimal.Value = Convert.ToInt32(nudUnitCostDecimal.Value)
        infUnitCostExample.Text = "Example: $" & 0.ToString("n" & nudUnitCostDecimal.Value.ToString)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudPercentDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPercentDecimal.ValueChanged
        nudPercentDecimal.Value = Convert.ToInt32(nudPercentDecimal.Value)
        infPercentExample.Text = "Example: " & 0.ToString("n" & nudPercentDecimal.Value.ToString) & "%"

        ' Percent precision also governs the charge, tax, GST and discount spinners, so changing
        ' it reformats all four and their step spinners.
        Call sbrApplyPercentDecimal(nudPercentDecimal.Value)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other decimal spinners, rounding and the sample refresh happen only once
    ''' bNotInitialize is True, so this sample is not drawn during Load.
    ''' </summary>
    Private Sub nudExchangeRateDecimal_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudExchangeRateDecimal.ValueChanged
        If bNotInitialize = True Then
            nudExchangeRateDecimal.Value = Convert.ToInt32(nudExchangeRateDecimal.Value)
            infExchangeRateExample.Text = "Example: " & 0.ToString("n" & nudExchangeRateDecimal.Value.ToString)

            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Amount In Sentence"
    ''' <summary>
    ''' The join text, ending text and sample amount all rebuild the sentence preview through
    ''' sbrApplyAmountSentence.
    ''' </summary>
    Private Sub numAmountJoinEnding_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJoin.TextChanged, txtEnding.TextChanged, numAmountExample.TextChanged
        If bNotInitialize = True Then
            Call sbrApplyAmountSentence()

            bDataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Switching a radio button raises CheckedChanged twice, once for the button cleared and once
    ''' for the one set; the Checked test rebuilds the prefix and suffix strings only on the second
    ''' call, though both calls mark the form changed.
    ''' </summary>
    Private Sub radPrefixSentence_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radPrefixCurrency.CheckedChanged, radSuffixCurrency.CheckedChanged, radPrefixSmallerUnit.CheckedChanged, radSuffixSmallerUnit.CheckedChanged
        If bNotInitialize = True Then
            If CType(sender, System.Windows.Forms.RadioButton).Checked = True Then
                ' Exactly one of the two currency strings holds psCurrencyName and the other is
                ' empty; the smaller-unit pair below follows the same rule.
                If radPrefixCurrency.Checked = True Then
                    sPrefixCurrency = clsEagle.psCurrencyName
                    sSuffixCurrency = ""
                Else
                    sPrefixCurrency = ""
                    sSuffixCurrency = clsEagle.psCurrencyName
                End If

                If radPrefixSmallerUnit.Checked = True Then
                    sPrefixSmallerUnit = clsEagle.psSmallerUnit
                    sSuffixSmallerUnit = ""
                Else
                    sPrefixSmallerUnit = ""
                    sSuffixSmallerUnit = clsEagle.psSmallerUnit
                End If

                Call sbrApplyAmountSentence()
            End If

            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Price Setting"
    ''' <summary>
    ''' Unchecking zeroes the fee and ticks its lock; the fee box then becomes read-only and the
    ''' lock box disabled, the same state sbrResetPriceSetting sets at load.
    ''' </summary>
    Private Sub chkFee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProductFee.CheckedChanged
        If chkProductFee.Checked = False Then
            numFee.Text = 0
            chkLockFee.Checked = True
        End If
        numFee.ReadOnly = Not chkProductFee.Checked

        chkLockFee.Enabled = chkProductFee.Checked

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub numFee_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numFee.TextChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If

        ' sbrDataGuard runs on every text change, including the reformatting done by
        ' numFee_LostFocus and nudCurrencyDecimal_ValueChanged.
        Call sbrDataGuard()
    End Sub
    Private Sub numFee_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numFee.LostFocus
        ' CDec parses with the current culture, and the "n" format adds group separators, e.g.
        ' 1234.5 at 2 currency decimals shows as 1,234.50 in an en-US style culture.
        numFee.Text = Format(CDec(numFee.Text), "n" & nudCurrencyDecimal.Value.ToString)
    End Sub

    ''' <summary>
    ''' Checking reapplies the current percent precision before enabling; unchecking zeroes the
    ''' value and step and ticks the lock before the three controls are disabled.
    ''' </summary>
    Private Sub chkCharge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProductCharge.CheckedChanged
        If chkProductCharge.Checked = True Then
            Call sbrApplyPercentDecimal(nudPercentDecimal.Value)
        Else
            nudCharge.Value = 0
            nudChargeStep.Value = 0
            chkLockCharge.Checked = True
        End If

        nudCharge.Enabled = chkProductCharge.Checked
        nudChargeStep.Enabled = chkProductCharge.Checked
        chkLockCharge.Enabled = chkProductCharge.Checked

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudChargeStep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudChargeStep.ValueChanged
        ' The step spinner sets how far each arrow click moves the charge, e.g. a step of 0.5
        ' moves 10 to 10.5.
        nudCharge.Increment = nudChargeStep.Value

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Tax follows the same enable, zero and lock pattern as the charge handler.
    ''' </summary>
    Private Sub chkTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOfferTax.CheckedChanged
        If chkOfferTax.Checked = True Then
            Call sbrApplyPercentDecimal(nudPercentDecimal.Value)
        Else
            nudTax.Value = 0
            nudTaxStep.Value = 0
            chkLockTax.Checked = True
        End If

        nudTax.Enabled = chkOfferTax.Checked
        nudTaxStep.Enabled = chkOfferTax.Checked
        chkLockTax.Enabled = chkOfferTax.Checked

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudTaxStep_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTaxStep.ValueChanged
        ' A step of 0 leaves the tax arrows moving by nothing.
        nudTax.Increment = nudTaxStep.Value

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' GST follows the same pattern; unchecking leaves GST at 0 with its lock ticked.
    ''' </summary>
    Private Sub chkGST_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOfferGST.CheckedChanged
        If chkOfferGST.Checked = True Then
            Call sbrApplyPercentDecimal(nudPercentDecimal.Value)
        Else
            nudGST.Value = 0
            nudGSTStep.Value = 0
            chkLockGST.Checked = True
        End If

        nudGST.Enabled = chkOfferGST.Checked
        nudGSTStep.Enabled = chkOfferGST.Checked
        chkLockGST.Enabled = chkOfferGST.Checked

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudGSTStep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudGSTStep.ValueChanged
        nudGST.Increment = nudGSTStep.Value

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Discount follows the same pattern as charge, tax and GST.
    ''' </summary>
    Private Sub chkDiscount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrderDiscount.CheckedChanged
        If chkOrderDiscount.Checked = True Then
            Call sbrApplyPercentDecimal(nudPercentDecimal.Value)
        Else
            nudDiscount.Value = 0
            nudDiscountStep.Value = 0
            chkLockDiscount.Checked = True
        End If

        nudDiscount.Enabled = chkOrderDiscount.Checked
        nudDiscountStep.Enabled = chkOrderDiscount.Checked
        chkLockDiscount.Enabled = chkOrderDiscount.Checked

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudDiscountStep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDiscountStep.ValueChanged
        nudDiscount.Increment = nudDiscountStep.Value

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub nudPriceSetting_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Colours the sender only outside the range -100 to 1000, e.g. 1500 turns red and -150
        ' yellow; values inside the range leave BackColor unchanged.
        With CType(sender, System.Windows.Forms.NumericUpDown)
            Select Case .Value
                Case Is > 1000
                    .BackColor = Color.Red
                Case Is < -100
                    .BackColor = Color.Yellow
            End Select
        End With
    End Sub
#End Region

#Region "Period"
    Private Sub pcbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbPeriod.SelectedIndexChanged
        ' The start and end dates come from clsNebula for the period text and are joined with " ~
        ' ".
        infPeriod.Text = "Period: " & clsNebula.取時期之開始日(pcbPeriod.Text) & " ~ " & clsNebula.取時期之結束日(pcbPeriod.Text)

        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub pcbPeriod_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pcbPeriod.KeyUp
        ' Enables OK only when the trimmed typed text is a listed, non-empty period; any other
        ' text blanks the date range and disables OK, so btnOK_Click cannot store an unlisted
        ' period typed here.
        If pcbPeriod.Items.Contains(Trim(pcbPeriod.Text)) And Trim(pcbPeriod.Text) <> "" Then
            infPeriod.Text = "Period: " & clsNebula.取時期之開始日(pcbPeriod.Text) & " ~ " & clsNebula.取時期之結束日(pcbPeriod.Text)
            btnOK.Enabled = True
        Else
            infPeriod.Text = "Period: "
            btnOK.Enabled = False
        End If
    End Sub
#End Region

#Region "Lock Price Setting"
    ''' <summary>
    ''' Each lock caption is rebuilt from its price box caption whenever that caption changes, with
    ''' the translated word for Lock in front, but only once bNotInitialize is True.
    ''' </summary>
    Private Sub chkFee_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProductFee.TextChanged
        If bNotInitialize Then
            chkLockFee.Text = clsEagle.譯句子("Lock ") & chkProductFee.Text
        End If
    End Sub
    Private Sub chkCharge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProductCharge.TextChanged
        If bNotInitialize Then
            chkLockCharge.Text = clsEagle.譯句子("Lock ") & chkProductCharge.Text
        End If
    End Sub
    Private Sub chkTax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOfferTax.TextChanged
        If bNotInitialize Then
            chkLockTax.Text = clsEagle.譯句子("Lock ") & chkOfferTax.Text
        End If
    End Sub
    Private Sub chkGST_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOfferGST.TextChanged
        If bNotInitialize Then
            chkLockGST.Text = clsEagle.譯句子("Lock ") & chkOfferGST.Text
        End If
    End Sub
    Private Sub chkDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrderDiscount.TextChanged
        If bNotInitialize Then
            chkLockDiscount.Text = clsEagle.譯句子("Lock ") & chkOrderDiscount.Text
        End If
    End Sub
    ''' <summary>
    ''' The lock boxes and the four percent value spinners only mark the form changed.
    ''' </summary>
    Private Sub PriceSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockFee.CheckedChanged, chkLockCharge.CheckedChanged, chkLockTax.CheckedChanged, chkLockGST.CheckedChanged, chkLockDiscount.CheckedChanged, chkLockPayment.CheckedChanged, chkLockPrice.CheckedChanged, chkLockShip.CheckedChanged, nudCharge.ValueChanged, nudDiscount.ValueChanged, nudGST.ValueChanged, nudTax.ValueChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
#End Region

#Region "DateFormat"
    Private Sub dfbDateFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dfbDateFormat.SelectedIndexChanged, rfbReportDateFormat.SelectedIndexChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Length Unit"
    Private Sub radmmInch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radmm.CheckedChanged, radInch.CheckedChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
#End Region

#Region "Address Format"
    Private Sub afbAddressFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles afbAddressFormat.SelectedIndexChanged
        ' The chosen format's psDescription replaces any help tooltip that sbrScanControl set on
        ' this box.
        Me.ToolTip1.SetToolTip(Me.afbAddressFormat, Me.afbAddressFormat.psDescription)
    End Sub
#End Region

#Region "Change in controls"
    Private Sub chkShipToFromStock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShipToStock.CheckedChanged, chkShipFromStock.CheckedChanged, chkLockShipToStock.CheckedChanged, chkLockShipFromStock.CheckedChanged, chkAllowNegativeProductStock.CheckedChanged, chkAllowNegativeMaterialStock.CheckedChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub chkGeneral_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowToolTip.CheckedChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
    Private Sub txtReportFontName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportFontName.TextChanged
        If bNotInitialize = True Then
            bDataChanged = True
        End If
    End Sub
#End Region

    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' The help address is built from DOMAIN, PRODUCT_ID and PRODUCT_VERSION plus a fixed
            ' topic and page anchor; Process.Start hands it to the system's default handler.
            System.Diagnostics.Process.Start(mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=147#Open_Option")
        Catch ex As Exception
            ' If that fails, the same address is shown so the user can open it by hand.
            MsgBox("Error while open Web Browser, please visit '" & mdiBusinessSuite2.DOMAIN & "/?ProductID=" & mdiBusinessSuite2.PRODUCT_ID & _
             "&Version=" & mdiBusinessSuite2.PRODUCT_VERSION & "&TopicID=147#Open_Option' with other browser")
        End Try
    End Sub

    Private Sub cmnChangeLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnChangeLabel.Click
        Dim frmChangeLabel As New frmChangeLabel
        With frmChangeLabel
            .rfrmScannedForm = Me
            .ShowDialog()
            ' Runs only when the dialog returns new text; the affected control, short form and
            ' reverse flag go to clsMDI.翻譯影響的物件, then clsEagle is handed TRANSLATE_DATASET again.
            If .rsNewText <> "" Then
                clsMDI.翻譯影響的物件(Me, .rsAffectedControl, .rsNewText, .rsShortForm, .rbReverse)
                clsEagle.Translate = mdiBusinessSuite2.TRANSLATE_DATASET
            End If
            ' Dispose follows ShowDialog because a form shown modally is hidden, not disposed,
            ' when it closes.
            .Dispose()
        End With
    End Sub

    Private Sub cmnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnHelp.Click
        Dim frmHelp As New frmHelp
        With frmHelp
            ' The call comes before psHelpTipTitle and psHelpTipNote are read and copied into the
            ' dialog; the form name serves as both keys.
            clsEagle.讀幫助(Me.Name, Me.Name)
            .txtHelpTitle.Text = clsEagle.psHelpTipTitle
            .txtHelpNote.Text = clsEagle.psHelpTipNote
            ' The panel shows the company name looked up for ORGANIZATION_ID in the ORGANIZATION
            ' table.
            .pnlName.Text = clsEagle.取字串_依證(EagleClass.eTable.ORGANIZATION, mdiBusinessSuite2.ORGANIZATION_ID, EagleClass.eGetString.COMPANY_NAME)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            For Each ctlForm In Me.Controls
                ' Only direct children whose type is exactly GroupBox are passed on; controls
                ' outside a group box, or inside a GroupBox subclass, are skipped.
                If ctlForm.GetType Is GetType(GroupBox) Then
                    sbrScanGroupBoxMaintainOption(CType(ctlForm, GroupBox))
                End If
            Next

        Catch ex As Exception
            MsgBox(clsEagle.譯句子("Error during update Option.") & vbCrLf & ex.Message)
            Exit Sub
        End Try
        ' Reached only when the loop completed, so after an error message the window stays open
        ' with its changes still marked.
        bDataChanged = False
        ' Stores the period text as it is; the KeyUp handler keeps OK disabled while the typed
        ' text is not a listed period.
        mdiBusinessSuite2.DATA_PERIOD = pcbPeriod.Text
        mdiBusinessSuite2.SHOW_TOOL_TIP = chkShowToolTip.Checked

        ' bDataChanged is already False, so Closing asks nothing, removes the form from
        ' FORM_OPEN_ARRAYLIST and reapplies DATA_PERIOD if the text is listed.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Whether unsaved edits stop the window from closing is decided in frmOption_Closing.
        Me.Close()
    End Sub


#Region "Sub stuffs"
    ''' <summary>
    ''' Default state of the price group: every value box disabled or read-only and every lock
    ''' ticked; the fee, charge, tax, GST and discount locks are also disabled until their feature
    ''' box is checked.
    ''' </summary>
    Private Sub sbrResetPriceSetting()
        numFee.ReadOnly = True
        chkLockFee.Checked = True
        chkLockFee.Enabled = False

        nudCharge.Enabled = False
        nudChargeStep.Enabled = False
        chkLockCharge.Checked = True
        chkLockCharge.Enabled = False

        nudTax.Enabled = False
        nudTaxStep.Enabled = False
        chkLockTax.Checked = True
        chkLockTax.Enabled = False

        nudGST.Enabled = False
        nudGSTStep.Enabled = False
        chkLockGST.Checked = True
        chkLockGST.Enabled = False

        nudDiscount.Enabled = False
        nudDiscountStep.Enabled = False
        chkLockDiscount.Checked = True
        chkLockDiscount.Enabled = False

        ' The price, payment and ship locks are ticked but stay enabled.
        chkLockPrice.Checked = True
        chkLockPayment.Checked = True
        chkLockShip.Checked = True
    End Sub
    ''' <summary>
    ''' Applies one precision to all four percent spinners and their step spinners, and sets each
    ''' step's own increment to one unit in the last place, e.g. 2 gives DecimalPlaces 2 and
    ''' Increment 10^-2 = 0.01, while 0 gives an increment of 1.
    ''' </summary>
    Private Sub sbrApplyPercentDecimal(ByVal iPercentDecimal As Integer)
        nudCharge.DecimalPlaces = iPercentDecimal
        nudChargeStep.DecimalPlaces = iPercentDecimal
        nudChargeStep.Increment = 10 ^ (-iPercentDecimal)

        nudTax.DecimalPlaces = iPercentDecimal
        nudTaxStep.DecimalPlaces = iPercentDecimal
        nudTaxStep.Increment = 10 ^ (-iPercentDecimal)

        nudGST.DecimalPlaces = iPercentDecimal
        nudGSTStep.DecimalPlaces = iPercentDecimal
        nudGSTStep.Increment = 10 ^ (-iPercentDecimal)

        nudDiscount.DecimalPlaces = iPercentDecimal
        nudDiscountStep.DecimalPlaces = iPercentDecimal
        nudDiscountStep.Increment = 10 ^ (-iPercentDecimal)
    End Sub


#End Region

End Class
