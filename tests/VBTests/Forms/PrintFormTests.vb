Imports System.IO
Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Envelope Printer fills the envelope from the chosen master and previews the chosen size, and
    ''' closes each envelope report it no longer shows;
    ''' Voucher Sheet exports the voucher (PDF) and marks it printed, as frmVoucher's Print expects;
    ''' Reprint Product Sale, after releasing a sale made without a customer, lists the other such sales.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class PrintFormTests

        <Fact>
        Public Sub Envelope_TakesTheSuppliersAddress_AndPreviewsTheChosenSize()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")
            ' The company id, not a supplier id, is later set as the addressee value, so the combo
            ' is keyed by company id.
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, sName)
            clsEagle.增供應商(iCompanyID, 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)

            Using frm As frmEnvelopePrinter = FormRun.Open(Of frmEnvelopePrinter)()
                ' Preview starts disabled while no addressee has been chosen and no text typed.
                Assert.False(FormRun.Find(Of Button)(frm, "btnPreview").Enabled)
                ' The supplier group is chosen first, then the addressee; DoEvents lets the form
                ' fill txtCompany and txtAddress from that choice before they are read.
                FormRun.Find(Of RadioButton)(frm, "radSupplier").Checked = True
                FormRun.Find(Of ComboBox)(frm, "fcbAddressee").SelectedValue = iCompanyID
                Application.DoEvents()
                Assert.Equal(sName, FormRun.Find(Of TextBox)(frm, "txtCompany").Text)
                ' Only the start of the address is compared, so extra lines after the first do not
                ' affect the check.
                Assert.StartsWith("1 Harbour Road", FormRun.Find(Of TextBox)(frm, "txtAddress").Text)
                FormRun.Find(Of RadioButton)(frm, "radEnvelopeC5").Checked = True
                FormRun.Click(frm, "btnPreview")
                ' The size radio chosen before Preview decides the report class, so the viewer's
                ' ReportSource must be a prEnvelope_C5.
                Assert.IsType(Of prEnvelope_C5)(FormRun.Find(Of Global.RalleTro.ReportViewer)(frm, "crvReportViewer").ReportSource)
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub Envelope_PreviewAgainAndClose_ClosesItsReports()
            ' The EagleClass result is not kept, because this test types the addressee text in by
            ' hand instead of picking a master.
            FormRun.Eagle()
            Using frm As frmEnvelopePrinter = FormRun.Open(Of frmEnvelopePrinter)()
                FormRun.Find(Of TextBox)(frm, "txtCompany").Text = "Harbour Supplies"
                FormRun.Find(Of TextBox)(frm, "txtAddress").Text = "1 Harbour Road"
                FormRun.Click(frm, "btnPreview")
                ' rptTargetReport is read through FormRun.GetField after each Preview, so rptFirst
                ' and rptLast hold the reports from the first and second clicks.
                Dim rptFirst As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(FormRun.GetField(frm, "rptTargetReport"), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                FormRun.Click(frm, "btnPreview")
                Dim rptLast As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(FormRun.GetField(frm, "rptTargetReport"), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                ' A second Preview must unload the earlier report while the new one stays loaded,
                ' and closing the form must unload the last one too, so no report stays loaded
                ' after the form is gone.
                Assert.False(rptFirst.IsLoaded)
                Assert.True(rptLast.IsLoaded)
                frm.Close()
                Assert.False(rptLast.IsLoaded)
            End Using
        End Sub

        <Fact>
        Public Sub VoucherSheet_ExportsTheVoucher_AndMarksItPrinted()
            FormRun.Eagle()
            ' Each id is max + 1, and ISNULL turns the max of an empty table into 0, so the first
            ' id is 1. The transaction and voucher rows are inserted by SQL rather than through a
            ' form.
            Dim iTransactID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(TransactID), 0) + 1 FROM Transact"))
            FormRun.Scalar("INSERT INTO Transact (TransactID, AccountID, TransactDebit, TransactCredit, TransactDescription) VALUES (" & iTransactID & ", 0, 0, 25, N'Paid in cash')")
            Dim iVoucherID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(VoucherID), 0) + 1 FROM Voucher"))
            Dim sVoucherNo As String = Global.VBTests.BusinessSuite2.Db.Unique("V")
            ' VoucherPrint starts at 0, so the final database check can only pass if printing from
            ' the sheet set it.
            FormRun.Scalar("INSERT INTO Voucher (VoucherID, TransactID, OrganizationID, VoucherNo, VoucherDate, VoucherTo, VoucherPrint) VALUES (" & iVoucherID & ", " & iTransactID & ", 1, N'" & sVoucherNo & "', '2026-01-05', N'Acme', 0)")

            ' The sheet is created with New rather than FormRun.Open so that its four fields can
            ' be set before Show runs.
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
                    ' The payment voucher radio matches rsVoucherType. With Export ticked, Print
                    ' must raise a message whose text contains ".pdf".
                    FormRun.Find(Of RadioButton)(frmVoucherSheet, "radPaymentVoucher").Checked = True
                    FormRun.Find(Of CheckBox)(frmVoucherSheet, "chkExport").Checked = True
                    FormRun.Click(frmVoucherSheet, "btnPrint")
                End With
                Assert.Contains(driver.Messages, Function(s) s.Contains(".pdf"))
            End Using
            ' These checks run after the driver is disposed but while the sheet is still open:
            ' rbPrinted must be True and Print disabled once printing is done.
            Assert.True(CBool(FormRun.GetField(frmVoucherSheet, "rbPrinted")))
            Assert.False(FormRun.Find(Of Button)(frmVoucherSheet, "btnPrint").Enabled)
            frmVoucherSheet.Close()
            frmVoucherSheet.Dispose()

            ' The printed flag is also checked in the database. The file path is
            ' DOCUMENT_DIRECTORY joined directly to "<type> <voucher no>.pdf", so that directory
            ' string must already end with a separator.
            Assert.True(CBool(FormRun.Scalar("SELECT VoucherPrint FROM Voucher WHERE VoucherID = " & iVoucherID)))
            Assert.True(File.Exists(mdiBusinessSuite2.DOCUMENT_DIRECTORY & "Payment Voucher " & sVoucherNo & ".pdf"))
        End Sub

        <Fact>
        Public Sub ReprintProductSale_AllowRePrint_KeepsListingTheSalesWithoutCustomer()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' piCustomerID is read straight after 增客戶, before any other call can change it.
            clsEagle.增客戶(FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Customer ")), 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Dim iCustomerID As Integer = clsEagle.piCustomerID
            ' Two printed sales without a customer (customer 0) and one printed sale of the customer.
            Dim alSaleInstID As New List(Of Integer)
            ' Sales are made for customers 0, 0 and iCustomerID in that order, so indexes 0 and 1
            ' hold the sales without a customer and index 2 the customer's sale. Each sale is
            ' marked printed right away because the next loop pass overwrites piSaleInstID.
            For Each iSaleCustomerID As Integer In New Integer() {0, 0, iCustomerID}
                clsEagle.新產品銷售指示(iSaleCustomerID, 0, 0, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("S"), Today, 0D, 0D, 0D, 0D, 0, "", "", "", 0, 0, "", "", "", "", "", False, EagleClass.ePOP.NONE)
                clsEagle.更產品銷售指示_已列印(clsEagle.piSaleInstID, True, EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, "printed sale")
                alSaleInstID.Add(clsEagle.piSaleInstID)
            Next

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                ' Every message is answered OK, and exactly one message must be raised over the
                ' whole time the form is open.
                drv.MessageAnswer = DialogResult.OK
                Using frm As frmReprintProductSale = FormRun.Open(Of frmReprintProductSale)()
                    Dim fcbSaleNo As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbSaleNo")
                    ' The first sale without a customer is selected and released; DoEvents lets
                    ' the form take in the choice before the click.
                    fcbSaleNo.SelectedValue = alSaleInstID(0)
                    Application.DoEvents()
                    FormRun.Click(frm, "btnAllowRePrint")
                    ' The listed ids are read from the combo's DataRowView items through
                    ' ValueMember, so the checks cover the bound list itself. The released sale
                    ' must drop out, the other sale without a customer must stay, and the
                    ' customer's sale must never be listed.
                    Dim alListed As List(Of Integer) = fcbSaleNo.Items.Cast(Of DataRowView)().Select(Function(r) CInt(r(fcbSaleNo.ValueMember))).ToList()
                    Assert.DoesNotContain(alSaleInstID(0), alListed)
                    Assert.Contains(alSaleInstID(1), alListed)
                    Assert.DoesNotContain(alSaleInstID(2), alListed)
                    frm.Close()
                End Using
                Assert.Equal(1, drv.Messages.Count)
            End Using
            ' Releasing must also set SaleInstPrint of that sale back to false in the database.
            Assert.False(CBool(FormRun.Scalar("SELECT SaleInstPrint FROM ProductSaleInstruction WHERE SaleInstID = " & alSaleInstID(0))))
        End Sub
    End Class
End Namespace
