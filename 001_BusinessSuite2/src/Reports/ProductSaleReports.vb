Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmProductSaleList and frmProductSaleSheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsProductSaleByCategory
    Inherits ReportClass

    ''' <summary>
    ''' ProductSaleFrom feeds four of the five reports here. The four list reports carry the
    ''' trailing Company, Address, Title, Remark, Period names; the Cash Sale sheet does not.
    ''' </summary>
    Public Sub New()
        MyBase.New("Product Sale By Category", ProductSaleFrom, "Category.CategoryName, Item.ItemName, ProductSaleInstruction.SaleNo, ProductSaleInstruction.SaleDate, ProductSale.SaleQuantity, ProductSale.SalePrice", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsProductSaleByCustomer
    Inherits ReportClass

    ''' <summary>
    ''' This differs from the category view only in its columns: Company first, then number, date,
    ''' item, quantity and price, with no Category.
    ''' </summary>
    Public Sub New()
        MyBase.New("Product Sale By Customer", ProductSaleFrom, "Company.CompanyName, ProductSaleInstruction.SaleNo, ProductSaleInstruction.SaleDate, Item.ItemName, ProductSale.SaleQuantity, ProductSale.SalePrice", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsProductSaleByEmployee
    Inherits ReportClass

    ''' <summary>
    ''' Person.FullName leads, so ProductSaleFrom has to join Person as well as Company, Item and
    ''' Category.
    ''' </summary>
    Public Sub New()
        MyBase.New("Product Sale By Employee", ProductSaleFrom, "Person.FullName, ProductSaleInstruction.SaleNo, ProductSaleInstruction.SaleDate, Company.CompanyName, Item.ItemName, ProductSale.SaleQuantity, ProductSale.SalePrice", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsProductSaleSummary
    Inherits ReportClass

    ''' <summary>
    ''' This report reads ProductSaleSummaryFrom. SaleInstAmount and SaleInstReceived are
    ''' instruction-level columns, so no ProductSale line fields appear.
    ''' </summary>
    Public Sub New()
        MyBase.New("Product Sale Summary", ProductSaleSummaryFrom, "ProductSaleInstruction.SaleNo, ProductSaleInstruction.SaleDate, Company.CompanyName, ProductSaleInstruction.SaleInstAmount, ProductSaleInstruction.SaleInstReceived", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class shProductSale
    Inherits ReportClass

    ''' <summary>
    ''' The title is Cash Sale rather than Product Sale. It shows ProductSaleInstruction.SaleTo
    ''' where the list reports show Company.CompanyName.
    ''' </summary>
    Public Sub New()
        MyBase.New("Cash Sale", ProductSaleFrom, "ProductSaleInstruction.SaleNo, ProductSaleInstruction.SaleDate, ProductSaleInstruction.SaleTo, Item.ItemName, ProductSale.SaleQuantity, ProductSale.SalePrice")
    End Sub
End Class
