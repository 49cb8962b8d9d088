' Menu handlers of the MDI parent for administration and help, plus helpers that refresh its
' title, status-bar panels, configuration keys and menu text. Most handlers create a fresh form
' and check FORM_OPEN_ARRAYLIST, keyed by form Name, so that only one copy of each form opens.
' Setup-type actions instead require that list to be empty, and some also require that no user is
' logged on. The administration items are gated by LOCAL_ADMIN and IS_ADMINISTRATOR. Configuration
' flows through CONFIG_HASHTABLE: sbrUpdateConfiguration writes keys from database engine checks,
' and sbrUpdateMDIText, batPanelInformation and the Client-based bProgramReady decisions read them
' back.
Imports NebulaClassLibrary
Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

    'Shared variables
    'Variables that come from Configuration variables

    'Variable for Log on
    'Variable for single module
    'Variable for Message Box

    Private Sub mitReprintDiscrepancyReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitReprintDiscrepancyReturn.Click
        ' Each click builds a new instance so that its Name can be looked up. If a form of that
        ' Name is already registered, this instance is never shown, and sbrFormAlreadyOpen
        ' receives its Text instead.
        With New frmReprintDiscrepancyReturn
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                ' Registering the Name before Show is what blocks a second copy. The list entry is
                ' tied to the Name, not to this particular instance.
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitOrganizationInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitOrganizationInformation.Click
        ' Opens when LOCAL_ADMIN is False, whatever IS_ADMINISTRATOR is, or when IS_ADMINISTRATOR
        ' is True. Only LOCAL_ADMIN True with IS_ADMINISTRATOR False reaches the message. The same
        ' gate guards the other administration items below.
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            With New frmOrganizationInformation
                If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox("Please run this program as adminstrator.")
        End If

    End Sub

    Private Sub mitOrganization_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitOrganization.Click
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            With New frmOrganization
                If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

    Private Sub mitUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitUser.Click
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            With New frmUser
                If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

    Private Sub mitInitialize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitInitialize.Click
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            ' Unlike the single-instance items, this one needs FORM_OPEN_ARRAYLIST to be empty, so
            ' any open child form blocks it, not just another Initialize window. The new form
            ' itself is not added to the list.
            If FORM_OPEN_ARRAYLIST.Count = 0 Then
                With New frmInitialize
                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                End With
            Else
                MsgBox("Please close all open form(s) before setting Initialize.")
            End If
        Else
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

    Private Sub mitOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitOption.Click
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            If FORM_OPEN_ARRAYLIST.Count = 0 Then
                With New frmOption
                    ' The Name is added before the modal dialog, so empty-list checks elsewhere
                    ' see a form as open while it runs. No MdiParent is set because the form is
                    ' shown with ShowDialog.
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .Icon = Me.Icon
                    .ShowDialog()

                    'Refresh display
                    sbrLoadSharedVariable()
                    ' Runs only after ShowDialog returns, so the period panel shows DATA_PERIOD as
                    ' reloaded by sbrLoadSharedVariable.
                    sbrDataPeriodPanel(DATA_PERIOD)
                End With
            Else
                MsgBox("Please close all open form(s) before setting Option.")
            End If
        Else
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

    Private Sub mitDatabaseManagement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDatabaseManagement.Click
        ' Stricter than the other administration items: IS_ADMINISTRATOR must be True even when
        ' LOCAL_ADMIN is False.
        If IS_ADMINISTRATOR = True Then
            If FORM_OPEN_ARRAYLIST.Count = 0 Then
                With New frmDatabaseManagement
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .Icon = Me.Icon
                    .ShowDialog()
                End With
            Else
                MsgBox("Please close all open form(s) before open Database Management.")
            End If
        Else
            MsgBox("Please run this program as adminstrator to Manage Database.")
        End If
    End Sub

    Private Sub mitMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitMenu.Click
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            With New frmMenu
                If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

    Private Sub mitUpdateUserLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitUpdateUserLicense.Click
        If LOCAL_ADMIN = False Or IS_ADMINISTRATOR = True Then
            With New frmUpdateUserLicense
                If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                    FORM_OPEN_ARRAYLIST.Add(.Name)

                    .MdiParent = Me
                    .Icon = Me.Icon
                    .Show()
                Else
                    sbrFormAlreadyOpen(.Text)
                End If
            End With
        Else
            MsgBox("Please run this program as adminstrator.")
        End If
    End Sub

    Private Sub mitDatabaseSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitDatabaseSetup.Click
        ' Requires both an empty FORM_OPEN_ARRAYLIST and no logged-on user, because setup is
        ' followed by a fresh login.
        If FORM_OPEN_ARRAYLIST.Count = 0 Then
            If bLoggedOn = False Then
                ' Order matters here. The dialog sets bProgramReady from the Client key, then the
                ' title is rebuilt and the login runs. batPanelInformation fills the panels only
                ' if bProgramReady ended up True.
                sbrOpenDatabaseSetup()

                sbrUpdateMDIText()

                sbrOpenLogin()

                'Update panel information
                batPanelInformation()
            Else
                MsgBox("Please logout before open setup database.")
            End If
        Else
            MsgBox("Please close all open form(s) before setup database.")
        End If
    End Sub

    Private Sub mitRefreshConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitRefreshConfig.Click
        With New frmStatus
            ' The status window stays up while the configuration checks run. It closes once
            ' CONFIG_HASHTABLE has been passed with CONFIG_PATH to clsNebula.存散列表至二元檔.
            .Show("Configurating...", "Status", 1)
            sbrUpdateConfiguration()
            clsNebula.存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Handles both the Registration and the Activation menu items, so both take the same path and
    ''' face the same empty-list and logged-out requirements.
    ''' </summary>
    Private Sub mitRegistration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitRegistration.Click, mitActivation.Click
        If FORM_OPEN_ARRAYLIST.Count = 0 Then
            If bLoggedOn = False Then
                With New frmRegistration
                    .Icon = Me.Icon
                    .ShowDialog()

                    ' In sbrUpdateConfiguration, Client is True whenever the engine or database
                    ' checks fail. Here it keeps bProgramReady False, which makes
                    ' batPanelInformation skip all of its panel updates.
                    If CBool(CONFIG_HASHTABLE.Item("Client")) = True Then
                        bProgramReady = False
                    Else
                        'When connected to server, mark as ready to use
                        bProgramReady = True
                    End If

                    ' Same sequence as mitDatabaseSetup_Click after its dialog: title, then login,
                    ' then the panels that depend on bProgramReady.
                    sbrUpdateMDIText()

                    sbrOpenLogin()

                    'Update panel information
                    batPanelInformation()
                End With
            Else
                MsgBox("Please logout before open Registration.")
            End If
        Else
            MsgBox("Please close all open form(s) before open Registration.")
        End If
    End Sub

    Private Sub mitReportImporter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitReportImporter.Click
        With New frmReportImporter
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitWebInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitWebInfo.Click
        ' Passing True sets rbForceOpen on the web info form. Other callers that omit the argument
        ' get False.
        sbrOpenWebInfo(True)
    End Sub

    Private Sub sbrOpenWebInfo(Optional ByVal bForceOpen As Boolean = False)
        With New frmWebInfo
            ' The flag is assigned before ShowDialog, so the form already has it when it loads.
            .rbForceOpen = bForceOpen

            .Icon = Me.Icon
            .ShowDialog()
        End With
    End Sub

    Private Sub mitWebBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitWebBrowser.Click
        With New frmWebBrowser
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitLicenseAgreement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitLicenseAgreement.Click
        With New frmLicenseAgreement
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitHowToStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitHowToStart.Click
        With New frmHowToStart
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitSupport.Click
        With New frmSupport
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub mitAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitAbout.Click
        With New frmAbout
            If FORM_OPEN_ARRAYLIST.Contains(.Name) = False Then
                FORM_OPEN_ARRAYLIST.Add(.Name)

                .MdiParent = Me
                .Icon = Me.Icon
                .Show()
            Else
                sbrFormAlreadyOpen(.Text)
            End If
        End With
    End Sub

    Private Sub batPanelInformation()
        ' Nothing is updated until bProgramReady is True, so the panels keep their previous text
        ' while the program is not ready.
        If bProgramReady = True Then
            'Update title
            sbrUpdateMDIText()

            'Display information right next to the status bar
            'Depend on user status
            pnlOrganizationName.Text = "Organization: " & sOrganizationName
            pnlDomainName.Text = "Computer Name: " & System.Windows.Forms.SystemInformation.ComputerName

            ' XML mode has no SQL connection to report, so the database, user and SQL Server
            ' panels all show N/A.
            If bUseXML = True Then
                pnlDatabase.Text = "Database: N/A"
                pnlUserName.Text = "User Name: N/A"
                pnlSQLServer.Text = "SQL Server: N/A"
            Else
                ' Client takes precedence over Demo. When both are False, the database is labelled
                ' Operation.
                If CBool(CONFIG_HASHTABLE.Item("Client")) = True Then
                    pnlDatabase.Text = "Database: N/A"
                ElseIf CBool(CONFIG_HASHTABLE.Item("Demo")) = True Then
                    pnlDatabase.Text = "Database: Demo"
                Else
                    pnlDatabase.Text = "Database: Operation"
                End If
                pnlUserName.Text = "User Name: " & System.Windows.Forms.SystemInformation.UserName
                pnlSQLServer.Text = "SQL Server: " & SERVER_NAME
            End If

            ' The network panel is filled only on a primary monitor wider than 1024 pixels; at
            ' exactly 1024 it keeps its previous text.
            If System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width > 1024 Then pnlNetwork.Text = "Network: " & System.Windows.Forms.SystemInformation.Network
            sbrDataPeriodPanel(DATA_PERIOD)
        End If
    End Sub

    Private Sub sbrUpdateMDIText()
        Dim sTitle As String
        ' The Demo suffix needs both the Demo key and a True result from clsNebula.查句子含字 for
        ' SERVER_NAME and a backslash. For example, Name "Suite" and Edition "Pro" give "Suite Pro
        ' Demo" on that path and "Suite Pro" otherwise.
        If CBool(CONFIG_HASHTABLE.Item("Demo")) = True And clsNebula.查句子含字(SERVER_NAME, "\") = True Then
            sTitle = CStr(CONFIG_HASHTABLE.Item("Name")) & " " & CStr(CONFIG_HASHTABLE.Item("Edition")) & " Demo"
        Else
            sTitle = CStr(CONFIG_HASHTABLE.Item("Name")) & " " & CStr(CONFIG_HASHTABLE.Item("Edition"))
        End If

        Dim sLicense As String
        sLicense = CStr(CONFIG_HASHTABLE.Item("License"))
        ' Only these four License values add a suffix to the title. Any other value leaves the
        ' bare title from above.
        If sLicense = "Trial" Then
            ' The Trial branch needs Trial Expiry to hold a value that CDate can convert;
            ' otherwise building the title throws.
            Text = sTitle & " (Trial expired on " & CDate(CONFIG_HASHTABLE.Item("Trial Expiry")).ToShortDateString & ")"
        ElseIf sLicense = "Cancelled" Then
            Text = sTitle & " (License Cancelled)"
        ElseIf sLicense = "Expired" Then
            Text = sTitle & " (Trial Expired)"
        ElseIf sLicense = "Suspended" Then
            Text = sTitle & " (License Suspended)"
        Else
            Text = sTitle
        End If


    End Sub

    Private Sub sbrUpdateConfiguration()
        With clsNebula
            ' The checks form a cascade: an installed instance, then an engine reachable as sa on
            ' master, then an attached DATABASE. Each failure writes the remaining keys as False
            ' with Client True, so no True value from an earlier run survives.
            If .檢已安裝場合_是視窗行政官(INSTANCE_NAME) = True Then
                'Database Engine installed
                .維散列表(CONFIG_HASHTABLE, "Database Engine Installed", "True")

                ' If this check fails, the login, demo, database, user and client keys are set as
                ' for an engine that cannot be reached.
                If .檢已安裝和啟動資料庫引擎(System.Windows.Forms.SystemInformation.ComputerName & INSTANCE_NAME, "master", "sa", SA_PASSWORD) Then
                    'Login is setup
                    .維散列表(CONFIG_HASHTABLE, "Login Setup", .檢登陸入設定已完成(System.Windows.Forms.SystemInformation.ComputerName & INSTANCE_NAME, "master", "sa", SA_PASSWORD).ToString)

                    ' Login Setup is recorded from its own check before this one. It can therefore
                    ' be True even when the database is not attached and Client becomes True.
                    If .檢已附著資料庫(System.Windows.Forms.SystemInformation.ComputerName & INSTANCE_NAME, DATABASE, "sa", SA_PASSWORD) Then
                        'Database is attached
                        If .查是示範資料庫(System.Windows.Forms.SystemInformation.ComputerName & INSTANCE_NAME, DATABASE, "sa", SA_PASSWORD) Then
                            ' A demo database counts as initially set up without consulting
                            ' clsEagle.查已完成_初期設定.
                            .維散列表(CONFIG_HASHTABLE, "Demo", "True")
                            .維散列表(CONFIG_HASHTABLE, "Initial Setup", "True")
                        Else
                            .維散列表(CONFIG_HASHTABLE, "Demo", "False")

                            'Update Initialization point
                            If clsEagle.查已完成_初期設定(System.Windows.Forms.SystemInformation.ComputerName & INSTANCE_NAME, DATABASE, "sa", SA_PASSWORD) = True Then
                                .維散列表(CONFIG_HASHTABLE, "Initial Setup", "True")
                            Else
                                .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")
                            End If
                        End If

                        .維散列表(CONFIG_HASHTABLE, "Database Attached", "True")
                        ' This check passes the current USER_ID and PASSWORD rather than sa, so
                        ' User Setup depends on those credentials.
                        If .檢資料庫使用許可(System.Windows.Forms.SystemInformation.ComputerName & INSTANCE_NAME, DATABASE, USER_ID, PASSWORD) = True Then
                            'Database contains current user information
                            .維散列表(CONFIG_HASHTABLE, "User Setup", "True")
                        Else
                            'Database failed to contain user
                            .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                        End If

                        ' Client is False only on this path, where the engine is reachable and the
                        ' database is attached. Every other branch sets it True.
                        .維散列表(CONFIG_HASHTABLE, "Client", "False")
                    Else
                        'Database is NOT attached
                        .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                        .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                        .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                        .維散列表(CONFIG_HASHTABLE, "Client", "True")
                        .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")
                    End If
                Else
                    'Database Engine NOT started or unreachable
                    .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                    .維散列表(CONFIG_HASHTABLE, "Login Setup", "False")
                    .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                    .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                    .維散列表(CONFIG_HASHTABLE, "Client", "True")
                    .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")
                End If
            Else
                'Server NOT installed
                .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                ' Writes the same keys as the unreachable-engine branch, plus Database Engine
                ' Installed False. Every key the other branches write therefore gets a value here
                ' too.
                .維散列表(CONFIG_HASHTABLE, "Database Engine Installed", "False")
                .維散列表(CONFIG_HASHTABLE, "Login Setup", "False")
                .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                .維散列表(CONFIG_HASHTABLE, "Client", "True")
                .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")

            End If
            ' Module license keys are copied from htModule only in single-module mode. Otherwise
            ' those keys keep whatever values they had.
            If bSingleModule = True Then
                'Update module hashtable
                .維散列表(CONFIG_HASHTABLE, "Purchasing2Lic", CStr(htModule.Item("Purchasing")))
                .維散列表(CONFIG_HASHTABLE, "Invoicing2Lic", CStr(htModule.Item("Invoicing")))
                .維散列表(CONFIG_HASHTABLE, "Inventory2Lic", CStr(htModule.Item("Inventory")))
                .維散列表(CONFIG_HASHTABLE, "ProductSale2Lic", CStr(htModule.Item("Product Sale")))
                .維散列表(CONFIG_HASHTABLE, "FinanceTool2Lic", CStr(htModule.Item("Finance Tool")))
                .維散列表(CONFIG_HASHTABLE, "Contact2Lic", CStr(htModule.Item("Contact")))
            End If
        End With

    End Sub

    Private Sub sbrOpenDatabaseSetup()
        With New frmDatabaseSetup
            .Icon = Me.Icon
            .ShowDialog()

            ' Client is read after the dialog closes, so whatever the setup dialog left in
            ' CONFIG_HASHTABLE decides readiness.
            If CBool(CONFIG_HASHTABLE.Item("Client")) = True Then
                bProgramReady = False
            Else
                'When connected to server, mark as ready to use
                bProgramReady = True
            End If

            sbrUpdateMDIText()
        End With
    End Sub

    Private Sub sbrUpdateDatabase()
        If FORM_OPEN_ARRAYLIST.Count = 0 Then
            ' Runs only when the program version is strictly higher. For example, PRODUCT_VERSION
            ' 5 against a database value of 4 updates, while 5 against 5 or 6 reaches the message
            ' asking to update the program.
            If PRODUCT_VERSION > clsEagle.取資料庫版本值 Then
                With clsMDI
                    ' The connection is set on clsMDI with the sa account before the update call.
                    ' That call receives the current database version, CONFIG_PATH and
                    ' CONFIG_HASHTABLE.
                    .ServerName = SERVER_NAME
                    .Database = DATABASE
                    .UserID = "sa"
                    .Password = SA_PASSWORD

                    .更新資料庫(clsEagle.取資料庫版本, CONFIG_PATH, CONFIG_HASHTABLE)

                    If .UpdateSuccess = True Then
                        ' The version keys are written only when UpdateSuccess is True; a failed
                        ' update leaves them as they were.
                        clsNebula.維散列表(CONFIG_HASHTABLE, "Version", VERSION_NO)
                        clsNebula.維散列表(CONFIG_HASHTABLE, "VerValue", PRODUCT_VERSION.ToString)
                        clsNebula.維散列表(CONFIG_HASHTABLE, "SQL Server", "2008 R2")
                        clsNebula.維散列表(CONFIG_HASHTABLE, "Database Attached", "True")

                        ' Menu setup runs before translation, so sbrTranslateMenu works on the
                        ' rebuilt items.
                        sbrMenuManagement()
                        sbrLoginStandardMenu(True)
                        sbrTranslateMenu()

                        MsgBox("Database successfully updated.")
                    Else
                        MsgBox("Database fail to update.")
                    End If
                End With
            Else
                MsgBox("Please update " & CStr(CONFIG_HASHTABLE.Item("Name")) & " to latest version, because it is older than Database version.")
            End If
        Else
            MsgBox("Please close all open form(s) before update database.")
        End If
    End Sub

    Private Sub sbrVerifyTrial()
        With clsNebula
            If CStr(CONFIG_HASHTABLE.Item("License")) = "Trial" Then
                ' When Trial Expiry has no time part, the trial still passes on the expiry day
                ' itself. From the next day, License becomes Expired.
                If Today() > CDate(CONFIG_HASHTABLE.Item("Trial Expiry")) Then
                    .維散列表(CONFIG_HASHTABLE, "License", "Expired")

                    ' CONFIG_HASHTABLE is passed to 存散列表至二元檔 before the prompt, so the Expired
                    ' state does not depend on how the user answers.
                    .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)

                    mbrYesNo = MsgBox("Trial period expired, if you wish to continue, please purchase license." & vbCrLf & _
                                      "Would you like to visit our sales page?", MsgBoxStyle.YesNo, "Trial Expired")
                    If mbrYesNo = MsgBoxResult.Yes Then
                        Try
                            ' If no browser can be started, the error is caught and the same
                            ' address text is shown for manual use. The title update below runs
                            ' either way.
                            System.Diagnostics.Process.Start(DOMAIN & "/?ProductID=" & CStr(PRODUCT_ID) & "&Version=" & CStr(PRODUCT_VERSION) & "&TopicID=17")
                        Catch ex As Exception
                            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & CStr(PRODUCT_ID) & "&Version=" & CStr(PRODUCT_VERSION) & "&TopicID=17' with other browser")
                        End Try
                    End If

                    ' With License now Expired, sbrUpdateMDIText adds the Trial Expired suffix to
                    ' the title.
                    sbrUpdateMDIText()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses the same width rule as batPanelInformation: at 1024 pixels or less, the period panel is
    ''' left unchanged.
    ''' </summary>
    Private Sub sbrDataPeriodPanel(ByVal _DataPeriod As String)
        'Display at right
        If System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width > 1024 Then pnlDataPeriod.Text = "Period: " & _DataPeriod
    End Sub

    Public Sub sbrTranslateMenu()
        ' Walks the main menu depth-first, translating each root item before its children. Me.Menu
        ' must be set, or the loop throws.
        For Each mitRootMenu In Me.Menu.MenuItems
            mitRootMenu.Text = clsEagle.譯整段句子(mitRootMenu.Text)

            sbrTranslateSubMenu(mitRootMenu)
        Next
    End Sub

    Private Sub sbrTranslateSubMenu(ByVal mitMenuItem As MenuItem)
        For Each mitSubMenu In mitMenuItem.MenuItems
            mitSubMenu.Text = clsEagle.譯整段句子(mitSubMenu.Text)

            ' Recursion stops at items without children, so menus of any depth are covered. Each
            ' item is translated once per call to sbrTranslateMenu.
            If mitSubMenu.MenuItems.Count > 0 Then sbrTranslateSubMenu(mitSubMenu)
        Next
    End Sub
End Class
