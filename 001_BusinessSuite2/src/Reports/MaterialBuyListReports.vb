Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmMaterialBuyList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsMaterialBuyByCategory
    Inherits ReportClass

    ''' <summary>
    ''' The pattern follows the customer-order lists: MaterialBuyFrom, Category.CategoryName first,
    ''' and the same five trailing names ending in Period that every report in this file passes.
    ''' </summary>
    Public Sub New()
        MyBase.New("Material Buy By Category", MaterialBuyFrom, "Category.CategoryName, Item.ItemName, MaterialBuyInstruction.BuyNo, MaterialBuyInstruction.BuyDate, MaterialBuy.BuyQuantity, MaterialBuy.BuyCost", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsMaterialBuyByEmployee
    Inherits ReportClass

    ''' <summary>
    ''' Person.FullName leads here, so MaterialBuyFrom must also reach Person besides Company, Item
    ''' and Category.
    ''' </summary>
    Public Sub New()
        MyBase.New("Material Buy By Employee", MaterialBuyFrom, "Person.FullName, MaterialBuyInstruction.BuyNo, MaterialBuyInstruction.BuyDate, Company.CompanyName, Item.ItemName, MaterialBuy.BuyQuantity, MaterialBuy.BuyCost", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsMaterialBuyBySupplier
    Inherits ReportClass

    ''' <summary>
    ''' The supplier view keeps the category view's columns but leads with Company.CompanyName in
    ''' place of Category and moves Item.ItemName after the date.
    ''' </summary>
    Public Sub New()
        MyBase.New("Material Buy By Supplier", MaterialBuyFrom, "Company.CompanyName, MaterialBuyInstruction.BuyNo, MaterialBuyInstruction.BuyDate, Item.ItemName, MaterialBuy.BuyQuantity, MaterialBuy.BuyCost", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsMaterialBuySummary
    Inherits ReportClass

    ''' <summary>
    ''' This report switches to MaterialBuySummaryFrom and shows the instruction totals
    ''' BuyInstAmount and BuyInstPaid rather than MaterialBuy line quantities and costs.
    ''' </summary>
    Public Sub New()
        MyBase.New("Material Buy Summary", MaterialBuySummaryFrom, "MaterialBuyInstruction.BuyNo, MaterialBuyInstruction.BuyDate, Company.CompanyName, MaterialBuyInstruction.BuyInstAmount, MaterialBuyInstruction.BuyInstPaid", "Company, Address, Title, Remark, Period")
    End Sub
End Class
