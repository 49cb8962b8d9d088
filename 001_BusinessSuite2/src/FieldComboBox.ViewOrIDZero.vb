' Builds small SQL condition fragments from write-only properties and stores them in the combo
' box's filter fields. Each fragment starts with " AND " or " OR " so it can be appended to a
' larger WHERE clause, and an empty string means no condition. Every setter works in two steps: it
' first computes the fragment from the value, then checks _DisplayField and calls the view routine
' tied to that display mode. Because that second step reads _DisplayField, set the display field
' before these properties if the change should show at once; for any other display field the
' fragment is only stored. ViewByPaid and ViewByCollected also use _DisplayField to choose which
' column to test, so for them the order of assignment affects the fragment itself.
Imports System.ComponentModel
Imports NebulaClassLibrary
Partial Public Class FieldComboBox
    Inherits ComboBox

    ''' <summary>
    ''' The Category and Description attributes only label the property for design-time tools and
    ''' play no part in the query. Like every property in this class it is write-only, so the number
    ''' that was set cannot be read back; only the derived fragment is kept.
    ''' </summary>
    <Description("View by FormType - ReportID"), Category("_View")> _
    Public WriteOnly Property ViewByReportIDMid() As Integer
        Set(ByVal value As Integer)
            ' 0 and two negative codes are sentinels, and any other value becomes an equality
            ' test. For example, 0 gives no condition, -2 gives ReportID =0, -3 gives ReportID >0,
            ' and 7 gives " AND ReportID = 7". A value such as -1 is not special and yields
            ' ReportID = -1.
            Select Case value
                Case 0
                    Me.vsViewByReportIDMid = ""
                Case -2
                    Me.vsViewByReportIDMid = " AND ReportID =0 "
                Case -3
                    Me.vsViewByReportIDMid = " AND ReportID >0 "
                Case Else
                    ' The value is an Integer, so it is inserted without quotes and needs no
                    ' escaping.
                    Me.vsViewByReportIDMid = " AND ReportID = " + value.ToString
            End Select

            ' Only the two account display modes re-run a view routine here. For any other display
            ' field the new ReportID fragment is stored but nothing is refreshed.
            Select Case Me._DisplayField
                Case eField.AccountNo
                    Me.sbrViewAccount()
                Case eField.AccountWithTransact
                    Me.sbrViewAccountWithTransact()
            End Select
        End Set
    End Property

    <Category("_View")> _
    <Description("View by CompanyCode or Name - Center")> _
    Public WriteOnly Property ViewByCompanyCodeName() As String
        Set(ByVal value As String)
            ' An empty string clears the filter. Otherwise the text is matched as a prefix of
            ' either CompanyCode or CompanyName. Both tests are wrapped in parentheses so the
            ' inner OR stays local when the fragment is joined to other AND terms.
            If value <> "" Then
                ' Each single quote is doubled so the text stays inside the SQL string literal.
                ' For example, O'Neil becomes O''Neil, which gives CompanyCode LIKE 'O''Neil%'.
                ' The LIKE wildcards % and _ are left as typed, so they still act as wildcards.
                Me.vsViewByCompanyCodeName = " AND (CompanyCode LIKE '" + value.Replace("'", "''") + "%' OR CompanyName LIKE '" + value.Replace("'", "''") + "%') "
            Else
                Me.vsViewByCompanyCodeName = ""
            End If

            ' Supplier and Customer are the only display fields refreshed by this filter.
            Select Case Me._DisplayField
                Case eField.Supplier
                    Me.sbrViewSupplier()
                Case eField.Customer
                    Me.sbrViewCustomer()
            End Select
        End Set
    End Property

    <Category("_View")> _
    <Description("View by ItemNameNo - Center")> _
    Public WriteOnly Property ViewByItemNameNo() As String
        Set(ByVal value As String)
            ' Unlike the company filter, the text has % on both sides, so it matches anywhere in
            ' ItemNameNo. For example, "bolt" matches "hex bolt 10". Single quotes are doubled
            ' here as well.
            If value <> "" Then
                Me.vsViewByItemNameNo = " AND ItemNameNo LIKE '%" + value.Replace("'", "''") + "%' "
            Else
                Me.vsViewByItemNameNo = ""
            End If

            ' Material and Product lists each refresh through their own routine.
            Select Case Me._DisplayField
                Case eField.Material
                    Me.sbrViewMaterial()
                Case eField.Product
                    Me.sbrViewProduct()
            End Select
        End Set
    End Property

    <Category("_Hide"), _
    Description("Hide by selected QuoteID")> _
    Public WriteOnly Property HideByQuoteID() As Integer
        Set(ByVal value As Integer)
            ' No value clears this filter: every number, 0 included, produces an exclusion. For
            ' example, 12 gives " AND QuoteID <> 12", and a later assignment replaces the excluded
            ' ID rather than adding to it.
            Me.vsHideQuoteID = " AND QuoteID <> " + value.ToString

            ' The QuoteNo list refreshes through sbrViewBySupplierID rather than through a
            ' quote-specific routine.
            Select Case Me._DisplayField
                Case eField.QuoteNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Category("_Hide"), _
    Description("Hide by selected OfferID")> _
    Public WriteOnly Property HideByOfferID() As Integer
        Set(ByVal value As Integer)
            ' This follows the same pattern as HideByQuoteID, but for offers: each value becomes a
            ' single OfferID <> n condition that replaces the previous one.
            Me.vsHideOfferID = " AND OfferID <> " + value.ToString

            ' The OfferNo list refreshes through sbrViewByCustomerID.
            Select Case Me._DisplayField
                Case eField.OfferNo
                    Me.sbrViewByCustomerID()
            End Select
        End Set
    End Property

    <Category("_View"), _
    Description("View by Deposited or Paid")> _
    Public WriteOnly Property ViewByPaid() As eBoolean
        Set(ByVal value As eBoolean)
            ' None clears fsViewPaid and returns without calling any view routine, so this
            ' assignment alone does not refresh the list.
            If value = eBoolean.None Then
                Me.fsViewPaid = ""
            Else
                ' The column tested depends on the current display field: PurchaseNo uses
                ' PurchaseInstDeposit, BuyNo uses BuyInstPaid and BillDebitNo uses BillInstPaid.
                ' Yes selects amounts above zero, and any other non-None value selects amounts
                ' equal to zero. For any other display field fsViewPaid keeps its previous value
                ' instead of being cleared.
                Select Case Me._DisplayField
                    Case eField.PurchaseNo
                        If value = eBoolean.Yes Then
                            Me.fsViewPaid = " AND PurchaseInstDeposit >0 "
                        Else
                            Me.fsViewPaid = " AND PurchaseInstDeposit =0 "
                        End If
                    Case eField.BuyNo
                        If value = eBoolean.Yes Then
                            Me.fsViewPaid = " AND BuyInstPaid >0 "
                        Else
                            Me.fsViewPaid = " AND BuyInstPaid =0 "
                        End If
                    Case eField.BillDebitNo
                        If value = eBoolean.Yes Then
                            Me.fsViewPaid = " AND BillInstPaid >0 "
                        Else
                            Me.fsViewPaid = " AND BillInstPaid =0 "
                        End If
                End Select

                ' All three supported display fields refresh through sbrViewBySupplierID. This
                ' second Select repeats the first one's case list, so a display field added above
                ' also needs a case here to trigger a refresh.
                Select Case Me._DisplayField
                    Case eField.PurchaseNo
                        Me.sbrViewBySupplierID()
                    Case eField.BuyNo
                        Me.sbrViewBySupplierID()
                    Case eField.BillDebitNo
                        Me.sbrViewBySupplierID()
                End Select
            End If
        End Set
    End Property

    <Description("View by Deposited or Collected"), Category("_View")> _
    Public WriteOnly Property ViewByCollected() As eBoolean
        Set(ByVal value As eBoolean)
            ' This is the customer-side counterpart of ViewByPaid and writes fsViewCollected. As
            ' there, None clears the fragment without refreshing anything.
            If value = eBoolean.None Then
                Me.fsViewCollected = ""
            Else
                ' The column is chosen by display field: OrderNo tests OrderInstDeposit, SaleNo
                ' tests SaleInstReceived and InvoiceNo tests InvoiceInstReceived. Yes means
                ' greater than zero and other values mean equal to zero. Any other display field
                ' leaves fsViewCollected unchanged.
                Select Case Me._DisplayField
                    Case eField.OrderNo
                        If value = eBoolean.Yes Then
                            Me.fsViewCollected = " AND OrderInstDeposit >0 "
                        Else
                            Me.fsViewCollected = " AND OrderInstDeposit =0 "
                        End If
                    Case eField.SaleNo
                        If value = eBoolean.Yes Then
                            Me.fsViewCollected = " AND SaleInstReceived >0 "
                        Else
                            Me.fsViewCollected = " AND SaleInstReceived =0 "
                        End If
                    Case eField.InvoiceNo
                        If value = eBoolean.Yes Then
                            Me.fsViewCollected = " AND InvoiceInstReceived >0 "
                        Else
                            Me.fsViewCollected = " AND InvoiceInstReceived =0 "
                        End If
                End Select

                ' All three collected display fields refresh through sbrViewByCustomerID.
                Select Case Me._DisplayField
                    Case eField.OrderNo
                        Me.sbrViewByCustomerID()
                    Case eField.SaleNo
                        Me.sbrViewByCustomerID()
                    Case eField.InvoiceNo
                        Me.sbrViewByCustomerID()
                End Select
            End If
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for CompanyID")> _
    Public WriteOnly Property ViewOrCompanyIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' True stores an OR term that admits rows with CompanyID 0, and False removes it.
            ' Because the term begins with OR rather than AND, its effect depends on where the
            ' view routine places it among the other conditions. The other ViewOr...IDZero
            ' properties below work the same way for their own ID column.
            If value Then
                Me.vsOrCompanyIDZero = " OR CompanyID =0 "
            Else
                Me.vsOrCompanyIDZero = ""
            End If

            ' Three display fields share this flag, each with its own routine. As a result, the
            ' account lists react to both this flag and ViewOrAccountIDZero.
            Select Case Me._DisplayField
                Case eField.Company
                    Me.sbrViewCompany()
                Case eField.AccountNo
                    Me.sbrViewAccount()
                Case eField.AccountWithTransact
                    Me.sbrViewAccountWithTransact()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for PersonID")> _
    Public WriteOnly Property ViewOrPersonIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Both person display modes, Person and PersonForAllOrganization, refresh through the
            ' same sbrViewPerson routine.
            If value Then
                Me.vsOrPersonIDZero = " OR PersonID =0 "
            Else
                Me.vsOrPersonIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.Person
                    Me.sbrViewPerson()
                Case eField.PersonForAllOrganization
                    Me.sbrViewPerson()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for BankID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrBankIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Only the Bank display field refreshes, through sbrViewBankNameBranch.
            If value Then
                Me.vsOrBankIDZero = " OR BankID =0 "
            Else
                Me.vsOrBankIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.Bank
                    Me.sbrViewBankNameBranch()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for AccountID")> _
    Public WriteOnly Property ViewOrAccountIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Only AccountNo refreshes here, whereas ViewOrCompanyIDZero also refreshes
            ' AccountWithTransact.
            If value Then
                Me.vsOrAccountIDZero = " OR AccountID =0 "
            Else
                Me.vsOrAccountIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.AccountNo
                    Me.sbrViewAccount()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for FormID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrFormIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Only the FormName display field is refreshed, through sbrViewForm.
            If value Then
                Me.vsOrFormIDZero = " OR FormID =0 "
            Else
                Me.vsOrFormIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.FormName
                    Me.sbrViewForm()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for SupplierID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrSupplierIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' This flag is shared by the plain supplier list and by every supplier-with-document
            ' list handled below.
            If value Then
                Me.vsOrSupplierIDZero = " OR SupplierID =0 "
            Else
                Me.vsOrSupplierIDZero = ""
            End If

            ' The plain Supplier list uses sbrViewSupplier. The ten SupplierWith... modes all
            ' share sbrViewByFieldIDSupplierIDMid, so any new supplier-with-document mode needs
            ' its own case here to react to this flag.
            Select Case Me._DisplayField
                Case eField.Supplier
                    Me.sbrViewSupplier()
                Case eField.SupplierWithQuote
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithPurchaseUnBill
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithPurchase
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReceiveUnPaid
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReceive
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithBuy
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithDiscrepancyUnPaid
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithDiscrepancy
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithReturn
                    Me.sbrViewByFieldIDSupplierIDMid()
                Case eField.SupplierWithBillDebit
                    Me.sbrViewByFieldIDSupplierIDMid()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for CustomerID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrCustomerIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' This is the customer-side twin of ViewOrSupplierIDZero.
            If value Then
                Me.vsOrCustomerIDZero = " OR CustomerID =0 "
            Else
                Me.vsOrCustomerIDZero = ""
            End If

            ' The plain Customer list uses sbrViewCustomer. The eight CustomerWith... modes all
            ' share sbrViewByFieldIDCustomerIDMid.
            Select Case Me._DisplayField
                Case eField.Customer
                    Me.sbrViewCustomer()
                Case eField.CustomerWithOffer
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOfferOrder
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOrderUnPrint
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithOrder
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithDeliveryUnCollect
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithDelivery
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithInvoice
                    Me.sbrViewByFieldIDCustomerIDMid()
                Case eField.CustomerWithSale
                    Me.sbrViewByFieldIDCustomerIDMid()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for MaterialID")> _
    Public WriteOnly Property ViewOrMaterialIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' This flag has an effect only while the combo shows materials.
            If value Then
                Me.vsOrMaterialIDZero = " OR MaterialID =0 "
            Else
                Me.vsOrMaterialIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.Material
                    Me.sbrViewMaterial()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for ProductID")> _
    Public WriteOnly Property ViewOrProductIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' This flag has an effect only while the combo shows products.
            If value Then
                Me.vsOrProductIDZero = " OR ProductID =0 "
            Else
                Me.vsOrProductIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.Product
                    Me.sbrViewProduct()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for QuoteID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrQuoteIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The quote list refreshes through sbrViewBySupplierID, the same routine used by
            ' HideByQuoteID, so both quote settings reach the same list.
            If value Then
                Me.vsOrQuoteIDZero = " OR QuoteID =0 "
            Else
                Me.vsOrQuoteIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.QuoteNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for PurchaseInstID")> _
    Public WriteOnly Property ViewOrPurchaseInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Three purchase display fields read this flag: PurchaseNo, PurchaseNoBillPaymentDone
            ' and PurchaseNoToBill. All of them refresh through sbrViewBySupplierID.
            If value Then
                Me.vsOrPurchaseInstIDZero = " OR PurchaseInstID =0 "
            Else
                Me.vsOrPurchaseInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.PurchaseNo
                    Me.sbrViewBySupplierID()
                Case eField.PurchaseNoBillPaymentDone
                    Me.sbrViewBySupplierID()
                Case eField.PurchaseNoToBill
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for ReceiveInstID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrReceiveInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Both receive display fields, ReceiveNo and ReceiveNoToBill, refresh through
            ' sbrViewBySupplierID.
            If value Then
                Me.vsOrReceiveInstIDZero = " OR ReceiveInstID =0 "
            Else
                Me.vsOrReceiveInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.ReceiveNo
                    Me.sbrViewBySupplierID()
                Case eField.ReceiveNoToBill
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for BillInstID")> _
    Public WriteOnly Property ViewOrBillInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The BillDebitNo list reacts to this flag and also to ViewByPaid, and both refresh
            ' through sbrViewBySupplierID.
            If value Then
                Me.vsOrBillInstIDZero = " OR BillInstID =0 "
            Else
                Me.vsOrBillInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.BillDebitNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for BuyInstID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrBuyInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The BuyNo list reacts to this flag and to ViewByPaid.
            If value Then
                Me.vsOrBuyInstIDZero = " OR BuyInstID =0 "
            Else
                Me.vsOrBuyInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.BuyNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for DiscrepancyInstID")> _
    Public WriteOnly Property ViewOrDiscrepancyInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' Only the DiscrepancyNo display field is refreshed.
            If value Then
                Me.vsOrDiscrepancyInstIDZero = " OR DiscrepancyInstID =0 "
            Else
                Me.vsOrDiscrepancyInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.DiscrepancyNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for ReturnInstID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrReturnInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The flag is named for ReturnInstID, but the display field it refreshes is
            ' MaterialReturnNo.
            If value Then
                Me.vsOrReturnInstIDZero = " OR ReturnInstID =0 "
            Else
                Me.vsOrReturnInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.MaterialReturnNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for DisposeInstID")> _
    Public WriteOnly Property ViewOrDisposeInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The flag is named for DisposeInstID, but the display field it refreshes is
            ' MaterialDisposeNo, through sbrViewBySupplierID.
            If value Then
                Me.vsOrDisposeInstIDZero = " OR DisposeInstID =0 "
            Else
                Me.vsOrDisposeInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.MaterialDisposeNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for ReplaceInstID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrReplaceInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The flag is named for ReplaceInstID, but the display field it refreshes is
            ' MaterialReplaceNo, through sbrViewBySupplierID.
            If value Then
                Me.vsOrReplaceInstIDZero = " OR ReplaceInstID =0 "
            Else
                Me.vsOrReplaceInstIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.MaterialReplaceNo
                    Me.sbrViewBySupplierID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for OfferID")> _
    Public WriteOnly Property ViewOrOfferIDZero() As Boolean
        Set(ByVal value As Boolean)
            ' The OfferNo list reacts to this flag and to HideByOfferID, and both go through
            ' sbrViewByCustomerID.
            If value Then
                Me.vsOrOfferIDZero = " OR OfferID =0 "
            Else
                Me.vsOrOfferIDZero = ""
            End If

            Select Case Me._DisplayField
                Case eField.OfferNo
                    Me.sbrViewByCustomerID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for OrderInstID")> _
    Public WriteOnly Property ViewOrOrderInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Me.vsOrOrderInstIDZero = " OR OrderInstID =0 "
            Else
                Me.vsOrOrderInstIDZero = ""
            End If

            ' Both order display fields refresh through sbrViewOrderNo, whereas ViewByCollected
            ' refreshes OrderNo through sbrViewByCustomerID.
            Select Case Me._DisplayField
                Case eField.OrderNo
                    Me.sbrViewOrderNo()
                Case eField.OrderNoToInvoice
                    Me.sbrViewOrderNo()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for DeliveryInstID")> _
    Public WriteOnly Property ViewOrDeliveryInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Me.vsOrDeliveryInstIDZero = " OR DeliveryInstID =0 "
            Else
                Me.vsOrDeliveryInstIDZero = ""
            End If

            ' The two delivery modes use different routines: DeliveryNo refreshes through
            ' sbrViewByCustomerID and DeliveryNoToInvoice through sbrViewDeliveryNo.
            Select Case Me._DisplayField
                Case eField.DeliveryNo
                    Me.sbrViewByCustomerID()
                Case eField.DeliveryNoToInvoice
                    Me.sbrViewDeliveryNo()
            End Select
        End Set
    End Property

    <Description("View Or Index Zero for InvoiceInstID"), _
    Category("_Or Index Zero")> _
    Public WriteOnly Property ViewOrInvoiceInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Me.vsOrInvoiceInstIDZero = " OR InvoiceInstID =0 "
            Else
                Me.vsOrInvoiceInstIDZero = ""
            End If

            ' The InvoiceNo list reacts to this flag and to ViewByCollected, and both refresh
            ' through sbrViewByCustomerID.
            Select Case Me._DisplayField
                Case eField.InvoiceNo
                    Me.sbrViewByCustomerID()
            End Select
        End Set
    End Property

    <Category("_Or Index Zero"), _
    Description("View Or Index Zero for SaleInstID")> _
    Public WriteOnly Property ViewOrSaleInstIDZero() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Me.vsOrSaleInstIDZero = " OR SaleInstID =0 "
            Else
                Me.vsOrSaleInstIDZero = ""
            End If

            ' The SaleNo list reacts to this flag and to ViewByCollected, and both refresh through
            ' sbrViewByCustomerID.
            Select Case Me._DisplayField
                Case eField.SaleNo
                    Me.sbrViewByCustomerID()
            End Select
        End Set
    End Property

End Class
