Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmTransactList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsTransactByAccount
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Transaction By Account", TransactFrom, "Account.AccountName, Transact.TransactDate, Transact.TransactNo, Transact.TransactDescription, Transact.TransactDebit, Transact.TransactCredit", "Company, Address, Title, Remark, Period")
    End Sub
End Class

Public Class lsTransactByCompany
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Transaction By Company", TransactFrom, "Company.CompanyName, Transact.TransactDate, Transact.TransactNo, Transact.TransactDescription, Transact.TransactDebit, Transact.TransactCredit", "Company, Address, Title, Remark, Period")
    End Sub
End Class
