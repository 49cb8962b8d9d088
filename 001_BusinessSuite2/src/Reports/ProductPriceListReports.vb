Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmProductPriceList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsProductPriceByCategory
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Price By Category", ProductPriceFrom, "Category.CategoryName, Item.ItemName, Item.ItemNo, Currency.Symbol, UnitPrice.Price, UnitPrice.ProductMOQ")
    End Sub
End Class

Public Class lsProductPriceByCustomer
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Price By Customer", ProductPriceFrom, "Company.CompanyName, Offer.OfferNo, Item.ItemName, Currency.Symbol, UnitPrice.Price")
    End Sub
End Class
