Imports System.IO
Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Envelope Printer fills the envelope from the chosen master and previews the chosen size;
    ''' Voucher Sheet exports the voucher (PDF) and marks it printed, as frmVoucher's Print expects.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class PrintFormTests

        <Fact>
        Public Sub Envelope_TakesTheSuppliersAddress_AndPreviewsTheChosenSize()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, sName)
            clsEagle.增供應商(iCompanyID, 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)

            Using frm As frmEnvelopePrinter = FormRun.Open(Of frmEnvelopePrinter)()
                Assert.False(FormRun.Find(Of Button)(frm, "btnPreview").Enabled)
                FormRun.Find(Of RadioButton)(frm, "radSupplier").Checked = True
                FormRun.Find(Of ComboBox)(frm, "fcbAddressee").SelectedValue = iCompanyID
                Application.DoEvents()
                Assert.Equal(sName, FormRun.Find(Of TextBox)(frm, "txtCompany").Text)
                Assert.StartsWith("1 Harbour Road", FormRun.Find(Of TextBox)(frm, "txtAddress").Text)
                FormRun.Find(Of RadioButton)(frm, "radEnvelopeC5").Checked = True
                FormRun.Click(frm, "btnPreview")
                Assert.IsType(Of prEnvelope_C5)(FormRun.Find(Of Global.RalleTro.ReportViewer)(frm, "crvReportViewer").ReportSource)
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub VoucherSheet_ExportsTheVoucher_AndMarksItPrinted()
            FormRun.Eagle()
            Dim iTransactID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(TransactID), 0) + 1 FROM Transact"))
            FormRun.Scalar("INSERT INTO Transact (TransactID, AccountID, TransactDebit, TransactCredit, TransactDescription) VALUES (" & iTransactID & ", 0, 0, 25, N'Paid in cash')")
            Dim iVoucherID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(VoucherID), 0) + 1 FROM Voucher"))
            Dim sVoucherNo As String = Global.VBTests.BusinessSuite2.Db.Unique("V")
            FormRun.Scalar("INSERT INTO Voucher (VoucherID, TransactID, OrganizationID, VoucherNo, VoucherDate, VoucherTo, VoucherPrint) VALUES (" & iVoucherID & ", " & iTransactID & ", 1, N'" & sVoucherNo & "', '2026-01-05', N'Acme', 0)")

            Dim frmVoucherSheet As New frmVoucherSheet
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                ' frmVoucher sets these (Friend) members before it shows the sheet.
                FormRun.SetField(frmVoucherSheet, "riVoucherID", iVoucherID)
                FormRun.SetField(frmVoucherSheet, "riTransactID", iTransactID)
                FormRun.SetField(frmVoucherSheet, "rsVoucherNo", sVoucherNo)
                FormRun.SetField(frmVoucherSheet, "rsVoucherType", "Payment Voucher")
                With frmVoucherSheet
                    .Show()
                    Application.DoEvents()
                    FormRun.Find(Of RadioButton)(frmVoucherSheet, "radPaymentVoucher").Checked = True
                    FormRun.Find(Of CheckBox)(frmVoucherSheet, "chkExport").Checked = True
                    FormRun.Click(frmVoucherSheet, "btnPrint")
                End With
                Assert.Contains(driver.Messages, Function(s) s.Contains(".pdf"))
            End Using
            Assert.True(CBool(FormRun.GetField(frmVoucherSheet, "rbPrinted")))
            Assert.False(FormRun.Find(Of Button)(frmVoucherSheet, "btnPrint").Enabled)
            frmVoucherSheet.Close()
            frmVoucherSheet.Dispose()

            Assert.True(CBool(FormRun.Scalar("SELECT VoucherPrint FROM Voucher WHERE VoucherID = " & iVoucherID)))
            Assert.True(File.Exists(mdiBusinessSuite2.DOCUMENT_DIRECTORY & "Payment Voucher " & sVoucherNo & ".pdf"))
        End Sub
    End Class
End Namespace
