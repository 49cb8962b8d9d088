Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmPersonList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsPersonDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Person Detail", PersonFrom, "Person.FullName, Person.IdentityNo, Communication.PhoneNo, Communication.HandPhone, Communication.Email, Country.CountryName")
    End Sub
End Class

Public Class lsPersonLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Person Label", PersonFrom, "Person.FullName, Communication.Place, Communication.PostalCode, Country.CountryName")
    End Sub
End Class
