Imports BusinessSuite2
Imports VBTests.Forms

Namespace Grids

    ''' <summary>
    ''' The schema's views give the rows and amounts their readers show, for rows added as the jobs add
    ''' them: the remittance grid lists plain transactions (Remittance Query's Reset drops the account's
    ''' currency), collections count as received, a BOM line shows its material, an account is offered
    ''' once, an order's deposit reaches its bill and invoice.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class ViewRowsTests

        ''' <summary>
        ''' Host puts the control on a shown 900 by 500 form, 860 wide so it fits inside, and pumps
        ''' pending messages once so the form is shown and laid out before the caller loads data.
        ''' The caller owns the returned form and disposes it with Using.
        ''' </summary>
        Private Shared Function Host(ByVal ctl As Control) As Form
            Dim frm As New Form With {.Width = 900, .Height = 500}
            ctl.Width = 860
            frm.Controls.Add(ctl)
            frm.Show()
            Application.DoEvents()
            Return frm
        End Function

        ''' <summary>
        ''' The account gets a fresh number from Db.Unique, and iCurrencyID is 0 when the caller
        ''' gives none. The test fails at once if pbSuccess is false. The new ID is then read from
        ''' piAccountID, as 增戶口 leaves it.
        ''' </summary>
        Private Shared Function NewAccount(ByVal clsEagle As EagleClass, ByVal iCompanyID As Integer, Optional ByVal iCurrencyID As Integer = 0) As Integer
            Dim sNo As String = Global.VBTests.BusinessSuite2.Db.Unique("A")
            clsEagle.增戶口(0, iCompanyID, iCurrencyID, 0, 0, FormRun.ORG, "C", "Current", sNo, "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "account")
            Return clsEagle.piAccountID
        End Function

        ''' <summary>
        ''' mDebit and mCredit are each passed twice, dated today, with fixed text "T", "Entry" and
        ''' the note "Note", which the remittance test reads back as ptTransactRemitNote. The ID
        ''' comes from piTransactID once pbSuccess holds.
        ''' </summary>
        Private Shared Function NewTransact(ByVal clsEagle As EagleClass, ByVal iAccountID As Integer, ByVal iCompanyID As Integer, ByVal mDebit As Decimal, ByVal mCredit As Decimal) As Integer
            clsEagle.增交易(iAccountID, iCompanyID, 0, 0, Today, "T", "Entry", mDebit, mCredit, mDebit, mCredit, "Note", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "transaction")
            Return clsEagle.piTransactID
        End Function

        ''' <summary>Inserts a row with the table's next key and the given columns; returns the key.</summary>
        Private Shared Function NewRow(ByVal sTable As String, ByVal sKey As String, ByVal sColumns As String, ByVal sValues As String) As Integer
            ' The next key is the table's largest key plus one, or 1 on an empty table because
            ' ISNULL turns the NULL max into 0; e.g. keys 1 to 7 give 8. sColumns and sValues are
            ' appended straight after the key, so each must start with ", ", as every caller's
            ' does.
            Dim iID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(" & sKey & "), 0) + 1 FROM " & sTable))
            ' Scalar runs the insert too, and its result is ignored.
            FormRun.Scalar("INSERT INTO " & sTable & " (" & sKey & sColumns & ") VALUES (" & iID & sValues & ")")
            Return iID
        End Function

        ''' <summary>
        ''' This test puts four transactions on one account: a plain 250 debit, a plain 1500 credit,
        ''' and a 300 debit that a remittance joins to a 300 credit on a second account.
        ''' </summary>
        <Fact>
        Public Sub Remittance_ListsPlainTransactionsWithTheTransfer()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Bank "))
            Dim iAccountID As Integer = NewAccount(clsEagle, iCompanyID)
            Dim iOtherID As Integer = NewAccount(clsEagle, iCompanyID)
            Dim iPlainID As Integer = NewTransact(clsEagle, iAccountID, iCompanyID, 250D, 0D)
            NewTransact(clsEagle, iAccountID, iCompanyID, 0D, 1500D)
            ' frmRemittance's transfer: the From debit, the To credit and the remittance joining them.
            Dim iFromID As Integer = NewTransact(clsEagle, iAccountID, iCompanyID, 300D, 0D)
            ' The To credit lies on iOtherID, so only the From side of the transfer is on
            ' iAccountID, and the FindByFromAccID filter meets the transfer once.
            clsEagle.增匯款(iFromID, NewTransact(clsEagle, iOtherID, iCompanyID, 0D, 300D), "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "remittance")

            ' As frmRemittance and Remittance Query load it for the account.
            Dim grd As New RemittanceGrid
            Using frm As Form = Host(grd)
                With grd
                    .ShowColumn = RemittanceGrid.eGridStyle.Remittance_Auto
                    .FindByFromORGANIZATION_ID = FormRun.ORG
                    .FindByContra = RemittanceGrid.eBoolean.No
                    .FindByFromAccID = iAccountID
                    .LoadRemittance()
                    ' The three rows are the 250 debit, the 1500 credit and the 300 From debit;
                    ' the To credit belongs to the other account. Debits sum to 250 + 300 = 550,
                    ' and credits to 1500.
                    Assert.Equal(3, .RowCount)
                    Dim rows = .DataSet.Tables("dtRemittance_Transact").Rows.Cast(Of DataRow)()
                    Assert.Equal(550D, rows.Sum(Function(r) CDec(r("FromTransactDebit"))))
                    Assert.Equal(1500D, rows.Sum(Function(r) CDec(r("FromTransactCredit"))))
                    ' The plain debit is picked to correct or delete: no remittance side.
                    .CurrentRowIndex = rows.ToList.FindIndex(Function(r) CInt(r("FromTransactID")) = iPlainID)
                    ' After TransferToVariable, the picked row's values are read from the grid's
                    ' properties below.
                    .TransferToVariable()
                    Assert.Equal(iPlainID, .piFromTransactID)
                    ' No remittance joins the plain debit, so the remittance ID reads 0 and the To
                    ' organization reads -1.
                    Assert.Equal(0, .piRemitID)
                    Assert.Equal(-1, .piToOrgID)
                    Assert.Equal(250D, .pdFromTransactDebit)
                    Assert.Equal("Note", .ptTransactRemitNote)
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' A currency with a unique symbol and an account in it are made, and one transaction puts
        ''' the account among those in fcbAccountWithTransact.
        ''' </summary>
        <Fact>
        Public Sub RemittanceQuery_Reset_DropsTheAccountsCurrency()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sSymbol As String = Global.VBTests.BusinessSuite2.Db.Unique("$")
            clsEagle.新貨幣(0, sSymbol, Global.VBTests.BusinessSuite2.Db.Unique("Dollar "), "Cent", EagleClass.ePOP.NONE)
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Bank "))
            ' piCurrencyID is the value left by 新貨幣 above.
            Dim iAccountID As Integer = NewAccount(clsEagle, iCompanyID, clsEagle.piCurrencyID)
            NewTransact(clsEagle, iAccountID, iCompanyID, 250D, 0D)
            Using frm As Form = FormRun.Open("frmRemittanceQuery")
                ' Panels(3), the fourth panel of barInfo, is the one checked for the currency.
                Dim pnlCurrency As StatusBarPanel = FormRun.Find(Of StatusBar)(frm, "barInfo").Panels(3)
                ' The text as the form opened, before any account is chosen, is what Reset must
                ' bring back.
                Dim sOpen As String = pnlCurrency.Text
                FormRun.Find(Of ComboBox)(frm, "fcbAccountWithTransact").SelectedValue = iAccountID
                ' Only the symbol at the end is checked, so any text before it may vary.
                Assert.EndsWith(sSymbol, pnlCurrency.Text)
                ' Reset goes back to no account: the currency as at open, not the account's.
                FormRun.Click(frm, "btnReset")
                Assert.Equal(sOpen, pnlCurrency.Text)
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' Each instalment names one instruction and carries a credit transaction in its last
        ''' argument. The amounts computed for those instructions must equal the credits, 200 and
        ''' 150.
        ''' </summary>
        <Fact>
        Public Sub Collection_CountsAsReceivedByTheInvoice_AndAsTheOrdersDeposit()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Customer "))
            Dim iAccountID As Integer = NewAccount(clsEagle, iCompanyID)
            ' The instruction rows are inserted directly, holding only a key and the organization.
            Dim iInvoiceInstID As Integer = NewRow("CustomerInvoiceInstruction", "InvoiceInstID", ", OrganizationID", ", " & FormRun.ORG)
            Dim iOrderInstID As Integer = NewRow("CustomerOrderInstruction", "OrderInstID", ", OrganizationID", ", " & FormRun.ORG)
            ' As Instalment collects: the instalment holds the To transaction (the credit) only.
            clsEagle.增攤付(0, 0, 0, 0, iInvoiceInstID, 0, 0, NewTransact(clsEagle, iAccountID, iCompanyID, 0D, 200D), EagleClass.ePOP.NONE)
            ' The order instruction goes in the fourth argument, where the invoice instruction
            ' above went in the fifth.
            clsEagle.增攤付(0, 0, 0, iOrderInstID, 0, 0, 0, NewTransact(clsEagle, iAccountID, iCompanyID, 0D, 150D), EagleClass.ePOP.NONE)
            Assert.Equal(200D, clsEagle.算客戶發票指示_指示貨幣_已收款額(iInvoiceInstID, 0))
            ' This computation also takes the account, so the 150 is what iAccountID holds for the
            ' order instruction.
            Assert.Equal(150D, clsEagle.算客戶訂單指示_戶口_指示貨幣_總攤付(iOrderInstID, iAccountID, 0))
        End Sub

        ''' <summary>
        ''' A material item in a "kg" unit with feature "Fine" and a product item in a "pc" unit
        ''' with feature "Crusty" are joined by one content line of 2.5.
        ''' </summary>
        <Fact>
        Public Sub ProductBOM_LineShowsTheMaterialsNameUnitAndFeature()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sMaterial As String = Global.VBTests.BusinessSuite2.Db.Unique("Flour ")
            Dim sProduct As String = Global.VBTests.BusinessSuite2.Db.Unique("Bread ")
            ' The unit sign is made unique too, so the asserts below check only its prefix.
            clsEagle.增單位(Global.VBTests.BusinessSuite2.Db.Unique("kg"), "Kilogram", EagleClass.ePOP.NONE)
            clsEagle.增項目(EagleClass.eUpdate.All, clsEagle.piUnitID, 0, "", sMaterial, "M1", False, tItemFeature:="Fine", ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            ' piUnitID and piItemID are read again for the product below, so the material's ID is
            ' kept in a local first.
            Dim iMaterialID As Integer = clsEagle.piMaterialID
            clsEagle.增單位(Global.VBTests.BusinessSuite2.Db.Unique("pc"), "Piece", EagleClass.ePOP.NONE)
            clsEagle.增項目(EagleClass.eUpdate.All, clsEagle.piUnitID, 0, "", sProduct, "P1", False, tItemFeature:="Crusty", ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            clsEagle.增產品成分(iProductID, iMaterialID, 2.5D, EagleClass.ePOP.NONE)
            ' Only the last call's pbSuccess is asserted; the earlier calls are borne out by the
            ' grid's values.
            Assert.True(clsEagle.pbSuccess, "BOM line")

            ' As frmProductContent loads the picked product's lines.
            Dim grd As New ProductContentGrid
            Using frm As Form = Host(grd)
                With grd
                    .ShowColumn = ProductContentGrid.eGridStyle.ProductContent_Auto
                    .FindByItemOrgID = FormRun.ORG
                    ' Organization, sort and product are all set before LoadProductContent, which
                    ' reads them.
                    .SortBy = ProductContentGrid.eSortOrder.MaterialNameNo
                    .FindByProductID = iProductID
                    .LoadProductContent()
                    ' The product has one content line, so exactly one row and index 0.
                    Assert.Equal(1, .RowCount)
                    .CurrentRowIndex = 0
                    .TransferToVariable()
                    ' Name and number come joined by one space, e.g. "Bread …" and "P1" give
                    ' "Bread … P1".
                    Assert.Equal(sProduct & " P1", .psProductNameNo)
                    Assert.Equal(sMaterial & " M1", .psMaterialNameNo)
                    Assert.StartsWith("kg", .psMatUnitSign)
                    Assert.StartsWith("pc", .psPrdUnitSign)
                    Assert.Equal("Fine", .ptMaterialFeature)
                    Assert.Equal("Crusty", .ptProductFeature)
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' One account holds a debit against a "Payee" company and a credit against a "Payer"
        ''' company, neither of them the account's own company.
        ''' </summary>
        <Fact>
        Public Sub TransactList_OffersAnAccountOnceUnderItsOwnCompany()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Bank "))
            Dim iAccountID As Integer = NewAccount(clsEagle, iCompanyID)
            ' The transactions name two other companies, so the list must fold both into one row
            ' for the account and still show the account's company.
            NewTransact(clsEagle, iAccountID, FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Payee ")), 10D, 0D)
            NewTransact(clsEagle, iAccountID, FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Payer ")), 0D, 20D)

            ' As frmTransactList loads its account drop-down.
            Dim fcb As New FieldComboBox
            Using frm As Form = Host(fcb)
                With fcb
                    .DisplayField = FieldComboBox.eField.AccountWithTransact
                    .FindByORGANIZATION_ID = FormRun.ORG
                    .DisplayField = FieldComboBox.eField.AccountWithTransact
                    .LoadDataSet()
                    ' The DataSource is read as a DataView, and rows of other accounts already in
                    ' the database are filtered out by AccountID.
                    Dim rows = CType(.DataSource, DataView).Cast(Of DataRowView)().Where(Function(r) CInt(r("AccountID")) = iAccountID).ToList
                    Assert.Equal(1, rows.Count)
                    ' The expected company is the account's iCompanyID, not either transaction's.
                    Assert.Equal(iCompanyID, CInt(rows(0)("CompanyID")))
                End With
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' The links are built by direct inserts, each keyed by NewRow and pointing at the row
        ''' before: instruction, order, receive, then bill instruction and bill.
        ''' </summary>
        <Fact>
        Public Sub OrderDeposit_IsOfferedToTheBillAndInvoiceItsLinesWentTo()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Trader "))
            Dim iAccountID As Integer = NewAccount(clsEagle, iCompanyID)

            ' A purchase order line received and billed; its two deposits paid (Instalment's PAY: From only).
            Dim iPurchaseInstID As Integer = NewRow("PurchaseOrderInstruction", "PurchaseInstID", ", OrganizationID", ", " & FormRun.ORG)
            Dim iPurchaseID As Integer = NewRow("PurchaseOrder", "PurchaseID", ", PurchaseInstID", ", " & iPurchaseInstID)
            Dim iReceiveID As Integer = NewRow("MaterialReceive", "ReceiveID", ", PurchaseID", ", " & iPurchaseID)
            Dim iBillInstID As Integer = NewRow("SupplierBillInstruction", "BillInstID", ", OrganizationID", ", " & FormRun.ORG)
            NewRow("SupplierBill", "BillID", ", BillInstID, ReceiveID", ", " & iBillInstID & ", " & iReceiveID)
            ' The first argument names the purchase instruction and the seventh the debit, as
            ' From. 60 + 35 make the 95 reached through the bill, receive and order rows.
            clsEagle.增攤付(iPurchaseInstID, 0, 0, 0, 0, 0, NewTransact(clsEagle, iAccountID, iCompanyID, 60D, 0D), 0, EagleClass.ePOP.NONE)
            clsEagle.增攤付(iPurchaseInstID, 0, 0, 0, 0, 0, NewTransact(clsEagle, iAccountID, iCompanyID, 35D, 0D), 0, EagleClass.ePOP.NONE)
            ' Supplier Bill's Total Deposit, which enables Use deposit.
            Assert.Equal(95D, clsEagle.算供應商帳單指示_指示貨幣_總攤付(iBillInstID, 0))

            ' A customer order line delivered and invoiced; its deposit collected (To only).
            Dim iOrderInstID As Integer = NewRow("CustomerOrderInstruction", "OrderInstID", ", OrganizationID", ", " & FormRun.ORG)
            ' The customer chain is built the same way: order, delivery, then invoice instruction
            ' and invoice.
            Dim iOrderID As Integer = NewRow("CustomerOrder", "OrderID", ", OrderInstID", ", " & iOrderInstID)
            Dim iDeliveryID As Integer = NewRow("DeliveryOrder", "DeliveryID", ", OrderID", ", " & iOrderID)
            Dim iInvoiceInstID As Integer = NewRow("CustomerInvoiceInstruction", "InvoiceInstID", ", OrganizationID", ", " & FormRun.ORG)
            NewRow("CustomerInvoice", "InvoiceID", ", InvoiceInstID, DeliveryID", ", " & iInvoiceInstID & ", " & iDeliveryID)
            ' The eighth argument takes the credit, as To. The 70 reaches the invoice instruction
            ' only through the invoice, delivery and order rows built above.
            clsEagle.增攤付(0, 0, 0, iOrderInstID, 0, 0, 0, NewTransact(clsEagle, iAccountID, iCompanyID, 0D, 70D), EagleClass.ePOP.NONE)
            ' Customer Invoice's Total Deposit.
            Assert.Equal(70D, clsEagle.算客戶發票指示_指示貨幣_總攤付(iInvoiceInstID, 0))
        End Sub
    End Class
End Namespace
