Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmCustomerInvoiceList and frmCustomerInvoiceSheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsCustomerInvoice
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Customer Invoice", CustomerInvoiceFrom, "CustomerInvoiceInstruction.InvoiceNo, CustomerInvoiceInstruction.InvoiceDate, Company.CompanyName, CustomerInvoiceInstruction.InvoiceInstAmount, CustomerInvoiceInstruction.InvoiceInstReceived, CustomerInvoiceInstruction.CollectionDate", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class shCustomerInvoice
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Invoice", CustomerInvoiceSheetFrom, "CustomerInvoiceInstruction.InvoiceNo, CustomerInvoiceInstruction.InvoiceDate, CustomerInvoiceInstruction.InvoiceTo, Item.ItemName, DeliveryOrder.DeliveryQuantity, CustomerOrder.OrderPrice, CustomerInvoice.InvoiceDiscountSum")
    End Sub
End Class
