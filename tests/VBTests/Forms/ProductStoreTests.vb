Imports BusinessSuite2

Namespace Forms

    ''' <summary>Product Store: a stock-in entry typed in and added changes the product's stock.</summary>
    <Collection("BusinessSuite2")>
    Public Class ProductStoreTests

        <Fact>
        Public Sub AddIn_ThenOut_MovesTheProductStock()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Product ")
            ' The product takes two calls: 增項目 makes the item, and 增產品 is passed piItemID, after
            ' which piProductID gives the product id. The photo argument is a one-byte array.
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            Assert.True(iProductID > 0)

            Using frm As frmProductStore = FormRun.Open(Of frmProductStore)()
                ' The search must narrow grdProduct to one row, so that the entry added next
                ' belongs to this product.
                FormRun.Find(Of TextBox)(frm, "txtSearchProductNameNo").Text = sName
                Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdProduct").VisibleRowCount)
                ' Quantities are typed as text; after Add, 算產品存貨 must give 5 for a product that
                ' started with none.
                FormRun.Find(Of TextBox)(frm, "numProductIn").Text = "5"
                FormRun.Find(Of TextBox)(frm, "txtProductStoreReference").Text = "GRN-1"
                FormRun.Click(frm, "btnAdd")
                Assert.Equal(5D, clsEagle.算產品存貨(iProductID))

                ' Next starts a new entry; taking out 2 must leave 5 - 2 = 3, and grdProductStore
                ' must list both movements, giving 2 rows.
                FormRun.Click(frm, "btnNext")
                FormRun.Find(Of TextBox)(frm, "numProductOut").Text = "2"
                FormRun.Click(frm, "btnAdd")
                Assert.Equal(3D, clsEagle.算產品存貨(iProductID))
                Assert.Equal(2, FormRun.Find(Of DataGrid)(frm, "grdProductStore").VisibleRowCount)
                frm.Close()
            End Using
        End Sub

        ''' <summary>
        ''' Delivery Order, Add By CO with Ship From Stock unticked (the option's default ticked): the
        ''' order's lines are delivered without taking them out of stock.
        ''' </summary>
        <Fact>
        Public Sub DeliveryAddByOrder_ShipFromStockUnticked_LeavesTheStock()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("NoStock")
            clsEagle.增客戶(FormRun.NewCompany(clsEagle, sName), 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iCustomerID As Integer = clsEagle.piCustomerID
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            ' Each call reads the id the previous call left in a pi property: piOfferID feeds
            ' 增產品價格, piPriceID feeds 增客戶訂單, and piOrderInstID and piDeliveryInstID are kept for
            ' the form. The calls must run in this order, and pbSuccess is checked once at the
            ' end.
            clsEagle.新產品出價(iCustomerID, 0, 0, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("F"), Today, 0, "", 0D, 0D, "", EagleClass.ePOP.NONE)
            clsEagle.增產品價格(clsEagle.piOfferID, iProductID, 0, 12D, 0D, 0D, 1D, 0D, 3, "", EagleClass.ePOP.NONE)
            clsEagle.新客戶訂單指示(iCustomerID, 0, 0, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("SO"), Today, 0D, 0D, "",
                                iCustomerID, 0, "", sName & "()", "", iCustomerID, 0, "", sName & "()", "", "", False, EagleClass.ePOP.NONE)
            Dim iOrderInstID As Integer = clsEagle.piOrderInstID
            clsEagle.增客戶訂單(iOrderInstID, clsEagle.piPriceID, 10D, 12D, 0D, 0D, Today.AddDays(7), "", False, EagleClass.ePOP.NONE)
            clsEagle.新產品交貨指示(iCustomerID, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("DO"), Today, 0, "", sName & "()", "", "", EagleClass.ePOP.NONE)
            Dim iDeliveryInstID As Integer = clsEagle.piDeliveryInstID
            Assert.True(clsEagle.pbSuccess, "delivery order")

            ' Inventory2Lic and SHIP_FROM_STOCK are shared settings on mdiBusinessSuite2. Their
            ' old values are saved here and put back in Finally, so later tests in the collection
            ' see them unchanged even when an assertion fails.
            Dim oInventory As Object = mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic")
            Dim bShipFromStock As Boolean = mdiBusinessSuite2.SHIP_FROM_STOCK
            mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic") = "True"
            ' Both are set on, so the Ship From Stock option starts ticked before the test unticks
            ' it.
            mdiBusinessSuite2.SHIP_FROM_STOCK = True
            Try
                Using drv As New Global.VBTests.FirstRun.DialogDriver
                    Using frm As frmDeliveryOrder = FormRun.Open(Of frmDeliveryOrder)()
                        ' The combos are set in order (customer, then delivery, then order), with
                        ' DoEvents after each so the form handles one change before the next value
                        ' is set.
                        FormRun.Find(Of ComboBox)(frm, "fcbCustomerWithOrderUnPrint").SelectedValue = iCustomerID
                        Application.DoEvents()
                        FormRun.Find(Of ComboBox)(frm, "fcbDeliveryNo").SelectedValue = iDeliveryInstID
                        Application.DoEvents()
                        FormRun.Find(Of ComboBox)(frm, "fcbOrderNo").SelectedValue = iOrderInstID
                        Application.DoEvents()
                        FormRun.Find(Of CheckBox)(frm, "chkShipFromStock").Checked = False
                        FormRun.Click(frm, "btnAddByOrder")
                        ' The single order line must become one delivery line, and no message may
                        ' be raised.
                        Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdDeliveryOrder").VisibleRowCount)
                        Assert.Empty(drv.Messages)
                    End Using
                End Using
            Finally
                mdiBusinessSuite2.CONFIG_HASHTABLE("Inventory2Lic") = oInventory
                mdiBusinessSuite2.SHIP_FROM_STOCK = bShipFromStock
            End Try
            ' The stock is read after the settings are restored. No stock was ever added, so 0
            ' means the delivery took nothing out of stock.
            Assert.Equal(0D, clsEagle.算產品存貨(iProductID))
        End Sub
    End Class
End Namespace
