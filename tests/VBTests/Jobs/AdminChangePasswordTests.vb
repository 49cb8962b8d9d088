Imports BusinessSuite2

Namespace Jobs

    ''' <summary>
    ''' File ▸ Change Password changes the signed-in person's password; the program's SQL login
    ''' password (PASSWORD), which every later connection uses, stays as it was. Option's period, chosen
    ''' and discarded, leaves the period in use as it was. The User Editor reports the password it sets.
    ''' </summary>
    <Collection("BusinessSuite2")>
    Public Class AdminChangePasswordTests

        <Fact>
        Public Sub ChangePassword_ChangesThePersonAndKeepsTheSqlLoginPassword()
            Global.VBTests.Forms.FormRun.Eagle()
            Dim sNew As String = Global.VBTests.BusinessSuite2.Db.Unique("pw")
            Dim iPersonID As Integer = CInt(Global.VBTests.Forms.FormRun.Scalar("INSERT INTO Person (PersonID, FullName, UserPassword) SELECT max(PersonID) + 1, N'Change Password', N'old' FROM Person; SELECT max(PersonID) FROM Person"))
            Dim iOldPersonID As Integer = mdiBusinessSuite2.LOGIN_PERSON_ID
            mdiBusinessSuite2.LOGIN_PERSON_ID = iPersonID
            Dim sLoginPassword As String = mdiBusinessSuite2.PASSWORD
            Try
                Using drv As New Global.VBTests.FirstRun.DialogDriver
                    drv.Handlers("frmChangePassword") = Sub(frm)
                                                            Global.VBTests.FirstRun.DialogDriver.Find(Of TextBox)(frm, "txtNewPassword").Text = sNew
                                                            Global.VBTests.FirstRun.DialogDriver.Find(Of TextBox)(frm, "txtConfirmPassword").Text = sNew
                                                            Global.VBTests.FirstRun.DialogDriver.Click(frm, "btnOK")
                                                        End Sub
                    Using mdi As New mdiBusinessSuite2
                        Dim mit As MenuItem = mdi.Menu.MenuItems.Cast(Of MenuItem).SelectMany(Function(m) m.MenuItems.Cast(Of MenuItem)).First(Function(m) m.Text = "Change Password")
                        mit.PerformClick()
                    End Using
                    Assert.True(drv.Messages.Count = 1 AndAlso drv.Messages(0).EndsWith("Password successfully updated."), String.Join(" | ", drv.Messages))
                End Using
            Finally
                ' No later start of the program may find this person signed in.
                mdiBusinessSuite2.LOGIN_PERSON_ID = iOldPersonID
            End Try
            Assert.Equal(sNew, CStr(Global.VBTests.Forms.FormRun.Scalar("SELECT UserPassword FROM Person WHERE PersonID = " & iPersonID)))
            Assert.Equal(sLoginPassword, mdiBusinessSuite2.PASSWORD)
        End Sub

        ''' <summary>
        ''' Administration ▸ User, Update on a person who already has a user name (a reset): the person's
        ''' password becomes a new temporary one, and the message reports it.
        ''' </summary>
        <Fact>
        Public Sub UserEditor_UpdateOfAUser_ReportsThePasswordItSets()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sUserName As String = Global.VBTests.BusinessSuite2.Db.Unique("usr")
            Dim iPersonID As Integer = NewUser(clsEagle, sUserName, "old")
            Using drv As New Global.VBTests.FirstRun.DialogDriver
                Using frm As Form = Global.VBTests.Forms.FormRun.Open("frmUser")
                    ' Newest person first, then a click on the grid picks that row.
                    Dim grdUser As UserGrid = Global.VBTests.Forms.FormRun.Find(Of UserGrid)(frm, "grdUser")
                    grdUser.SortBy = UserGrid.eSortOrder.PersonID_DESC
                    grdUser.LoadUser()
                    GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grdUser, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
                    Assert.Equal(iPersonID, grdUser.piPersonID)
                    Global.VBTests.Forms.FormRun.Click(frm, "btnUpdate")
                    frm.Close()
                End Using
                Dim sUpdated As String = drv.Messages.Single()
                Assert.True(sUpdated.Contains("Temporary password is '"), sUpdated)
                Assert.Equal(sUpdated.Split("'"c)(3), CStr(Global.VBTests.Forms.FormRun.Scalar("SELECT UserPassword FROM Person WHERE PersonID = " & iPersonID)))
            End Using
        End Sub

        ''' <summary>Login: a user whose password holds Chinese characters signs in with that password.</summary>
        <Fact>
        Public Sub Login_WithAChinesePassword_FindsTheUser()
            Dim clsEagle As EagleClass = Global.VBTests.Forms.FormRun.Eagle()
            Dim sUserName As String = Global.VBTests.BusinessSuite2.Db.Unique("usr")
            Dim iPersonID As Integer = NewUser(clsEagle, sUserName, "密碼abc")
            clsEagle.讀用戶登入(mdiBusinessSuite2.SERVER_NAME, mdiBusinessSuite2.DATABASE, "sa", mdiBusinessSuite2.SA_PASSWORD, sUserName, "密碼abc")
            Assert.True(clsEagle.pbDataRead)
            Assert.Equal(iPersonID, clsEagle.piPersonID)
        End Sub

        ''' <summary>Option: a period chosen and then discarded at the close prompt leaves the period in use as it was.</summary>
        <Fact>
        Public Sub Option_DiscardedPeriod_LeavesThePeriodInUse()
            Global.VBTests.Forms.FormRun.Eagle()
            Using drv As New Global.VBTests.FirstRun.DialogDriver With {.MessageAnswer = DialogResult.Yes}
                Dim frm As Form = Global.VBTests.Forms.FormRun.Open("frmOption")
                Try
                    Dim pcbPeriod As ComboBox = Global.VBTests.Forms.FormRun.Find(Of ComboBox)(frm, "pcbPeriod")
                    pcbPeriod.SelectedItem = pcbPeriod.Items.Cast(Of Object).First(Function(o) CStr(o) <> "This Year")
                    frm.Close()
                    Assert.Single(drv.Messages)
                    Assert.Equal("This Year", mdiBusinessSuite2.DATA_PERIOD)
                Finally
                    frm.Dispose()
                    mdiBusinessSuite2.DATA_PERIOD = "This Year"
                End Try
            End Using
        End Sub

        ''' <summary>An employee of the organization with user name sUserName, password sPassword and every level at 5; gives the person's ID.</summary>
        Private Function NewUser(ByVal clsEagle As EagleClass, ByVal sUserName As String, ByVal sPassword As String) As Integer
            clsEagle.增人物(0, 0, 0, "User " & sUserName, "", "", "ID" & sUserName, "", False, EagleClass.ePOP.NONE)
            Dim iPersonID As Integer = clsEagle.piPersonID
            clsEagle.增員工(iPersonID, Global.VBTests.Forms.FormRun.ORG, "E" & sUserName, #1/1/1990#, Today, #12/31/2050#, "", "", "", False, Nothing, Nothing, EagleClass.ePOP.NONE)
            clsEagle.改人物_用戶名密碼(iPersonID, sUserName, sPassword, True, False, EagleClass.ePOP.NONE)
            clsEagle.維用戶權限(iPersonID, Global.VBTests.Forms.FormRun.ORG, 5, 5, 5, 5, 5, 5, False, EagleClass.ePOP.NONE)
            Return iPersonID
        End Function
    End Class

End Namespace
