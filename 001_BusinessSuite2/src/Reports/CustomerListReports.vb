Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmCustomerList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsCustomerDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Customer Detail", CustomerFrom, "Company.CompanyName, Company.CompanyBranch, Communication.PhoneNo, Communication.FaxNo, Communication.Email, Country.CountryName")
    End Sub
End Class

Public Class lsCustomerIncharge
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Customer Incharge", CustomerFrom & InchargeJoin, "Company.CompanyName, Person.FullName, Department.DepartmentName, Communication.PhoneNo")
    End Sub
End Class

Public Class lsCustomerLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Customer Label", CustomerFrom, "Company.CompanyName, Communication.Place, Communication.PostalCode, Country.CountryName")
    End Sub
End Class
