Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Process Record ▸ Voucher on a transaction of the organization's account: Add numbers a payment
    ''' (debit) or a receipt (credit), Print previews it with its amount; Correct keeps the person the
    ''' voucher was saved for; an attention picked from the list enables Add.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class VoucherTests

        ''' <summary>A transaction of today on an account of the organization, for the company; returns its TransactID.</summary>
        Private Shared Function NewTransact(ByVal iCompanyID As Integer, ByVal mDebit As Decimal, ByVal mCredit As Decimal) As Integer
            ' The next free AccountID, the largest plus one, or 1 on an empty table. The account
            ' is a "Cash" account of the organization with CurrencyID 0.
            Dim iAccountID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(AccountID), 0) + 1 FROM Account"))
            FormRun.Scalar("INSERT INTO Account (AccountID, AccountName, OrganizationID, CurrencyID) VALUES (" & iAccountID & ", N'Cash', " & FormRun.ORG & ", 0)")
            Dim iTransactID As Integer = CInt(FormRun.Scalar("SELECT ISNULL(max(TransactID), 0) + 1 FROM Transact"))
            ' PersonID starts at 0, and the date is stored as yyyy-MM-dd text.
            FormRun.Scalar("INSERT INTO Transact (TransactID, AccountID, CompanyID, PersonID, TransactDebit, TransactCredit, TransactDate, TransactDescription) VALUES (" &
                           iTransactID & ", " & iAccountID & ", " & iCompanyID & ", 0, " & mDebit & ", " & mCredit & ", '" & Date.Today.ToString("yyyy-MM-dd") & "', N'Voucher test')")
            Return iTransactID
        End Function

        ''' <summary>Process Record ▸ Voucher, with the transaction's row chosen in its grid.</summary>
        Private Shared Function OpenVoucher(ByVal iTransactID As Integer) As frmVoucher
            Dim frm As frmVoucher = FormRun.Open(Of frmVoucher)()
            Dim grdVoucher As VoucherGrid = FormRun.Find(Of VoucherGrid)(frm, "grdVoucher")
            ' Column 0 of the grid holds the TransactID. The row that matches becomes the current
            ' row.
            For iRow As Integer = 0 To grdVoucher.RowCount - 1
                If CInt(grdVoucher.Item(iRow, 0)) = iTransactID Then grdVoucher.CurrentRowIndex = iRow
            Next
            Application.DoEvents()
            ' After DoEvents the grid's piTransactID must follow the chosen row; otherwise Add and
            ' Print would work on another transaction.
            Assert.Equal(iTransactID, grdVoucher.piTransactID)
            Return frm
        End Function

        ''' <summary>
        ''' Adds the transaction's voucher (after fill, if any, sets the form), then prints it and previews the sheet;
        ''' returns the cells of each row shown.
        ''' </summary>
        Private Shared Function AddAndPreview(ByVal iTransactID As Integer, ByVal fill As Action(Of frmVoucher)) As List(Of String())
            Dim lstRows As New List(Of String())
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                ' Runs when the voucher sheet opens. It previews the sheet, reads the rows of the
                ' viewer's grid, and closes the sheet.
                driver.Handlers("frmVoucherSheet") = Sub(frmSheet)
                                                         Global.VBTests.FirstRun.DialogDriver.Click(frmSheet, "btnPreview")
                                                         Application.DoEvents()
                                                         ' The viewer must hold exactly one DataGridView, or
                                                         ' Single throws.
                                                         Dim grdRows As DataGridView = FormRun.Find(Of Global.RalleTro.ReportViewer)(frmSheet, "crvReportViewer").Controls.OfType(Of DataGridView)().Single()
                                                         ' Keeps each cell's FormattedValue, the text as
                                                         ' shown, row by row.
                                                         lstRows.AddRange(grdRows.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.FormattedValue)).ToArray()))
                                                         frmSheet.Close()
                                                     End Sub
                ' Add runs in one opening of the form, and Print in a fresh opening, so the
                ' voucher is printed from its saved state.
                Using frm As frmVoucher = OpenVoucher(iTransactID)
                    If fill IsNot Nothing Then fill(frm)
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                End Using
                Using frm As frmVoucher = OpenVoucher(iTransactID)
                    FormRun.Click(frm, "btnPrint")
                    frm.Close()
                End Using
                ' Fails with the driver's messages when the sheet never opened.
                Assert.True(driver.Opened.Contains("frmVoucherSheet"), String.Join(" | ", driver.Messages))
            End Using
            Return lstRows
        End Function

        <Theory>
        <InlineData(250, 0, "Payment Voucher")>
        <InlineData(0, 1500, "Receipt")>
        Public Sub Print_ShowsTheVouchersAmount(ByVal mDebit As Decimal, ByVal mCredit As Decimal, ByVal sType As String)
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim iTransactID As Integer = NewTransact(FormRun.NewCompany(clsEagle, Global.VBTests.BusinessSuite2.Db.Unique("Payee ")), mDebit, mCredit)
            ' Takes the last cell of each row. With one row shown, the result is that row's amount
            ' alone.
            Dim sShown As String = String.Join(" | ", AddAndPreview(iTransactID, Nothing).Select(Function(r) r.Last()))
            ' IsReceipt is True only for the credit case, the "Receipt" row.
            Assert.Equal(sType = "Receipt", CBool(FormRun.Scalar("SELECT IsReceipt FROM Voucher WHERE TransactID = " & iTransactID)))
            ' For example 250 + 0 = 250, or 0 + 1500 = 1500. A second row would join in " | " and
            ' fail IsNumeric.
            Assert.True(IsNumeric(sShown) AndAlso CDec(sShown) = mDebit + mCredit, sShown)
        End Sub

        ''' <summary>A receipt for an individual (Voucher To is blank for a person) names the person on its sheet.</summary>
        <Fact>
        Public Sub Print_NamesTheReceiptsPerson()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Receipt Person ")
            Dim iTransactID As Integer = NewTransact(FormRun.NewCompany(clsEagle, "Payer " & sName), 0, 1500)
            clsEagle.增人物(0, 0, 0, sName, "", "", "", "", False, EagleClass.ePOP.NONE)
            Dim sShown As String = String.Join(" | ", AddAndPreview(iTransactID, Sub(frm)
                                                                                    ' Voucher To set to 0 leaves the voucher for no
                                                                                    ' company, so the person is chosen under Individual.
                                                                                    FormRun.Find(Of ComboBox)(frm, "fcbVoucherTo").SelectedValue = 0
                                                                                    FormRun.Find(Of CheckBox)(frm, "chkIndividual").Checked = True
                                                                                    FormRun.Find(Of ComboBox)(frm, "fcbFullName").SelectedValue = clsEagle.piPersonID
                                                                                End Sub)(0))
            Assert.Contains(sName, sShown)
        End Sub

        ''' <summary>
        ''' A receipt from a company saved for an individual chosen under Receive from's entry of no company
        ''' (every person, here one not in charge at the payer).
        ''' </summary>
        <Fact>
        Public Sub Correct_KeepsTheReceiptsPerson()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' Db.Unique("") gives a suffix shared by the company and the person made below.
            Dim sRun As String = Global.VBTests.BusinessSuite2.Db.Unique("")
            Dim iTransactID As Integer = NewTransact(FormRun.NewCompany(clsEagle, "Payer " & sRun), 0, 1500)
            clsEagle.增人物(0, 0, 0, "Payer Person " & sRun, "", "", "", "", False, EagleClass.ePOP.NONE)
            Dim iPersonID As Integer = clsEagle.piPersonID

            Using driver As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmVoucher = OpenVoucher(iTransactID)
                    FormRun.Find(Of ComboBox)(frm, "fcbVoucherTo").SelectedValue = 0
                    FormRun.Find(Of CheckBox)(frm, "chkIndividual").Checked = True
                    FormRun.Find(Of ComboBox)(frm, "fcbFullName").SelectedValue = iPersonID
                    FormRun.Click(frm, "btnAdd")
                    frm.Close()
                End Using
                ' The saved voucher names the chosen person.
                Assert.Equal(iPersonID, CInt(FormRun.Scalar("SELECT VoucherPerID FROM Voucher WHERE TransactID = " & iTransactID)))

                Using frm As frmVoucher = OpenVoucher(iTransactID)
                    ' Reopening shows the person restored from the saved voucher, not the payer
                    ' company's people.
                    Assert.True(FormRun.Find(Of CheckBox)(frm, "chkIndividual").Checked)
                    Assert.Equal("Payer Person " & sRun, FormRun.Find(Of ComboBox)(frm, "fcbFullName").Text)
                    FormRun.Find(Of TextBox)(frm, "txtVoucherNote").Text = "corrected"
                    FormRun.Click(frm, "btnCorrect")
                    frm.Close()
                End Using
                ' Only messages about the update are allowed.
                Assert.Empty(driver.Messages.Where(Function(m) Not m.Contains("updated")))
            End Using
            ' Correct kept the person and saved the new note.
            Assert.Equal(iPersonID, CInt(FormRun.Scalar("SELECT VoucherPerID FROM Voucher WHERE TransactID = " & iTransactID)))
            Assert.Equal("corrected", CStr(FormRun.Scalar("SELECT VoucherNote FROM Voucher WHERE TransactID = " & iTransactID)))
        End Sub

        ''' <summary>On an individual's transaction, the person's name picked from the blank Attention list enables Add.</summary>
        <Fact>
        Public Sub AttentionPicked_AddsTheVoucher()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Attention Person ")
            clsEagle.增人物(0, 0, 0, sName, "", "", "", "", False, EagleClass.ePOP.NONE)
            ' Company 0, so the transaction belongs to no company. The next line gives it the
            ' person instead.
            Dim iTransactID As Integer = NewTransact(0, 0, 1500)
            FormRun.Scalar("UPDATE Transact SET PersonID = " & clsEagle.piPersonID & " WHERE TransactID = " & iTransactID)
            Using driver As New Global.VBTests.FirstRun.DialogDriver, frm As frmVoucher = OpenVoucher(iTransactID)
                ' The first entry of the Attention list, which the last assertion shows is the
                ' person's name.
                FormRun.Find(Of ComboBox)(frm, "pncVoucherAttention").SelectedIndex = 0
                FormRun.Click(frm, "btnAdd")
                frm.Close()
            End Using
            ' The voucher saved that name as its attention.
            Assert.Equal(sName, FormRun.Scalar("SELECT VoucherAttention FROM Voucher WHERE TransactID = " & iTransactID))
        End Sub
    End Class
End Namespace
