Imports CrystalDecisions.CrystalReports.Engine

' Report classes of clsMDIClass (載入報告): each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class prEnvelope_10
    Inherits ReportClass

    ''' <summary>
    ''' Both the record source and the field list are empty, so this envelope reads no table. Its
    ''' only named values are the four unprefixed names in the last argument.
    ''' </summary>
    Public Sub New()
        MyBase.New("Envelope 10", "", "", "Company, Attention, Address, Destination")
    End Sub
End Class

Public Class prEnvelope_C4
    Inherits ReportClass

    ''' <summary>
    ''' This passes the same four names as Envelope 10; only the title differs.
    ''' </summary>
    Public Sub New()
        MyBase.New("Envelope C4", "", "", "Company, Attention, Address, Destination")
    End Sub
End Class

Public Class prEnvelope_C5
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Envelope C5", "", "", "Company, Attention, Address, Destination")
    End Sub
End Class

Public Class prEnvelope_C6
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Envelope C6", "", "", "Company, Attention, Address, Destination")
    End Sub
End Class

Public Class shLetterHead
    Inherits ReportClass

    ''' <summary>
    ''' Letter Head also has no record source and lists just Title and Remark.
    ''' </summary>
    Public Sub New()
        MyBase.New("Letter Head", "", "", "Title, Remark")
    End Sub
End Class

Public Class shPaymentVoucher
    Inherits ReportClass

    ''' <summary>
    ''' Payment Voucher and Receipt share VoucherFrom and their first five fields. This one ends
    ''' with Transact.TransactDebit where Receipt ends with Transact.TransactCredit.
    ''' </summary>
    Public Sub New()
        MyBase.New("Payment Voucher", VoucherFrom, "Voucher.VoucherNo, Voucher.VoucherDate, Voucher.VoucherTo, Voucher.VoucherAttention, Transact.TransactDescription, Transact.TransactDebit")
    End Sub
End Class

Public Class shReceipt
    Inherits ReportClass

    Public Sub New()
        MyBase.New("Receipt", VoucherFrom, "Voucher.VoucherNo, Voucher.VoucherDate, Voucher.VoucherTo, Voucher.VoucherAttention, Transact.TransactDescription, Transact.TransactCredit")
    End Sub
End Class
