Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmCustomerOrderList and frmCustomerOrderSheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsCustomerOrderByCategory
    Inherits ReportClass

    ''' <summary>
    ''' This report reads CustomerOrderFrom and starts its field list with Category.CategoryName.
    ''' All four list reports in this file pass the same trailing five names, ending in Period; the
    ''' sales order sheet passes none.
    ''' </summary>
    Public Sub New()
        MyBase.New("Customer Order By Category", CustomerOrderFrom, "Category.CategoryName, Item.ItemName, CustomerOrderInstruction.OrderNo, CustomerOrderInstruction.OrderDate, CustomerOrder.OrderQuantity, CustomerOrder.OrderPrice", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsCustomerOrderByCustomer
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Customer Order By Customer", CustomerOrderFrom, "Company.CompanyName, CustomerOrderInstruction.OrderNo, CustomerOrderInstruction.OrderDate, Item.ItemName, CustomerOrder.OrderQuantity, CustomerOrder.OrderPrice", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsCustomerOrderByEmployee
    Inherits ReportClass

    ''' <summary>
    ''' This is the only list variant with seven fields: it puts Person.FullName in front of the
    ''' by-customer columns. CustomerOrderFrom therefore has to reach Person as well as Company,
    ''' Item and Category.
    ''' </summary>
    Public Sub New()
        MyBase.New("Customer Order By Employee", CustomerOrderFrom, "Person.FullName, CustomerOrderInstruction.OrderNo, CustomerOrderInstruction.OrderDate, Company.CompanyName, Item.ItemName, CustomerOrder.OrderQuantity, CustomerOrder.OrderPrice", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsCustomerOrderSummary
    Inherits ReportClass

    ''' <summary>
    ''' This report reads CustomerOrderSummaryFrom instead. It lists instruction-level columns
    ''' (OrderInstAmount, OrderInstDeposit) and no Item or CustomerOrder line fields.
    ''' </summary>
    Public Sub New()
        MyBase.New("Customer Order Summary", CustomerOrderSummaryFrom, "CustomerOrderInstruction.OrderNo, CustomerOrderInstruction.OrderDate, Company.CompanyName, CustomerOrderInstruction.OrderInstAmount, CustomerOrderInstruction.OrderInstDeposit", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class shCustomerOrder
    Inherits ReportClass

    ''' <summary>
    ''' The sheet keeps CustomerOrderFrom but drops the trailing name list and adds
    ''' CustomerOrder.OrderETA as its seventh field.
    ''' </summary>
    Public Sub New()
        MyBase.New("Sales Order", CustomerOrderFrom, "CustomerOrderInstruction.OrderNo, CustomerOrderInstruction.OrderDate, Company.CompanyName, Item.ItemName, CustomerOrder.OrderQuantity, CustomerOrder.OrderPrice, CustomerOrder.OrderETA")
    End Sub
End Class
