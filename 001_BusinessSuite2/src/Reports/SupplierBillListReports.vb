Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmSupplierBillList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsSupplierBill
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Supplier Bill", SupplierBillFrom, "SupplierBillInstruction.BillNo, SupplierBillInstruction.BillDate, Company.CompanyName, SupplierBillInstruction.BillInstAmount, SupplierBillInstruction.BillInstPaid, SupplierBillInstruction.PaymentDate", "Company, Address, Title, Remark, Period")
    End Sub
End Class
