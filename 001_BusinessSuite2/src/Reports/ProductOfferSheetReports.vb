Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmProductOfferSheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class shProductOffer
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Quotation", ProductPriceFrom, "Offer.OfferNo, Offer.OfferDate, Item.ItemName, Item.ItemNo, Currency.Symbol, UnitPrice.Price, UnitPrice.DeliveryIn")
    End Sub
End Class

Public Class shProductStandardPrice
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Standard Price", ProductPriceFrom, "Category.CategoryName, Item.ItemName, Item.ItemNo, Currency.Symbol, UnitPrice.Price", "Company, Address, Attention, Title, Remark")
    End Sub
End Class

Public Class shProductStandardPricePhoto
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Standard Price", ProductPriceFrom, "Item.ItemName, @Item.ItemPhoto, Currency.Symbol, UnitPrice.Price", "Company, Address, Attention, Title, Remark")
    End Sub
End Class
