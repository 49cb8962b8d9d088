Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmAccountList: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class lsAccountByCompany
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Account By Company", AccountFrom, "Company.CompanyName, Account.AccountCode, Account.AccountName, Account.AccountNo, AccountType.AccountTypeName, Currency.CurrencyName")
    End Sub
End Class

Public Class lsAccountByType
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Account By Type", AccountFrom, "AccountType.AccountTypeName, Account.AccountCode, Account.AccountName, Account.AccountNo, Company.CompanyName, Currency.CurrencyName")
    End Sub
End Class
