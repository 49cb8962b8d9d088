Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmChequePrinter and frmChequeBankIn: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class prCheque
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Cheque", "Document", "@Document.DocumentImageFront", "Pay, Amount, IssueDate, Sentence1, Sentence2, Cross")
    End Sub
End Class

Public Class prChequeBack
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Cheque Back", "Document", "@Document.DocumentImageBack", "Account, Organization, Phone, Remark")
    End Sub
End Class

Public Class rpError
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Report Not Found", "", "", "Title")
    End Sub
End Class
