Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmEmployeeList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsEmployeeByPosition
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Employee By Position", EmployeeFrom, "Department.DepartmentName, JobTitle.TitleName, Employee.EmployeeNo, Person.FullName, JobPosition.PositionWEFrom")
    End Sub
End Class

Public Class lsEmployeeDetail
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Employee Detail", EmployeeFrom, "Employee.EmployeeNo, Person.FullName, Person.IdentityNo, Communication.PhoneNo, Communication.HandPhone, Communication.Email, Employee.DateJoin")
    End Sub
End Class

Public Class lsEmployeeLabel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Employee Label", EmployeeFrom, "Person.FullName, Communication.Place, Communication.PostalCode, Country.CountryName", "Company, Address, Title, Remark, IssueDate")
    End Sub
End Class
