Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Purchasing after a receiving discrepancy: a material with a quotation cost of 4.00 is ordered
    ''' (10 on a printed purchase order, made as Purchase Order makes it), received into stock as
    ''' Material Receive receives it and found short or in excess as Receiving Discrepancy records it
    ''' (only a shortage leaves stock there); then the discrepancy documents and the supplier bill.
    ''' Material Buy's item total follows the quantity, cost and charge typed, and a cost with a charge
    ''' finds the buy's line at that cost and charge.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class PurchasingChainTests

        Private Const ORG As Integer = FormRun.ORG

        ''' <summary>A printed purchase order of 10 at 4.00 of a new material; returns its PurchaseInstID.</summary>
        Private Function NewPurchaseOrder(ByVal clsEagle As EagleClass, ByVal iSupplierID As Integer, ByRef iPurchaseID As Integer) As Integer
            ' The next free ItemID is the largest one plus one. On an empty Item table, ISNULL
            ' turns the NULL max into 0, so the first id is 1. The same number is also used as the
            ' MaterialID below.
            Dim iItemID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(ItemID), 0) + 1 FROM Item"))
            FormRun.Scalar("INSERT INTO Item (ItemID, ItemName) VALUES (" & iItemID & ", N'" & Global.VBTests.BusinessSuite2.Db.Unique("Bolt ") & "')")
            ' MaterialID equals ItemID here. MaterialOf later reaches this id through the UnitCost
            ' row made below, not through Item.
            FormRun.Scalar("INSERT INTO Material (MaterialID, ItemID, OrganizationID) VALUES (" & iItemID & ", " & iItemID & ", " & ORG & ")")
            Dim iQuoteID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(QuoteID), 0) + 1 FROM Quotation"))
            ' The quotation is from the supplier, dated today as yyyy-MM-dd text, with QuoteGST
            ' and QuoteTax both 0. The unit cost under it therefore stands at a plain 4.00.
            FormRun.Scalar("INSERT INTO Quotation (QuoteID, SupplierID, OrganizationID, QuoteNo, QuoteDate, QuoteGST, QuoteTax) VALUES (" & iQuoteID & ", " & iSupplierID & ", " & ORG & ", N'Q" & iQuoteID & "', '" & Date.Today.ToString("yyyy-MM-dd") & "', 0, 0)")
            Dim iCostID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(CostID), 0) + 1 FROM UnitCost"))
            ' The purchase line is ordered against this 4.00 cost row. The bill checks below use
            ' that cost: 10 × 4 = 40 for the receipt and 2 × 4 = 8 for a shortage of 2.
            FormRun.Scalar("INSERT INTO UnitCost (CostID, Cost, MaterialID, QuoteID) VALUES (" & iCostID & ", 4, " & iItemID & ", " & iQuoteID & ")")
            With clsEagle
                ' Besides supplier, ORG, the unique number and today, the positional arguments are
                ' zeros, blanks and False. Setup calls pass ePOP.NONE, while
                ' Correct_OfALineOnABill_IsRefused passes ePOP.ALL where it expects a message.
                .新採購訂單指示(iSupplierID, 0, 0, 0, 0, ORG, Global.VBTests.BusinessSuite2.Db.Unique("P"), Date.Today, 0, 0, "", ORG, 0, "", "", "", ORG, 0, "", "", "", "", False, EagleClass.ePOP.NONE)
                ' The instruction id is taken from the object right after the call that made it,
                ' before 積採購訂單 runs on the same object.
                Dim iPurchaseInstID As Integer = .piPurchaseInstID
                ' Orders 10 at 4.00 against the iCostID row, so the line's material is the new
                ' one.
                .積採購訂單(iPurchaseInstID, iCostID, 10D, 4D, 0, 0, Date.Today, "", EagleClass.ePOP.NONE)
                ' The purchase line's id goes out through ByRef, because the return value is the
                ' instruction id.
                iPurchaseID = .piPurchaseID
                ' Sets the instruction's printed flag to True, so the order reaches the receipt in
                ' the printed state the class summary starts from.
                .更採購訂單指示_已列印(iPurchaseInstID, True, EagleClass.ePOP.NONE)
                ' A single check is made after all three calls, with a label naming the step.
                Assert.True(.pbSuccess, "purchase order")
                Return iPurchaseInstID
            End With
        End Function

        ''' <summary>The whole line received into stock; returns the ReceiveInstID (its ReceiveID in iReceiveID).</summary>
        Private Function NewReceipt(ByVal clsEagle As EagleClass, ByVal iSupplierID As Integer, ByVal iPurchaseInstID As Integer, ByVal iPurchaseID As Integer, ByRef iReceiveID As Integer) As Integer
            With clsEagle
                ' A new receive instruction for the supplier, its number from Db.Unique("v").
                .新材料接收指示(iSupplierID, 0, ORG, Global.VBTests.BusinessSuite2.Db.Unique("v"), Date.Today, "", False, EagleClass.ePOP.NONE)
                Dim iReceiveInstID As Integer = .piReceiveInstID
                ' Receives all 10 of the purchase line, the full ordered quantity. This is why the
                ' line and its instruction can be marked fully received below.
                .增材料接收(iReceiveInstID, iPurchaseID, 10D, "", True, EagleClass.ePOP.NONE)
                iReceiveID = .piReceiveID
                ' Puts the 10 into the warehouse under the line's material as "Ship To Stock".
                ' Stock sums these rows, so a receipt alone leaves the material at 10.
                .維材料倉庫_依直接入庫(iReceiveID, 0, Date.Today, 0, MaterialOf(iPurchaseID), ORG, 10D, 0, "", "Ship To Stock", EagleClass.ePOP.NONE)
                ' Marks the purchase line fully received first, and its instruction after it.
                .驗採購訂單_已收清(iPurchaseID, 0, EagleClass.ePOP.NONE)
                .驗採購訂單指示_已收清(iPurchaseInstID, EagleClass.ePOP.NONE)
                Assert.True(.pbSuccess, "receipt")
                ' Discrepancies are raised against the receive instruction id returned here. The
                ' receipt line id in iReceiveID is what the bill tests find the SupplierBill row
                ' by.
                Return iReceiveInstID
            End With
        End Function

        ''' <summary>A discrepancy of the receipt (excess &gt; 0, shortage &lt; 0); returns its ReceiveID.</summary>
        Private Function NewDiscrepancy(ByVal clsEagle As EagleClass, ByVal iSupplierID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer,
                                        ByVal dQuantity As Decimal, ByVal bToDispose As Boolean, ByVal bToDebit As Boolean) As Integer
            With clsEagle
                ' A discrepancy instruction for the supplier. The next call takes its
                ' piDiscrepancyInstID straight from the same object.
                .新接收差異指示(iSupplierID, 0, 0, ORG, Global.VBTests.BusinessSuite2.Db.Unique("D"), Date.Today, "", "", "", False, EagleClass.ePOP.NONE)
                ' The sign of dQuantity chooses excess (> 0) or shortage (< 0). In these tests
                ' bToDispose goes with the Dispose form and bToDebit with the Debit Note form.
                .增接收差異(.piDiscrepancyInstID, iReceiveInstID, iPurchaseID, dQuantity, "", True, False, bToDispose, bToDebit, False, EagleClass.ePOP.NONE)
                Assert.True(.pbSuccess, "discrepancy")
                ' Only a shortage moves stock here. -dQuantity makes it positive, so -2 puts 2
                ' into the warehouse under "Discrepancy"; an excess adds nothing.
                If dQuantity < 0 Then .增材料倉庫(MaterialOf(iPurchaseID), 0, ORG, Date.Today, 0, -dQuantity, "", "Discrepancy", EagleClass.ePOP.NONE)
                ' After 増接收差異, piReceiveID names the discrepancy's own MaterialReceive row.
                ' Correct_OfALineOnABill_IsRefused reads and changes that row's ReceiveQuantity
                ' through it.
                Return .piReceiveID
            End With
        End Function

        ''' <summary>
        ''' Goes from the purchase line's CostID to the UnitCost row's MaterialID. For lines from
        ''' NewPurchaseOrder, that is the material made with them.
        ''' </summary>
        Private Function MaterialOf(ByVal iPurchaseID As Integer) As Integer
            Return CInt(FormRun.Scalar("SELECT c.MaterialID FROM PurchaseOrder p INNER JOIN UnitCost c ON c.CostID = p.CostID WHERE p.PurchaseID = " & iPurchaseID))
        End Function

        ''' <summary>
        ''' Nets MaterialIn minus MaterialOut over every warehouse row of the material. Each
        ''' NewPurchaseOrder makes a fresh material, so only the current test's movements count, for
        ''' example 10 in and 0 out gives 10.
        ''' </summary>
        Private Function Stock(ByVal iPurchaseID As Integer) As Decimal
            Return CDec(FormRun.Scalar("SELECT sum(MaterialIn - MaterialOut) FROM Warehouse WHERE MaterialID = " & MaterialOf(iPurchaseID)))
        End Function

        ''' <summary>
        ''' The form name is built from the action: "Return" opens frmDiscrepancyReturn and
        ''' "Dispose" opens frmDiscrepancyDispose.
        ''' </summary>
        Private Function OpenAction(ByVal sAction As String, ByVal iSupplierID As Integer) As Form
            Dim frm As Form = FormRun.Open("frmDiscrepancy" & sAction)
            FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithDiscrepancy").SelectedValue = iSupplierID
            ' DoEvents lets the supplier selection's handlers run before btnNew. The new
            ' instruction then shows in the form's number combo, where callers read it.
            Application.DoEvents()
            FormRun.Click(frm, "btnNew")
            ' The caller owns the returned form and disposes it in its Using block.
            Return frm
        End Function

        ''' <summary>
        ''' Walks the combo's DataView and compares one id column per row. An empty list gives
        ''' False, and a DataSource that is not a DataView fails the cast.
        ''' </summary>
        Private Function Listed(ByVal fcb As ComboBox, ByVal sIDField As String, ByVal iID As Integer) As Boolean
            For Each rv As DataRowView In CType(fcb.DataSource, DataView)
                If CInt(rv(sIDField)) = iID Then Return True
            Next
            Return False
        End Function

        <Fact>
        Public Sub MaterialBuy_ItemTotal_FollowsQuantityCostAndCharge()
            FormRun.Eagle()
            Using frm As frmMaterialBuy = FormRun.Open(Of frmMaterialBuy)()
                FormRun.Find(Of TextBox)(frm, "numBuyCost").Text = "4"
                FormRun.Find(Of TextBox)(frm, "numBuyQuantity").Text = "8"
                FormRun.Find(Of NumericUpDown)(frm, "nudBuyCharge").Value = 10
                ' 4 × 8 = 32, and a charge of 10 raises it by a tenth, 3.2, giving 35.2.
                Assert.Equal(35.2D, CDec(FormRun.Find(Of TextBox)(frm, "numBuyExtended").Text))
            End Using
        End Sub

        <Fact>
        Public Sub MaterialBuy_CostWithCharge_FindsItsLineOfTheBuy()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
            Dim sItem As String = Global.VBTests.BusinessSuite2.Db.Unique("Bolt ")
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sItem, sItem, False, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, ORG, 0, "", False, EagleClass.ePOP.NONE)
            ' Kept before the cost and buy calls below, which use the same object.
            Dim iMaterialID As Integer = clsEagle.piMaterialID
            ' A standard cost of 4.00 with a 10% charge, and 5 bought at that cost and charge.
            clsEagle.增材料成本(0, iMaterialID, 0, 4D, 0, 0.1D, 1, 0, 0, "", EagleClass.ePOP.NONE)
            ' A buy instruction for the supplier, numbered by Db.Unique("u").
            clsEagle.新材料購買指示(iSupplierID, 0, 0, 0, 0, ORG, "", Global.VBTests.BusinessSuite2.Db.Unique("u"), Date.Today, 0, 0, 0, 0, ORG, 0, "", "", "", "", "", False, EagleClass.ePOP.NONE)
            Dim iBuyInstID As Integer = clsEagle.piBuyInstID
            ' Buys 5 at 4.00 with a 0.1 charge, matching the standard cost and charge above, so
            ' clicking that cost can find this line.
            clsEagle.積材料購買(iBuyInstID, iMaterialID, 5D, 4D, 0, 0.1D, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "buy line")
            Using driver As New Global.VBTests.FirstRun.DialogDriver, frm As frmMaterialBuy = FormRun.Open(Of frmMaterialBuy)()
                FormRun.Find(Of ComboBox)(frm, "fcbSupplier").SelectedValue = iSupplierID
                FormRun.Find(Of ComboBox)(frm, "fcbBuyNo").SelectedValue = iBuyInstID
                ' Lets the supplier and buy-number selections load the buy and its grids before
                ' the click.
                Application.DoEvents()
                ' The cost is clicked: the line bought at that cost and charge shows its quantity.
                Dim grdMaterialCost As DataGrid = FormRun.Find(Of DataGrid)(frm, "grdMaterialCost")
                ' OnMouseUp is protected, so it is invoked through reflection on Control. This
                ' raises a left-button release at (5, 5) in the grid as a click would.
                GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grdMaterialCost, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                ' The quantity comes from the matching buy line, 5, and nothing was typed into it.
                Assert.Equal(5D, CDec(FormRun.Find(Of TextBox)(frm, "numBuyQuantity").Text))
                Assert.Empty(driver.Messages)
            End Using
        End Sub

        <Fact>
        Public Sub Return_TakesASecondLine_AfterTheFirstIsDone()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                ' FormRun's own NewDiscrepancy helper, not this class's, gives the supplier a
                ' discrepancy of 2 and then one of 1 with the same flags.
                FormRun.NewDiscrepancy(clsEagle, iSupplierID, 2D, True, False, False, False)
                FormRun.NewDiscrepancy(clsEagle, iSupplierID, 1D, True, False, False, False)
                Using frm As Form = OpenAction("Return", iSupplierID)
                    ' The return instruction that btnNew made in OpenAction.
                    Dim iReturnInstID As Integer = CInt(FormRun.Find(Of ComboBox)(frm, "fcbReturnNo").SelectedValue)
                    FormRun.Click(frm, "btnAdd")
                    ' The first Add takes one discrepancy, leaving one row of the two in the grid.
                    Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdReceiveDiscrepancy").VisibleRowCount)
                    ' The second Add takes the remaining discrepancy into the same return
                    ' instruction.
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                    Assert.Empty(driver.Messages)
                    ' Both discrepancies now carry this ReturnInstID, one row each.
                    Assert.Equal(2, CInt(FormRun.Scalar("SELECT count(*) FROM MaterialReceive WHERE ReturnInstID = " & iReturnInstID)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub Dispose_Repeated_AddsToTheLine_AndClearsIt()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                Dim iReceiveID As Integer = FormRun.NewDiscrepancy(clsEagle, iSupplierID, 3D, False, True, False, False)
                Using frm As Form = OpenAction("Dispose", iSupplierID)
                    ' The dispose instruction made by btnNew in OpenAction.
                    Dim iDisposeInstID As Integer = CInt(FormRun.Find(Of ComboBox)(frm, "fcbDisposeNo").SelectedValue)
                    ' Disposes 1 of the discrepancy's 3.
                    FormRun.Find(Of TextBox)(frm, "numDisposeQuantity").Text = "1"
                    FormRun.Click(frm, "btnAdd")
                    ' The box now holds the remainder, 3 − 1 = 2.
                    Assert.Equal("2", FormRun.Find(Of TextBox)(frm, "numDisposeQuantity").Text)
                    ' The second Add disposes that 2 onto the same line.
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                    Assert.Empty(driver.Messages)
                    ' 1 + 2 = 3 in all, on a single row (next check), so the second Add added to
                    ' the line rather than making a new one.
                    Assert.Equal(3D, CDec(FormRun.Scalar("SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE DisposeInstID = " & iDisposeInstID)))
                    Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM MaterialReceive WHERE DisposeInstID = " & iDisposeInstID)))
                    ' With all 3 taken, the discrepancy line is marked clear.
                    Assert.True(CBool(FormRun.Scalar("SELECT DiscrepancyClear FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Runs once per action. sAction names both the form and, at the first assertion, the
        ''' InstID column checked.
        ''' </summary>
        <Theory>
        <InlineData("Dispose")>
        <InlineData("Return")>
        Public Sub ExcessTakenAway_LeavesStockAtTheCount(ByVal sAction As String)
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                Dim iPurchaseID, iReceiveID As Integer
                ' Arguments are evaluated left to right. NewPurchaseOrder runs first and sets
                ' iPurchaseID through ByRef before iPurchaseID is read as the next argument.
                Dim iReceiveInstID As Integer = NewReceipt(clsEagle, iSupplierID, NewPurchaseOrder(clsEagle, iSupplierID, iPurchaseID), iPurchaseID, iReceiveID)
                clsEagle.新接收差異指示(iSupplierID, 0, 0, ORG, Global.VBTests.BusinessSuite2.Db.Unique("D"), Date.Today, "", "", "", False, EagleClass.ePOP.NONE)
                ' An excess of 3. The two comparisons set exactly one of the two flags, the one
                ' for the form about to be opened.
                clsEagle.增接收差異(clsEagle.piDiscrepancyInstID, iReceiveInstID, iPurchaseID, 3D, "", True, sAction = "Return", sAction = "Dispose", False, False, EagleClass.ePOP.NONE)
                Using frm As Form = OpenAction(sAction, iSupplierID)
                    ' Takes the excess line into the new instruction.
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)
                ' All 3 of the excess on this purchase are under an instruction of the action's
                ' kind.
                Assert.Equal(3D, CDec(FormRun.Scalar("SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE " & sAction & "InstID > 0 AND PurchaseID = " & iPurchaseID)))
                ' The 10 received stays: taking the excess away neither adds to nor takes from the
                ' warehouse count.
                Assert.Equal(10D, Stock(iPurchaseID))
            End Using
        End Sub

        <Fact>
        Public Sub DebitNote_IsTotalled()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                Dim iPurchaseID, iReceiveID As Integer
                Dim iReceiveInstID As Integer = NewReceipt(clsEagle, iSupplierID, NewPurchaseOrder(clsEagle, iSupplierID, iPurchaseID), iPurchaseID, iReceiveID)
                ' A shortage of 2 flagged for debit. NewDiscrepancy also puts the 2 into stock.
                NewDiscrepancy(clsEagle, iSupplierID, iReceiveInstID, iPurchaseID, -2D, False, True)
                Using frm As frmDiscrepancyDebitNote = FormRun.Open(Of frmDiscrepancyDebitNote)()
                    FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithDiscrepancy").SelectedValue = iSupplierID
                    Application.DoEvents()
                    FormRun.Click(frm, "btnNew")
                    ' The debit note instruction that btnNew just made.
                    Dim iBillInstID As Integer = CInt(FormRun.Find(Of ComboBox)(frm, "fcbDebitNo").SelectedValue)
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                    Assert.Empty(driver.Messages)
                    ' The shortage is billed back at cost: 2 × 4.00 = 8. The instruction's amount
                    ' below is the same 8.
                    Assert.Equal(8D, CDec(FormRun.Scalar("SELECT BillDiscountSum FROM SupplierBill WHERE BillInstID = " & iBillInstID)))
                    Assert.Equal(8D, CDec(FormRun.Scalar("SELECT BillInstAmount FROM SupplierBillInstruction WHERE BillInstID = " & iBillInstID)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub BillByPurchaseOrder_LeavesTheDisposalOut()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                Dim iPurchaseID, iReceiveID As Integer
                ' Kept so the bill form can pick this purchase order by its instruction id.
                Dim iPurchaseInstID As Integer = NewPurchaseOrder(clsEagle, iSupplierID, iPurchaseID)
                ' An excess of 3 on the receipt, flagged for disposal only.
                NewDiscrepancy(clsEagle, iSupplierID, NewReceipt(clsEagle, iSupplierID, iPurchaseInstID, iPurchaseID, iReceiveID), iPurchaseID, 3D, True, False)
                Using frm As Form = OpenAction("Dispose", iSupplierID)
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                End Using
                Using frm As frmSupplierBill = FormRun.Open(Of frmSupplierBill)()
                    FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithReceiveUnPaid").SelectedValue = iSupplierID
                    Application.DoEvents()
                    ' The bill number is typed before btnNew makes the bill instruction under it.
                    FormRun.Find(Of ComboBox)(frm, "fcbBillNo").Text = Global.VBTests.BusinessSuite2.Db.Unique("B")
                    FormRun.Click(frm, "btnNew")
                    FormRun.Find(Of ComboBox)(frm, "fcbPurchaseNoToBill").SelectedValue = iPurchaseInstID
                    Application.DoEvents()
                    ' Adds the bill lines of the chosen purchase order.
                    FormRun.Click(frm, "btnAddByPurchase")
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)
                ' The receipt line is billed once.
                Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM SupplierBill WHERE ReceiveID = " & iReceiveID)))
                ' Neither the excess disposed nor its disposal is owed: the bill is the receipt's 10 at 4.00.
                Assert.Equal(40D, CDec(FormRun.Scalar("SELECT sum(b.BillDiscountSum) FROM SupplierBill b INNER JOIN MaterialReceive m ON m.ReceiveID = b.ReceiveID WHERE m.PurchaseID = " & iPurchaseID)))
            End Using
        End Sub

        <Fact>
        Public Sub Correct_OfALineOnABill_IsRefused()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                Dim iPurchaseID, iReceiveID As Integer
                Dim iPurchaseInstID As Integer = NewPurchaseOrder(clsEagle, iSupplierID, iPurchaseID)
                Dim iReceiveInstID As Integer = NewReceipt(clsEagle, iSupplierID, iPurchaseInstID, iPurchaseID, iReceiveID)
                ' A shortage of 2 with neither disposal nor debit flagged. Its id is the
                ' MaterialReceive row the bill and the correction work on.
                Dim iLineID As Integer = NewDiscrepancy(clsEagle, iSupplierID, iReceiveInstID, iPurchaseID, -2D, False, False)
                ' Read before the bill calls below run on the same object.
                Dim iDiscrepancyInstID As Integer = clsEagle.piDiscrepancyInstID
                clsEagle.新供應商帳單指示(iSupplierID, 0, 0, ORG, Global.VBTests.BusinessSuite2.Db.Unique("B"), Date.Today, Date.Today, "", EagleClass.ePOP.NONE)
                ' Bills every receive line of the purchase instruction, which takes in the
                ' discrepancy line as well.
                clsEagle.增加供應商帳單_依採購訂單指示_標材料接收_已帳單及處理(clsEagle.piBillInstID, iPurchaseInstID, "", EagleClass.ePOP.NONE)
                Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM SupplierBill WHERE ReceiveID = " & iLineID)))
                ' Tries to change the billed line to 2. ePOP.ALL lets the refusal come out as a
                ' message the driver records.
                clsEagle.改接收差異(iLineID, iDiscrepancyInstID, iReceiveInstID, iPurchaseID, 2D, "", True, False, False, False, EagleClass.ePOP.ALL)
                Assert.Contains(driver.Messages, Function(s) s.Contains("had processed/closed"))
                ' The line keeps its −2.
                Assert.Equal(-2D, CDec(FormRun.Scalar("SELECT ReceiveQuantity FROM MaterialReceive WHERE ReceiveID = " & iLineID)))
            End Using
        End Sub

        ''' <summary>
        ''' The receive and bill forms open on the supplier list's row 0 (no supplier), so the PO and DO lists,
        ''' filtered by the supplier chosen, fill once the user chooses one; a supplier shown without being
        ''' chosen (one named before row 0) left them empty.
        ''' </summary>
        <Fact>
        Public Sub PickLists_OfferTheOpenPurchaseOrder_AndTheUnbilledReceipt()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Aaa "))
                Dim iPurchaseID, iReceiveID, iOpenPurchaseID As Integer
                ' This order is received, so its receipt is what the bill form should offer.
                Dim iReceiveInstID As Integer = NewReceipt(clsEagle, iSupplierID, NewPurchaseOrder(clsEagle, iSupplierID, iPurchaseID), iPurchaseID, iReceiveID)
                ' A second order that is never received, so it stays open for the receive form.
                Dim iOpenPurchaseInstID As Integer = NewPurchaseOrder(clsEagle, iSupplierID, iOpenPurchaseID)
                Using frm As frmMaterialReceive = FormRun.Open(Of frmMaterialReceive)()
                    Dim fcbSupplier As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithPurchaseUnBill")
                    Assert.Equal(0, CInt(fcbSupplier.SelectedValue))
                    fcbSupplier.SelectedValue = iSupplierID
                    Application.DoEvents()
                    ' The open order appears in the PO list once the supplier is chosen.
                    Assert.True(Listed(FormRun.Find(Of ComboBox)(frm, "fcbPurchaseNo"), "PurchaseInstID", iOpenPurchaseInstID), "PO No")
                    frm.Close()
                End Using
                Using frm As frmSupplierBill = FormRun.Open(Of frmSupplierBill)()
                    Dim fcbSupplier As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithReceiveUnPaid")
                    Assert.Equal(0, CInt(fcbSupplier.SelectedValue))
                    fcbSupplier.SelectedValue = iSupplierID
                    Application.DoEvents()
                    ' The unbilled receipt appears in the DO list once the supplier is chosen.
                    Assert.True(Listed(FormRun.Find(Of ComboBox)(frm, "fcbReceiveNoToBill"), "ReceiveInstID", iReceiveInstID), "Supplier DO No")
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)
            End Using
        End Sub
    End Class
End Namespace
