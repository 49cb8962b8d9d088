Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmUserList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsAccessLevel
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Access Level", "Form", "Form.FormName, Form.Purchasing, Form.Invoicing, Form.Inventory, Form.ProductSale, Form.FinanceTool, Form.Contact")
    End Sub
End Class

Public Class lsUserAccess
    Inherits ReportClass

    Public Sub New()
        MyBase.New("User Access", "UserLevel INNER JOIN Person ON Person.PersonID = UserLevel.PersonID", "Person.FullName, Person.UserName, UserLevel.Purchasing, UserLevel.Invoicing, UserLevel.Inventory, UserLevel.ProductSale, UserLevel.FinanceTool, UserLevel.Contact")
    End Sub
End Class
