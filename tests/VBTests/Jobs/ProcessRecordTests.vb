Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' Process Record and Print jobs: Stock Transfer moves a material's stock to
    ''' the product of the same item and back, and posts no row the discontinued tick hides; Cheque
    ''' Printer lays out the cheque of the first account chosen that has no print settings yet.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class ProcessRecordTests

        ''' <summary>
        ''' 5 units go in as material stock, 2 move to the product and 1 comes back. That leaves the
        ''' material at 5 − 2 + 1 = 4 and the product at 2 − 1 = 1.
        ''' </summary>
        <Fact>
        Public Sub StockTransfer_MovesStockToThePairedProductAndBack()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Paired ")
            ' The same piItemID feeds both 增材料 and 增產品, so the material and the product share one
            ' item.
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "X1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iMaterialID As Integer = clsEagle.piMaterialID
            clsEagle.增產品(clsEagle.piItemID, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            ' 5D with "IN" is the opening material stock that the expected results are worked
            ' from.
            clsEagle.增材料倉庫(iMaterialID, 0, Global.VBTests.Forms.FormRun.ORG, Today, 5D, 0D, "IN", "", EagleClass.ePOP.NONE)

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmStockTransfer = Global.VBTests.Forms.FormRun.Open(Of frmStockTransfer)()
                    ' The search text is sName, the item's name, so the grids show this run's
                    ' rows.
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "txtSearchMaterialNameNo").Text = sName
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "numMaterialToTransfer").Text = "2"
                    Global.VBTests.Forms.FormRun.Click(frm, "btnTransferToProduct")
                    ' The product holds 2 right after the first move, before any stock goes back.
                    Assert.Equal(2D, clsEagle.算產品存貨(iProductID))

                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "txtSearchProductNameNo").Text = sName
                    ' Exactly one product row must show before the reverse move is posted.
                    Assert.Equal(1, Global.VBTests.Forms.FormRun.Find(Of DataGrid)(frm, "grdProductStoreStock").VisibleRowCount)
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "numProductToTransfer").Text = "1"
                    Global.VBTests.Forms.FormRun.Click(frm, "btnTransferToMaterial")
                    frm.Close()
                End Using
                ' 5 − 2 + 1 = 4.
                Assert.Equal(4D, clsEagle.算材料庫存(iMaterialID))
                ' 2 − 1 = 1.
                Assert.Equal(1D, clsEagle.算產品存貨(iProductID))
                Assert.Empty(drv.Messages)
            End Using
        End Sub

        ''' <summary>
        ''' Stock Transfer: a material picked and then hidden by the discontinued tick is no longer the
        ''' one the panel posts, so Transfer moves no stock of it.
        ''' </summary>
        <Fact>
        Public Sub StockTransfer_RowHiddenByTheDiscontinuedTick_IsNotPosted()
            ' The setup matches the test above: one item, a material and a product of it, and 5
            ' units of material stock.
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Hidden ")
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "X1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iMaterialID As Integer = clsEagle.piMaterialID
            clsEagle.增產品(clsEagle.piItemID, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            clsEagle.增材料倉庫(iMaterialID, 0, Global.VBTests.Forms.FormRun.ORG, Today, 5D, 0D, "IN", "", EagleClass.ePOP.NONE)

            ' Every message box is answered Yes, so the unchanged stock comes from the hidden row
            ' and not from a "No" answer.
            Using drv As New Global.VBTests.FirstRun.DialogDriver With {.MessageAnswer = DialogResult.Yes}
                Using frm As frmStockTransfer = Global.VBTests.Forms.FormRun.Open(Of frmStockTransfer)()
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "txtSearchMaterialNameNo").Text = sName
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "numMaterialToTransfer").Text = "2"
                    ' Ticked, the grid shows the discontinued materials only, and this one is hidden.
                    Global.VBTests.Forms.FormRun.Find(Of CheckBox)(frm, "chkDiscontinued").Checked = True
                    Assert.Equal(0, Global.VBTests.Forms.FormRun.Find(Of DataGrid)(frm, "grdWarehouseStock").VisibleRowCount)
                    Global.VBTests.Forms.FormRun.Click(frm, "btnTransferToProduct")
                    frm.Close()
                End Using
            End Using
            ' The opening 5 units are untouched.
            Assert.Equal(5D, clsEagle.算材料庫存(iMaterialID))
            ' The product received nothing.
            Assert.Equal(0D, clsEagle.算產品存貨(iProductID))
        End Sub

        ''' <summary>
        ''' Picking an account whose document has no print settings must enable Preview and create
        ''' PrintSetting rows for that document.
        ''' </summary>
        <Fact>
        Public Sub ChequePrinter_FirstAccount_LaysOutItsCheque()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            ' A table is created only when none exists.
            If mdiBusinessSuite2.CONFIG_HASHTABLE Is Nothing Then mdiBusinessSuite2.CONFIG_HASHTABLE = New Hashtable
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Cheque ")
            clsEagle.增戶口類別(sName, EagleClass.ePOP.NONE)
            Dim iAccountTypeID As Integer = clsEagle.piAccountTypeID
            ' A document of its own, so the account has no print settings yet.
            Dim iDocumentID As Integer = CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT ISNULL(max(DocumentID), 0) + 1 FROM Document"))
            ' The new document row uses ReportID 1, the same report ID the PrintSetting count
            ' filters on.
            Global.VBTests.Forms.FormRun.Scalar("INSERT INTO Document (DocumentID, DisconDocument, DocumentName, ReportID) VALUES (" & iDocumentID & ", 0, N'" & sName & "', 1)")
            ' iDocumentID links the new account to the document made above, and the company ID
            ' returned by NewCompany is the second argument.
            clsEagle.增戶口(iAccountTypeID, Global.VBTests.Forms.FormRun.NewCompany(clsEagle, sName), 0, 1, iDocumentID, Global.VBTests.Forms.FormRun.ORG, "C1", sName, "111", "", "", "", True, EagleClass.ePOP.NONE)
            Dim iAccountID As Integer = clsEagle.piAccountID

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmChequePrinter = Global.VBTests.Forms.FormRun.Open(Of frmChequePrinter)()
                    ' The account is picked by ID, and DoEvents lets the form react to the change
                    ' before Preview is checked.
                    Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbFromAccountNo").SelectedValue = iAccountID
                    Application.DoEvents()
                    Assert.True(Global.VBTests.Forms.FormRun.Find(Of Button)(frm, "btnPreview").Enabled)
                    frm.Close()
                End Using
                ' More than zero rows is enough: the test only needs settings to exist for this
                ' document under ReportID 1.
                Assert.True(CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT count(*) FROM PrintSetting WHERE ReportID = 1 AND DocumentID = " & iDocumentID)) > 0)
                Assert.Empty(drv.Messages)
            End Using
        End Sub
    End Class
End Namespace
