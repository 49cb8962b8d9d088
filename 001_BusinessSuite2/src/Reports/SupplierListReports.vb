Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmSupplierList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsSupplierDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Supplier Detail", SupplierFrom, "Company.CompanyName, Company.CompanyBranch, Communication.PhoneNo, Communication.FaxNo, Communication.Email, Country.CountryName")
    End Sub
End Class

Public Class lsSupplierIncharge
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Supplier Incharge", SupplierFrom & InchargeJoin, "Company.CompanyName, Person.FullName, Department.DepartmentName, Communication.PhoneNo")
    End Sub
End Class

Public Class lsSupplierLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Supplier Label", SupplierFrom, "Company.CompanyName, Communication.Place, Communication.PostalCode, Country.CountryName")
    End Sub
End Class
