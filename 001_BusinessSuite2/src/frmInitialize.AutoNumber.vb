' Loads, shows and checks the automatic numbering settings for employees, item codes and each kind
' of document on this form. sbrConvertInitialize reads each setting through clsEagle, caches its
' first number, prefix length and digit length in form-level fields, and fills the matching prefix
' and digit boxes. sbrCheckStartUse passes those cached values back to clsEagle and locks a kind's
' boxes when the next number returned differs from the cached first number, so it must run after
' sbrConvertInitialize. fxDataError and sbrDataGuard then validate the inputs, enable or disable
' btnOK, and set whether the item code boxes can be edited.
Imports NebulaClassLibrary

Partial Public Class frmInitialize
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one block per numbering kind, each with the same steps: read the setting for the
    ''' current organization, cache psFirstNo, piPrefixLength and piDigitLength, then split the
    ''' first number into the prefix and digit boxes or fall back to defaults.
    ''' </summary>
    Private Sub sbrConvertInitialize()
        ' Each block reads psFirstNo, piPrefixLength, piDigitLength and pbDataRead straight after
        ' its own 讀自動號碼 call, so these properties must reflect the latest call before the next
        ' block replaces them.
        With clsEagle
            .讀自動號碼("Employee No", mdiBusinessSuite2.ORGANIZATION_ID)
            ' The three values are cached even when pbDataRead is False, and sbrCheckStartUse
            ' later passes them to clsEagle whatever their contents.
            sFirstEmployeeNo = .psFirstNo
            iPrefixEmployeeNoLen = .piPrefixLength
            iDigitEmployeeNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixEmployeeNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                ' The digits start two characters after the prefix, so those two characters never
                ' reach either box. With a prefix length of 1 and a digit length of 4, a
                ' nine-character first number gives the prefix from index 0 to 0 and the digits
                ' from index 3 to 6. Substring throws if psFirstNo is shorter than prefix length +
                ' 2 + digit length.
                numDigitEmployeeNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                ' With no stored setting, the boxes show a one-letter prefix and a four-digit
                ' start. The other document kinds below default to six digits.
                txtPrefixEmployeeNo.Text = "E"
                numDigitEmployeeNo.Text = "0001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Item Code", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstItemCode = .psFirstNo
            iPrefixItemCodeLen = .piPrefixLength
            iDigitItemCodeLen = .piDigitLength
            ' Auto item code counts as set up only if a row was read and it has a positive digit
            ' length, so a stored setting with zero digits shows the checkbox unchecked.
            If .pbDataRead And iDigitItemCodeLen > 0 Then
                chkAutoItemCode.Checked = True
                txtPrefixItemCode.Text = .psFirstNo.Substring(0, .piPrefixLength)
                ' Unlike the other kinds, item code digits follow the prefix directly with no
                ' two-character gap. For example, a first number of six characters with a prefix
                ' length of 2 and a digit length of 4 splits into characters 0 to 1 and 2 to 5.
                numDigitItemCode.Text = .psFirstNo.Substring(.piPrefixLength, .piDigitLength)
            Else
                ' Without a usable setting, auto item code is turned off and the prefix is left
                ' blank instead of getting a default letter.
                chkAutoItemCode.Checked = False
                txtPrefixItemCode.Text = ""
                numDigitItemCode.Text = "0001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Offer No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstOfferNo = .psFirstNo
            iPrefixOfferNoLen = .piPrefixLength
            iDigitOfferNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixOfferNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                ' The offer number uses the same prefix, two-character gap and digits layout as
                ' the employee number. The blocks below repeat it for each document kind, each
                ' with its own lookup key and default prefix letter.
                numDigitOfferNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixOfferNo.Text = "F"
                numDigitOfferNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Purchase No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstPurchaseNo = .psFirstNo
            iPrefixPurchaseNoLen = .piPrefixLength
            iDigitPurchaseNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixPurchaseNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitPurchaseNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixPurchaseNo.Text = "P"
                numDigitPurchaseNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Delivery No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstDeliveryNo = .psFirstNo
            iPrefixDeliveryNoLen = .piPrefixLength
            iDigitDeliveryNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixDeliveryNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitDeliveryNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixDeliveryNo.Text = "D"
                numDigitDeliveryNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Invoice No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstInvoiceNo = .psFirstNo
            iPrefixInvoiceNoLen = .piPrefixLength
            iDigitInvoiceNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixInvoiceNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitInvoiceNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixInvoiceNo.Text = "I"
                numDigitInvoiceNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Sale No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstSaleNo = .psFirstNo
            iPrefixSaleNoLen = .piPrefixLength
            iDigitSaleNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixSaleNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitSaleNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixSaleNo.Text = "S"
                numDigitSaleNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Receipt No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstReceiptNo = .psFirstNo
            iPrefixReceiptNoLen = .piPrefixLength
            iDigitReceiptNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixReceiptNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitReceiptNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixReceiptNo.Text = "R"
                numDigitReceiptNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Payment Voucher No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstPaymentVoucherNo = .psFirstNo
            iPrefixPaymentVoucherNoLen = .piPrefixLength
            iDigitPaymentVoucherNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixPaymentVoucherNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitPaymentVoucherNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixPaymentVoucherNo.Text = "V"
                numDigitPaymentVoucherNo.Text = "000001"
            End If
        End With
        With clsEagle
            ' The discrepancy, debit, return and dispose settings are read here in the same way as
            ' the others. sbrCheckStartUse later checks them with separate clsEagle methods
            ' instead of a table enum.
            .讀自動號碼("Discrepancy No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstDiscrepancyNo = .psFirstNo
            iPrefixDiscrepancyNoLen = .piPrefixLength
            iDigitDiscrepancyNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixDiscrepancyNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitDiscrepancyNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixDiscrepancyNo.Text = "Y"
                numDigitDiscrepancyNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Debit No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstDebitNo = .psFirstNo
            iPrefixDebitNoLen = .piPrefixLength
            iDigitDebitNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixDebitNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitDebitNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixDebitNo.Text = "B"
                numDigitDebitNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Return No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstReturnNo = .psFirstNo
            iPrefixReturnNoLen = .piPrefixLength
            iDigitReturnNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixReturnNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitReturnNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixReturnNo.Text = "T"
                numDigitReturnNo.Text = "000001"
            End If
        End With
        With clsEagle
            .讀自動號碼("Dispose No", mdiBusinessSuite2.ORGANIZATION_ID)
            sFirstDisposeNo = .psFirstNo
            iPrefixDisposeNoLen = .piPrefixLength
            iDigitDisposeNoLen = .piDigitLength
            If .pbDataRead Then
                txtPrefixDisposeNo.Text = .psFirstNo.Substring(0, .piPrefixLength)
                numDigitDisposeNo.Text = .psFirstNo.Substring(.piPrefixLength + 2, .piDigitLength)
            Else
                txtPrefixDisposeNo.Text = "L"
                ' Each default prefix letter differs from every other kind's default, and each
                ' document kind defaults to six digits.
                numDigitDisposeNo.Text = "000001"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets, for each numbering kind, whether its prefix and digit boxes can be edited. It relies
    ''' on the first numbers and lengths that sbrConvertInitialize cached, so calling it first would
    ''' pass empty or zero values to clsEagle.
    ''' </summary>
    Private Sub sbrCheckStartUse()

        ' Prefix is not available change after start use
        If clsEagle.取下號碼(EagleClass.eTable.EMPLOYEE, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixEmployeeNoLen, iDigitEmployeeNoLen, sFirstEmployeeNo) = sFirstEmployeeNo Then
            ' The boxes stay editable only while the next number clsEagle returns still equals the
            ' cached first number. Any other result makes them read-only.
            txtPrefixEmployeeNo.ReadOnly = False
            numDigitEmployeeNo.ReadOnly = False
        Else
            txtPrefixEmployeeNo.ReadOnly = True
            numDigitEmployeeNo.ReadOnly = True
        End If
        ' Item codes are checked with 查已開始 on the ITEM table instead of by comparing the next
        ' number, and that check does not depend on the organization.
        If clsEagle.查已開始(EagleClass.eTable.ITEM, 0, EagleClass.eStarted.STANDARD) Then
            chkAutoItemCode.Enabled = False
            txtPrefixItemCode.ReadOnly = True
            numDigitItemCode.ReadOnly = True
        Else
            ' This branch only re-enables the checkbox. Whether the item code boxes can be edited
            ' is decided by sbrDataGuard from the checkbox state.
            chkAutoItemCode.Enabled = True
        End If
        ' Each comparison from here on passes the same prefix length, digit length and first
        ' number that were cached for that kind, so a mismatch between them would change which
        ' boxes get locked.
        If clsEagle.取下號碼(EagleClass.eTable.OFFER, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixOfferNoLen, iDigitOfferNoLen, sFirstOfferNo) = sFirstOfferNo Then
            txtPrefixOfferNo.ReadOnly = False
            numDigitOfferNo.ReadOnly = False
        Else
            txtPrefixOfferNo.ReadOnly = True
            numDigitOfferNo.ReadOnly = True
        End If
        If clsEagle.取下號碼(EagleClass.eTable.PURCHASEORDERINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixPurchaseNoLen, iDigitPurchaseNoLen, sFirstPurchaseNo) = sFirstPurchaseNo Then
            txtPrefixPurchaseNo.ReadOnly = False
            numDigitPurchaseNo.ReadOnly = False
        Else
            txtPrefixPurchaseNo.ReadOnly = True
            numDigitPurchaseNo.ReadOnly = True
        End If
        If clsEagle.取下號碼(EagleClass.eTable.DELIVERYORDERINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixDeliveryNoLen, iDigitDeliveryNoLen, sFirstDeliveryNo) = sFirstDeliveryNo Then
            txtPrefixDeliveryNo.ReadOnly = False
            numDigitDeliveryNo.ReadOnly = False
        Else
            txtPrefixDeliveryNo.ReadOnly = True
            numDigitDeliveryNo.ReadOnly = True
        End If
        If clsEagle.取下號碼(EagleClass.eTable.CUSTOMERINVOICEINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixInvoiceNoLen, iDigitInvoiceNoLen, sFirstInvoiceNo) = sFirstInvoiceNo Then
            txtPrefixInvoiceNo.ReadOnly = False
            numDigitInvoiceNo.ReadOnly = False
        Else
            txtPrefixInvoiceNo.ReadOnly = True
            numDigitInvoiceNo.ReadOnly = True
        End If
        If clsEagle.取下號碼(EagleClass.eTable.PRODUCTSALEINSTRUCTION, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixSaleNoLen, iDigitSaleNoLen, sFirstSaleNo) = sFirstSaleNo Then
            txtPrefixSaleNo.ReadOnly = False
            numDigitSaleNo.ReadOnly = False
        Else
            txtPrefixSaleNo.ReadOnly = True
            numDigitSaleNo.ReadOnly = True
        End If
        If clsEagle.取下號碼(EagleClass.eTable.RECEIPT, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixReceiptNoLen, iDigitReceiptNoLen, sFirstReceiptNo) = sFirstReceiptNo Then
            txtPrefixReceiptNo.ReadOnly = False
            numDigitReceiptNo.ReadOnly = False
        Else
            txtPrefixReceiptNo.ReadOnly = True
            numDigitReceiptNo.ReadOnly = True
        End If
        If clsEagle.取下號碼(EagleClass.eTable.PAYMENTVOUCHER, mdiBusinessSuite2.ORGANIZATION_ID, iPrefixPaymentVoucherNoLen, iDigitPaymentVoucherNoLen, sFirstPaymentVoucherNo) = sFirstPaymentVoucherNo Then
            txtPrefixPaymentVoucherNo.ReadOnly = False
            numDigitPaymentVoucherNo.ReadOnly = False
        Else
            txtPrefixPaymentVoucherNo.ReadOnly = True
            numDigitPaymentVoucherNo.ReadOnly = True
        End If
        ' Discrepancy, debit, return and dispose numbers each use their own clsEagle method with
        ' no table enum, but follow the same equal-means-editable rule.
        If clsEagle.取下差異號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixDiscrepancyNoLen, iDigitDiscrepancyNoLen, sFirstDiscrepancyNo) = sFirstDiscrepancyNo Then
            txtPrefixDiscrepancyNo.ReadOnly = False
            numDigitDiscrepancyNo.ReadOnly = False
        Else
            txtPrefixDiscrepancyNo.ReadOnly = True
            numDigitDiscrepancyNo.ReadOnly = True
        End If
        If clsEagle.取下索款號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixDebitNoLen, iDigitDebitNoLen, sFirstDebitNo) = sFirstDebitNo Then
            txtPrefixDebitNo.ReadOnly = False
            numDigitDebitNo.ReadOnly = False
        Else
            txtPrefixDebitNo.ReadOnly = True
            numDigitDebitNo.ReadOnly = True
        End If
        If clsEagle.取下退還號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixReturnNoLen, iDigitReturnNoLen, sFirstReturnNo) = sFirstReturnNo Then
            txtPrefixReturnNo.ReadOnly = False
            numDigitReturnNo.ReadOnly = False
        Else
            txtPrefixReturnNo.ReadOnly = True
            numDigitReturnNo.ReadOnly = True
        End If
        ' After this last check, every numbering kind except item code has its boxes set editable
        ' or read-only.
        If clsEagle.取下破棄號碼(mdiBusinessSuite2.ORGANIZATION_ID, iPrefixDisposeNoLen, iDigitDisposeNoLen, sFirstDisposeNo) = sFirstDisposeNo Then
            txtPrefixDisposeNo.ReadOnly = False
            numDigitDisposeNo.ReadOnly = False
        Else
            txtPrefixDisposeNo.ReadOnly = True
            numDigitDisposeNo.ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any required text box is blank or holds only spaces, any numeric control
    ''' reports IsError, or any digit box holds something that is not a number.
    ''' </summary>
    Private Function fxDataError() As Boolean

        ' VB's Or and And do not short-circuit, so every control in this list is queried each
        ' time. The item code digit box counts as an error only while auto item code is checked,
        ' because otherwise its value is not used.
        If Trim(txtUnitSign.Text) = "" Or _
            Trim(txtSymbol.Text) = "" Or _
            Trim(txtCurrencyName.Text) = "" Or _
            Trim(txtPaymentMode.Text) = "" Or _
            Trim(txtShipMethod.Text) = "" Or _
            nudPaymentCharge.IsError Or _
            nudPaymentTerm.IsError Or _
            nudShipCharge.IsError Or _
            numDigitEmployeeNo.NotNumber Or _
            (numDigitItemCode.NotNumber And chkAutoItemCode.Checked) Or _
            numDigitOfferNo.NotNumber Or _
            numDigitPurchaseNo.NotNumber Or _
            numDigitDeliveryNo.NotNumber Or _
            numDigitInvoiceNo.NotNumber Or _
            numDigitSaleNo.NotNumber Or _
            numDigitReceiptNo.NotNumber Or _
            numDigitPaymentVoucherNo.NotNumber Or _
            numDigitDiscrepancyNo.NotNumber Or _
            numDigitDebitNo.NotNumber Or _
            numDigitReturnNo.NotNumber Or _
            numDigitDisposeNo.NotNumber Then
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Re-evaluates the form after input changes. It enables btnOK only while the data has no
    ''' error, and lets the item code boxes be edited only while that is allowed.
    ''' </summary>
    Private Sub sbrDataGuard()

        ' btnOK is updated only while bNotInitialize is True. Otherwise its enabled state is left
        ' as it was.
        If bNotInitialize Then
            If fxDataError() Then
                btnOK.Enabled = False
            Else
                btnOK.Enabled = True
            End If
        End If
        ' Because And does not short-circuit, 查已開始 is called on every run even when the checkbox
        ' is unchecked. The boxes can be edited only when the checkbox is ticked and the ITEM
        ' table is not yet started. In every other case, including once items exist, they stay
        ' read-only.
        If chkAutoItemCode.Checked And Not clsEagle.查已開始(EagleClass.eTable.ITEM, 0, EagleClass.eStarted.STANDARD) Then
            txtPrefixItemCode.ReadOnly = False
            numDigitItemCode.ReadOnly = False
        Else
            txtPrefixItemCode.ReadOnly = True
            numDigitItemCode.ReadOnly = True
        End If

    End Sub

End Class
