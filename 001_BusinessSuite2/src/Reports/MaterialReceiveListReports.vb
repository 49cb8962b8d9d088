Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmMaterialReceiveList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsMaterialReceiveByMaterial
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Receive By Material", MaterialReceiveFrom, "Item.ItemName, MaterialReceiveInstruction.ReceiveNo, MaterialReceiveInstruction.ReceiveDate, Company.CompanyName, MaterialReceive.ReceiveQuantity", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsMaterialReceiveBySupplier
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Material Receive By Supplier", MaterialReceiveFrom, "Company.CompanyName, MaterialReceiveInstruction.ReceiveNo, MaterialReceiveInstruction.ReceiveDate, Item.ItemName, MaterialReceive.ReceiveQuantity", "Company, Address, Title, Remark, Period")
    End Sub
End Class
