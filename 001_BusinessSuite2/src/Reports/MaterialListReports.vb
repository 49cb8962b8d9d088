Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmMaterialList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsMaterialDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Detail", MaterialFrom, "Category.CategoryName, Item.ItemCode, Item.ItemName, Item.ItemNo, Unit.UnitSign, Material.LeadTime")
    End Sub
End Class

Public Class lsMaterialPhoto
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Photo", MaterialFrom, "Item.ItemName, Item.ItemNo, @Item.ItemPhoto")
    End Sub
End Class
