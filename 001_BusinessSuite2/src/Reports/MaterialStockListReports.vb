Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmMaterialStockList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsMaterialInOut
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material In Out", WarehouseFrom, "Warehouse.WarehouseDate, Item.ItemName, Warehouse.WarehouseReference, Warehouse.MaterialIn, Warehouse.MaterialOut, Unit.UnitSign", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsMaterialStock
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Stock", WarehouseFrom, "Item.ItemName, Item.ItemNo, Warehouse.WarehouseDate, Warehouse.MaterialIn, Warehouse.MaterialOut, Unit.UnitSign")
    End Sub
End Class

Public Class lsMaterialStockValue
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Stock Value", WarehouseStockCostFrom, "vWarehouse_Stock_Cost.MaterialNameNo, vWarehouse_Stock_Cost.MaterialStock, vWarehouse_Stock_Cost.UnitSign, vWarehouse_Stock_Cost.Cost, vWarehouse_Stock_Cost.StockValue")
    End Sub
End Class
