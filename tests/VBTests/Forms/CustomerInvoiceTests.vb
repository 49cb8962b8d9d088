Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Customer Invoice New for a customer whose name sorts before any other: the new invoice's
    ''' "invoice to" (FieldComboBox.Word) must not drop the chosen customer, nor its delivery lines.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class CustomerInvoiceTests

        ''' <summary>
        ''' Sets up one delivered and printed delivery for a fresh customer, picks that customer on
        ''' the invoice form and presses New. The customer pick, its one delivery row and exactly
        ''' one saved invoice instruction must all survive, with no message box shown.
        ''' </summary>
        <Fact>
        Public Sub New_KeepsACustomerNamedAcmeAndItsDeliveryLines()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Acme")
            Dim iCustomerID As Integer
            ' CustomerOrder fills iCustomerID by reference and returns the order line's ID, so the
            ' delivery below can draw on that line.
            Dim iOrderID As Integer = CustomerOrder(clsEagle, sName, iCustomerID)
            ' Delivered and printed, as Delivery Order leaves it ready to invoice.
            clsEagle.新產品交貨指示(iCustomerID, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("DO"), Today, 0, "", sName & "()", "", "", EagleClass.ePOP.NONE)
            ' The delivery instruction's ID is taken straight after the call that makes it. The
            ' line added next delivers 10, all that the order line holds.
            Dim iDeliveryInstID As Integer = clsEagle.piDeliveryInstID
            clsEagle.增產品交貨(iDeliveryInstID, iOrderID, 10D, "", False, EagleClass.ePOP.NONE)
            clsEagle.更產品交貨指示_已列印(iDeliveryInstID, True, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "delivery order")

            ' DialogDriver is opened before the form, so any message box raised while the form
            ' loads or runs is answered and recorded in drv.Messages. The last assertion inside
            ' the block expects that list to be empty.
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmCustomerInvoice = FormRun.Open(Of frmCustomerInvoice)()
                    Dim fcbCustomer As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbCustomerWithDeliveryUnCollect")
                    Dim grdDeliveryOrder As DataGrid = FormRun.Find(Of DataGrid)(frm, "grdDeliveryOrder")
                    ' Setting SelectedValue to the ID selects the customer as a user pick would.
                    ' DoEvents then lets the form's handlers fill the delivery grid before its row
                    ' count is read.
                    fcbCustomer.SelectedValue = iCustomerID
                    Application.DoEvents()
                    ' One row: the single delivery made above for this customer.
                    Assert.Equal(1, grdDeliveryOrder.VisibleRowCount)
                    ' FormRun.Click presses the button and pumps messages, so the assertions after
                    ' it see the form as New left it.
                    FormRun.Click(frm, "btnNew")
                    ' The combo box must still show the customer as sName followed by "()", the
                    ' name given to the delivery instruction. SelectedValue must still be the same
                    ' customer ID.
                    Assert.Equal(sName & "()", fcbCustomer.Text)
                    Assert.Equal(iCustomerID, CInt(fcbCustomer.SelectedValue))
                    Assert.Equal(1, grdDeliveryOrder.VisibleRowCount)
                    Assert.Empty(drv.Messages)
                End Using
            End Using
            ' Read after the form is disposed, through the fresh connection FormRun.Scalar opens.
            ' A count of exactly 1 means New saved one invoice instruction for this customer and
            ' no more.
            Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM CustomerInvoiceInstruction WHERE CustomerID = " & iCustomerID)))
        End Sub

        ''' <summary>
        ''' An invoice line on a printed invoice instruction must not be deleted. The delete reports
        ''' failure through pbSuccess, and the CustomerInvoice row is still found by its ID.
        ''' </summary>
        <Fact>
        Public Sub DeleteItem_KeepsTheItemOfAPrintedInvoice()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iOrderID As Integer
            ' DeliveryToInvoice makes the order, a delivery of 10 and an invoice instruction. It
            ' leaves the instruction's ID in piInvoiceInstID and the delivery instruction's ID in
            ' piDeliveryInstID for the lines below.
            Dim iDeliveryID As Integer = DeliveryToInvoice(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Printed"), 10D, iOrderID)
            clsEagle.更產品交貨指示_已列印(clsEagle.piDeliveryInstID, True, EagleClass.ePOP.NONE)
            Dim iInvoiceInstID As Integer = clsEagle.piInvoiceInstID
            ' 120 is the line amount: 10 delivered at the order's price of 12.
            clsEagle.增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, iDeliveryID, 120D, "", EagleClass.ePOP.NONE)
            Dim iInvoiceID As Integer = clsEagle.piInvoiceID
            ' Printed, as Print marks the invoice once it is issued.
            clsEagle.更客戶發票指示_已列印(iInvoiceInstID, True, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "printed invoice")

            ' Any message box the refused delete raises is answered by DialogDriver, so the call
            ' returns instead of blocking the test.
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                clsEagle.刪客戶發票_標產品交貨_已發票及解決(iInvoiceID, EagleClass.ePOP.NONE)
            End Using
            Assert.False(clsEagle.pbSuccess)
            Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM CustomerInvoice WHERE InvoiceID = " & iInvoiceID)))
        End Sub

        ''' <summary>
        ''' A second connection takes the next InvoiceID inside an open transaction while this test
        ''' adds its invoice line. Whatever the add's outcome, the delivery's InvoiceDone flag must
        ''' agree with whether a CustomerInvoice row points at the delivery.
        ''' </summary>
        <Fact>
        Public Sub Add_InsertThatFailsLeavesTheDeliveryOpen()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iOrderID As Integer
            Dim iDeliveryID As Integer = DeliveryToInvoice(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Race"), 10D, iOrderID)
            Dim iInvoiceInstID As Integer = clsEagle.piInvoiceInstID
            ' The program makes its Error folder at start; the failed add logs there.
            clsEagle.APPLICATION_DATA_DIRECTORY = mdiBusinessSuite2.DOCUMENT_DIRECTORY
            ' CreateDirectory does nothing when the folder already exists, so repeated runs share
            ' the same Error folder.
            IO.Directory.CreateDirectory(mdiBusinessSuite2.DOCUMENT_DIRECTORY & "Error")

            ' A second user takes the same next InvoiceID and commits it while this invoice is being added.
            Using cnOther As New System.Data.SqlClient.SqlConnection("Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase=" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; Pooling=false")
                ' The connection string matches FormRun.Scalar's. With pooling off, End Using
                ' really closes this session rather than returning it to a pool.
                cnOther.Open()
                ' The ID inserted is the one 取下證 gives for CUSTOMERINVOICE with LEAD_ID. BEGIN
                ' TRAN keeps the row uncommitted until the task below commits it.
                Call New System.Data.SqlClient.SqlCommand("BEGIN TRAN; INSERT INTO CustomerInvoice (InvoiceID) VALUES (" & clsEagle.取下證(EagleClass.eTable.CUSTOMERINVOICE, 0, EagleClass.eGetInteger.LEAD_ID) & ")", cnOther).ExecuteNonQuery()
                ' The commit runs on a pool thread after a 1500 ms sleep, so it lands while the
                ' add on this thread is under way.
                Dim tskCommit As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub()
                                                                                      Threading.Thread.Sleep(1500)
                                                                                      Call New System.Data.SqlClient.SqlCommand("COMMIT TRAN", cnOther).ExecuteNonQuery()
                                                                                  End Sub)
                clsEagle.增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, iDeliveryID, 120D, "", EagleClass.ePOP.NONE)
                ' Wait rethrows any failure of the commit and ensures the transaction has ended
                ' before the connection is disposed.
                tskCommit.Wait()
            End Using
            ' Both outcomes pass when they agree. If a row refers to the delivery, InvoiceDone
            ' must be True; if none does, it must be False.
            Assert.Equal(CInt(FormRun.Scalar("SELECT count(*) FROM CustomerInvoice WHERE DeliveryID = " & iDeliveryID)) > 0,
                         CBool(FormRun.Scalar("SELECT InvoiceDone FROM DeliveryOrder WHERE DeliveryID = " & iDeliveryID)))
        End Sub

        ''' <summary>
        ''' An invoiced delivery's quantity is fixed. Correcting 6 down to 4 must be refused, and
        ''' the stored DeliveryQuantity must stay 6.
        ''' </summary>
        <Fact>
        Public Sub CorrectDelivery_KeepsTheQuantityOfAnInvoicedDelivery()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iOrderID As Integer
            Dim iDeliveryID As Integer = DeliveryToInvoice(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Invoiced"), 6D, iOrderID)
            ' 72 is 6 delivered at 12 each.
            clsEagle.增客戶發票_標產品交貨_已發票及解決(clsEagle.piInvoiceInstID, iDeliveryID, 72D, "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "invoice")

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                ' Tries to lower the delivered quantity to 4 against the same order line.
                clsEagle.改產品交貨(iDeliveryID, iOrderID, 4D, "", False, EagleClass.ePOP.NONE)
            End Using
            Assert.False(clsEagle.pbSuccess)
            Assert.Equal(6D, CDec(FormRun.Scalar("SELECT DeliveryQuantity FROM DeliveryOrder WHERE DeliveryID = " & iDeliveryID)))
        End Sub

        ''' <summary>A new customer, named sName, with a priced product and an order of 10 of it at 12; gives the order line's ID.</summary>
        Private Function CustomerOrder(ByVal clsEagle As EagleClass, ByVal sName As String, ByRef iCustomerID As Integer) As Integer
            ' NewCompany adds a company with its address and returns the company's ID; the
            ' customer is made for it in organization ORG (1).
            clsEagle.增客戶(FormRun.NewCompany(clsEagle, sName), 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            iCustomerID = clsEagle.piCustomerID
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            clsEagle.新產品出價(iCustomerID, 0, 0, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("F"), Today, 0, "", 0D, 0D, "", EagleClass.ePOP.NONE)
            ' The unit price of 12 set here is repeated on the order line below, so invoice
            ' amounts in these tests are the quantity times 12.
            clsEagle.增產品價格(clsEagle.piOfferID, clsEagle.piProductID, 0, 12D, 0D, 0D, 1D, 0D, 3, "", EagleClass.ePOP.NONE)
            ' The customer's ID and the name sName & "()" appear twice in the arguments. The
            ' delivery and invoice instructions use the same name form.
            clsEagle.新客戶訂單指示(iCustomerID, 0, 0, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("SO"), Today, 0D, 0D, "",
                                iCustomerID, 0, "", sName & "()", "", iCustomerID, 0, "", sName & "()", "", "", False, EagleClass.ePOP.NONE)
            ' Orders 10 at 12, due in seven days. The returned piOrderID is the order line the
            ' deliveries draw from.
            clsEagle.增客戶訂單(clsEagle.piOrderInstID, clsEagle.piPriceID, 10D, 12D, 0D, 0D, Today.AddDays(7), "", False, EagleClass.ePOP.NONE)
            Return clsEagle.piOrderID
        End Function

        ''' <summary>A new customer's order of 10 and a delivery of dQuantity from it, with an invoice instruction made for the customer; gives the delivery's ID.</summary>
        Private Function DeliveryToInvoice(ByVal clsEagle As EagleClass, ByVal sName As String, ByVal dQuantity As Decimal, ByRef iOrderID As Integer) As Integer
            Dim iCustomerID As Integer
            ' iCustomerID comes back from CustomerOrder by reference and is needed for both
            ' instructions below.
            iOrderID = CustomerOrder(clsEagle, sName, iCustomerID)
            clsEagle.新產品交貨指示(iCustomerID, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("DO"), Today, 0, "", sName & "()", "", "", EagleClass.ePOP.NONE)
            clsEagle.增產品交貨(clsEagle.piDeliveryInstID, iOrderID, dQuantity, "", False, EagleClass.ePOP.NONE)
            ' Read before 新客戶發票指示, the next call on clsEagle.
            Dim iDeliveryID As Integer = clsEagle.piDeliveryID
            ' The invoice instruction is due 30 days after today. Its ID is left in
            ' piInvoiceInstID for the caller.
            clsEagle.新客戶發票指示(iCustomerID, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("IV"), Today, Today.AddDays(30), 0, "", sName & "()", "", "", EagleClass.ePOP.NONE)
            ' Only the outcome of the last call, the invoice instruction, is asserted here.
            Assert.True(clsEagle.pbSuccess, "invoice instruction")
            Return iDeliveryID
        End Function
    End Class
End Namespace
