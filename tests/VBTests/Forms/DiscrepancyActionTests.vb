Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' The four discrepancy actions carry out a line recorded by Receiving Discrepancy: the supplier is
    ''' chosen, New makes the instruction, Add takes the line's outstanding quantity; the line and its
    ''' discrepancy then count as cleared. The query lists the line with what settled it.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class DiscrepancyActionTests

        ''' <summary>
        ''' Each test gets a supplier of its own, named through Db.Unique. Choosing that supplier on
        ''' a form then lists only the discrepancy made for it.
        ''' </summary>
        Private Function Prepare(ByVal clsEagle As EagleClass) As Integer
            Return FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
        End Function

        ''' <summary>
        ''' Picks the supplier by ID, lets the form reload its grid with DoEvents, and requires
        ''' exactly one discrepancy row. That row is the one NewDiscrepancy made, and the forms' New
        ''' and Add act on it.
        ''' </summary>
        Private Sub ChooseSupplier(ByVal frm As Form, ByVal iSupplierID As Integer)
            FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithDiscrepancy").SelectedValue = iSupplierID
            Application.DoEvents()
            Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdReceiveDiscrepancy").VisibleRowCount)
        End Sub

        ''' <summary>
        ''' Runs once for each action. The action name builds both the form name
        ''' (frmDiscrepancyReturn or frmDiscrepancyDispose) and its control names, so both forms
        ''' must name their controls the same way.
        ''' </summary>
        <Theory>
        <InlineData("Return")>
        <InlineData("Dispose")>
        Public Sub ReturnOrDispose_TakesTheExcess_AndClearsTheLine(ByVal sAction As String)
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' A message box is answered and kept, so a refused step fails the test instead of waiting.
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = Prepare(clsEagle)
                ' An excess of 3 marked for just this action: bToReturn is True only for Return,
                ' and bToDispose only for Dispose.
                Dim iReceiveID As Integer = FormRun.NewDiscrepancy(clsEagle, iSupplierID, 3D, sAction = "Return", sAction = "Dispose", False, False)

                ' The form is opened by name through reflection and typed only as Form. It is
                ' closed and disposed in Finally, so a failed assertion still removes it.
                Dim frm As Form = FormRun.Open("frmDiscrepancy" & sAction)
                Try
                    ChooseSupplier(frm, iSupplierID)
                    ' The quantity box is filled from the selected line with 3, the whole excess.
                    Assert.Equal("3", FormRun.Find(Of TextBox)(frm, "num" & sAction & "Quantity").Text)
                    FormRun.Click(frm, "btnNew")
                    ' New must have made an instruction and selected it, so the number combo box
                    ' holds an ID above 0.
                    Assert.True(CInt(FormRun.Find(Of ComboBox)(frm, "fcb" & sAction & "No").SelectedValue) > 0)
                    FormRun.Click(frm, "btnAdd")
                Finally
                    frm.Close()
                    frm.Dispose()
                End Try
                Assert.Empty(driver.Messages)

                ' The lines that carry this action's instruction ID and the same discrepancy
                ' instruction must add up to 3, the whole excess.
                Assert.Equal(3D, CDec(FormRun.Scalar("SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE " & sAction & "InstID > 0 AND DiscrepancyInstID = (SELECT DiscrepancyInstID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID & ")")))
                ' Taking the whole quantity clears both the line and its discrepancy instruction.
                Assert.True(CBool(FormRun.Scalar("SELECT DiscrepancyClear FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)))
                Assert.True(CBool(FormRun.Scalar("SELECT DiscrepancyInstClear FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID = (SELECT DiscrepancyInstID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID & ")")))
                Assert.Empty(driver.Messages)
            End Using
        End Sub

        ''' <summary>
        ''' A shortage of 4 with only 1 replaced. The replacement line is stored, but the
        ''' discrepancy line stays uncleared.
        ''' </summary>
        <Fact>
        Public Sub Replace_PartOfTheShortage_LeavesTheLineOpen()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' A message box is answered and kept, so a refused step fails the test instead of waiting.
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = Prepare(clsEagle)
                ' A negative quantity means a shortage; only bToReplace is set.
                Dim iReceiveID As Integer = FormRun.NewDiscrepancy(clsEagle, iSupplierID, -4D, False, False, False, True)

                Using frm As frmDiscrepancyReplace = FormRun.Open(Of frmDiscrepancyReplace)()
                    ChooseSupplier(frm, iSupplierID)
                    ' A unique replacement number is typed before New makes the instruction.
                    FormRun.Find(Of TextBox)(frm, "txtReplaceNo").Text = Global.VBTests.BusinessSuite2.Db.Unique("DO")
                    FormRun.Click(frm, "btnNew")
                    ' Replaces 1 of the 4 short.
                    FormRun.Find(Of TextBox)(frm, "numReplaceQuantity").Text = "1"
                    FormRun.Click(frm, "btnAdd")
                    Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdReplaceItem").VisibleRowCount)
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)

                ' Replacement lines are found through the purchase line the discrepancy was on,
                ' and must sum to the 1 added.
                Assert.Equal(1D, CDec(FormRun.Scalar("SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE ReplaceInstID > 0 AND PurchaseID = (SELECT PurchaseID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID & ")")))
                Assert.False(CBool(FormRun.Scalar("SELECT DiscrepancyClear FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)))
                Assert.Empty(driver.Messages)
            End Using
        End Sub

        ''' <summary>
        ''' A shortage of 2 marked for a debit note. Add bills it, so the line ends up both billed
        ''' and cleared.
        ''' </summary>
        <Fact>
        Public Sub DebitNote_BillsTheShortage_AndClearsTheLine()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' A message box is answered and kept, so a refused step fails the test instead of waiting.
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = Prepare(clsEagle)
                Dim iReceiveID As Integer = FormRun.NewDiscrepancy(clsEagle, iSupplierID, -2D, False, False, True, False)

                Using frm As frmDiscrepancyDebitNote = FormRun.Open(Of frmDiscrepancyDebitNote)()
                    ChooseSupplier(frm, iSupplierID)
                    FormRun.Click(frm, "btnNew")
                    FormRun.Click(frm, "btnAdd")
                    Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdDebitItem").VisibleRowCount)
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)

                ' Exactly one supplier bill for this receive line, under an instruction that has a
                ' debit number.
                Assert.Equal(1, CInt(FormRun.Scalar("SELECT count(*) FROM SupplierBill b INNER JOIN SupplierBillInstruction i ON i.BillInstID = b.BillInstID WHERE i.DebitNo <> N'' AND b.ReceiveID = " & iReceiveID)))
                Assert.True(CBool(FormRun.Scalar("SELECT BillDone FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)))
                Assert.True(CBool(FormRun.Scalar("SELECT DiscrepancyClear FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)))
                Assert.Empty(driver.Messages)
            End Using
        End Sub

        ''' <summary>
        ''' An open excess of 2 marked for return shows in both grids. Once chkDiscrepancyClear is
        ''' ticked, the still-open line no longer appears in the list.
        ''' </summary>
        <Fact>
        Public Sub Query_ListsTheSuppliersOpenLines()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' A message box is answered and kept, so a refused step fails the test instead of waiting.
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim iSupplierID As Integer = FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
                ' The returned ReceiveID is not needed, because the grids are checked only by row
                ' count.
                FormRun.NewDiscrepancy(clsEagle, iSupplierID, 2D, True, False, False, False)

                Using frm As frmReceivingDiscrepancyQuery = FormRun.Open(Of frmReceivingDiscrepancyQuery)()
                    FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithDiscrepancy").SelectedValue = iSupplierID
                    Application.DoEvents()
                    Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdReceiveDiscrepancy").VisibleRowCount)
                    Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdDiscrepancyAction").VisibleRowCount)
                    ' The row count is read straight after Checked is set, with no DoEvents
                    ' between.
                    FormRun.Find(Of CheckBox)(frm, "chkDiscrepancyClear").Checked = True
                    Assert.Equal(0, FormRun.Find(Of DataGrid)(frm, "grdReceiveDiscrepancy").VisibleRowCount)
                    frm.Close()
                End Using
                Assert.Empty(driver.Messages)
                Assert.Empty(driver.Messages)
            End Using
        End Sub
    End Class
End Namespace
