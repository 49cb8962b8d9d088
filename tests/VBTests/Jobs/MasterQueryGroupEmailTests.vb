Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' Person Query ▸ Group Email with the "Unspecified" group lists the persons who are no employee
    ''' and in charge of no bank, supplier or customer.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class MasterQueryGroupEmailTests

        <Fact>
        Public Sub GroupEmail_UnspecifiedPersons_ListsTheirAddresses()
            ' The test checks the email box of Group Email opened for the Person master and the
            ' "Unspecified" group, after a new person with an address is added.
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sName As String = Global.VBTests.BusinessSuite2.Db.Unique("P")
            ' The address is sName plus "@example.com", the same text the email box is searched
            ' for at the end.
            clsEagle.增通訊("1 Harbour Road", "10000", 0, 0, 0, "", "", "", "", sName & "@example.com", "", 0, EagleClass.ePOP.NONE)
            ' The ID that the previous call leaves in piCommunicationID is the first argument
            ' here.
            clsEagle.增人物(clsEagle.piCommunicationID, 0, 0, sName, sName, "", sName, "", False, EagleClass.ePOP.NONE)
            ' pbSuccess is read once, after both calls.
            Assert.True(clsEagle.pbSuccess)

            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Dim frm As New frmGroupEmail
                ' As Person Query opens it.
                For Each kv In {Tuple.Create("reMaster", "eMaster", "Person"), Tuple.Create("reCompanyGroup", "eCompanyGroup", "Unspecified")}
                    ' Each tuple gives a field name, the nested enum type that holds its values
                    ' and the member name. GetNestedType with Public Or NonPublic finds the enum
                    ' even when it is not public, and Enum.Parse turns the name into the value
                    ' that SetField stores.
                    Global.VBTests.Forms.FormRun.SetField(frm, kv.Item1, [Enum].Parse(GetType(frmGroupEmail).GetNestedType(kv.Item2, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic), kv.Item3))
                Next
                ' All fields are set before Show, so they are in place when the form loads.
                Global.VBTests.Forms.FormRun.SetField(frm, "rsFullName", sName)
                Try
                    frm.Show()
                    Application.DoEvents()
                    ' Contains is used rather than equality, so other addresses in the box do not
                    ' fail the test.
                    Assert.True(Global.VBTests.Forms.FormRun.Find(Of TextBox)(frm, "txtEmailAddress").Text.Contains(sName & "@example.com"), String.Join(" | ", drv.Messages))
                Finally
                    frm.Close()
                    frm.Dispose()
                End Try
            End Using
        End Sub
    End Class
End Namespace
