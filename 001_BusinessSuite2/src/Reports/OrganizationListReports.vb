Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmOrganizationList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsOrganizationDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Organization Detail", OrganizationFrom, "Company.CompanyName, Company.RegistrationNo, Communication.PhoneNo, Communication.FaxNo, Communication.Email, Country.CountryName")
    End Sub
End Class

Public Class lsOrganizationLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Organization Label", OrganizationFrom, "Company.CompanyName, Communication.Place, Communication.PostalCode, Country.CountryName")
    End Sub
End Class
