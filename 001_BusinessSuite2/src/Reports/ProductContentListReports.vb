Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmProductContentList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsProductContent
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Content", ProductContentFrom, "ProductItem.ItemName, MaterialItem.ItemName, ProductContent.MaterialVolume, ProductContent.YieldLoss")
    End Sub
End Class

Public Class lsProductContentPhoto
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Content Photo", ProductContentFrom, "ProductItem.ItemName, @ProductItem.ItemPhoto, MaterialItem.ItemName, ProductContent.MaterialVolume")
    End Sub
End Class
