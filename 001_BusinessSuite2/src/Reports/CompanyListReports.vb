Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmCompanyList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsCompanyDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Company Detail", CompanyFrom, "Company.CompanyName, Company.CompanyBranch, Field.FieldName, Communication.PhoneNo, Communication.FaxNo, Communication.Email, Country.CountryName")
    End Sub
End Class

Public Class lsCompanyIncharge
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Company Incharge", CompanyFrom & InchargeJoin, "Company.CompanyName, Person.FullName, Department.DepartmentName, Communication.PhoneNo")
    End Sub
End Class

Public Class lsCompanyLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Company Label", CompanyFrom, "Company.CompanyName, Communication.Place, Communication.PostalCode, Country.CountryName")
    End Sub
End Class
