Imports BusinessSuite2

Namespace Jobs

    ''' <summary>Master Data ▸ Document Editor: a scanned form is added for one of the cheque reports it offers.</summary>
    <Collection("BusinessSuite2")>
    Public Class MasterQueryDocumentTests

        ''' <summary>
        ''' The test passes only when exactly one Document row named sName joins to the report whose
        ''' ReportFile is prCheque. The driver's captured messages are joined with " | " and become
        ''' the failure text.
        ''' </summary>
        <Fact>
        Public Sub DocumentEditor_AddsADocumentForTheChequeReport()
            Global.VBTests.Forms.FormRun.Eagle()
            ' sName is both the document name typed into the form and the value the final count
            ' filters on.
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Doc")
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As frmDocument = Global.VBTests.Forms.FormRun.Open(Of frmDocument)()
                Try
                    Dim fcbReport As ComboBox = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbReportName")
                    ' FindStringExact returns -1 when no item reads exactly "Cheque", and an index
                    ' of -1 leaves no report picked.
                    fcbReport.SelectedIndex = fcbReport.FindStringExact("Cheque")
                    Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbDocumentName").Text = sName
                    ' Lets the form handle the messages queued by the two changes before Add is
                    ' clicked.
                    Application.DoEvents()
                    Global.VBTests.Forms.FormRun.Click(frm, "btnAdd")
                Finally
                    ' The form is closed and disposed even if a lookup throws, before the database
                    ' is counted.
                    frm.Close()
                    frm.Dispose()
                End Try
                Assert.True(CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT count(*) FROM Document d INNER JOIN Report r ON r.ReportID = d.ReportID WHERE r.ReportFile = N'prCheque' AND d.DocumentName = N'" & sName & "'")) = 1, String.Join(" | ", drv.Messages))
            End Using
        End Sub
    End Class
End Namespace
