Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmBankList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsBankDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Bank Detail", BankFrom, "Company.CompanyName, Company.CompanyBranch, Communication.PhoneNo, Communication.FaxNo, Communication.Email, Country.CountryName")
    End Sub
End Class

Public Class lsBankIncharge
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Bank Incharge", BankFrom & InchargeJoin, "Company.CompanyName, Person.FullName, Department.DepartmentName, Communication.PhoneNo")
    End Sub
End Class

Public Class lsBankLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Bank Label", BankFrom, "Company.CompanyName, Communication.Place, Communication.PostalCode, Country.CountryName")
    End Sub
End Class
