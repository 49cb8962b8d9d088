Imports BusinessSuite2

Namespace Reports

    ''' <summary>
    ''' Receiving Discrepancy Sheet: a goods return exported to PDF is marked printed (so Reprint
    ''' Discrepancy Return lists it), as the sheet marks its document after the output.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class ReportDiscrepancySheetTests

        <Fact>
        Public Sub ReturnExportedToPdf_IsMarkedPrinted()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            ' A unique name keeps repeated runs from finding an earlier supplier.
            Dim iSupplierID As Integer = Global.VBTests.Forms.FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
            ' Creates a receive with a discrepancy of 2. Of the four flags, this test sets the
            ' first and the disposal test sets the second.
            Dim iReceiveID As Integer = Global.VBTests.Forms.FormRun.NewDiscrepancy(clsEagle, iSupplierID, 2D, True, False, False, False)
            ' Creates the return instruction header for the supplier. Its ID is read from
            ' piReturnInstID right after the call.
            clsEagle.新材料退還指示(iSupplierID, 0, 0, Global.VBTests.Forms.FormRun.ORG, Global.VBTests.BusinessSuite2.Db.Unique("R"), Date.Today, 0, "", "Supplier", "", "", EagleClass.ePOP.NONE)
            Dim iReturnInstID As Integer = clsEagle.piReturnInstID
            ' Adds a return line of 2 that points at the discrepancy and the purchase of that
            ' receive row.
            clsEagle.增材料退還(iReturnInstID, CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT DiscrepancyInstID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)), 0,
                               CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT PurchaseID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)), 2D, "", False, EagleClass.ePOP.NONE)
            ' Checking pbSuccess here keeps a failed setup from showing up as an export failure.
            Assert.True(clsEagle.pbSuccess, "return line")

            ' A message naming a .pdf file shows that the export took place.
            Assert.True(ExportPicked(iSupplierID, "fcbReturnNo", iReturnInstID, Nothing).Any(Function(m) m.Contains(".pdf")))
            ' ReturnInstPrint is the flag the sheet sets after output. Reprint Discrepancy Return
            ' lists documents by it.
            Assert.True(CBool(Global.VBTests.Forms.FormRun.Scalar("SELECT ReturnInstPrint FROM MaterialReturnInstruction WHERE ReturnInstID = " & iReturnInstID)))
        End Sub

        ''' <summary>
        ''' A discrepancy sheet exported for one supplier: the discrepancy list it is reloaded with
        ''' after the output holds that supplier's discrepancies, not another supplier's.
        ''' </summary>
        <Fact>
        Public Sub DiscrepancyExported_ListKeepsToTheSupplier()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim iSupplierID As Integer = Global.VBTests.Forms.FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
            Dim iDiscrepancyInstID As Integer = CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT DiscrepancyInstID FROM MaterialReceive WHERE ReceiveID = " &
                                                                                         Global.VBTests.Forms.FormRun.NewDiscrepancy(clsEagle, iSupplierID, 2D, True, False, False, False)))
            ' A second supplier with its own discrepancy gives an ID that must not appear in the
            ' first supplier's list.
            Dim iOtherSupplierID As Integer = Global.VBTests.Forms.FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
            Dim iOtherDiscrepancyInstID As Integer = CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT DiscrepancyInstID FROM MaterialReceive WHERE ReceiveID = " &
                                                                                              Global.VBTests.Forms.FormRun.NewDiscrepancy(clsEagle, iOtherSupplierID, 2D, True, False, False, False)))

            Dim iListed As Integer() = Nothing
            ' ExportPicked fills iListed ByRef with the IDs left in fcbDiscrepancyNo after the
            ' export.
            Assert.True(ExportPicked(iSupplierID, "fcbDiscrepancyNo", iDiscrepancyInstID, iListed).Any(Function(m) m.Contains(".pdf")))
            Assert.Contains(iDiscrepancyInstID, iListed)
            Assert.DoesNotContain(iOtherDiscrepancyInstID, iListed)
        End Sub

        ''' <summary>
        ''' A disposal advice exported to PDF is named by its dispose number, not by the discrepancy
        ''' list that picking it leaves empty.
        ''' </summary>
        <Fact>
        Public Sub DisposalExportedToPdf_IsNamedByItsNumber()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim iSupplierID As Integer = Global.VBTests.Forms.FormRun.NewSupplier(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Supplier "))
            Dim iReceiveID As Integer = Global.VBTests.Forms.FormRun.NewDiscrepancy(clsEagle, iSupplierID, 2D, False, True, False, False)
            ' The unique dispose number is what the exported file name must end with.
            Dim sDisposeNo As String = Global.VBTests.BusinessSuite2.Db.Unique("X")
            clsEagle.新材料破棄指示(iSupplierID, 0, Global.VBTests.Forms.FormRun.ORG, sDisposeNo, Date.Today, "", EagleClass.ePOP.NONE)
            Dim iDisposeInstID As Integer = clsEagle.piDisposeInstID
            clsEagle.增材料破棄(iDisposeInstID, CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT DiscrepancyInstID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)), 0,
                               CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT PurchaseID FROM MaterialReceive WHERE ReceiveID = " & iReceiveID)), 2D, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "dispose line")

            Dim sMessages As List(Of String) = ExportPicked(iSupplierID, "fcbDisposeNo", iDisposeInstID, Nothing)
            ' Requires a space, the number and ".pdf" together, so the file is named by the
            ' dispose number. All messages go into the failure text.
            Assert.True(sMessages.Any(Function(m) m.Contains(" " & sDisposeNo & ".pdf")), String.Join(" | ", sMessages))
        End Sub

        ''' <summary>Opens the sheet, picks the supplier and the document in the named combo, exports it to PDF and
        ''' returns the messages shown, with the discrepancy list the sheet is left with.</summary>
        Private Function ExportPicked(ByVal iSupplierID As Integer, ByVal sComboName As String, ByVal iDocumentID As Integer, ByRef iListed As Integer()) As List(Of String)
            ' The driver collects the messages shown while the sheet runs. They are read before
            ' the Using block disposes it.
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As New frmReceivingDiscrepancySheet
                Try
                    frm.Show()
                    ' DoEvents after each step lets the form's load and selection handlers run.
                    ' The supplier pick fills the document combos before one is chosen.
                    Application.DoEvents()
                    Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbSupplierWithDiscrepancy").SelectedValue = iSupplierID
                    Application.DoEvents()
                    Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, sComboName).SelectedValue = iDocumentID
                    Application.DoEvents()
                    ' With chkExport checked, btnPrint exports to PDF instead of printing.
                    Global.VBTests.Forms.FormRun.Find(Of CheckBox)(frm, "chkExport").Checked = True
                    Global.VBTests.Forms.FormRun.Click(frm, "btnPrint")
                    ' The list is read after the export, while the form is still open, as
                    ' DataRowView rows with a DiscrepancyInstID column.
                    iListed = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "fcbDiscrepancyNo").Items.Cast(Of DataRowView)().Select(Function(r) CInt(r("DiscrepancyInstID"))).ToArray()
                Finally
                    ' Closing and disposing in Finally means a failed step does not leave the
                    ' sheet open for the other tests.
                    frm.Close()
                    frm.Dispose()
                End Try
                Return driver.Messages
            End Using
        End Function
    End Class
End Namespace
