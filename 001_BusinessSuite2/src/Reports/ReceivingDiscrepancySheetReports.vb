Imports CrystalDecisions.CrystalReports.Engine

' Report classes of frmReceivingDiscrepancySheet: each names its title, record source (FROM clause) and
' the fields it shows; the stand-in's ReportClass lays them out and reads the rows.

Public Class shReceiveDiscrepancy
    Inherits ReportClass

    ''' <summary>
    ''' This is the only report in this file built on MaterialReceiveFrom.
    ''' MaterialReceive.ReceiveNote is a field none of the other reports here show.
    ''' </summary>
    Public Sub New()
        MyBase.New("Receiving Discrepancy", MaterialReceiveFrom, "MaterialReceiveInstruction.ReceiveNo, MaterialReceiveInstruction.ReceiveDate, Company.CompanyName, Item.ItemName, MaterialReceive.ReceiveQuantity, MaterialReceive.ReceiveNote")
    End Sub
End Class

Public Class rcDiscrepancyDispose
    Inherits ReportClass

    ''' <summary>
    ''' The source is an inline FROM: each MaterialReceive row joins its dispose instruction through
    ''' DisposeInstID, then ReceivedItemJoin is appended directly. That text must therefore start
    ''' with its own whitespace and join keyword.
    ''' </summary>
    Public Sub New()
        MyBase.New("Discrepancy Dispose", "MaterialDisposeInstruction INNER JOIN MaterialReceive ON MaterialReceive.DisposeInstID = MaterialDisposeInstruction.DisposeInstID" & ReceivedItemJoin, "MaterialDisposeInstruction.DisposeNo, MaterialDisposeInstruction.DisposeDate, Item.ItemName, MaterialReceive.ReceiveQuantity")
    End Sub
End Class

Public Class shDiscrepancyReturn
    Inherits ReportClass

    ''' <summary>
    ''' This has the same shape keyed on ReturnInstID. The INNER JOIN keeps only receive rows tied
    ''' to a return instruction.
    ''' </summary>
    Public Sub New()
        MyBase.New("Goods Return", "MaterialReturnInstruction INNER JOIN MaterialReceive ON MaterialReceive.ReturnInstID = MaterialReturnInstruction.ReturnInstID" & ReceivedItemJoin, "MaterialReturnInstruction.ReturnNo, MaterialReturnInstruction.ReturnDate, MaterialReturnInstruction.ReturnTo, Item.ItemName, MaterialReceive.ReceiveQuantity")
    End Sub
End Class

Public Class shDiscrepancyDebitNote
    Inherits ReportClass

    ''' <summary>
    ''' The LEFT JOIN keeps bill rows with no matching MaterialReceive unless later joins in
    ''' ReceivedItemJoin drop them. PurchaseOrder.PurchaseCost must come from ReceivedItemJoin,
    ''' since the inline text never joins PurchaseOrder.
    ''' </summary>
    Public Sub New()
        MyBase.New("Debit Note", "SupplierBillInstruction INNER JOIN SupplierBill ON SupplierBill.BillInstID = SupplierBillInstruction.BillInstID LEFT JOIN MaterialReceive ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID" & ReceivedItemJoin, "SupplierBillInstruction.DebitNo, SupplierBillInstruction.BillDate, SupplierBillInstruction.DebitTo, Item.ItemName, MaterialReceive.ReceiveQuantity, PurchaseOrder.PurchaseCost")
    End Sub
End Class
