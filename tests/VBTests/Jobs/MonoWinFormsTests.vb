Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' Process Record jobs that Mono's WinForms stopped: a form that focuses an empty read-only
    ''' grid (frmVoucher on a transaction with no voucher yet), and a filter refresh of a
    ''' FieldComboBox that raised SelectedIndexChanged (Delivery Order New cleared the customer).
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MonoWinFormsTests

        ''' <summary>
        ''' Opening frmVoucher on a transaction with no voucher must keep the description and the
        ''' picked transaction, with no message box.
        ''' </summary>
        <Fact>
        Public Sub Voucher_OfATransactionWithNoVoucher_Opens()
            Global.VBTests.Forms.FormRun.Eagle()
            ' With ISNULL, one more than the highest ID is 1 on an empty table. For example, a
            ' highest TransactID of 41 gives 42.
            Dim iTransactID As Integer = CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT ISNULL(max(TransactID), 0) + 1 FROM Transact"))
            Dim iAccountID As Integer = CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT ISNULL(max(AccountID), 0) + 1 FROM Account"))
            ' Scalar also runs the INSERTs, and its return value is ignored.
            Global.VBTests.Forms.FormRun.Scalar("INSERT INTO Account (AccountID, OrganizationID, AccountName) VALUES (" & iAccountID & ", " & Global.VBTests.Forms.FormRun.ORG & ", N'Bank')")
            ' The date is formatted as yyyy-MM-dd so the SQL literal does not depend on the
            ' culture. The description "Instalment" is the same text set and checked below, and
            ' the credit is 25.
            Global.VBTests.Forms.FormRun.Scalar("INSERT INTO Transact (TransactID, AccountID, TransactDate, TransactDebit, TransactCredit, TransactDescription) VALUES (" &
                                                iTransactID & ", " & iAccountID & ", '" & Today.ToString("yyyy-MM-dd") & "', 0, 25, N'Instalment')")

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                ' As Instalment's Receipt opens it: its voucher grid is empty.
                Using frm As New frmVoucher
                    ' riTransactID is read back after Show to check that the form still points at
                    ' this transaction.
                    Global.VBTests.Forms.FormRun.SetField(frm, "riTransactID", iTransactID)
                    Global.VBTests.Forms.FormRun.SetField(frm, "rsTransactionDescription", "Instalment")
                    frm.Show()
                    Application.DoEvents()
                    Assert.False(frm.IsDisposed)
                    ' The combo box must show the description passed in through
                    ' rsTransactionDescription.
                    Assert.Equal("Instalment", Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "dcbTransactionDescription").Text)
                    ' The transaction's own row (no voucher yet) stays picked, for its first voucher.
                    Assert.Equal(iTransactID, CInt(Global.VBTests.Forms.FormRun.GetField(frm, "riTransactID")))
                    frm.Close()
                End Using
                Assert.Empty(drv.Messages)
            End Using
        End Sub

        ''' <summary>
        ''' Delivery Order New after picking a customer must keep that customer and its one order
        ''' line, and the test counts the instruction rows made for the customer.
        ''' </summary>
        <Fact>
        Public Sub DeliveryOrder_New_KeepsTheChosenCustomerAndItsOrders()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("A ")
            ' The company ID returned by NewCompany is the first argument, and the customer ID is
            ' read from piCustomerID on the next line.
            clsEagle.增客戶(Global.VBTests.Forms.FormRun.NewCompany(clsEagle, sName), 0, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iCustomerID As Integer = clsEagle.piCustomerID
            ' The item ID left in piItemID is the first argument of 增產品.
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            ' The ID left in piOfferID becomes the first argument of 增產品價格, and the piPriceID from
            ' that is used for the order line.
            clsEagle.新產品出價(iCustomerID, 0, 0, 0, 0, Global.VBTests.Forms.FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("F"), Today, 0, "", 0D, 0D, "", EagleClass.ePOP.NONE)
            clsEagle.增產品價格(clsEagle.piOfferID, iProductID, 0, 12D, 0D, 0D, 1D, 0D, 3, "", EagleClass.ePOP.NONE)
            Dim iPriceID As Integer = clsEagle.piPriceID
            ' sName & "()" is the exact text looked up in the customer combo box below.
            clsEagle.新客戶訂單指示(iCustomerID, 0, 0, 0, 0, Global.VBTests.Forms.FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("SO"), Today, 0D, 0D, "",
                                iCustomerID, 0, "", sName & "()", "", iCustomerID, 0, "", sName & "()", "", "", False, EagleClass.ePOP.NONE)
            ' Exactly one order line is made, which is why both grid checks expect one visible
            ' row.
            clsEagle.增客戶訂單(clsEagle.piOrderInstID, iPriceID, 10D, 12D, 0D, 0D, Today.AddDays(7), "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "customer order line")

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmDeliveryOrder = Global.VBTests.Forms.FormRun.Open(Of frmDeliveryOrder)()
                    Dim fcbCustomer As ComboBox = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbCustomerWithOrderUnPrint")
                    Dim grdCustomerOrder As DataGrid = Global.VBTests.Forms.FormRun.Find(Of DataGrid)(frm, "grdCustomerOrder")
                    ' The customer sorts first, after the blank "none" row; after Next (no customer) it is picked again.
                    Assert.Equal(1, fcbCustomer.FindStringExact(sName & "()"))
                    Global.VBTests.Forms.FormRun.Click(frm, "btnNext")
                    ' Setting SelectedValue picks the customer again by ID, and DoEvents lets the
                    ' grid refresh before it is counted.
                    fcbCustomer.SelectedValue = iCustomerID
                    Application.DoEvents()
                    Assert.Equal(1, grdCustomerOrder.VisibleRowCount)
                    Global.VBTests.Forms.FormRun.Click(frm, "btnNew")
                    ' After New, the customer picked before must still be the SelectedValue.
                    Assert.Equal(iCustomerID, CInt(fcbCustomer.SelectedValue))
                    Assert.Equal(1, grdCustomerOrder.VisibleRowCount)
                    Assert.Empty(drv.Messages)
                End Using
                ' The count runs after the form is disposed, so it includes any row the form
                ' writes while closing.
                Assert.Equal(1, CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT count(*) FROM DeliveryOrderInstruction WHERE CustomerID = " & iCustomerID)))
            End Using
        End Sub
    End Class
End Namespace

