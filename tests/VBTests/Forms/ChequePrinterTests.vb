Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Print ▸ Cheque Printer: the date box shows the culture's short date for the first date format,
    ''' Setup's Update All keeps the typed positions, each Group button lists its companies and
    ''' Individual its persons (and a form opened for a person shows it, locked).
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class ChequePrinterTests

        ''' <summary>
        ''' FormRun.Eagle() is called first in this test as in the others, before the form is
        ''' opened.
        ''' </summary>
        <Fact>
        Public Sub FirstDateFormat_ShowsTheShortDate()
            FormRun.Eagle()
            Using frm As frmChequePrinter = FormRun.Open(Of frmChequePrinter)()
                ' The picker's text is compared with the current culture's short date, so the test
                ' holds under any culture.
                Assert.Equal(Date.Today.ToShortDateString, FormRun.Find(Of DateTimePicker)(frm, "dteDate").Text)
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub SetupUpdateAll_KeepsTheTypedPositions()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' A unique name keeps the account type, document and account of one run apart from
            ' earlier runs.
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Layout ")
            clsEagle.增戶口類別(sName, EagleClass.ePOP.NONE)
            ' A document of its own, so the account's settings are laid out afresh.
            Dim iDocumentID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(DocumentID), 0) + 1 FROM Document"))
            ' The new DocumentID is max + 1, or 1 on an empty table; the two images are empty
            ' binaries.
            FormRun.Scalar("INSERT INTO Document (DocumentID, DisconDocument, DocumentName, ReportID, DocumentImageFront, DocumentImageBack) VALUES (" & iDocumentID & ", 0, N'" & sName & "', 1, 0x, 0x)")
            ' The account uses the new account type and document, and a company made under the
            ' same name.
            clsEagle.增戶口(clsEagle.piAccountTypeID, FormRun.NewCompany(clsEagle, sName), 0, 1, iDocumentID, FormRun.ORG, "C1", sName, "111", "", "", "", True, EagleClass.ePOP.NONE)

            Using frm As frmChequePrinter = FormRun.Open(Of frmChequePrinter)()
                ' Choosing the account loads its document's report settings into the Setup grid.
                FormRun.Find(Of ComboBox)(frm, "fcbFromAccountNo").SelectedValue = clsEagle.piAccountID
                FormRun.Find(Of TabControl)(frm, "tbcCheque").SelectedTab = FormRun.Find(Of TabPage)(frm, "tabSetup")
                Dim grd As ReportSettingGrid = FormRun.Find(Of ReportSettingGrid)(frm, "grdReportSetting")
                ' The row's ID and width are kept, because the row is looked up again by ID after
                ' Update All.
                Dim rw As DataRow = grd.DataSet.Tables(0).Rows(0)
                Dim iID As Integer = rw("ReportObjectID"), sInchWidth As String = rw("InchWidth")
                rw("InchLeft") = "0.5"
                FormRun.Click(frm, "btnUpdateAll")
                ' The row is selected again by ReportObjectID rather than read through the old
                ' reference.
                rw = grd.DataSet.Tables(0).Select("ReportObjectID = " & iID)(0)
                ' The typed 0.5 comes back as 0.500 and the width is unchanged, so Update All kept
                ' the typed value.
                Assert.Equal("0.500 " & sInchWidth, rw("InchLeft") & " " & rw("InchWidth"))
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub GroupBank_ListsTheBanks()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Bank ")
            clsEagle.增銀行(FormRun.NewCompany(clsEagle, sName), FormRun.ORG, "", False, EagleClass.ePOP.NONE)

            Using frm As frmChequePrinter = FormRun.Open(Of frmChequePrinter)()
                ' Checking Supplier first makes the Bank check a real change, so CheckedChanged
                ' fires and the bank list loads.
                FormRun.Find(Of RadioButton)(frm, "radSupplierNameBranch").Checked = True
                FormRun.Find(Of RadioButton)(frm, "radBankNameBranch").Checked = True
                ' FindString returns -1 when no item starts with the name.
                Assert.True(FormRun.Find(Of ComboBox)(frm, "fcbCompany").FindString(sName) >= 0)
                frm.Close()
            End Using
        End Sub

        <Fact>
        Public Sub GroupUnspecified_IndividualListsThePersons()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Payee Person ")
            clsEagle.增人物(0, 0, 0, sName, "", "", "", "", False, EagleClass.ePOP.NONE)

            Using frm As frmChequePrinter = FormRun.Open(Of frmChequePrinter)()
                FormRun.Find(Of RadioButton)(frm, "radUnspecified").Checked = True
                Dim chkIndividual As CheckBox = FormRun.Find(Of CheckBox)(frm, "chkIndividual")
                Dim fcbPay As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbPay")
                ' Checking Individual lists persons, and clearing it removes them, so the person
                ' shows only in that mode.
                chkIndividual.Checked = True
                Assert.True(fcbPay.FindString(sName) >= 0)
                chkIndividual.Checked = False
                Assert.True(fcbPay.FindString(sName) < 0)
                frm.Close()
            End Using
            ' Opened for the person, as Remittance's Cheque button does, the form shows that person, locked.
            Using frm As New frmChequePrinter
                ' These private fields are set before Show, so Load sees the form as opened by a
                ' caller for this person.
                FormRun.SetField(frm, "rbFromCaller", True)
                FormRun.SetField(frm, "rsGroup", "radAll")
                FormRun.SetField(frm, "rsTransactNo", "")
                FormRun.SetField(frm, "riPersonID", clsEagle.piPersonID)
                FormRun.SetField(frm, "riPayID", clsEagle.piPersonID)
                frm.Show()
                Application.DoEvents()
                Dim fcbPay As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbPay")
                Assert.Equal(clsEagle.piPersonID, CInt(fcbPay.SelectedValue))
                ' Or makes the assert fail if either combo box is still enabled.
                Assert.False(fcbPay.Enabled Or FormRun.Find(Of ComboBox)(frm, "fcbCompany").Enabled)
                frm.Close()
            End Using
        End Sub
    End Class
End Namespace
