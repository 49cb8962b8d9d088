Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmDeliveryOrderList and frmDeliveryOrderSheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsDeliveryOrderByCustomer
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Delivery Order By Customer", DeliveryOrderFrom, "Company.CompanyName, DeliveryOrderInstruction.DeliveryNo, DeliveryOrderInstruction.DeliveryDate, Item.ItemName, DeliveryOrder.DeliveryQuantity", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsDeliveryOrderByProduct
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Delivery Order By Product", DeliveryOrderFrom, "Item.ItemName, DeliveryOrderInstruction.DeliveryNo, DeliveryOrderInstruction.DeliveryDate, Company.CompanyName, DeliveryOrder.DeliveryQuantity", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class shDeliveryOrder
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Delivery Order", DeliveryOrderFrom, "DeliveryOrderInstruction.DeliveryNo, DeliveryOrderInstruction.DeliveryDate, DeliveryOrderInstruction.DeliveryTo, Item.ItemName, DeliveryOrder.DeliveryQuantity")
    End Sub
End Class
