Imports BusinessSuite2

Namespace FirstRun

    ''' <summary>
    ''' The menus a login leaves visible on the Basic edition's trial (after the first start): the Sheet
    ''' menu with its items for a user with levels; Administration ▸ Update User License for nobody.
    ''' </summary>
    <Collection("FirstRun")>
    Public Class LevelMenuTests
        Implements IClassFixture(Of ProgramHome)

        Private ReadOnly home As ProgramHome
        Private Shared sUserName As String

        Public Sub New(ByVal fixture As ProgramHome)
            home = fixture
            home.EnsureFirstRun()
        End Sub

        ''' <summary>
        ''' An employee of the organization with a user name and level 5 in every module (the Employee and
        ''' User Editors' calls); its password is its user name.
        ''' </summary>
        Private Function LevelUser() As String
            If sUserName IsNot Nothing Then Return sUserName
            Dim sName As String = "lvl" & (DateTime.UtcNow.Ticks \ TimeSpan.TicksPerSecond Mod 1000000).ToString("x5")
            Dim clsEagle As New EagleClass
            With clsEagle
                .ServerName = mdiBusinessSuite2.SERVER_NAME
                .Database = mdiBusinessSuite2.DATABASE
                .UserID = mdiBusinessSuite2.USER_ID
                .Password = mdiBusinessSuite2.PASSWORD
                .增人物(0, 0, 0, "Level " & sName, "", "", "ID" & sName, "", False, EagleClass.ePOP.NONE)
                Dim iPersonID As Integer = .piPersonID
                .增員工(iPersonID, 0, "E" & sName, #1/1/1990#, Today, #12/31/2050#, "", "", "", False, Nothing, Nothing, EagleClass.ePOP.NONE)
                .改人物_用戶名密碼(iPersonID, sName, sName, True, False, EagleClass.ePOP.NONE)
                .維用戶權限(iPersonID, 0, 5, 5, 5, 5, 5, 5, False, EagleClass.ePOP.NONE)
                Assert.True(.pbSuccess)
            End With
            sUserName = sName
            Return sName
        End Function

        ''' <summary>Starts the program, logs in (the local administrator when sUser is Nothing) and returns the menu bar's visible items.</summary>
        Private Function MenusAfterLogin(ByVal sUser As String) As String
            Dim sMenus As String = ""
            Using drv As New DialogDriver
                drv.Handlers("frmLogin") = Sub(frm)
                                               If sUser Is Nothing Then
                                                   DialogDriver.Find(Of CheckBox)(frm, "chkLocalAdminLogin").Checked = True
                                               Else
                                                   DialogDriver.Find(Of TextBox)(frm, "txtUserName").Text = sUser
                                                   DialogDriver.Find(Of TextBox)(frm, "txtPassword").Text = sUser
                                               End If
                                               DialogDriver.Click(frm, "btnLogin")
                                           End Sub
                Using mdi As mdiBusinessSuite2 = home.Start()
                    Assert.True(drv.Opened.Count = 1 And drv.Messages.Count = 0, String.Join(",", drv.Opened) & " / " & String.Join(" | ", drv.Messages))
                    sMenus = FirstRunTests.VisibleMenus(mdi.Menu)
                    mdi.Close()
                End Using
            End Using
            Return sMenus
        End Function

        <Fact>
        Public Sub Sheet_ShowsWithItsItems_ForAUserWithLevels()
            Dim sMenus As String = MenusAfterLogin(LevelUser())
            Assert.True(sMenus.Contains("Sheet(Product Offer Sheet() Customer Order Sheet() Purchase Order Sheet() Delivery Order Sheet() Customer Invoice Sheet() Product Sale Sheet() Receiving Discrepancy Sheet() )"), sMenus)
        End Sub

        <Fact>
        Public Sub UpdateUserLicense_HiddenOnATrial_ForTheAdministratorAndTheUser()
            Assert.Equal("Trial", CStr(mdiBusinessSuite2.CONFIG_HASHTABLE("License")))
            For Each sUser As String In New String() {Nothing, LevelUser()}
                Dim sMenus As String = MenusAfterLogin(sUser)
                Assert.True(sMenus.Contains("Administration("), sMenus)
                Assert.False(sMenus.Contains("Update User License"), sMenus)
            Next
        End Sub

    End Class

End Namespace
