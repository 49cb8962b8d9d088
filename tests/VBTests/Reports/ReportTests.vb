Imports System.IO
Imports System.Text
Imports BusinessSuite2
Imports VBTests.Forms

Namespace Reports

    ''' <summary>
    ''' Supplier List's Preview shows in its report viewer only the suppliers its filters select;
    ''' Purchase Order Sheet exports the chosen order with its lines to PDF; a list's second Preview
    ''' closes the report its first one showed, and closing the list closes the last one.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class ReportTests

        ''' <summary>A supplier with its company and address in the given country; returns the SupplierID.</summary>
        Private Shared Function NewSupplier(ByVal clsEagle As EagleClass, ByVal sName As String, ByVal iCountryID As Integer, ByVal bDiscon As Boolean) As Integer
            clsEagle.增通訊("1 Harbour Road", "10000", 0, 0, iCountryID, "", "", "", "", "", "1 Harbour Road", 0, EagleClass.ePOP.NONE)
            clsEagle.增公司(clsEagle.piCommunicationID, 0, "", sName, "", "", "", False, EagleClass.ePOP.NONE)
            clsEagle.增供應商(clsEagle.piCompanyID, 0, FormRun.ORG, 0, "", bDiscon, EagleClass.ePOP.NONE)
            ' pbSuccess is checked once, after 增供應商, because each of the three calls reads the ID
            ' the call before it left on clsEagle: 增公司 takes piCommunicationID from 增通訊, and 增供應商
            ' takes piCompanyID from 增公司. The country ID passed in is what the list's country
            ' filter later matches.
            Assert.True(clsEagle.pbSuccess, "supplier " & sName)
            ' The ID is taken here because the next NewSupplier call replaces piSupplierID.
            Return clsEagle.piSupplierID
        End Function

        ''' <summary>The first column of each row the viewer shows.</summary>
        Private Shared Function ShownRows(ByVal crvViewer As Control) As List(Of String)
            ' Single fails the test unless the viewer holds exactly one DataGridView.
            Dim grdRows As DataGridView = crvViewer.Controls.OfType(Of DataGridView)().Single()
            ' The rows come back in grid order, so callers that don't fix the order sort both
            ' sides before comparing.
            Return grdRows.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
        End Function

        <Fact>
        Public Sub SupplierList_Preview_ShowsTheSuppliersOfTheChosenCountry_NotDiscontinued()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' piCountryID is read straight after each 增國家 call because the second call replaces
            ' it. The second country exists only to hold the supplier that the country filter must
            ' exclude.
            clsEagle.增國家(Global.VBTests.BusinessSuite2.Db.Unique("Country "), EagleClass.ePOP.NONE)
            Dim iCountryID As Integer = clsEagle.piCountryID
            clsEagle.增國家(Global.VBTests.BusinessSuite2.Db.Unique("Country "), EagleClass.ePOP.NONE)
            Dim iOtherCountryID As Integer = clsEagle.piCountryID
            ' Db.Unique names keep rows from other tests or earlier runs in the shared database
            ' from matching these assertions.
            Dim sActive As String = Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")
            Dim sDiscon As String = Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")
            Dim sElsewhere As String = Global.VBTests.BusinessSuite2.Db.Unique("Supplier ")
            ' Each of the three suppliers tests one filter: sActive passes both, sDiscon fails the
            ' discontinued filter, and sElsewhere fails the country filter.
            NewSupplier(clsEagle, sActive, iCountryID, False)
            NewSupplier(clsEagle, sDiscon, iCountryID, True)
            NewSupplier(clsEagle, sElsewhere, iOtherCountryID, False)

            Using frm As frmSupplierList = FormRun.Open(Of frmSupplierList)()
                ' The country is chosen by its ID through SelectedValue. "No" on the discontinued
                ' filter should hide sDiscon.
                FormRun.Find(Of ComboBox)(frm, "fcbCountryWithSupplier").SelectedValue = iCountryID
                FormRun.Find(Of ComboBox)(frm, "aynDisconSupplier").SelectedItem = "No"
                FormRun.Find(Of TextBox)(frm, "txtReportTitle").Text = "Suppliers by country"
                FormRun.Click(frm, "btnPreview")
                ' DoEvents lets the preview's pending UI work finish before the viewer is read.
                Application.DoEvents()
                Dim crvViewer As Global.RalleTro.ReportViewer = FormRun.Find(Of Global.RalleTro.ReportViewer)(frm, "crvReportViewer")
                Assert.IsType(Of lsSupplierDetail)(crvViewer.ReportSource)
                ' Only sActive qualifies under "No" with this country.
                Assert.Equal(New String() {sActive}, ShownRows(crvViewer))
                ' The typed title must reach the viewer's single Label.
                Assert.Contains("Suppliers by country", crvViewer.Controls.OfType(Of Label)().Single().Text)

                ' All: the discontinued supplier of that country joins.
                FormRun.Find(Of ComboBox)(frm, "aynDisconSupplier").SelectedItem = "All"
                ' The second Preview is read through the same crvViewer instance found above.
                FormRun.Click(frm, "btnPreview")
                Application.DoEvents()
                ' Both sides are sorted because row order isn't under test. sElsewhere must still
                ' be missing, since the country filter is unchanged.
                Assert.Equal(New String() {sActive, sDiscon}.OrderBy(Function(s) s), ShownRows(crvViewer).OrderBy(Function(s) s))
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub PurchaseOrderSheet_Export_HoldsTheOrderLines()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' Country 0 is used because this test never filters by country.
            Dim iSupplierID As Integer = NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "), 0, False)
            ' A quotation of the supplier with two materials, as Material and Material Quote add them.
            clsEagle.新材料報價(iSupplierID, 0, 0, 0, FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("Q"), Date.Today, 90, 0, 0, "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "quotation")
            Dim iQuoteID As Integer = clsEagle.piQuoteID
            Dim alCostID As New List(Of Integer)
            Dim asItem() As String = {Global.VBTests.BusinessSuite2.Db.Unique("Bolt "), Global.VBTests.BusinessSuite2.Db.Unique("Nut ")}
            For Each sItem As String In asItem
                ' 增材料 below takes piItemID, the ID this call leaves on clsEagle.
                clsEagle.增項目(EagleClass.eUpdate.All, 0, 0, "", sItem, sItem, False, ePopMessage:=EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, "item " & sItem)
                clsEagle.增材料(clsEagle.piItemID, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, "material " & sItem)
                ' Each material gets a unit cost of 2.5 on the quotation. Its piCostID is kept so
                ' that each order line can point at it.
                clsEagle.增材料成本(iQuoteID, clsEagle.piMaterialID, 0, 2.5D, 0, 0, 1, 0, 0, "", EagleClass.ePOP.NONE)
                Assert.True(clsEagle.pbSuccess, "unit cost " & sItem)
                alCostID.Add(clsEagle.piCostID)
            Next
            ' The order with both lines, as Purchase Order's New and Add make it.
            Dim sPurchaseNo As String = Global.VBTests.BusinessSuite2.Db.Unique("PO")
            ' The order is created through clsEagle. Its piPurchaseInstID, read next, is what the
            ' sheet and the SQL check use.
            clsEagle.新採購訂單指示(iSupplierID, 0, 0, 0, 0, FormRun.ORG, sPurchaseNo, Date.Today, 0, 0, "", FormRun.ORG, 0, "", "", "", FormRun.ORG, 0, "", "", "", "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "purchase order")
            Dim iPurchaseInstID As Integer = clsEagle.piPurchaseInstID
            ' The quantities 40 and 15 differ so that the PDF assertions can tell the two lines
            ' apart.
            clsEagle.積採購訂單(iPurchaseInstID, alCostID(0), 40, 2.5D, 0, 0, Date.Today, "", EagleClass.ePOP.NONE)
            clsEagle.積採購訂單(iPurchaseInstID, alCostID(1), 15, 2.5D, 0, 0, Date.Today, "", EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "purchase line")

            ' The sheet is built with New rather than FormRun.Open so its fields can be set before
            ' Show.
            Dim frmSheet As New frmPurchaseOrderSheet
            ' DialogDriver collects the text of each message shown while it lives. Its Using block
            ' ends before the sheet is closed.
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                ' frmPurchaseOrder sets these (Friend) members before it shows the sheet.
                FormRun.SetField(frmSheet, "riSupplierID", iSupplierID)
                FormRun.SetField(frmSheet, "riPurchaseInstID", iPurchaseInstID)
                frmSheet.Show()
                Application.DoEvents()
                ' Print must be enabled once a supplier and an order are set.
                Assert.True(FormRun.Find(Of Button)(frmSheet, "btnPrint").Enabled, "Print enabled for the chosen order")
                FormRun.Find(Of CheckBox)(frmSheet, "chkExport").Checked = True
                ' With chkExport checked, Print exports. The message naming a .pdf file is the
                ' only sign of this checked inside the block.
                FormRun.Click(frmSheet, "btnPrint")
                Assert.Contains(driver.Messages, Function(s) s.Contains(".pdf"))
            End Using
            ' rbPrinted is read before Close, while the form still holds it.
            Assert.True(CBool(FormRun.GetField(frmSheet, "rbPrinted")))
            ' The title is read before Close because the PDF file name is built from it.
            Dim sTitle As String = FormRun.Find(Of TextBox)(frmSheet, "txtReportTitle").Text
            frmSheet.Close()
            frmSheet.Dispose()

            ' The name is directory, title, a space, order number and ".pdf". For example, title
            ' "T" and order "PO1" give DOCUMENT_DIRECTORY & "T PO1.pdf".
            Dim pathPdf As String = mdiBusinessSuite2.DOCUMENT_DIRECTORY & sTitle & " " & sPurchaseNo & ".pdf"
            ' ISO-8859-1 maps every byte to one character, so the binary PDF turns into a string
            ' without loss and its plain-text operators can be searched.
            Dim sPdf As String = Encoding.GetEncoding("ISO-8859-1").GetString(File.ReadAllBytes(pathPdf))
            ' In PDF content, Tj shows a string and T* moves to the next line. Only text lines
            ' written uncompressed in this form are found.
            Dim alLine As List(Of String) = sPdf.Split(CChar(vbLf)).Where(Function(l) l.EndsWith(") Tj T*")).ToList()
            ' One line per order line, each naming its item, and no line of another order.
            Assert.Equal(2, alLine.Where(Function(l) l.Contains(sPurchaseNo)).Count())
            Assert.Contains(alLine, Function(l) l.Contains(asItem(0)) And l.Contains("40"))
            Assert.Contains(alLine, Function(l) l.Contains(asItem(1)) And l.Contains("15"))
            ' Beyond the form's rbPrinted, the printed flag must also be stored on the order's row
            ' in the database.
            Assert.True(CBool(FormRun.Scalar("SELECT PurchaseInstPrint FROM PurchaseOrderInstruction WHERE PurchaseInstID = " & iPurchaseInstID)))
        End Sub

        ''' <summary>A second Preview closes the report document the first one showed, and closing the list the second.</summary>
        <Theory>
        <InlineData("frmAccountList")>
        <InlineData("frmBankList")>
        <InlineData("frmCompanyList")>
        <InlineData("frmCustomerList")>
        <InlineData("frmMaterialBuyList")>
        <InlineData("frmProductStockList")>
        <InlineData("frmPurchaseOrderList")>
        <InlineData("frmSupplierBillList")>
        <InlineData("frmSupplierList")>
        <InlineData("frmTransactList")>
        <InlineData("frmUserList")>
        Public Sub List_PreviewAgain_ClosesThePreviousReport(ByVal sForm As String)
            ' Eagle is called only for its side effects. Its return value is not used.
            FormRun.Eagle()
            ' drv is declared first in the Using, so it is disposed after frm.
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As Form = FormRun.Open(sForm)
                FormRun.Click(frm, "btnPreview")
                ' rptTargetReport holds the document of the first Preview at this point.
                Dim rptFirst As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(FormRun.GetField(frm, "rptTargetReport"), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                FormRun.Click(frm, "btnPreview")
                ' The second Preview must have closed the first document.
                Assert.False(rptFirst.IsLoaded)
                Dim rptSecond As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(FormRun.GetField(frm, "rptTargetReport"), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                ' The field and the viewer must point at one and the same document instance.
                Assert.Same(rptSecond, FormRun.Find(Of Global.RalleTro.ReportViewer)(frm, "crvReportViewer").ReportSource)
                frm.Close()
                ' Closing the form must close the one document still open.
                Assert.False(rptSecond.IsLoaded)
                ' No dialog may appear at any step.
                Assert.Empty(drv.Messages)
            End Using
        End Sub

        ''' <summary>Closing a list closes the report document its Preview showed; the lists of the theory above are checked by it.</summary>
        <Theory>
        <InlineData("frmCustomerInvoiceList")>
        <InlineData("frmCustomerOrderList")>
        <InlineData("frmMaterialList")>
        <InlineData("frmMaterialReceiveList")>
        <InlineData("frmMaterialStockList")>
        <InlineData("frmOrganizationList")>
        <InlineData("frmProductList")>
        <InlineData("frmProductPriceList")>
        <InlineData("frmProductSaleList")>
        Public Sub List_Close_ClosesTheReport(ByVal sForm As String)
            FormRun.Eagle()
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As Form = FormRun.Open(sForm)
                FormRun.Click(frm, "btnPreview")
                Dim rptShown As CrystalDecisions.CrystalReports.Engine.ReportDocument = CType(FormRun.GetField(frm, "rptTargetReport"), CrystalDecisions.CrystalReports.Engine.ReportDocument)
                ' The report is confirmed loaded first, so the False after Close proves that Close
                ' unloaded it.
                Assert.True(rptShown.IsLoaded)
                frm.Close()
                Assert.False(rptShown.IsLoaded)
                Assert.Empty(drv.Messages)
            End Using
        End Sub
    End Class
End Namespace
