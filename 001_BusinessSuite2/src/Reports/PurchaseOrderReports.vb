Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmPurchaseOrderList and frmPurchaseOrderSheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsPurchaseOrderByCategory
    Inherits ReportClass

    ''' <summary>
    ''' This report reads PurchaseOrderFrom with Category.CategoryName leading. Every list report
    ''' here passes the same trailing five names ending in Period; the sheet passes none.
    ''' </summary>
    Public Sub New()
        MyBase.New("Purchase Order By Category", PurchaseOrderFrom, "Category.CategoryName, Item.ItemName, PurchaseOrderInstruction.PurchaseNo, PurchaseOrderInstruction.PurchaseDate, PurchaseOrder.PurchaseQuantity, PurchaseOrder.PurchaseCost", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsPurchaseOrderBySupplier
    Inherits ReportClass

    ''' <summary>
    ''' The supplier view keeps the category view's columns but leads with Company.CompanyName,
    ''' drops Category and moves Item.ItemName after the date.
    ''' </summary>
    Public Sub New()
        MyBase.New("Purchase Order By Supplier", PurchaseOrderFrom, "Company.CompanyName, PurchaseOrderInstruction.PurchaseNo, PurchaseOrderInstruction.PurchaseDate, Item.ItemName, PurchaseOrder.PurchaseQuantity, PurchaseOrder.PurchaseCost", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsPurchaseOrderSummary
    Inherits ReportClass

    ''' <summary>
    ''' This report reads PurchaseOrderSummaryFrom. It shows the instruction totals
    ''' PurchaseInstAmount and PurchaseInstDeposit and no PurchaseOrder line columns.
    ''' </summary>
    Public Sub New()
        MyBase.New("Purchase Order Summary", PurchaseOrderSummaryFrom, "PurchaseOrderInstruction.PurchaseNo, PurchaseOrderInstruction.PurchaseDate, Company.CompanyName, PurchaseOrderInstruction.PurchaseInstAmount, PurchaseOrderInstruction.PurchaseInstDeposit", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class shPurchaseOrder
    Inherits ReportClass

    ''' <summary>
    ''' The sheet reuses PurchaseOrderFrom, drops the trailing names and ends with
    ''' PurchaseOrder.PurchaseETA as its seventh field.
    ''' </summary>
    Public Sub New()
        MyBase.New("Purchase Order", PurchaseOrderFrom, "PurchaseOrderInstruction.PurchaseNo, PurchaseOrderInstruction.PurchaseDate, Company.CompanyName, Item.ItemName, PurchaseOrder.PurchaseQuantity, PurchaseOrder.PurchaseCost, PurchaseOrder.PurchaseETA")
    End Sub
End Class
