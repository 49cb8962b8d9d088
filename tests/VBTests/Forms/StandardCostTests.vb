Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Material Quote's "Standard Cost" and Product Offer's "Standard Price" list the standard costs and
    ''' prices: a material or product with no cost or price yet is no row of them (its quotation dates
    ''' were empty, and the grid's TransferToVariable ended the program on them).
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class StandardCostTests

        <Fact>
        Public Sub MaterialQuote_StandardCost_LeavesOutAMaterialWithNoCost()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("A")
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "M1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iMaterialID As Integer = clsEagle.piMaterialID
            ' A second material with its standard cost (quotation 0), as Material Quote adds it.
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "M2", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增材料(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            clsEagle.增材料成本(0, clsEagle.piMaterialID, 0, 2.5D, 0, 0, 1, 0, 0, "", EagleClass.ePOP.NONE)
            Dim iCostID As Integer = clsEagle.piCostID
            Using frm As frmMaterialQuote = FormRun.Open(Of frmMaterialQuote)()
                FormRun.Find(Of CheckBox)(frm, "chkStandardCost").Checked = True
                Application.DoEvents()
                Dim grd As MaterialCostGrid = FormRun.Find(Of MaterialCostGrid)(frm, "grdMaterialCost")
                Assert.DoesNotContain(CType(grd.DataSource, DataView).Cast(Of DataRowView),
                                      Function(r) CInt(r("MaterialID")) = iMaterialID)
                Assert.Contains(CType(grd.DataSource, DataView).Cast(Of DataRowView), Function(r) CInt(r("CostID")) = iCostID)
            End Using
        End Sub

        <Fact>
        Public Sub ProductOffer_StandardPrice_LeavesOutAProductWithNoPrice()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("A")
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P1", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iProductID As Integer = clsEagle.piProductID
            ' A second product with its standard price (offer 0), as Product Offer adds it.
            clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sName, "P2", False, gItemPhoto:=New Byte() {0}, ePopMessage:=EagleClass.ePOP.NONE)
            clsEagle.增產品(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            clsEagle.增產品價格(0, clsEagle.piProductID, 0, 12D, 0D, 0D, 1D, 0D, 3, "", EagleClass.ePOP.NONE)
            Dim iPriceID As Integer = clsEagle.piPriceID
            Using frm As frmProductOffer = FormRun.Open(Of frmProductOffer)()
                FormRun.Find(Of CheckBox)(frm, "chkStandardPrice").Checked = True
                Application.DoEvents()
                Dim grd As ProductPriceGrid = FormRun.Find(Of ProductPriceGrid)(frm, "grdProductPrice")
                Assert.DoesNotContain(CType(grd.DataSource, DataView).Cast(Of DataRowView),
                                      Function(r) CInt(r("ProductID")) = iProductID)
                Assert.Contains(CType(grd.DataSource, DataView).Cast(Of DataRowView), Function(r) CInt(r("PriceID")) = iPriceID)
            End Using
        End Sub
    End Class
End Namespace
