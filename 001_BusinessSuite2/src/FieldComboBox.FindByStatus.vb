' Translates filter choices set in the designer or in code into SQL condition fragments. Each
' write-only property takes an eBoolean or a Date and stores a text fragment, usually starting
' with " AND ", in one of the fsFind... fields. Several setters pick the column name from the
' current _DisplayField when they run, so _DisplayField must already hold its final value before
' these properties are assigned. A fragment is not rebuilt if _DisplayField changes later. The
' Category and Description attributes group these properties under "_Find" in the designer's
' property grid and give each one its help text.
Imports System.ComponentModel
Partial Public Class FieldComboBox
    Inherits ComboBox

    ''' <summary>
    ''' Sets a document-completion filter whose column depends on the displayed field. None clears
    ''' the filter, Yes asks for completed rows and No asks for uncompleted rows.
    ''' </summary>
    <Description("Find by Done for Bill, Invoice, Payment, Collection")>
    <Category("_Find")>
    Public WriteOnly Property FindByDone As eBoolean
        Set(value As eBoolean)
            ' None empties the fragment, so the completion filter adds no condition at all.
            If value = eBoolean.None Then
                fsFindDone = ""
            Else
                ' Yes maps to 1 and No maps to 0. These are the flag values written into the SQL
                ' text below.
                iDone = IIf(value = eBoolean.Yes, 1, 0)
                ' If _DisplayField matches none of these cases, fsFindDone keeps whatever it held
                ' before. It is neither cleared nor rebuilt.
                Select Case _DisplayField
                    Case eField.SupplierWithReceiveUnPaid
                        ' For the unpaid list, the No case also accepts NULL. A plain "=0" test
                        ' would drop rows whose payment flag was never set, because NULL = 0 is
                        ' not true in SQL.
                        If iDone = 1 Then
                            fsFindDone = " AND BillPaymentDone =1"
                        Else
                            fsFindDone = " AND (BillPaymentDone =0 OR BillPaymentDone IS NULL) "
                        End If
                    Case eField.SupplierWithReceive
                        fsFindDone = " AND BillDone =" & iDone
                    Case eField.SupplierWithBuy
                        fsFindDone = " AND BuyPaymentDone =" & iDone

                    Case eField.SupplierWithBillDebit
                        fsFindDone = " AND BillPaymentDone =" & iDone
                    Case eField.CustomerWithDeliveryUnCollect
                        ' Works like the unpaid supplier case. Not-collected means either 0 or
                        ' NULL, while collected must be exactly 1.
                        If iDone = 1 Then
                            fsFindDone = " AND CollectionDone =1"
                        Else
                            fsFindDone = " AND (CollectionDone =0 OR CollectionDone IS NULL) "
                        End If
                    Case eField.CustomerWithDelivery
                        fsFindDone = " AND InvoiceDone =" & iDone
                    Case eField.CustomerWithInvoice
                        fsFindDone = " AND CollectionDone =" & iDone
                    Case eField.CustomerWithSale
                        fsFindDone = " AND SaleCollectionDone =" & iDone

                        'Operation
                    Case eField.ReceiveNo
                        ' The receive and delivery number lists test the instance-level flags
                        ' (InstBillDone, InstInvoiceDone) rather than the header flags used by the
                        ' supplier and customer lists.
                        fsFindDone = " AND InstBillDone =" & iDone
                    Case eField.BuyNo
                        fsFindDone = " AND BuyPaymentDone =" & iDone
                    Case eField.DiscrepancyNo
                        fsFindClear = " AND BillDone =" & iDone
                    Case eField.MaterialReturnNo
                        fsFindDone = " AND BillDone =" & iDone
                    Case eField.MaterialDisposeNo
                        fsFindDone = " AND BillDone =" & iDone
                    Case eField.MaterialReplaceNo
                        fsFindDone = " AND BillDone =" & iDone
                    Case eField.BillDebitNo
                        fsFindDone = " AND BillPaymentDone =" & iDone
                    Case eField.OrderNoCollectionDone
                        ' The order number list treats a NULL CollectionDone as not collected,
                        ' like the customer uncollected list.
                        If iDone = 1 Then
                            fsFindDone = " AND CollectionDone =1"
                        Else
                            fsFindDone = " AND (CollectionDone =0 OR CollectionDone IS NULL) "
                        End If
                    Case eField.DeliveryNo
                        fsFindDone = " AND InstInvoiceDone =" & iDone
                    Case eField.InvoiceNo
                        fsFindDone = " AND CollectionDone =" & iDone
                    Case eField.SaleNo
                        fsFindDone = " AND SaleCollectionDone =" & iDone
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets the clearance filter in the same way as FindByDone, but writes fsFindClear. Only the
    ''' purchase, discrepancy, return and order related fields produce a condition.
    ''' </summary>
    <Description("Find by Clearred for Operation")>
    <Category("_Find")>
    Public WriteOnly Property FindByClear As eBoolean
        Set(value As eBoolean)
            If value = eBoolean.None Then
                fsFindClear = ""
            Else
                iClear = IIf(value = eBoolean.Yes, 1, 0)
                ' Supplier discrepancy and supplier return both test DiscrepancyClear. The
                ' operation number lists test the instance-level clear flags. Any other field
                ' leaves fsFindClear unchanged.
                Select Case _DisplayField
                    Case eField.SupplierWithPurchase
                        fsFindClear = " AND PurchaseClear =" & iClear
                    Case eField.SupplierWithDiscrepancy
                        fsFindClear = " AND DiscrepancyClear =" & iClear
                    Case eField.SupplierWithReturn
                        fsFindClear = " AND DiscrepancyClear =" & iClear
                    Case eField.CustomerWithOrder
                        fsFindClear = " AND OrderClear =" & iClear

                        'Operation
                    Case eField.PurchaseNo
                        fsFindClear = " AND PurchaseInstClear =" & iClear
                    Case eField.OrderNo
                        fsFindClear = " AND OrderInstClear =" & iClear
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the setters above, this filter does not depend on _DisplayField. The same
    ''' IntangibleItem column is used for every list.
    ''' </summary>
    <Description("Find Only Intangible Item (True)")>
    <Category("_Find")>
    Public WriteOnly Property FindByIntangibleItem As eBoolean
        Set(value As eBoolean)
            ' Each of None, Yes and No has its own case. With "=0" for No, rows where
            ' IntangibleItem is NULL match neither Yes nor No; they appear only when the filter is
            ' None.
            Select Case value
                Case eBoolean.None
                    fsFindIntangibleItem = ""
                Case eBoolean.Yes
                    fsFindIntangibleItem = " AND IntangibleItem =1 "
                Case eBoolean.No
                    fsFindIntangibleItem = " AND IntangibleItem =0 "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Works like the intangible-item filter, on the ChequeBook column, and likewise ignores
    ''' _DisplayField.
    ''' </summary>
    <Category("_Find")>
    <Description("Find Only ChequeBook (True)")>
    Public WriteOnly Property FindByChequeBook As eBoolean
        Set(value As eBoolean)
            Select Case value
                Case eBoolean.None
                    fsFindChequeBook = ""
                Case eBoolean.Yes
                    fsFindChequeBook = " AND ChequeBook =1 "
                Case eBoolean.No
                    fsFindChequeBook = " AND ChequeBook =0 "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Splits rows on whether WebSite holds text. None applies no filter.
    ''' </summary>
    <Description("Find Only with WebSite (True), No WebSite (False) or Both (None)")>
    <Category("_Find")>
    Public WriteOnly Property FindByWebSite As eBoolean
        Set(value As eBoolean)
            Select Case value
                Case eBoolean.None
                    fsFindWebSite = ""
                Case eBoolean.Yes
                    ' An empty string counts as "no website". In SQL, a NULL WebSite fails both
                    ' <>'' and ='', so such rows appear only when the filter is None.
                    fsFindWebSite = " AND WebSite <>'' "
                Case eBoolean.No
                    fsFindWebSite = " AND WebSite ='' "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Filters discrepancy rows on the ToDebit flag. The three ToDebit, ToReturn, ToDispose and
    ''' ToReplace setters that follow share one pattern: None clears the fragment, and Yes or No
    ''' becomes 1 or 0.
    ''' </summary>
    <Description("Find by Discrepancy Type")>
    <Category("_Find")>
    Public WriteOnly Property FindByToDebitCredit As eBoolean
        Set(ByVal value As eBoolean)
            If value = eBoolean.None Then
                fsFindToDebitCredit = ""
            Else
                iToDebitCredit = IIf(value = eBoolean.Yes, 1, 0)
                ' Only the two supplier discrepancy lists and the discrepancy number list add the
                ' condition. For other fields the previous fsFindToDebitCredit stays as it was.
                Select Case _DisplayField
                    Case eField.SupplierWithDiscrepancyUnPaid
                        fsFindToDebitCredit = " AND ToDebit =" & iToDebitCredit
                    Case eField.SupplierWithDiscrepancy
                        fsFindToDebitCredit = " AND ToDebit =" & iToDebitCredit

                        'Operation
                    Case eField.DiscrepancyNo
                        fsFindToDebitCredit = " AND ToDebit =" & iToDebitCredit
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as FindByToDebitCredit, applied to the ToReturn column, with its value held in
    ''' iToReturn.
    ''' </summary>
    <Description("Find by Discrepancy Type")>
    <Category("_Find")>
    Public WriteOnly Property FindByToReturn As eBoolean
        Set(ByVal value As eBoolean)
            If value = eBoolean.None Then
                fsFindToReturn = ""
            Else
                iToReturn = IIf(value = eBoolean.Yes, 1, 0)
                Select Case _DisplayField
                    Case eField.SupplierWithDiscrepancyUnPaid
                        fsFindToReturn = " AND ToReturn =" & iToReturn
                    Case eField.SupplierWithDiscrepancy
                        fsFindToReturn = " AND ToReturn =" & iToReturn

                        'Operation
                    Case eField.DiscrepancyNo
                        fsFindToReturn = " AND ToReturn =" & iToReturn
                End Select
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same pattern as FindByToDebitCredit, applied to the ToDispose column, with its value held in
    ''' iToDispose.
    ''' </summary>
    <Category("_Find")>
    <Description("Find by Discrepancy Type")>
    Public WriteOnly Property FindByToDispose As eBoolean
        Set(ByVal value As eBoolean)
            If value = eBoolean.None Then
                fsFindToDispose = ""
            Else
                iToDispose = IIf(value = eBoolean.Yes, 1, 0)
                Select Case _DisplayField
                    Case eField.SupplierWithDiscrepancyUnPaid
                        fsFindToDispose = " AND ToDispose =" & iToDispose
                    Case eField.SupplierWithDiscrepancy
                        fsFindToDispose = " AND ToDispose =" & iToDispose

                        'Operation
                    Case eField.DiscrepancyNo
                        fsFindToDispose = " AND ToDispose =" & iToDispose
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as FindByToDebitCredit, applied to the ToReplace column, with its value held in
    ''' iToReplace.
    ''' </summary>
    <Description("Find by Discrepancy Type")>
    <Category("_Find")>
    Public WriteOnly Property FindByToReplace As eBoolean
        Set(ByVal value As eBoolean)
            If value = eBoolean.None Then
                fsFindToReplace = ""
            Else
                iToReplace = IIf(value = eBoolean.Yes, 1, 0)
                Select Case _DisplayField
                    Case eField.SupplierWithDiscrepancyUnPaid
                        fsFindToReplace = " AND ToReplace =" & iToReplace
                    Case eField.SupplierWithDiscrepancy
                        fsFindToReplace = " AND ToReplace =" & iToReplace

                        'Operation
                    Case eField.DiscrepancyNo
                        fsFindToReplace = " AND ToReplace =" & iToReplace
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tells bills from debit notes by whether DebitNo is filled. Yes keeps rows with an empty
    ''' DebitNo (bills), and No keeps rows with one (debit notes).
    ''' </summary>
    <Description("Find Only Bill No (True), Debit No (False) or Both (None)")>
    <Category("_Find")>
    Public WriteOnly Property FindByBill As eBoolean
        Set(value As eBoolean)
            Select Case value
                Case eBoolean.None
                    fsFindBill = ""
                Case eBoolean.Yes
                    fsFindBill = " AND DebitNo ='' "
                Case eBoolean.No
                    fsFindBill = " AND DebitNo <>'' "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Tells plain receives from discrepancy-linked ones through DiscrepancyInstID. Yes requires it
    ''' to be 0, and No requires it to be greater than 0.
    ''' </summary>
    <Category("_Find")>
    <Description("Find Only Receive No (True), Discrepancy No (False) or Both (None)")>
    Public WriteOnly Property FindByReceive As eBoolean
        Set(value As eBoolean)
            Select Case value
                Case eBoolean.None
                    fsFindReceive = ""
                Case eBoolean.Yes
                    fsFindReceive = " AND DiscrepancyInstID =0 "
                Case eBoolean.No
                    fsFindReceive = " AND DiscrepancyInstID >0 "
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Keeps quotes or offers that are valid on the given day. The start date must be on or before
    ''' that day, and the WETill date on or after it.
    ''' </summary>
    <Description("Find on particular date")>
    <Category("_Find")>
    Public WriteOnly Property FindByDateAsAt As Date
        Set(value As Date)
            ' For a Date, comparing with Nothing tests against the default value Date.MinValue.
            ' Assigning Nothing or an unset Date therefore clears the filter instead of building a
            ' condition.
            If value <> Nothing Then
                Select Case _DisplayField
                    Case eField.SupplierWithQuote
                        ' value.Date removes the time of day. The format "yyy" writes the year
                        ' with at least three digits, so a four-digit year appears in full as in
                        ' yyyy-MM-dd. The same day is used on both sides of the range test.
                        fsFindDateAsAt = " AND (QuoteDate <= '" & value.Date.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & value.Date.ToString("yyy-MM-dd") & "') "
                    Case eField.SupplierWithQuotePurchase
                        ' This fragment and the CustomerWithOfferOrder one start without " AND ",
                        ' unlike the other cases in this setter.
                        fsFindDateAsAt = " (QuoteDate <= '" & value.Date.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & value.Date.ToString("yyy-MM-dd") & "') "
                    Case eField.CustomerWithOffer
                        fsFindDateAsAt = " AND (OfferDate <= '" & value.Date.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & value.Date.ToString("yyy-MM-dd") & "') "
                    Case eField.CustomerWithOfferOrder
                        fsFindDateAsAt = " (OfferDate <= '" & value.Date.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & value.Date.ToString("yyy-MM-dd") & "') "

                        'Operation
                    Case eField.QuoteNo
                        fsFindDateAsAt = " AND (QuoteDate <= '" & value.Date.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & value.Date.ToString("yyy-MM-dd") & "') "
                    Case eField.OfferNo
                        fsFindDateAsAt = " AND (OfferDate <= '" & value.Date.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & value.Date.ToString("yyy-MM-dd") & "') "
                End Select
            Else
                fsFindDateAsAt = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Filters a document list to a single date on the date column that matches _DisplayField. The
    ''' raw value is also kept in _FindByDate.
    ''' </summary>
    <Description("Find on particular date")>
    <Category("_Find")>
    Public WriteOnly Property FindByDate As Date
        Set(value As Date)
            ' The value is saved before the Nothing check, so clearing the filter also stores
            ' Nothing in _FindByDate.
            _FindByDate = value
            If value <> Nothing Then
                ' The result goes into fsFindPeriod. Fields that are not listed, including every
                ' supplier-level and customer-level list, leave fsFindPeriod unchanged.
                Select Case _DisplayField
                    'Supplier

                    'Operation
                    Case eField.PurchaseNo
                        fsFindPeriod = " AND PurchaseDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.PurchaseNoToBill
                        fsFindPeriod = " AND PurchaseDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.ReceiveNo
                        fsFindPeriod = " AND ReceiveDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.ReceiveNoToBill
                        fsFindPeriod = " AND ReceiveDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.BuyNo
                        fsFindPeriod = " AND BuyDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DiscrepancyNo
                        fsFindPeriod = " AND DiscrepancyDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialReturnNo
                        fsFindPeriod = " AND ReturnDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialDisposeNo
                        fsFindPeriod = " AND DisposeDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.MaterialReplaceNo
                        fsFindPeriod = " AND ReplaceDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.BillDebitNo
                        fsFindPeriod = " AND BillDate = '" & value.Date.ToString("yyy-MM-dd") & "' "

                        'Customer

                        'Operation
                    Case eField.OrderNo
                        fsFindPeriod = " AND OrderDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.OrderNoToInvoice
                        fsFindPeriod = " AND OrderDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DeliveryNo
                        fsFindPeriod = " AND DeliveryDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.DeliveryNoToInvoice
                        fsFindPeriod = " AND DeliveryDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.InvoiceNo
                        fsFindPeriod = " AND InvoiceDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.SaleNo
                        fsFindPeriod = " AND SaleDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                    Case eField.VoucherNo
                        fsFindPeriod = " AND VoucherDate = '" & value.Date.ToString("yyy-MM-dd") & "' "
                End Select
            Else
                fsFindPeriod = ""
            End If

            ' Setting a single date always resets the from and till dates, even when the value is
            ' Nothing. A single-day filter and a date range are therefore never held together.
            _FindFromDate = Nothing
            _FindTillDate = Nothing
        End Set
    End Property

End Class
