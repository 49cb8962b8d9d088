Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmProductList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsProductDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Detail", ProductFrom, "Category.CategoryName, Item.ItemCode, Item.ItemName, Item.ItemNo, Unit.UnitSign, Product.ProduceTime")
    End Sub
End Class

Public Class lsProductPhoto
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Photo", ProductFrom, "Item.ItemName, Item.ItemNo, @Item.ItemPhoto")
    End Sub
End Class
