Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Process Record ▸ Remittance: Cheque on a payment (a debit, no To account) from a cheque-book
    ''' account opens the Cheque Printer for the payee with the debit as its amount.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class RemittanceChequeTests

        ''' <summary>
        ''' Remittance on a new cheque-book account, the debit typed and the payee chosen by pick; Cheque
        ''' opens the Cheque Printer. Returns its group, Individual, Pay and Amount while it is open.
        ''' </summary>
        Private Shared Function ChequeShown(ByVal clsEagle As EagleClass, ByVal sDebit As String, ByVal pick As Action(Of Form)) As String()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("OPS ")
            ' The company made here serves as the bank, so its id becomes the bank's id.
            Dim iBankID As Integer = FormRun.NewCompany(clsEagle, sName)
            clsEagle.增銀行(iBankID, FormRun.ORG, "", False, EagleClass.ePOP.NONE)
            ' The account is the last thing created, so piAccountID, read when the form opens, is
            ' this account.
            clsEagle.增戶口(0, iBankID, 0, 1, 0, FormRun.ORG, "OPS", sName, "111", "", "", "", True, EagleClass.ePOP.NONE)
            Dim sShown As String() = Nothing
            Using driver As New Global.VBTests.FirstRun.DialogDriver
                ' Runs when the Cheque Printer opens. It reads the printer's fields while the form
                ' is still open, then closes it.
                driver.Handlers("frmChequePrinter") = Sub(frmCheque)
                                                          ' Single requires exactly one checked radio button
                                                          ' in gbxGroup and takes its name. CStr turns the
                                                          ' check box into "True" or "False".
                                                          sShown = {FormRun.Find(Of GroupBox)(frmCheque, "gbxGroup").Controls.OfType(Of RadioButton)().Single(Function(r) r.Checked).Name,
                                                                    CStr(FormRun.Find(Of CheckBox)(frmCheque, "chkIndividual").Checked),
                                                                    FormRun.Find(Of TextBox)(frmCheque, "txtPay").Text, FormRun.Find(Of Control)(frmCheque, "numAmount").Text}
                                                          ' Closing the printer ends the Cheque click, so the
                                                          ' remittance form can then close.
                                                          frmCheque.Close()
                                                      End Sub
                Using frm As Form = FormRun.Open("frmRemittance")
                    FormRun.Find(Of ComboBox)(frm, "fcbFromAccountNo").SelectedValue = clsEagle.piAccountID
                    FormRun.Find(Of ComboBox)(frm, "dcbFromTransactionDescription").Text = "Payment"
                    FormRun.Find(Of Control)(frm, "numFromDebit").Text = sDebit
                    pick(frm)
                    FormRun.Click(frm, "btnCheque")
                    frm.Close()
                End Using
                ' If the printer never opened, the failure text lists the dialogs the driver met
                ' instead.
                Assert.True(sShown IsNot Nothing, String.Join(" | ", driver.Messages))
            End Using
            Return sShown
        End Function

        <Fact>
        Public Sub PaymentToSupplier_ChequeHasTheDebit()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Delta Parts ")
            FormRun.NewSupplier(clsEagle, sName)
            Dim sShown As String() = ChequeShown(clsEagle, "120.00", Sub(frm)
                                                                          FormRun.Find(Of RadioButton)(frm, "radSupplierNameBranch").Checked = True
                                                                          Dim fcbCompany As ComboBox = FormRun.Find(Of ComboBox)(frm, "fcbCompany")
                                                                          ' FindString gives the first entry beginning with
                                                                          ' sName. The Db.Unique name makes that entry this
                                                                          ' test's supplier.
                                                                          fcbCompany.SelectedIndex = fcbCompany.FindString(sName)
                                                                      End Sub)
            ' The fourth value is the amount, which is the debit as typed.
            Assert.Equal("120.00", sShown(3))
        End Sub

        <Fact>
        Public Sub PaymentToPerson_ChequeIsForThePerson()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Payee Person ")
            clsEagle.增人物(0, 0, 0, sName, "", "", "", "", False, EagleClass.ePOP.NONE)
            Dim iPersonID As Integer = clsEagle.piPersonID
            Dim sShown As String() = ChequeShown(clsEagle, "75.50", Sub(frm)
                                                                         FormRun.Find(Of RadioButton)(frm, "radUnspecified").Checked = True
                                                                         FormRun.Find(Of CheckBox)(frm, "chkIndividual").Checked = True
                                                                         FormRun.Find(Of ComboBox)(frm, "fcbPersonAccount").SelectedValue = iPersonID
                                                                     End Sub)
            ' The first three values joined: the checked group's radio name, "True" for
            ' Individual, and the Pay text. That text is the person's name followed by " ()".
            Assert.Equal("radUnspecified True " & sName & " ()", String.Join(" ", sShown.Take(3)))
        End Sub
    End Class
End Namespace
