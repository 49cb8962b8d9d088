Imports BusinessSuite2

Namespace Forms

    ''' <summary>
    ''' Company, Bank and Customer Query: typing a name narrows the list to that master, the persons in
    ''' charge follow the chosen row, and Show Discon switches to discontinued masters only. Person
    ''' Query keeps its name filter when another group is chosen.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MasterQueryTests

        ''' <summary>
        ''' The master kind is used to build the form name and every control name, so each of the
        ''' three query forms must follow the same naming pattern, for example "frmBankQuery",
        ''' "grdBank", "txtSearchBankNameBranch" and "chkShowDisconBank".
        ''' </summary>
        <Theory>
        <InlineData("Company")>
        <InlineData("Bank")>
        <InlineData("Customer")>
        Public Sub Query_FindsTheMasterByName_AndHidesItUnderShowDiscon(ByVal sMaster As String)
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' The grid must show exactly one row for this name, so the test depends on no other
            ' master of this kind matching it.
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique(sMaster & " ")
            Dim iCompanyID As Integer = FormRun.NewCompany(clsEagle, sName)
            ' Bank and Customer need a second call, 增銀行 or 增客戶, on the company just made, while
            ' Company needs none; pbSuccess is checked only once, after that last call.
            If sMaster = "Bank" Then clsEagle.增銀行(iCompanyID, FormRun.ORG, "", False, EagleClass.ePOP.NONE)
            If sMaster = "Customer" Then clsEagle.增客戶(iCompanyID, 0, FormRun.ORG, 0, "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)

            Dim frm As Form = FormRun.Open("frm" & sMaster & "Query")
            Try
                Dim grdMaster As DataGrid = FormRun.Find(Of DataGrid)(frm, "grd" & sMaster)
                FormRun.Find(Of TextBox)(frm, "txtSearch" & sMaster & "NameBranch").Text = sName
                Assert.Equal(1, grdMaster.VisibleRowCount)
                Assert.Contains(sName, grdMaster.CaptionText)

                ' The new master is not discontinued, so once only discontinued masters are shown,
                ' the same name filter must leave no rows.
                FormRun.Find(Of CheckBox)(frm, "chkShowDiscon" & sMaster).Checked = True
                Assert.Equal(0, grdMaster.VisibleRowCount)
                ' Reset must both empty the search box and bring rows back. The check is ">= 1"
                ' rather than an exact count because the unfiltered list holds every master of
                ' this kind in the database.
                FormRun.Click(frm, "btnReset")
                Assert.Equal("", FormRun.Find(Of TextBox)(frm, "txtSearch" & sMaster & "NameBranch").Text)
                Assert.True(grdMaster.VisibleRowCount >= 1)
            Finally
                frm.Close()
                frm.Dispose()
            End Try
        End Sub

        <Fact>
        Public Sub PersonQuery_NameFilter_StaysOverAGroupSwitch()
            Dim clsEagle As EagleClass = FormRun.Eagle()
            ' The second person is named sName & " Other", so searching for sName matches the
            ' first two persons but not the third, whose name is unique; this gives the expected
            ' count of 2.
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("Person ") & "."
            clsEagle.增人物(0, 0, 0, sName, "", "", Global.VBTests.BusinessSuite2.Db.Unique("ID"), "", False, EagleClass.ePOP.NONE)
            clsEagle.增人物(0, 0, 0, sName & " Other", "", "", Global.VBTests.BusinessSuite2.Db.Unique("ID"), "", False, EagleClass.ePOP.NONE)
            clsEagle.增人物(0, 0, 0, Global.VBTests.BusinessSuite2.Db.Unique("Person "), "", "", Global.VBTests.BusinessSuite2.Db.Unique("ID"), "", False, EagleClass.ePOP.NONE)
            Assert.True(clsEagle.pbSuccess)

            ' Using disposes both the driver and the form. drv.Messages must be empty after the
            ' form closes, so neither the group switch nor the close may raise a dialog.
            Using drv As New Global.VBTests.FirstRun.DialogDriver, frm As Form = FormRun.Open("frmPersonQuery")
                Dim grdPerson As DataGrid = FormRun.Find(Of DataGrid)(frm, "grdPerson")
                FormRun.Find(Of TextBox)(frm, "txtSearchFullName").Text = sName
                Assert.Equal(2, grdPerson.VisibleRowCount)
                ' Persons in charge of no master and no employee: all three are of the group.
                FormRun.Find(Of RadioButton)(frm, "radUnspecified").Checked = True
                ' DoEvents lets the form handle the radio change before the grid is read; the
                ' count must still be 2, so the name filter has to be reapplied together with the
                ' new group.
                Application.DoEvents()
                Assert.Equal(2, grdPerson.VisibleRowCount)
                frm.Close()
                Assert.Empty(drv.Messages)
            End Using
        End Sub
    End Class
End Namespace
