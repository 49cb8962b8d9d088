Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmProductStockList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsProductInOut
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product In Out", ProductStoreFrom, "ProductStore.ProductStoreDate, Item.ItemName, ProductStore.ProductStoreReference, ProductStore.ProductIn, ProductStore.ProductOut, Unit.UnitSign", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsProductStock
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Stock", ProductStoreFrom, "Item.ItemName, Item.ItemNo, ProductStore.ProductStoreDate, ProductStore.ProductIn, ProductStore.ProductOut, Unit.UnitSign")
    End Sub
End Class

Public Class lsProductStockValue
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Product Stock Value", ProductStockPriceFrom, "vProductStore_Stock_Price.ProductNameNo, vProductStore_Stock_Price.ProductStock, vProductStore_Stock_Price.UnitSign, vProductStore_Stock_Price.Price, vProductStore_Stock_Price.StockValue")
    End Sub
End Class
