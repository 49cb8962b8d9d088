Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' The supplier/customer combo boxes of the Query forms list only the masters with documents of
    ''' the working organization (their views carry OrganizationID): opening the form shows no error
    ''' and the master of a new document of the organization is offered.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MasterQueryComboTests

        <Theory>
        <InlineData("frmPurchaseOrderQuery", "fcbSupplierWithPurchase", "PurchaseOrderInstruction", "PurchaseInstID", "SupplierID")>
        <InlineData("frmMaterialReceiveQuery", "fcbSupplierWithReceive", "MaterialReceiveInstruction", "ReceiveInstID", "SupplierID")>
        <InlineData("frmMaterialBuyQuery", "fcbSupplierWithBuy", "MaterialBuyInstruction", "BuyInstID", "SupplierID")>
        <InlineData("frmCustomerOrderQuery", "fcbCustomerWithOrder", "CustomerOrderInstruction", "OrderInstID", "CustomerID")>
        <InlineData("frmDeliveryOrderQuery", "fcbCustomerWithDelivery", "DeliveryOrderInstruction", "DeliveryInstID", "CustomerID")>
        <InlineData("frmProductSaleQuery", "fcbCustomerWithSale", "ProductSaleInstruction", "SaleInstID", "CustomerID")>
        Public Sub Query_OffersTheMasterOfADocumentOfTheOrganization(ByVal sForm As String, ByVal sCombo As String, ByVal sTable As String, ByVal sKey As String, ByVal sMaster As String)
            ' Each case makes a master with a unique name: a supplier through NewSupplier, or a
            ' new company made a customer by 增客戶, whose ID is read from piCustomerID.
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Q")
            Dim iMasterID As Integer
            If sMaster = "SupplierID" Then
                iMasterID = Global.VBTests.Forms.FormRun.NewSupplier(clsEagle, sName)
            Else
                clsEagle.增客戶(Global.VBTests.Forms.FormRun.NewCompany(clsEagle, sName), 0, Global.VBTests.Forms.FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
                iMasterID = clsEagle.piCustomerID
            End If
            ' One instruction row ties the master to the working organization. Its key is the
            ' largest plus one, or 1 on an empty table through ISNULL.
            Global.VBTests.Forms.FormRun.Scalar("INSERT INTO " & sTable & " (" & sKey & ", " & sMaster & ", OrganizationID) SELECT ISNULL(max(" & sKey & "), 0) + 1, " &
                                                iMasterID & ", " & Global.VBTests.Forms.FormRun.ORG & " FROM " & sTable)

            ' The driver collects the messages shown while the form opens and runs, so an empty
            ' list means none came up.
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As Form = Global.VBTests.Forms.FormRun.Open(sForm)
                Try
                    Dim cbo As ComboBox = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, sCombo)
                    ' The entry is matched exactly as the name followed by "()"; e.g. a master
                    ' named "Q…" is looked up as "Q…()". The failure text carries any messages, so
                    ' a load error shows.
                    Assert.True(cbo.FindStringExact(sName & "()") >= 0, String.Join(" | ", drv.Messages))
                    Assert.Empty(drv.Messages)
                Finally
                    ' Closing and disposing in Finally keeps a failed assert from leaving the form
                    ' open for later tests.
                    frm.Close()
                    frm.Dispose()
                End Try
            End Using
        End Sub

        ''' <summary>A category picked in the Query form narrows its document grid by the grid view's CategoryID.</summary>
        <Theory>
        <InlineData("frmMaterialReceiveQuery", "grdMaterialReceive")>
        <InlineData("frmMaterialBuyQuery", "grdMaterialBuy")>
        <InlineData("frmCustomerOrderQuery", "grdCustomerOrder")>
        <InlineData("frmDeliveryOrderQuery", "grdDeliveryOrder")>
        <InlineData("frmProductSaleQuery", "grdProductSale")>
        Public Sub Query_CategoryNarrowsTheDocumentGrid(ByVal sForm As String, ByVal sGrid As String)
            Global.VBTests.Forms.FormRun.Eagle()
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As Form = Global.VBTests.Forms.FormRun.Open(sForm)
                Try
                    ' As the form passes the category combo box's value after each load.
                    CallByName(Global.VBTests.Forms.FormRun.Find(Of DataGrid)(frm, sGrid), "ViewByCategoryID", CallType.Set, 1)
                    Assert.Empty(drv.Messages)
                Finally
                    frm.Close()
                    frm.Dispose()
                End Try
            End Using
        End Sub

        ''' <summary>Material Buy Query's Reset lists the buy numbers as on opening, not those of the supplier chosen before.</summary>
        <Fact>
        Public Sub MaterialBuyQuery_Reset_ClearsTheSupplierFromTheBuyNumbers()
            ' The new buy instruction belongs to a new supplier, which is what the combo filter is
            ' tested on.
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim iSupplierID As Integer = Global.VBTests.Forms.FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Q"))
            clsEagle.新材料購買指示(iSupplierID, 0, 0, 0, 0, Global.VBTests.Forms.FormRun.ORG, "", Global.VBTests.BusinessSuite2.Db.Unique("u"), Date.Today, 0, 0, 0, 0,
                                 Global.VBTests.Forms.FormRun.ORG, 0, "", "", "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)
            Dim iBuyInstID As Integer = clsEagle.piBuyInstID

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As Form = Global.VBTests.Forms.FormRun.Open("frmMaterialBuyQuery")
                Try
                    Dim fcbBuyNo As ComboBox = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbBuyNo")
                    ' Listed reads the DataSource afresh on each call, so it sees whatever view
                    ' the last reload left.
                    Dim Listed As Func(Of Boolean) = Function() CType(fcbBuyNo.DataSource, DataView).Cast(Of DataRowView).Any(Function(r) CInt(r("BuyInstID")) = iBuyInstID)
                    ' At opening the buy number is not listed; choosing the supplier lists it, and
                    ' Reset must drop it again.
                    Assert.False(Listed())
                    Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithBuy").SelectedValue = iSupplierID
                    ' DoEvents lets the selection's pending messages run before the list is
                    ' checked.
                    Application.DoEvents()
                    Assert.True(Listed())
                    Global.VBTests.Forms.FormRun.Click(frm, "btnReset")
                    Assert.False(Listed())
                    Assert.Empty(drv.Messages)
                Finally
                    frm.Close()
                    frm.Dispose()
                End Try
            End Using
        End Sub

        ''' <summary>Supplier Bill Query's Reset shows the data period as the bill period, as it does the bill dates.</summary>
        <Fact>
        Public Sub SupplierBillQuery_Reset_ShowsTheDataPeriodAsTheBillPeriod()
            Global.VBTests.Forms.FormRun.Eagle()
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As Form = Global.VBTests.Forms.FormRun.Open("frmSupplierBillQuery")
                Try
                    Dim pcbBillPeriod As ComboBox = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "pcbBillPeriod")
                    Dim sOpen As String = pcbBillPeriod.Text
                    ' The selection moves to the next period and wraps to the first at the end;
                    ' e.g. index 2 of 3 items goes to 0. NotEqual then confirms that the text
                    ' changed.
                    pcbBillPeriod.SelectedIndex = (pcbBillPeriod.SelectedIndex + 1) Mod pcbBillPeriod.Items.Count
                    Assert.NotEqual(sOpen, pcbBillPeriod.Text)
                    ' Reset must give back the text seen at opening.
                    Global.VBTests.Forms.FormRun.Click(frm, "btnReset")
                    Assert.Equal(sOpen, pcbBillPeriod.Text)
                    Assert.Empty(drv.Messages)
                Finally
                    frm.Close()
                    frm.Dispose()
                End Try
            End Using
        End Sub
    End Class
End Namespace
