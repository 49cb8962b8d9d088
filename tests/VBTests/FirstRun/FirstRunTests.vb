Imports System.IO
Imports System.Reflection
Imports System.Data.SqlClient
Imports BusinessSuite2

Namespace FirstRun

    ''' <summary>
    ''' Answers the program's modal dialogs as a user would while mdiBusinessSuite2 runs: a WinForms
    ''' timer, ticking inside their message loops, hands each newly opened form to its handler (by form
    ''' Name) and closes message boxes, keeping their text.
    ''' </summary>
    Friend Class DialogDriver
        Implements IDisposable

        Private WithEvents tmrDriver As New Timer With {.Interval = 200}
        Private ReadOnly alHandled As New ArrayList
        Friend ReadOnly Handlers As New Dictionary(Of String, Action(Of Form))
        Friend ReadOnly Messages As New List(Of String)
        Friend ReadOnly Opened As New List(Of String)
        ''' <summary>The answer given to message boxes; None closes them, which answers Cancel.</summary>
        Friend MessageAnswer As DialogResult

        Friend Sub New()
            tmrDriver.Start()
        End Sub

        Friend Shared Sub Click(ByVal frm As Form, ByVal sButton As String)
            CType(frm.Controls.Find(sButton, True)(0), Button).PerformClick()
        End Sub

        Friend Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal sName As String) As T
            Return CType(frm.Controls.Find(sName, True)(0), T)
        End Function

        Private Sub tmrDriver_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDriver.Tick
            Dim alForm As New ArrayList(Application.OpenForms)
            For Each frm As Form In alForm
                If frm.Visible And Not alHandled.Contains(frm) Then
                    If frm.GetType.Name = "MessageBoxForm" Then
                        alHandled.Add(frm)
                        Dim fldText As FieldInfo = frm.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                        Messages.Add(frm.Text & ": " & If(fldText Is Nothing, "", CStr(fldText.GetValue(frm))))
                        frm.DialogResult = MessageAnswer
                        frm.Close()
                        Return
                    ElseIf Handlers.ContainsKey(frm.Name) AndAlso frm.IsHandleCreated Then
                        alHandled.Add(frm)
                        Opened.Add(frm.Name)
                        ' Posted, so that the modal loops the handler starts still get the ticks.
                        frm.BeginInvoke(Handlers(frm.Name), frm)
                        Return
                    End If
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            tmrDriver.Stop()
            tmrDriver.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' A fresh ApplicationData (XDG_CONFIG_HOME) and HOME for one test class, the program folder (the
    ''' test output, where Database\*.sql is copied) as working directory, and the news page marked as
    ''' seen so no run opens the vendor's site.
    ''' </summary>
    Public Class ProgramHome
        Implements IDisposable

        Friend ReadOnly dirHome As String = Path.Combine(Path.GetTempPath(), "bs2-firstrun-" & Guid.NewGuid.ToString("N"))
        Friend ReadOnly dirAppData As String = Path.Combine(dirHome, ".config", "Harbor Lane Works", "Business Suite 2")
        Private ReadOnly sOldHome As String = Environment.GetEnvironmentVariable("HOME")
        Private ReadOnly sOldXdg As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Private ReadOnly dirOldCurrent As String = Directory.GetCurrentDirectory

        Public Sub New()
            Directory.CreateDirectory(dirAppData)
            Environment.SetEnvironmentVariable("HOME", dirHome)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(dirHome, ".config"))
            File.WriteAllText(Path.Combine(dirAppData, "FirstRunProgram.txt"), Today.ToString("yyy-MM-dd"))
            Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        End Sub

        Friend FirstRunOpened As String
        Friend ReadOnly FirstRunMessages As New List(Of String)
        Private bFirstRun As Boolean

        ''' <summary>
        ''' The first start (no Config.bin yet), once per class: Load builds the default configuration and
        ''' opens Database Setup, whose Setup is clicked; the login form that follows is cancelled.
        ''' </summary>
        Friend Sub EnsureFirstRun()
            If bFirstRun Then Return
            bFirstRun = True
            Using drv As New DialogDriver
                drv.Handlers("frmDatabaseSetup") = Sub(frm)
                                                       If DialogDriver.Find(Of Button)(frm, "btnSetup").Enabled Then DialogDriver.Click(frm, "btnSetup")
                                                       DialogDriver.Click(frm, "btnCancel")
                                                   End Sub
                drv.Handlers("frmLogin") = Sub(frm) DialogDriver.Click(frm, "btnCancel")
                Using mdi As mdiBusinessSuite2 = Start()
                    mdi.Close()
                End Using
                FirstRunOpened = String.Join(",", drv.Opened)
                FirstRunMessages.AddRange(drv.Messages)
            End Using
        End Sub

        ''' <summary>Starts the program as its start form is started; a DialogDriver answers its dialogs.</summary>
        Friend Function Start() As mdiBusinessSuite2
            Dim mdi As New mdiBusinessSuite2
            mdi.Show()
            Application.DoEvents()
            Return mdi
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.SetCurrentDirectory(dirOldCurrent)
            Environment.SetEnvironmentVariable("HOME", sOldHome)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sOldXdg)
            Try
                Directory.Delete(dirHome, True)
            Catch ex As IOException
            End Try
        End Sub
    End Class

    <Collection("FirstRun")>
    Public Class FirstRunTests
        Implements IClassFixture(Of ProgramHome)

        Private ReadOnly home As ProgramHome

        Public Sub New(ByVal fixture As ProgramHome)
            home = fixture
        End Sub

        Private Shared Function Scalar(ByVal sUser As String, ByVal sPassword As String, ByVal sSQL As String, Optional ByVal sValue As String = "") As Object
            Using cn As New SqlConnection("Server=" & SystemInformation.ComputerName & "\NEBULA08; DataBase =Eagle2; User ID=" & sUser & "; Password=" & sPassword & "; Pooling=false")
                cn.Open()
                Dim cmd As New SqlCommand(sSQL, cn)
                cmd.Parameters.AddWithValue("@Value", sValue)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' No Config.bin: Load builds the default configuration, opens Database Setup, whose Setup
        ''' installs the shipped database, logins and user and records them, then the login form.
        ''' </summary>
        <Fact>
        Public Sub FirstRun_SetsUpDatabaseAndConfigThenOpensLogin()
            home.EnsureFirstRun()
            Assert.True(home.FirstRunOpened = "frmDatabaseSetup,frmLogin", home.FirstRunOpened & " / " & String.Join(" | ", home.FirstRunMessages))
            ' Setup is offered only for what is missing: on a new instance it installs and reports success.
            Assert.DoesNotContain(home.FirstRunMessages, Function(m) m.Contains("fail") OrElse m.Contains("NOT") OrElse m.Contains("incomplete"))

            Dim htConfig As Hashtable = New NebulaClassLibrary.NebulaClass().開二元檔至散列表(Path.Combine(home.dirAppData, "Config.bin"), False)
            For Each sKey As String In New String() {"Database Engine Installed", "Login Setup", "Database Attached", "User Setup"}
                Assert.True(CBool(htConfig(sKey)), sKey)
            Next
            Assert.False(CBool(htConfig("Client")))
            Assert.Equal("Basic", CStr(htConfig("Edition")))
            Assert.Equal("Trial", CStr(htConfig("License")))
            Assert.Equal(Today.AddDays(30), CDate(htConfig("Trial Expiry")))
            ' The program's own login reads the installed database.
            Assert.Equal(202, CInt(Scalar(mdiBusinessSuite2.USER_ID, mdiBusinessSuite2.PASSWORD, "SELECT TOP 1 Major * 100 + Minor * 10 + Build FROM DBVersion")))
        End Sub

        Friend Shared Function VisibleMenus(ByVal mnuParent As Menu) As String
            Dim sMenus As String = ""
            For Each mit As MenuItem In mnuParent.MenuItems
                If mit.Visible Then sMenus &= mit.Text & "(" & VisibleMenus(mit) & ") "
            Next
            Return sMenus
        End Function

        Private Shared Function MenuItemByText(ByVal mnuParent As Menu, ByVal sText As String) As MenuItem
            For Each mit As MenuItem In mnuParent.MenuItems
                If mit.Text = sText Then Return mit
                Dim mitChild As MenuItem = MenuItemByText(mit, sText)
                If mitChild IsNot Nothing Then Return mitChild
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Second start: Config.bin is read back and the login form opens. The local administrator
        ''' gets the Employee Editor and makes the first employee with it (on a new database); the
        ''' User Editor's calls give the employee a user name and levels; after Logout that user logs
        ''' in, remembered, and gets the menus of the levels named from the Form table. The next
        ''' start fills the login form from Parameter.bin.
        ''' </summary>
        <Fact>
        Public Sub Login_LocalAdminThenEmployeeUser_ShowsLevelMenusAndIsRemembered()
            home.EnsureFirstRun()
            Dim sRun As String = (DateTime.UtcNow.Ticks \ TimeSpan.TicksPerSecond Mod 1000000).ToString("x5")
            Dim sUserName As String = "ada" & sRun
            Dim sAdminMenus As String = "", sUserMenus As String = "", sPassword As String = ""

            Using drv As New DialogDriver
                Dim iLogin As Integer
                drv.Handlers("frmLogin") = Sub(frm)
                                               iLogin += 1
                                               If iLogin = 1 Then
                                                   DialogDriver.Find(Of CheckBox)(frm, "chkLocalAdminLogin").Checked = True
                                               Else
                                                   DialogDriver.Find(Of TextBox)(frm, "txtUserName").Text = sUserName
                                                   DialogDriver.Find(Of TextBox)(frm, "txtPassword").Text = sPassword
                                                   DialogDriver.Find(Of CheckBox)(frm, "chkRememberMe").Checked = True
                                               End If
                                               DialogDriver.Click(frm, "btnLogin")
                                           End Sub
                Using mdi As mdiBusinessSuite2 = home.Start()
                    Assert.True(drv.Opened.Count = 1, String.Join(",", drv.Opened) & " / " & String.Join(" | ", drv.Messages))
                    sAdminMenus = VisibleMenus(mdi.Menu)

                    Dim clsEagle As New EagleClass
                    With clsEagle
                        .ServerName = mdiBusinessSuite2.SERVER_NAME
                        .Database = mdiBusinessSuite2.DATABASE
                        .UserID = mdiBusinessSuite2.USER_ID
                        .Password = mdiBusinessSuite2.PASSWORD
                        ' Administration ▸ Initialize's call: the first Employee No.
                        .維自動號碼(0, "Employee No", "E0001", 1, 4, EagleClass.ePOP.NONE)
                    End With

                    ' The Employee Editor makes the first employee.
                    MenuItemByText(mdi.Menu, "Employee").PerformClick()
                    Dim frmEmployee As Form = mdi.MdiChildren.First(Function(f) f.Name = "frmEmployee")
                    DialogDriver.Click(frmEmployee, "btnNext")
                    DialogDriver.Find(Of TextBox)(frmEmployee, "txtFullName").Text = "Ada " & sRun
                    DialogDriver.Find(Of TextBox)(frmEmployee, "txtIdentityNo").Text = "ID" & sRun
                    DialogDriver.Find(Of TextBox)(frmEmployee, "txtPlace").Text = "1 Harbour Road"
                    DialogDriver.Find(Of DateTimePicker)(frmEmployee, "dteDateBirth").Value = #1/1/1990#
                    DialogDriver.Find(Of DateTimePicker)(frmEmployee, "dteDateLeft").Value = #12/31/2050#
                    DialogDriver.Click(frmEmployee, "btnAdd")
                    DialogDriver.Click(frmEmployee, "btnExit")
                    Dim oPersonID As Object = Scalar(mdiBusinessSuite2.USER_ID, mdiBusinessSuite2.PASSWORD, "SELECT max(e.PersonID) FROM Employee e INNER JOIN Person p ON p.PersonID = e.PersonID WHERE p.IdentityNo = @Value", "ID" & sRun)
                    Dim iPersonID As Integer = If(IsDBNull(oPersonID), 0, CInt(oPersonID))
                    Assert.True(iPersonID > 0, String.Join(" | ", drv.Messages))

                    ' The User Editor gives the employee a user name and levels; it reports a temporary password.
                    MenuItemByText(mdi.Menu, "User").PerformClick()
                    Dim frmUser As Form = mdi.MdiChildren.First(Function(f) f.Name = "frmUser")
                    Dim grdUser As UserGrid = DialogDriver.Find(Of UserGrid)(frmUser, "grdUser")
                    ' Newest person first, then a click on the grid picks that row.
                    grdUser.SortBy = UserGrid.eSortOrder.PersonID_DESC
                    grdUser.LoadUser()
                    GetType(Control).GetMethod("OnMouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grdUser, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
                    Assert.Equal(iPersonID, grdUser.piPersonID)
                    DialogDriver.Find(Of TextBox)(frmUser, "txtLoginUserName").Text = sUserName
                    DialogDriver.Find(Of CheckBox)(frmUser, "chkPersonnelDept").Checked = True
                    For Each sLevel As String In New String() {"ualPurchasing", "ualInvoicing", "ualInventory", "ualProductSale", "ualFinanceTool", "ualContact"}
                        DialogDriver.Find(Of ComboBox)(frmUser, sLevel).SelectedValue = 5
                    Next
                    DialogDriver.Click(frmUser, "btnUpdate")
                    DialogDriver.Click(frmUser, "btnExit")
                    Dim sUpdated As String = drv.Messages.Last(Function(m) m.Contains("Temporary password is '"))
                    sPassword = sUpdated.Split("'"c)(3)

                    ' A label changed for the organization (Change Label's call) names the menu too.
                    clsEagle.維翻譯(0, "FirstRun" & sRun, "Employee", "Staff " & sRun, "", EagleClass.ePOP.NONE)
                    Try
                        MenuItemByText(mdi.Menu, "Logout").PerformClick()
                        Assert.True(drv.Opened.Count = 2, String.Join(" | ", drv.Messages))
                        ' The Form table's menu text names the user's items, then the Translate table's.
                        sUserMenus = VisibleMenus(mdi.Menu)
                    Finally
                        clsEagle.刪翻譯(0, "FirstRun" & sRun, EagleClass.ePOP.NONE)
                    End Try
                    mdi.Close()
                End Using
            End Using
            Assert.True(sAdminMenus.Contains("Master Data(Employee"), sAdminMenus)
            Assert.True(sUserMenus.Contains("Master Data(") And sUserMenus.Contains("Staff " & sRun & "()") And sUserMenus.Contains("Administration("), sUserMenus)

            Dim sFilled As String = ""
            Using drv As New DialogDriver
                drv.Handlers("frmLogin") = Sub(frm)
                                               sFilled = DialogDriver.Find(Of TextBox)(frm, "txtUserName").Text
                                               DialogDriver.Click(frm, "btnCancel")
                                           End Sub
                Using mdi As mdiBusinessSuite2 = home.Start()
                    mdi.Close()
                End Using
            End Using
            Assert.Equal(sUserName, sFilled)
        End Sub

    End Class

End Namespace
