' Decides whether a record of a given kind (organization, employee, material, customer, account
' and others) is still in use, by asking the database whether any open dependent record refers to
' its ID. The eTable value picks a table label and a chain of EXISTS tests. A final SELECT turns
' the combined condition into one bit, the batch runs on a SqlConnection built from
' fxGetEagleString, and that bit is returned. The label, popup caption and SQL text are also left
' in the class members sTableName, sSubPop and selEagle, where other members of the partial class
' can read the last values. Any doubt is answered with True: an unknown kind, no row, or an
' exception.
Imports System.Data.SqlClient
Imports System.Text


Partial Public Class EagleClass

    ''' <summary>
    ''' Returns True when the record identified by iLeadID must be treated as still active, and
    ''' False only when the database positively answers that nothing open depends on it. iLeadID
    ''' means a different kind of ID in each branch, such as an organization ID, an employee ID or
    ''' an account ID.
    ''' </summary>
    Public Function 查仍活躍(eTableName As eTable, iLeadID As Integer) As Boolean
        ' Collects one T-SQL IF condition. Every Case below starts its text with "IF " and adds
        ' further tests with "OR ", so the text stays a single boolean expression until the
        ' closing SELECT is appended.
        Dim sSelect As New StringBuilder
        ' Each branch sets sTableName before the caption is built, and fills sSelect only with
        ' tests for that kind of record.
        Select Case eTableName
            Case eTable.ORGANIZATION
                sTableName = "Organization"
                ' iLeadID is an Integer, so its ToString text is always a plain number embedded in
                ' the query. The master tables count as dependents only while their discontinued
                ' flag is still 0.
                sSelect.Append("IF EXISTS(SELECT * FROM Employee WHERE OrganizationID=" & iLeadID.ToString & " AND DisconEmployee =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Material WHERE OrganizationID=" & iLeadID.ToString & " AND DisconMaterial =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Product WHERE OrganizationID=" & iLeadID.ToString & " AND DisconProduct =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Bank WHERE OrganizationID=" & iLeadID.ToString & " AND DisconBank =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Supplier WHERE OrganizationID=" & iLeadID.ToString & " AND DisconSupplier =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Customer WHERE OrganizationID=" & iLeadID.ToString & " AND DisconCustomer =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Account WHERE OrganizationID=" & iLeadID.ToString & " AND DisconAccount =0) ")
                ' Quotations and offers count only while valid today: dated on or before today and
                ' valid until today or later. For example, a quotation dated two days ago and
                ' valid until tomorrow makes the organization active; one that expired yesterday
                ' does not.
                sSelect.Append("OR EXISTS(SELECT * FROM Quotation WHERE OrganizationID=" & iLeadID.ToString & " AND QuoteDate <= '" & Today.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                sSelect.Append("OR EXISTS(SELECT * FROM Offer WHERE OrganizationID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                ' Purchase order instructions are checked three times, against the organization as
                ' issuer, as ship-to and as bill-to. Any one open instruction in any role is
                ' enough.
                sSelect.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND PurchaseInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE ShipOrgID=" & iLeadID.ToString & " AND PurchaseInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE BillOrgID=" & iLeadID.ToString & " AND PurchaseInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReceiveInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND InstBillDone =0) ")
                ' Stock is read from views rather than tables. Any positive quantity held against
                ' the organization counts, whatever its value.
                sSelect.Append("OR EXISTS(SELECT * FROM vWarehouse_Stock WHERE OrganizationID=" & iLeadID.ToString & " AND MaterialStock >0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM SupplierBillInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND BillPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND BuyPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE ReceptionOrgID=" & iLeadID.ToString & " AND BuyPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ReceiveDiscrepancyInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND DiscrepancyInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReplaceInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND ReplaceInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialDisposeInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND DisposeInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReturnInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND ReturnInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND OrderInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM DeliveryOrderInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND InstInvoiceDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vProductStore_Stock WHERE OrganizationID=" & iLeadID.ToString & " AND ProductStock >0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerInvoiceInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND CollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND SaleCollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM DeliveryVarianceInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND VarianceInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductWithdrawInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND WithdrawInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductResendInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND ResendInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductScrapInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND ScrapInstClear =0) ")
                ' The last organization test counts vouchers whose print flag is still 0 as open.
                sSelect.Append("OR EXISTS(SELECT * FROM Voucher WHERE OrganizationID=" & iLeadID.ToString & " AND VoucherPrint =0) ")

            ' A document stays active while any account that is not discontinued refers to it.
            Case eTable.DOCUMENT
                sTableName = "Document"
                sSelect.Append("IF EXISTS(SELECT * FROM Account WHERE DocumentID =" & iLeadID.ToString & " AND DisconAccount =0) ")

            ' An employee has no master-table tests, only open quotations, offers, instructions
            ' and transactions linked by EmployeeID.
            Case eTable.EMPLOYEE
                sTableName = "Employee"
                sSelect.Append("IF EXISTS(SELECT * FROM Quotation WHERE EmployeeID=" & iLeadID.ToString & " AND QuoteDate <= '" & Today.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                sSelect.Append("OR EXISTS(SELECT * FROM Offer WHERE EmployeeID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                sSelect.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND PurchaseInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReceiveInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND InstBillDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM SupplierBillInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND BillPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND BuyPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ReceiveDiscrepancyInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND DiscrepancyInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReplaceInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND ReplaceInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialDisposeInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND DisposeInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReturnInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND ReturnInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND OrderInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM DeliveryOrderInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND InstInvoiceDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerInvoiceInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND CollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND SaleCollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM DeliveryVarianceInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND VarianceInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductWithdrawInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND WithdrawInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductResendInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND ResendInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductScrapInstruction WHERE EmployeeID=" & iLeadID.ToString & " AND ScrapInstClear =0) ")
                ' A transaction row counts only when its own credit and debit differ. For example,
                ' credit 100 and debit 100 gives 0 and is ignored, while credit 100 and debit 40
                ' gives 60 and makes the employee active.
                sSelect.Append("OR EXISTS(SELECT * FROM Transact WHERE EmployeeID=" & iLeadID.ToString & " AND TransactCredit - TransactDebit <>0) ")

            ' A material is active while it is on a current cost quotation, held in stock, or used
            ' in a product that is not discontinued.
            Case eTable.MATERIAL
                sTableName = "Material"
                sSelect.Append("IF EXISTS(SELECT * FROM vQuotation_Cost WHERE MaterialID=" & iLeadID.ToString & " AND QuoteDate <= '" & Today.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                sSelect.Append("OR EXISTS(SELECT * FROM vWarehouse_Stock WHERE MaterialID=" & iLeadID.ToString & " AND MaterialStock >0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vProduct_Content_Material WHERE MaterialID=" & iLeadID.ToString & " AND DisconProduct =0) ")

            ' A product is active while it has stock above zero or appears on an offer valid
            ' today.
            Case eTable.PRODUCT
                sTableName = "Product"
                sSelect.Append("IF EXISTS(SELECT * FROM vProductStore_Stock WHERE ProductID=" & iLeadID.ToString & " AND ProductStock >0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vOffer_Price WHERE ProductID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")

            ' Banks are checked only through the company-account view. A bank becomes free once
            ' every account linked to it is discontinued.
            Case eTable.BANK
                sTableName = "Bank"
                sSelect.Append("IF EXISTS(SELECT * FROM vAccount_Company WHERE BankID =" & iLeadID.ToString & " AND DisconAccount =0) ")

            ' A supplier is active while it has a live company account, a current quotation, or
            ' any purchase-side instruction whose completion flag is still 0.
            Case eTable.SUPPLIER
                sTableName = "Supplier"
                sSelect.Append("IF EXISTS(SELECT * FROM vAccount_Company WHERE SupplierID =" & iLeadID.ToString & " AND DisconAccount =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Quotation WHERE SupplierID=" & iLeadID.ToString & " AND QuoteDate <= '" & Today.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                sSelect.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE SupplierID=" & iLeadID.ToString & " AND PurchaseInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReceiveInstruction WHERE SupplierID=" & iLeadID.ToString & " AND InstBillDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM SupplierBillInstruction WHERE SupplierID=" & iLeadID.ToString & " AND BillPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE SupplierID=" & iLeadID.ToString & " AND BuyPaymentDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ReceiveDiscrepancyInstruction WHERE SupplierID=" & iLeadID.ToString & " AND DiscrepancyInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialDisposeInstruction WHERE SupplierID=" & iLeadID.ToString & " AND DisposeInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReplaceInstruction WHERE SupplierID=" & iLeadID.ToString & " AND ReplaceInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM MaterialReturnInstruction WHERE SupplierID=" & iLeadID.ToString & " AND ReturnInstClear =0)")

            ' Customer order instructions are checked three times, for the ordering, delivery and
            ' invoice customer. Product sale instructions are checked for both the customer and
            ' the send-to customer.
            Case eTable.CUSTOMER
                sTableName = "Customer"
                sSelect.Append("IF EXISTS(SELECT * FROM vAccount_Company WHERE CustomerID =" & iLeadID.ToString & " AND DisconAccount =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM Offer WHERE CustomerID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "') ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE CustomerID=" & iLeadID.ToString & " AND OrderInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE DeliveryCusID=" & iLeadID.ToString & " AND OrderInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE InvoiceCusID=" & iLeadID.ToString & " AND OrderInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM DeliveryOrderInstruction WHERE CustomerID=" & iLeadID.ToString & " AND InstInvoiceDone =0)")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerInvoiceInstruction WHERE CustomerID=" & iLeadID.ToString & " AND CollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE CustomerID=" & iLeadID.ToString & " AND SaleCollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE SendCusID=" & iLeadID.ToString & " AND SaleCollectionDone =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductScrapInstruction WHERE CustomerID=" & iLeadID.ToString & " AND ScrapInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM DeliveryVarianceInstruction WHERE CustomerID=" & iLeadID.ToString & " AND VarianceInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductResendInstruction WHERE CustomerID=" & iLeadID.ToString & " AND ResendInstClear =0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM ProductWithdrawInstruction WHERE CustomerID=" & iLeadID.ToString & " AND WithdrawInstClear =0) ")

            ' An account is active while its transactions do not balance. For example, credits
            ' totalling 500 and debits totalling 300 give 200, which is not 0, so the result is
            ' True.
            Case eTable.ACCOUNT
                sTableName = "Account"
                ' With no transactions at all, the sum is NULL and the comparison is not true. The
                ' ELSE branch then yields 0 and the account counts as inactive.
                sSelect.Append("IF (SELECT sum(TransactCredit - TransactDebit) FROM Transact WHERE AccountID =" & iLeadID.ToString & ") <>0 ")

            ' Discount, surcharge, fee and charge, tax and GST are still looked up by
            ' OrganizationID. Each counts as active only when an open or current record carries a
            ' non-zero amount of that kind.
            Case eTable.DISCOUNT
                sTableName = "Discount"
                sSelect.Append("IF EXISTS(SELECT * FROM ProductSaleInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND SaleCollectionDone=0 AND SaleDiscount<>0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND OrderInstClear=0 AND OrderDiscount<>0) ")

            Case eTable.SURCHARGE
                sTableName = "Surcharge"
                sSelect.Append("IF EXISTS(SELECT * FROM ProductSaleInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND SaleCollectionDone=0 AND SaleSurcharge<>0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE OrganizationID=" & iLeadID.ToString & " AND OrderInstClear=0 AND OrderSurcharge<>0) ")

            ' Fees are checked on offers valid today, on uncleared customer orders and on
            ' uncollected sales, each through a view.
            Case eTable.FEE
                sTableName = "Fee"
                sSelect.Append("IF EXISTS(SELECT * FROM vOffer_Price WHERE OrganizationID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "' AND ProductFee<>0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vCustomerOrder_Price_Store WHERE OrganizationID=" & iLeadID.ToString & " AND OrderClear=0 AND OrderFee<>0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vProductSale WHERE OrganizationID=" & iLeadID.ToString & " AND SaleCollectionDone=0 AND SaleFee<>0) ")

            Case eTable.CHARGE
                sTableName = "Charge"
                sSelect.Append("IF EXISTS(SELECT * FROM vOffer_Price WHERE OrganizationID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "' AND ProductCharge<>0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vCustomerOrder_Price_Store WHERE OrganizationID=" & iLeadID.ToString & " AND OrderClear=0 AND OrderCharge<>0) ")
                sSelect.Append("OR EXISTS(SELECT * FROM vProductSale WHERE OrganizationID=" & iLeadID.ToString & " AND SaleCollectionDone=0 AND SaleCharge<>0) ")

            ' Tax and GST only look at offers valid today with a non-zero tax or GST amount. Open
            ' orders and sales are not considered.
            Case eTable.TAX
                sTableName = "Tax"
                sSelect.Append("IF EXISTS(SELECT * FROM Offer WHERE OrganizationID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "' AND OfferTax<>0) ")

            Case eTable.GST
                sTableName = "GST"
                sSelect.Append("IF EXISTS(SELECT * FROM Offer WHERE OrganizationID=" & iLeadID.ToString & " AND OfferDate <= '" & Today.ToString("yyy-MM-dd") & "' AND OfferWETill >= '" & Today.Date.ToString("yyy-MM-dd") & "' AND OfferGST<>0) ")

            ' Kinds with no rules leave sSelect empty and the label blank. That sends control to
            ' the "Table Not available" branch below.
            Case Else
                sTableName = ""
        End Select
        ' The closing SELECT is only appended when a condition exists, so an unknown kind still
        ' yields empty SQL instead of a bare SELECT.
        If sSelect.ToString.Trim <> "" Then
            ' Completes the batch, for example "IF EXISTS(...) OR EXISTS(...) SELECT CAST(1 AS
            ' bit) ELSE SELECT CAST(0 AS bit)". The server then returns exactly one row with one
            ' bit column, which GetBoolean can read directly.
            sSelect.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")
        End If
        ' The caption is built after the Select Case because it needs sTableName. For an unknown
        ' kind the label is empty.
        sSubPop = 譯句子("Verify " & sTableName & "ID still active")
        ' Stores the final SQL in the shared member. The emptiness test below reads this copy.
        selEagle = sSelect.ToString

        ' Runs the query only when SQL was built. Otherwise the user is told the table is not
        ' supported.
        If selEagle.Trim <> "" Then
            ' A new connection is opened for each call and closed in Finally, so nothing stays
            ' open between calls.
            Dim eagleconnect As New SqlConnection(fxGetEagleString)
            Dim eaglecommand As New SqlCommand(selEagle, eagleconnect)
            Dim result As SqlDataReader
            Try
                eagleconnect.Open()
                result = eaglecommand.ExecuteReader()
                ' The batch always ends in one of two SELECTs, so a row is expected. If none
                ' arrives, the record is still treated as active.
                If result.Read Then
                    ' 1 (some open dependent exists) becomes True, and 0 becomes False, the only
                    ' case that allows the caller to treat the record as inactive.
                    Return result.GetBoolean(0)
                Else
                    Return True
                End If
            Catch ex As Exception
                ' Failures are shown to the user with the caption built above and then logged. The
                ' record is still reported active, so an error never makes it look unused.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, ex.Message, False)
                Return True
            Finally
                ' Runs on every path, including the Return statements inside Try, so the
                ' connection is released whether the query succeeds or throws.
                eagleconnect.Close()
            End Try
        Else
            ' Reached only for kinds without rules. Returning True keeps callers from treating an
            ' unsupported kind as inactive.
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            Return True
        End If
    End Function


End Class
