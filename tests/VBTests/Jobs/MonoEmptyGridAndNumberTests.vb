Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' Jobs that Mono's WinForms stopped: forms that focus an empty read-only grid as they open
    ''' (Query ▸ Instalment Query, Employee ▸ Position of an employee with no position yet), and a
    ''' number box reset with Text = 0 that kept the value the user had typed (Payment Mode).
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MonoEmptyGridAndNumberTests

        ''' <summary>
        ''' The form must open visible and not disposed, with no message box captured by the driver.
        ''' </summary>
        <Fact>
        Public Sub InstalmentQuery_Opens()
            Global.VBTests.Forms.FormRun.Eagle()
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmInstalmentQuery = Global.VBTests.Forms.FormRun.Open(Of frmInstalmentQuery)()
                    Assert.False(frm.IsDisposed)
                    Assert.True(frm.Visible)
                    frm.Close()
                End Using
                ' The message check comes after the form is disposed, so a message raised while
                ' closing also fails the test.
                Assert.Empty(drv.Messages)
            End Using
        End Sub

        <Fact>
        Public Sub Position_OfAnEmployeeWithNoPosition_Opens()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("E ")
            ' The ID this call leaves in piCommunicationID goes into 增人物, and the piPersonID from
            ' that goes into 增員工.
            clsEagle.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "", "", "", "", "", 0, EagleClass.ePOP.NONE)
            clsEagle.增人物(clsEagle.piCommunicationID, 0, 0, sName, "", "", "ID" & sName, "", False, EagleClass.ePOP.NONE)
            ' The second date, #1/5/2026#, is the same value given to ryDateJoin below. The
            ' one-byte arrays fill the two byte-array arguments.
            clsEagle.增員工(clsEagle.piPersonID, Global.VBTests.Forms.FormRun.ORG, "E" & sName, #3/4/1990#, #1/5/2026#, #12/31/2050#, "", "", "", False,
                            New Byte() {0}, New Byte() {0}, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess, "employee")

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                ' As the Employee Editor's Position button opens it.
                Using frm As New frmPosition
                    ' The fields are set through SetField before Show, as the Employee Editor
                    ' would set them.
                    Global.VBTests.Forms.FormRun.SetField(frm, "riEmployeeID", clsEagle.piEmployeeID)
                    Global.VBTests.Forms.FormRun.SetField(frm, "ryDateJoin", #1/5/2026#)
                    frm.Show()
                    Application.DoEvents()
                    Assert.False(frm.IsDisposed)
                    ' Zero rows shows that the new employee has no position, which is the
                    ' empty-grid case under test.
                    Assert.Equal(0, Global.VBTests.Forms.FormRun.Find(Of PositionGrid)(frm, "grdPosition").RowCount)
                    frm.Close()
                End Using
                Assert.Empty(drv.Messages)
            End Using
        End Sub

        ''' <summary>
        ''' The first Add must store 30 for the term. The second mode is added after Add reset the
        ''' fields and must store 0, not the 30 typed earlier.
        ''' </summary>
        <Fact>
        Public Sub Payment_NextModeAfterATypedTerm_IsSavedWithNoTerm()
            Global.VBTests.Forms.FormRun.Eagle()
            Dim sMode As String = Global.VBTests.BusinessSuite2.Db.Unique("M")
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As frmPayment = Global.VBTests.Forms.FormRun.Open(Of frmPayment)()
                    Dim nudPaymentTerm As NumericUpDown = Global.VBTests.Forms.FormRun.Find(Of NumericUpDown)(frm, "nudPaymentTerm")
                    ' The mode name ends in " 30" here and " COD" later, so each row can be found
                    ' by its own name.
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "txtPaymentMode").Text = sMode & " 30"
                    ' The user clears the box and types 30.
                    nudPaymentTerm.Text = ""
                    nudPaymentTerm.Text = "30"
                    Global.VBTests.Forms.FormRun.Click(frm, "btnAdd")
                    ' Add resets the fields for the next mode.
                    Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "txtPaymentMode").Text = sMode & " COD"
                    Global.VBTests.Forms.FormRun.Click(frm, "btnAdd")
                    frm.Close()
                End Using
            End Using
            ' The row added first keeps the term typed for it.
            Assert.Equal(30, CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT PaymentTerm FROM Payment WHERE PaymentMode = N'" & sMode & " 30'")))
            ' 0 here shows the reset cleared the typed 30 before the second Add.
            Assert.Equal(0, CInt(Global.VBTests.Forms.FormRun.Scalar("SELECT PaymentTerm FROM Payment WHERE PaymentMode = N'" & sMode & " COD'")))
        End Sub
    End Class
End Namespace
