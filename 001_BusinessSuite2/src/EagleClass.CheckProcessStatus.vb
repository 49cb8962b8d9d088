' Answers yes/no questions about workflow records: whether a later process has begun for a record,
' whether its child records have all reached a done state, and whether a parent record has any
' child rows. Each function maps an eTable value (and, for the first two, a process or completion
' enum) to a T-SQL IF test. It appends a closing SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit),
' runs the batch on a new SqlConnection built from fxGetEagleString and reads the single bit back.
' All three write the instance fields sTableName, sSubPop and selEagle, so each call overwrites
' what the previous one left there. A combination with no SQL, an empty result or a database error
' yields True rather than False.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Process Status Variables and Functions" 'Check Processes if started

    ''' <summary>
    ''' Builds an existence test for activity that follows the record iLeadID in the table chosen by
    ''' eTableName, with eProcessName picking which later stage to look for. iLeadID defaults to 0,
    ''' and no branch checks for that value.
    ''' </summary>
    Public Function 查已開始(ByVal eTableName As eTable, Optional ByVal iLeadID As Integer = 0, Optional ByVal eProcessName As eStarted = eStarted.STANDARD) As Boolean
        Dim sb As StringBuilder = New StringBuilder
        Select Case eTableName
            Case eTable.ITEM
                sTableName = "Item"
                Select Case eProcessName
                    Case eStarted.STANDARD
                        ' Ignores iLeadID entirely: the result is 1 as soon as any Item row has an
                        ' ItemID above zero.
                        sb.Append("IF EXISTS (SELECT * FROM Item WHERE ItemID >0) ")
                    Case eStarted.INVENTORY
                        ' The OR joins two EXISTS tests under one IF, so a single matching row in
                        ' either vWarehouse or vProductStore is enough to report inventory as
                        ' started.
                        sb.Append("IF EXISTS (SELECT * FROM vWarehouse WHERE ItemID =" + iLeadID.ToString + ") ")
                        sb.Append("OR EXISTS (SELECT * FROM vProductStore WHERE ItemID =" + iLeadID.ToString + ") ")
                End Select
            Case eTable.CUSTOMER
                sTableName = "Customer"
                ' The customer, supplier and account branches look only for dependent rows and
                ' ignore eProcessName.
                sb.Append("IF EXISTS (SELECT * FROM Offer WHERE CustomerID=" + iLeadID.ToString + ") ")
            Case eTable.SUPPLIER
                sTableName = "Supplier"
                sb.Append("IF EXISTS (SELECT * FROM Quotation WHERE SupplierID=" + iLeadID.ToString + ") ")
            Case eTable.ACCOUNT
                sTableName = "Account"
                sb.Append("IF EXISTS (SELECT * FROM Transact WHERE AccountID=" + iLeadID.ToString + ") ")
            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                Select Case eProcessName
                    Case eStarted.RECEIVE
                        ' Receiving counts as started when any purchase order under this
                        ' instruction has at least one MaterialReceive row.
                        sb.Append("IF EXISTS (SELECT * FROM PurchaseOrder INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID WHERE PurchaseInstID=" + iLeadID.ToString + ") ")
                    Case eStarted.BILL
                        ' Billing is traced through the chain instruction, order, receive, bill,
                        ' so it is only reported as started if a SupplierBill row hangs off a
                        ' receive of one of the instruction's orders.
                        sb.Append("IF EXISTS (SELECT * FROM PurchaseOrderInstruction INNER JOIN PurchaseOrder ON PurchaseOrderInstruction.PurchaseInstID = PurchaseOrder.PurchaseInstID INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID INNER JOIN SupplierBill ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID WHERE PurchaseOrderInstruction.PurchaseInstID=" + iLeadID.ToString + ") ")
                End Select
            Case eTable.PURCHASEORDER
                sTableName = "PurchaseOrder"
                Select Case eProcessName
                    Case eStarted.CLEAR
                        ' This is a scalar comparison, not EXISTS. ClearQuantity 5 gives 1 and
                        ' ClearQuantity 0 gives 0. If the order row is missing, the subquery
                        ' yields NULL, NULL > 0 is not true, and the ELSE branch returns 0.
                        sb.Append("IF (SELECT ClearQuantity FROM PurchaseOrder WHERE PurchaseID=" + iLeadID.ToString + ") >0 ")
                    Case eStarted.BILL
                        sb.Append("IF EXISTS (SELECT * FROM PurchaseOrder INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID INNER JOIN SupplierBill ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID WHERE PurchaseOrder.PurchaseID=" + iLeadID.ToString + ") ")
                End Select
            Case eTable.MATERIALRECEIVEINSTRUCTION
                sTableName = "MaterialReceiveInstruction"
                Select Case eProcessName
                    Case eStarted.BILL
                        ' Billing counts as started once any receive under the instruction has
                        ' BillDone set to 1.
                        sb.Append("IF EXISTS (SELECT * FROM MaterialReceive WHERE BillDone=1 AND ReceiveInstID=" + iLeadID.ToString + ") ")
                End Select
            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                Select Case eProcessName
                    Case eStarted.PAYMENT
                        ' Payment counts as started once BillInstPaid is above zero; a missing
                        ' instruction row gives NULL and therefore 0, as with ClearQuantity.
                        sb.Append("IF (SELECT BillInstPaid FROM SupplierBillInstruction WHERE BillInstID=" + iLeadID.ToString + ") >0 ")
                End Select
            Case eTable.MATERIALBUYINSTRUCTION
                sTableName = "MaterialBuyInstruction"
                Select Case eProcessName
                    Case eStarted.PAYMENT
                        sb.Append("IF (SELECT BuyInstPaid FROM MaterialBuyInstruction WHERE BuyInstID=" + iLeadID.ToString + ") >0 ")
                End Select
            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                Select Case eProcessName
                    Case eStarted.DELIVERY
                        sb.Append("IF EXISTS (SELECT * FROM CustomerOrder INNER JOIN DeliveryOrder ON CustomerOrder.OrderID = DeliveryOrder.OrderID WHERE OrderInstID=" + iLeadID.ToString + ") ")
                    ' VB Case branches do not fall through, so INVENTORY appends nothing here and
                    ' the call reaches the empty-query branch; only DELIVERY and INVOICE produce
                    ' SQL for this table.
                    Case eStarted.INVENTORY
                    Case eStarted.INVOICE
                        ' The nested join is resolved inner pair first: CustomerOrderInstruction
                        ' is joined to CustomerOrder, and that pair is then attached to
                        ' DeliveryOrder by the trailing ON DeliveryOrder.OrderID =
                        ' CustomerOrder.OrderID.
                        sb.Append("IF EXISTS (SELECT * FROM DeliveryOrder INNER JOIN CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerOrderInstruction INNER JOIN CustomerOrder ON CustomerOrderInstruction.OrderInstID = CustomerOrder.OrderInstID ON DeliveryOrder.OrderID = CustomerOrder.OrderID WHERE CustomerOrderInstruction.OrderInstID=" + iLeadID.ToString + ") ")
                End Select
            Case eTable.CUSTOMERORDER
                sTableName = "CustomerOrder"
                Select Case eProcessName
                    Case eStarted.CLEAR
                        sb.Append("IF (SELECT ClearQuantity FROM CustomerOrder WHERE OrderID=" + iLeadID.ToString + ") >0 ")
                    ' COLLECTION, DELIVERY and INVENTORY append nothing for this table, so only
                    ' CLEAR and INVOICE produce a query.
                    Case eStarted.COLLECTION
                    Case eStarted.DELIVERY
                    Case eStarted.INVENTORY
                    Case eStarted.INVOICE
                        sb.Append("IF EXISTS (SELECT * FROM DeliveryOrder INNER JOIN CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerOrder ON DeliveryOrder.OrderID = CustomerOrder.OrderID WHERE CustomerOrder.OrderID=" + iLeadID.ToString + ") ")
                End Select
            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                Select Case eProcessName
                    Case eStarted.INVOICE
                        ' Invoicing counts as started once any delivery order under the
                        ' instruction has InvoiceDone set to 1.
                        sb.Append("IF EXISTS (SELECT * FROM DeliveryOrder WHERE InvoiceDone=1 AND DeliveryInstID=" + iLeadID.ToString + ") ")
                End Select
            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                Select Case eProcessName
                    Case eStarted.COLLECTION
                        sb.Append("IF (SELECT InvoiceInstReceived FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" + iLeadID.ToString + ") >0 ")
                End Select
            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                Select Case eProcessName
                    Case eStarted.COLLECTION
                        sb.Append("IF (SELECT SaleInstReceived FROM ProductSaleInstruction WHERE SaleInstID=" + iLeadID.ToString + ") >0 ")
                End Select
            ' Unlisted tables clear sTableName and add no SQL, which sends the call to the
            ' empty-query branch below.
            Case Else
                sTableName = ""
        End Select
        ' The tail is appended only when a condition exists, so that an unmatched case leaves the
        ' batch empty. With a condition, the batch always returns exactly one row with one bit
        ' column, which GetBoolean(0) reads.
        If sb.ToString.Trim <> "" Then
            sb.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")
        End If
        ' Set before the emptiness test so both the error message box and the empty-query message
        ' box use it as their title.
        sSubPop = 譯句子("Verify " + sTableName + "'s related process started")
        selEagle = sb.ToString
        If selEagle.Trim <> "" Then
            Dim conEagle As SqlConnection = New SqlConnection(fxGetEagleString)
            Dim cmdEagle As SqlCommand = New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                Dim drEagle As SqlDataReader = cmdEagle.ExecuteReader
                ' If no row comes back, the result is True, the same value the error and
                ' empty-query paths return.
                If drEagle.Read Then
                    查已開始 = drEagle.GetBoolean(0)
                Else
                    查已開始 = True
                End If
            Catch ex As Exception
                ' On any failure the exception text is shown, passed to 加程式錯誤至文件檔 with sSubPop,
                ' and True is returned.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, ex.Message, False)
                查已開始 = True
            Finally
                ' Closing in Finally releases the connection whether the query succeeded or threw.
                conEagle.Close()
            End Try
        Else
            ' Reached when the table, or the table and process pair, has no query. The user sees a
            ' message box and the function returns True.
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            查已開始 = True
        End If
    End Function

    ''' <summary>
    ''' Checks whether every related child row has reached a finished state or, for the amount-based
    ''' cases, whether the balance is fully settled. Unlike 查已開始, iLeadID has no default. The
    ''' message title reads sProcessName, which this function does not assign.
    ''' </summary>
    Public Function 查已完成(ByVal eTableName As eTable, ByVal iLeadID As Integer, Optional ByVal eCompleteName As eDone = eDone.STANDARD) As Boolean
        Dim sb As StringBuilder = New StringBuilder
        Select Case eTableName
            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                Select Case eCompleteName
                    Case eDone.INST_CLEAR
                        ' The condition requires that no order under the instruction is uncleared
                        ' and at least one is cleared. With 3 orders, 2 of them PurchaseClear=1,
                        ' the first count is 1 and the result is 0. With no orders, the second
                        ' count is 0, so an empty instruction is never reported complete.
                        sb.Append("IF (SELECT count(*) FROM PurchaseOrder WHERE PurchaseInstID=" + iLeadID.ToString + " AND PurchaseClear=0) =0 ")
                        sb.Append("AND (SELECT count(*) FROM PurchaseOrder WHERE PurchaseInstID=" + iLeadID.ToString + " AND PurchaseClear=1) >0 ")
                End Select
            Case eTable.PURCHASEORDER
                sTableName = "PurchaseOrder"
                Select Case eCompleteName
                    Case eDone.DISCREPANCY_CLEAR
                        ' Same two-count rule applied to the receives of one purchase order: all
                        ' discrepancies cleared and at least one receive present.
                        sb.Append("IF (SELECT count(*) FROM MaterialReceive WHERE PurchaseID=" + iLeadID.ToString + " AND DiscrepancyClear=0) =0 ")
                        sb.Append("AND (SELECT count(*) FROM MaterialReceive WHERE PurchaseID=" + iLeadID.ToString + " AND DiscrepancyClear=1) >0 ")
                End Select
            Case eTable.MATERIALRECEIVEINSTRUCTION
                sTableName = "MaterialReceiveInstruction"
                Select Case eCompleteName
                    Case eDone.INST_BILL
                        ' Both counts include only receives with ToDebit=0, so rows with any other
                        ' ToDebit value neither block nor satisfy completion.
                        sb.Append("IF (SELECT count(*) FROM MaterialReceive WHERE ToDebit=0 AND ReceiveInstID=" + iLeadID.ToString + " AND BillDone=0) =0 ")
                        sb.Append("AND (SELECT count(*) FROM MaterialReceive WHERE ToDebit=0 AND ReceiveInstID=" + iLeadID.ToString + " AND BillDone=1) >0 ")
                End Select
            Case eTable.MATERIALBUYINSTRUCTION
                sTableName = "MaterialBuyInstruction"
                Select Case eCompleteName
                    Case eDone.PAYMENT
                        ' Settled means a non-zero amount with nothing outstanding. BuyInstAmount
                        ' 500 with BuyInstPaid 500 gives 1. Paid 300 leaves 200 and gives 0. An
                        ' amount of 0 gives 0 even when nothing is owed. A missing row makes both
                        ' subqueries NULL, so the result is 0.
                        sb.Append("IF (SELECT BuyInstAmount FROM MaterialBuyInstruction WHERE BuyInstID=" + iLeadID.ToString + ") <>0 ")
                        sb.Append("AND (SELECT (BuyInstAmount-BuyInstPaid) FROM MaterialBuyInstruction WHERE BuyInstID=" + iLeadID.ToString + ") =0 ")
                End Select
            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                Select Case eCompleteName
                    Case eDone.INST_CLEAR
                        ' All customer orders under the instruction cleared, with at least one
                        ' order present.
                        sb.Append("IF (SELECT count(*) FROM CustomerOrder WHERE OrderInstID=" + iLeadID.ToString + " AND OrderClear=0) =0 ")
                        sb.Append("AND (SELECT count(*) FROM CustomerOrder WHERE OrderInstID=" + iLeadID.ToString + " AND OrderClear=1) >0 ")
                End Select
            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                Select Case eCompleteName
                    Case eDone.INST_INVOICED
                        ' All delivery orders under the instruction invoiced, with at least one
                        ' present.
                        sb.Append("IF (SELECT count(*) FROM DeliveryOrder WHERE DeliveryInstID=" + iLeadID.ToString + " AND InvoiceDone=0) =0 ")
                        sb.Append("AND (SELECT count(*) FROM DeliveryOrder WHERE DeliveryInstID=" + iLeadID.ToString + " AND InvoiceDone=1) >0 ")
                End Select
            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                Select Case eCompleteName
                    Case eDone.COLLECTION
                        ' Same settled rule as the buy instruction, using the received amount:
                        ' SaleInstAmount 800 with SaleInstReceived 800 gives 1.
                        sb.Append("IF (SELECT SaleInstAmount FROM ProductSaleInstruction WHERE SaleInstID=" + iLeadID.ToString + ") <>0 ")
                        sb.Append("AND (SELECT (SaleInstAmount-SaleInstReceived) FROM ProductSaleInstruction WHERE SaleInstID=" + iLeadID.ToString + ") =0 ")
                End Select
            Case Else
                sTableName = ""
        End Select
        ' Appended only when a condition was built, for the same reason as in 查已開始.
        If sb.ToString.Trim <> "" Then
            sb.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")
        End If
        sSubPop = 譯句子("Verify " + sTableName + " " + sProcessName)
        selEagle = sb.ToString
        If selEagle.Trim <> "" Then
            Dim conEagle As SqlConnection = New SqlConnection(fxGetEagleString)
            Dim cmdEagle As SqlCommand = New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                Dim drEagle As SqlDataReader = cmdEagle.ExecuteReader
                ' An empty result defaults to True, matching the error and empty-query paths.
                If drEagle.Read Then
                    查已完成 = drEagle.GetBoolean(0)
                Else
                    查已完成 = True
                End If
            Catch ex As Exception
                ' Errors are shown, logged through 加程式錯誤至文件檔 and reported as True.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, ex.Message, False)
                查已完成 = True
            Finally
                conEagle.Close()
            End Try
        Else
            ' Any table and completion pair not handled above lands here and returns True.
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            查已完成 = True
        End If
    End Function

    ''' <summary>
    ''' Reports whether a parent record already has content rows beneath it. For the three page
    ''' tables, iInstID is compared with OrganizationID rather than with a page or instruction key.
    ''' </summary>
    Public Function 查有內容(ByVal eTableName As eTable, ByVal iInstID As Integer) As Boolean
        Dim sb As StringBuilder = New StringBuilder
        Select Case eTableName
            Case eTable.PAGE
                sTableName = "Page"
                sb.Append("IF EXISTS (SELECT * FROM Page WHERE OrganizationID=" + iInstID.ToString + ") ")
            Case eTable.PRODUCTPAGE
                sTableName = "ProductPage"
                ' The product and customer page checks join to their owning table before the
                ' OrganizationID filter is applied.
                sb.Append("IF EXISTS (SELECT * FROM ProductPage INNER JOIN Product ON ProductPage.ProductID = Product.ProductID WHERE OrganizationID=" + iInstID.ToString + ") ")
            Case eTable.CUSTOMERPAGE
                sTableName = "CustomerPage"
                sb.Append("IF EXISTS (SELECT * FROM CustomerPage INNER JOIN Customer ON CustomerPage.CustomerID = Customer.CustomerID WHERE OrganizationID=" + iInstID.ToString + ") ")
            Case eTable.QUOTATION
                sTableName = "Quotation"
                ' A quotation's content is its UnitCost rows, and an offer's content is its
                ' UnitPrice rows, each matched on the parent key.
                sb.Append("IF EXISTS (SELECT * FROM UnitCost WHERE QuoteID=" + iInstID.ToString + ") ")
            Case eTable.OFFER
                sTableName = "Offer"
                sb.Append("IF EXISTS (SELECT * FROM UnitPrice WHERE OfferID=" + iInstID.ToString + ") ")
            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                ' Each instruction table is checked for at least one row in its child table
                ' carrying the instruction's ID.
                sb.Append("IF EXISTS (SELECT * FROM PurchaseOrder WHERE PurchaseInstID=" + iInstID.ToString + ") ")
            Case eTable.MATERIALRECEIVEINSTRUCTION
                sTableName = "MaterialReceiveInstruction"
                sb.Append("IF EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveInstID=" + iInstID.ToString + ") ")
            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                sb.Append("IF EXISTS (SELECT * FROM SupplierBill WHERE BillInstID=" + iInstID.ToString + ") ")
            Case eTable.MATERIALBUYINSTRUCTION
                sTableName = "MaterialBuyInstruction"
                sb.Append("IF EXISTS (SELECT * FROM MaterialBuy WHERE BuyInstID=" + iInstID.ToString + ") ")
            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                sb.Append("IF EXISTS (SELECT * FROM CustomerOrder WHERE OrderInstID=" + iInstID.ToString + ") ")
            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                sb.Append("IF EXISTS (SELECT * FROM DeliveryOrder WHERE DeliveryInstID=" + iInstID.ToString + ") ")
            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                sb.Append("IF EXISTS (SELECT * FROM CustomerInvoice WHERE InvoiceInstID=" + iInstID.ToString + ") ")
            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                sb.Append("IF EXISTS (SELECT * FROM ProductSale WHERE SaleInstID=" + iInstID.ToString + ") ")
            Case Else
                sTableName = ""
        End Select
        ' Only a matched table gets the closing SELECT, so an unmatched one leaves selEagle empty.
        If sb.ToString.Trim <> "" Then
            sb.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")
        End If
        sSubPop = 譯句子("Verify " + sTableName + " content items")
        selEagle = sb.ToString
        If selEagle.Trim <> "" Then
            Dim conEagle As SqlConnection = New SqlConnection(fxGetEagleString)
            Dim cmdEagle As SqlCommand = New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                Dim drEagle As SqlDataReader = cmdEagle.ExecuteReader
                ' An empty result is treated as True.
                If drEagle.Read Then
                    查有內容 = drEagle.GetBoolean(0)
                Else
                    查有內容 = True
                End If
            Catch ex As Exception
                ' Errors are shown, logged and reported as True.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, ex.Message, False)
                查有內容 = True
            Finally
                conEagle.Close()
            End Try
        Else
            ' Unlisted tables show this message and return True.
            MsgBox("Table Not available", MsgBoxStyle.OkOnly, sSubPop)
            查有內容 = True
        End If
    End Function

#End Region

End Class
