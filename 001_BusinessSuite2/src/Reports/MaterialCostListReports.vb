Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmMaterialCostList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsMaterialCostByCategory
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Cost By Category", MaterialCostFrom, "Category.CategoryName, Item.ItemName, Item.ItemNo, Currency.Symbol, UnitCost.Cost, UnitCost.MaterialMOQ")
    End Sub
End Class

Public Class lsMaterialCostBySupplier
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Cost By Supplier", MaterialCostFrom, "Company.CompanyName, Quotation.QuoteNo, Item.ItemName, Currency.Symbol, UnitCost.Cost, UnitCost.MaterialMOQ")
    End Sub
End Class
