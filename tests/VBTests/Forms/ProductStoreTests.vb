Imports BusinessSuite2

Namespace Forms

    ''' <summary>Product Store: a stock-in entry typed in and added changes the product's stock.</summary>
    <Collection("BusinessSuite2")>
    Public Class ProductStoreTests

        <Fact>
        Public Sub AddIn_ThenOut_MovesTheProductStock()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Product ")
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            Assert.True(iProductID > 0)

            Using frm As frmProductStore = FormRun.Open(Of frmProductStore)()
                FormRun.Find(Of TextBox)(frm, "txtSearchProductNameNo").Text = sName
                Assert.Equal(1, FormRun.Find(Of DataGrid)(frm, "grdProduct").VisibleRowCount)
                FormRun.Find(Of TextBox)(frm, "numProductIn").Text = "5"
                FormRun.Find(Of TextBox)(frm, "txtProductStoreReference").Text = "GRN-1"
                FormRun.Click(frm, "btnAdd")
                Assert.Equal(5D, clsEagle.算產品存貨(iProductID))

                FormRun.Click(frm, "btnNext")
                FormRun.Find(Of TextBox)(frm, "numProductOut").Text = "2"
                FormRun.Click(frm, "btnAdd")
                Assert.Equal(3D, clsEagle.算產品存貨(iProductID))
                Assert.Equal(2, FormRun.Find(Of DataGrid)(frm, "grdProductStore").VisibleRowCount)
                frm.Close()
            End Using
        End Sub
    End Class
End Namespace
