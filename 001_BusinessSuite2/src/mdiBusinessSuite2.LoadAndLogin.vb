Imports System.IO
Imports System.Security.Principal
Imports System.Reflection
Imports NebulaClassLibrary.NebulaClass
Imports BusinessSuite2.EagleClass
Imports BusinessSuite2.EagleClass.eDecimal

Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form

    Private Sub sbrApplyOption()

        With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = USER_ID
            .Password = PASSWORD
            TRANSLATE_DATASET = clsEagle.選翻譯(ORGANIZATION_ID)
            .Translate = TRANSLATE_DATASET
            sbrLoadSharedVariable()
        End With

    End Sub

    Private Sub sbrLoadSharedVariable()

        With clsEagle
            'General
            DATA_PERIOD = .取選擇值("pcbPeriod", ORGANIZATION_ID)
            SHOW_TOOL_TIP = .取選擇值("chkShowToolTip", ORGANIZATION_ID)
            COMMA = .取選擇值("txtComma", ORGANIZATION_ID)
            FONT_REPORT = .取選擇值("txtReportFontName", ORGANIZATION_ID)

            DECIMAL_QUANTITY = .取選擇值_小數點(ORGANIZATION_ID, QUANTITY)
            DECIMAL_MATERIAL_QUANTITY = .取選擇值_小數點(ORGANIZATION_ID, MATERIAL_QUANTITY)
            DECIMAL_PRODUCT_QUANTITY = .取選擇值_小數點(ORGANIZATION_ID, PRODUCT_QUANTITY)
            DECIMAL_CURRENCY = .取選擇值_小數點(ORGANIZATION_ID, CURRENCY)
            DECIMAL_SMALLER_UNIT = .取選擇值_小數點(ORGANIZATION_ID, SMALLER_UNIT)
            DECIMAL_UNIT_COST = .取選擇值_小數點(ORGANIZATION_ID, UNIT_COST)
            DECIMAL_UNIT_PRICE = .取選擇值_小數點(ORGANIZATION_ID, UNIT_PRICE)
            DECIMAL_PERCENT = .取選擇值_小數點(ORGANIZATION_ID, PERCENT)
            DECIMAL_EXCHANGE_RATE = .取選擇值_小數點(ORGANIZATION_ID, EXCHANGE_RATE)

            FORMAT_QUANTITY = "n" + DECIMAL_QUANTITY.ToString
            FORMAT_MATERIAL_QUANTITY = "n" + DECIMAL_MATERIAL_QUANTITY.ToString
            FORMAT_PRODUCT_QUANTITY = "n" + DECIMAL_PRODUCT_QUANTITY.ToString
            FORMAT_CURRENCY = "n" + DECIMAL_CURRENCY.ToString
            FORMAT_SMALLER_UNIT = "n" + DECIMAL_SMALLER_UNIT.ToString
            FORMAT_UNIT_COST = "n" + DECIMAL_UNIT_COST.ToString
            FORMAT_UNIT_PRICE = "n" + DECIMAL_UNIT_PRICE.ToString
            FORMAT_PERCENT = "p" + DECIMAL_PERCENT.ToString
            FORMAT_EXCHANGE_RATE = "n" + DECIMAL_EXCHANGE_RATE.ToString

            FORMAT_DATE = .取選擇值("dfbDateFormat", ORGANIZATION_ID)
            'Report
            FORMAT_ADDRESS = CInt(.取選擇值("afbAddressFormat|Index", ORGANIZATION_ID))
            'Adjust Stock
            SHIP_TO_STOCK = .取選擇值("chkShipToStock", ORGANIZATION_ID)
            LOCK_SHIP_TO_STOCK = .取選擇值("chkLockShipToStock", ORGANIZATION_ID)
            ALLOW_NEGATIVE_MATERIAL_STOCK = .取選擇值("chkAllowNegativeMaterialStock", ORGANIZATION_ID)
            SHIP_FROM_STOCK = .取選擇值("chkShipFromStock", ORGANIZATION_ID)
            LOCK_SHIP_FROM_STOCK = .取選擇值("chkLockShipFromStock", ORGANIZATION_ID)
            ALLOW_NEGATIVE_PRODUCT_STOCK = .取選擇值("chkAllowNegativeProductStock", ORGANIZATION_ID)
        End With

    End Sub

    Private Sub mdiBusinessSuite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Startup runs in a fixed order. It hides the menus, reads the Windows role and resolves
        ' the folders. It then builds a new configuration if Config.bin is missing, or checks the
        ' existing one, which may update the database or open setup. Last it shows the login
        ' dialog. A guest account skips all folder and configuration work.
        Dim pobjWindowsIdentity As WindowsIdentity = WindowsIdentity.GetCurrent
        Dim pobjWindowsPrincipal As New WindowsPrincipal(pobjWindowsIdentity)

        ' The menus start hidden and the standard menu follows bLoggedOn, so the menus stay
        ' limited until sbrOpenLogin succeeds.
        sbrMenu_AllInvisible(True)
        sbrLoginStandardMenu(bLoggedOn)

        HELPTIP_DATASET = clsEagle.讀幫助XML()

        'Initialize
        SHOW_TOOL_TIP = True

        'Detecting Program and Document Location
        PROGRAM_DIRECTORY = Directory.GetCurrentDirectory & "\"
        ' The current working directory is used, not the executable's own folder, so starting the
        ' program from another directory changes where the Eagle folder is created and checked.
        clsMDI.PROGRAM_DIRECTORY = PROGRAM_DIRECTORY

        ' IS_ADMINISTRATOR is read later to decide whether a missing database engine can lead to a
        ' client configuration and database setup.
        IS_ADMINISTRATOR = pobjWindowsPrincipal.IsInRole(WindowsBuiltInRole.Administrator)
        bIsWindowsGuest = pobjWindowsPrincipal.IsInRole(WindowsBuiltInRole.Guest)

        ' Only a non-guest account goes on; a guest gets a message and bProgramReady = False, and
        ' CONFIG_HASHTABLE is never loaded.
        If bIsWindowsGuest = False Then
            'Mark Mdi Text and Setup Shared Variables
            SYSTEM_DIRECTORY = Environment.GetFolderPath(Environment.SpecialFolder.System)
            APPLICATION_DATA_DIRECTORY = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Harbor Lane Works\Business Suite 2\"
            clsEagle.APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
            ' The folder checks on 94, 95 and 98 run before any path inside those folders is read
            ' or written below.
            clsNebula.檢增文件夾(APPLICATION_DATA_DIRECTORY, False)
            clsNebula.檢增文件夾(APPLICATION_DATA_DIRECTORY & "Error\", False)
            ' Parameter.bin and Config.bin sit in the per-user application data folder, so each
            ' Windows user keeps a separate configuration on the same machine.
            PARAMETER_PATH = APPLICATION_DATA_DIRECTORY & "Parameter.bin"
            EAGLE_PROGRAM_DIRECTORY = PROGRAM_DIRECTORY & "Eagle\"
            clsNebula.檢增文件夾(EAGLE_PROGRAM_DIRECTORY, False)
            CONFIG_PATH = APPLICATION_DATA_DIRECTORY & "Config.bin"
            DOCUMENT_DIRECTORY = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\"

            With clsEagle
                .Version = VERSION_NO
                .VerValue = PRODUCT_VERSION
            End With

            ' These are the default instance and database; SERVER_NAME becomes the computer name
            ' plus the instance, for example PC1 gives PC1\NEBULA08.
            INSTANCE_NAME = "\NEBULA08"
            DATABASE = "Eagle2"

            sComputerName = SystemInformation.ComputerName
            SERVER_NAME = SystemInformation.ComputerName & INSTANCE_NAME
            ' If Module.ini exists in the working directory, single-module mode is switched on and
            ' the file's entries are loaded into htModule.
            If File.Exists("Module.ini") Then
                htModule = clsNebula.開文件檔至散列表("Module.ini", False)
                bSingleModule = True
            Else : bSingleModule = False
            End If

            'Check Config File
            If File.Exists(CONFIG_PATH) = False Then

                ' First-run path: bProgramReady stays False because database setup has still to
                ' finish.
                bProgramReady = False

                With clsNebula

                    Dim objfrmStatus As New frmStatus

                    objfrmStatus.Show("Generating support files...", "Status", 0)
                    ' Parameter.bin is read and written straight back, so the file exists when the
                    ' other branch reopens it on a later start.
                    PARAMETER_HASHTABLE = .開二元檔至散列表(PARAMETER_PATH, True)
                    .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)

                    ' A new table is built for this computer, instance and database. It is then
                    ' stamped with the machine UUID and processor ID, which the device and licence
                    ' checks at login read back.
                    CONFIG_HASHTABLE = clsEagle.創散列表_結構(SystemInformation.ComputerName, INSTANCE_NAME, DATABASE)
                    .維散列表(CONFIG_HASHTABLE, "UUID", .取UUID(False))
                    .維散列表(CONFIG_HASHTABLE, "ProcessorID", .取處理器證(False))
                    ' The Name entry is filled from the table just built; it is the name shown
                    ' later when the program is older than the database.
                    .維散列表(CONFIG_HASHTABLE, "Name", clsMDI.取程式名稱(CONFIG_HASHTABLE))

                    objfrmStatus.Show("Configurating...", "Status", 0)
                    ' sbrUpdateConfiguration runs before the save, so whatever it puts into
                    ' CONFIG_HASHTABLE is written to Config.bin.
                    sbrUpdateConfiguration()
                    .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)

                    ' PRODUCT_ID is read from the new configuration before sbrVerifyTrial runs.
                    PRODUCT_ID = clsMDI.取程式產品證(CONFIG_HASHTABLE)

                    objfrmStatus.Show("Verification...", "Status", 0)
                    'Register
                    sbrVerifyTrial()
                    ' The status window is closed before database setup opens.
                    objfrmStatus.Close()

                    sbrOpenDatabaseSetup()

                End With

            Else
                'Open Config
                CONFIG_HASHTABLE = clsNebula.開二元檔至散列表(CONFIG_PATH, True)
                ' Both tables are loaded before sbrVerifyTrial, which therefore sees the saved
                ' configuration.
                PARAMETER_HASHTABLE = clsNebula.開二元檔至散列表(PARAMETER_PATH, True)


                'Verify Registration Info
                sbrVerifyTrial()

                'Check Config File by Computer Name or Database Name
                If CStr(CONFIG_HASHTABLE("Computer Name")) = SystemInformation.ComputerName Or CStr(CONFIG_HASHTABLE("Database")) = "Eagle2" Then

                    ' A client install skips the engine and version checks and is marked ready at
                    ' once.
                    If CONFIG_HASHTABLE("Client") Then
                        bProgramReady = True
                    Else
                        'Check Database Engine Installed?

                        If clsNebula.檢已安裝場合_是視窗行政官(INSTANCE_NAME) Then

                            ' Only a stored VerValue lower than PRODUCT_VERSION starts an update.
                            ' For example, a stored 20 with PRODUCT_VERSION 21 updates; equal
                            ' values go on to the Database Attached check.
                            If PRODUCT_VERSION > CInt(CONFIG_HASHTABLE("VerValue")) Then

                                'Connect Eagle
                                With clsEagle
                                    ' clsEagle is given the normal application login, while clsMDI
                                    ' below connects as "sa" to run the update.
                                    .ServerName = SERVER_NAME
                                    .Database = DATABASE
                                    .UserID = USER_ID
                                    .Password = PASSWORD
                                End With

                                'Connect Master
                                With clsMDI
                                    .ServerName = SERVER_NAME
                                    .Database = DATABASE
                                    .UserID = "sa"
                                    .Password = SA_PASSWORD
                                    ' The current database version comes from clsEagle, and the
                                    ' outcome is reported through .UpdateSuccess.
                                    .更新資料庫(clsEagle.取資料庫版本(), CONFIG_PATH, CONFIG_HASHTABLE)

                                    ' The version entries are rewritten and saved only on success.
                                    ' On failure Config.bin keeps the old VerValue, so the update
                                    ' is tried again on the next start.
                                    If .UpdateSuccess Then
                                        'Version No
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "Version", VERSION_NO)
                                        'Version Value
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "VerValue", PRODUCT_VERSION.ToString)
                                        'SQL Server Version
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "SQL Server", "2008")

                                        sbrUpdateConfiguration()
                                        clsNebula.存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)

                                        MsgBox("Database successfully updated.")

                                        bProgramReady = True
                                    Else
                                        MsgBox("Database fail to update.")

                                        bProgramReady = False
                                    End If

                                End With
                            Else
                                ' With no newer version, the configuration is refreshed and saved
                                ' only when the database is not yet marked as attached.
                                If CBool(CONFIG_HASHTABLE("Database Attached")) = False Then
                                    sbrUpdateConfiguration()
                                    clsNebula.存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                                End If

                                bProgramReady = True
                            End If
                        Else
                            ' bProgramReady stays False on both paths below.
                            bProgramReady = False

                            ' Only an administrator can turn this install into a client
                            ' configuration and start setup. Anyone else gets a message, and the
                            ' configuration is left as it was.
                            If IS_ADMINISTRATOR Then

                                MsgBox("Database Engine not found.", MsgBoxStyle.Critical, "Verify Database Engine")
                                'Update config file
                                With clsNebula
                                    ' Marks the install as a client with no engine, demo, initial
                                    ' setup or attached database, and saves before setup opens, so
                                    ' this state is kept even if setup is closed early.
                                    .維散列表(CONFIG_HASHTABLE, "Client", "True")
                                    .維散列表(CONFIG_HASHTABLE, "Database Engine Installed", "False")
                                    .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                                    .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")
                                    .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                                    .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                                    sbrOpenDatabaseSetup()
                                End With
                            Else
                                MsgBox("Please run this program as Adminitrator to perform Database Setup.", MsgBoxStyle.Exclamation)
                            End If

                        End If
                    End If

                Else
                    bProgramReady = False

                    'Remove Config File
                    clsNebula.檢增文件夾(EAGLE_PROGRAM_DIRECTORY & "Removed\", False)
                    ' The folder check above makes sure the Removed folder exists before the old
                    ' file is moved there. Cancel leaves the mismatched file in place with
                    ' bProgramReady False.
                    mbrOkCancel = MsgBox("Configuration file unmatch, system will create a new configuration file to replace present file.", MsgBoxStyle.OkCancel, "Configuration")

                    If mbrOkCancel = MsgBoxResult.Ok Then
                        With clsNebula
                            ' The old Config.bin is moved to Removed\Config.bin under the Eagle
                            ' program folder, not deleted.
                            .檢移和取代文件(CONFIG_PATH, EAGLE_PROGRAM_DIRECTORY & "Removed\Config.bin", True)

                            ' The table is rebuilt like the first-run one, but without the Name
                            ' entry, the parameter rewrite or a second trial check.
                            CONFIG_HASHTABLE = clsEagle.創散列表_結構(SystemInformation.ComputerName, INSTANCE_NAME, DATABASE)
                            '設備證
                            .維散列表(CONFIG_HASHTABLE, "UUID", .取UUID(False))
                            .維散列表(CONFIG_HASHTABLE, "ProcessorID", .取處理器證(False))

                            sbrUpdateConfiguration()
                            .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                        End With
                    End If

                End If

            End If

            ' Setup reopens on any computer except the named one when the engine is installed but
            ' Login Setup is False, or when the database is attached but User Setup is False. For
            ' example, Database Engine Installed True with Login Setup False opens it.
            If SystemInformation.ComputerName <> "DEVPC01.example" AndAlso ((CBool(CONFIG_HASHTABLE("Database Engine Installed")) And CBool(CONFIG_HASHTABLE("Login Setup")) = False) Or (CBool(CONFIG_HASHTABLE("Database Attached")) And CBool(CONFIG_HASHTABLE("User Setup")) = False)) Then
                sbrOpenDatabaseSetup()
            End If

            ' The login dialog opens whatever value bProgramReady holds.
            sbrUpdateMDIText()
            sbrOpenLogin()
            batPanelInformation()

            ' Web info shows when FirstRunProgram.txt is missing or was last accessed more than 14
            ' days before today. A file accessed 15 days ago shows it; one accessed 14 days ago
            ' does not.
            If File.Exists(APPLICATION_DATA_DIRECTORY & "FirstRunProgram.txt") Then
                If DateDiff(DateInterval.Day, File.GetLastAccessTime(APPLICATION_DATA_DIRECTORY & "FirstRunProgram.txt").Date, Today) > 14 Then
                    sbrOpenWebInfo(False)
                End If
            Else : sbrOpenWebInfo(False)
            End If

            PRODUCT_ID = clsEagle.取程式產品證(CONFIG_HASHTABLE)
        Else
            MsgBox("Guest accout does not allow to open this program.")
            bProgramReady = False
        End If

        ' This runs after both branches, so PRODUCT_ID is 9 for the rest of the session, and that
        ' is the value the registration request in CheckLicenseCancelled sends.
        PRODUCT_ID = 9

    End Sub


    ''' <summary>
    ''' A LOGIN_PERSON_ID of zero sends no offline update; logout resets it to 0, so closing the
    ''' window after a logout makes no database call.
    ''' </summary>
    Private Sub mdiBusinessSuite_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If LOGIN_PERSON_ID > 0 Then
            clsEagle.改人物_在線(LOGIN_PERSON_ID, False, EagleClass.ePOP.NONE)
        End If
    End Sub

    ''' <summary>
    ''' Logging in again from the menu does not reset the organization, employee or currency IDs; it
    ''' clears the flag and runs the dialog again.
    ''' </summary>
    Private Sub mitLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitLogin.Click

        bLoggedOn = False
        sbrUpdateMDIText()
        sbrOpenLogin()
        batPanelInformation()

    End Sub

    Private Sub mitLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitLogout.Click

        ' Logout is refused while FORM_OPEN_ARRAYLIST has any entry, because the steps below reset
        ' the organization, employee, currency and period.
        If FORM_OPEN_ARRAYLIST.Count = 0 Then
            bLoggedOn = False
            sbrMenu_AllInvisible(True)

            ' After logout ORGANIZATION_ID is -1, while a failed or cancelled login sets it to 0.
            ORGANIZATION_ID = -1
            EMPLOYEE_ID = 0
            CURRENCY_ID = 0
            sOrganizationName = ""
            DATA_PERIOD = ""

            ' The instance and server are reset from the saved configuration.
            INSTANCE_NAME = CONFIG_HASHTABLE("Instance Name")
            SERVER_NAME = sComputerName & INSTANCE_NAME

            ' When bUseXML is set the panels show N/A; otherwise the database panel follows the
            ' Client and Demo entries, in that order of priority.
            If bUseXML Then
                pnlSQLServer.Text = "SQL Server: N/A"
                pnlDatabase.Text = "Database: N/A"
            Else
                pnlSQLServer.Text = "SQL Server: " & SERVER_NAME
                If CONFIG_HASHTABLE("Client") Then
                    pnlDatabase.Text = "Database: N/A"
                ElseIf CONFIG_HASHTABLE("Demo") Then
                    pnlDatabase.Text = "Database: Demo"
                Else
                    pnlDatabase.Text = "Database: Operation"
                End If

            End If

            sbrLoginStandardMenu(False)
            ' An exclusive session gets plain panel text and no online-status change. Otherwise
            ' the person is marked offline, except for a local administrator.
            If EXCLUSIVE Then
                pnlUserName.Text = "User Name: "
                pnlOrganizationName.Text = "Organization: "
            Else
                If LOCAL_ADMIN = False Then
                    clsEagle.改人物_在線(LOGIN_PERSON_ID, False, EagleClass.ePOP.NONE)
                End If
                pnlUserName.Text = clsEagle.譯句子("User Name: ")
                pnlOrganizationName.Text = clsEagle.譯句子("Organization: ")
            End If
            pnlDomainName.Text = "Computer Name: " & SystemInformation.ComputerName

            ' Cleared only after the offline update above, which still needs the old ID.
            LOGIN_PERSON_ID = 0

            sbrDataPeriodPanel(DATA_PERIOD)
            sbrUpdateMDIText()
            sbrOpenLogin()

            batPanelInformation()

        Else
            MsgBox("Please close all open form(s) before Logout.")
        End If

    End Sub

    ''' <summary>
    ''' Shows the modal login dialog and sets up the session from the result. Exclusive mode uses
    ''' organization 0, General, without checking the database. Otherwise the engine is checked,
    ''' options load, the device and licence checks run, the panels fill, and the program and
    ''' database versions are compared. A failed or cancelled login resets the IDs to zero.
    ''' </summary>
    Private Sub sbrOpenLogin()

        Dim frm As New frmLogin

        With clsNebula

            frm.Icon = Icon

            ' An empty INSTANCE_NAME prefills the dialog with a fixed title, user name and
            ' password.
            If INSTANCE_NAME = "" Then
                'Change Login Name and Password For Your Need - This is a Dangerous Action
                frm.Text = "HARBOR LANE WORKS Login"
                frm.txtUserName.Text = "demo.user"
                frm.txtPassword.Text = "<password>"
            End If

            frm.ShowDialog()

            ' rbAuthenticated is read after ShowDialog returns; the form is still undisposed at
            ' this point.
            If frm.rbAuthenticated Then 'SQL LOGIN
                bLoggedOn = True

                If EXCLUSIVE Then
                    ORGANIZATION_ID = 0
                    CURRENCY_ID = 0
                    EMPLOYEE_ID = 0
                    sOrganizationName = "General"
                    pnlOrganizationName.Text = "Organization: " & sOrganizationName
                    pnlUserName.Text = clsEagle.譯句子("User Name: Administrator (Exclusive)")
                    sbrDataPeriodPanel(DATA_PERIOD)
                    sbrMenuManagement()
                    sbrLoginStandardMenu(True)
                Else

                    DATABASE_IN_USE = True

                    ' Options and currency load only when the engine check passes with the current
                    ' server, database and credentials.
                    If .檢已安裝和啟動資料庫引擎(SERVER_NAME, DATABASE, USER_ID, PASSWORD) Then

                        sbrApplyOption()

                        ' CURRENCY_ID is the currency of the organization chosen at login, read
                        ' after sbrApplyOption has connected clsEagle.
                        CURRENCY_ID = clsEagle.取證_依證(eTable.ORGANIZATION, ORGANIZATION_ID, 0, eGetInteger.CURRENCY_ID)

                        ' The device and licence checks are skipped when the dialog's computer
                        ' field holds the named computer.
                        If frm.txtComputer.Text.Trim <> "DEVPC01.example" Then
                            ' The device record is written before the reads below, which look it
                            ' up by the same UUID and processor ID.
                            clsEagle.維設備(CONFIG_HASHTABLE("UUID"), CONFIG_HASHTABLE("ProcessorID"), CONFIG_HASHTABLE("Install Date"), EagleClass.ePOP.ALL)
                            If CStr(CONFIG_HASHTABLE("License")) = "Trial" Then
                                clsEagle.讀設備(CONFIG_HASHTABLE("UUID"), CONFIG_HASHTABLE("ProcessorID"))

                                ' For a trial, more than 35 days since pyFirstLogDate sets the
                                ' licence to Expired and records the first log date and an expiry
                                ' 30 days after it. For example, a first log 40 days ago expires
                                ' the trial.
                                If DateDiff(DateInterval.Day, clsEagle.pyFirstLogDate, Date.Today) > 35 Then
                                    .維散列表(CONFIG_HASHTABLE, "Install Date", clsEagle.pyFirstLogDate.Date.ToString("yyy-MM-dd"))
                                    .維散列表(CONFIG_HASHTABLE, "Trial Expiry", clsEagle.pyFirstLogDate.Date.AddDays(30).ToString("yyy-MM-dd"))
                                    .維散列表(CONFIG_HASHTABLE, "License", "Expired")
                                    .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                                End If

                            ElseIf CStr(CONFIG_HASHTABLE("License")) = "Paid" Then
                                clsEagle.讀設備(CONFIG_HASHTABLE("UUID"), CONFIG_HASHTABLE("ProcessorID"))

                                ' For a paid licence, the online check runs only when the last
                                ' licence check was more than 60 days ago.
                                If DateDiff(DateInterval.Day, clsEagle.pyLicenseCheckDate, Date.Today) > 60 Then
                                    CheckLicenseCancelled()
                                End If

                                If clsEagle.pbDisconDevice And LICENSE <> "Paid" Then
                                    MsgBox("This Device's License had cancelled.")
                                    .維散列表(CONFIG_HASHTABLE, "License", "Cancelled")
                                    .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                                End If
                            End If
                            ' LICENSE is cleared after every check, so the next login starts from
                            ' an empty value.
                            LICENSE = ""
                        End If

                        If LOCAL_ADMIN Then
                            sOrganizationName = clsEagle.譯句子("General")
                            pnlUserName.Text = clsEagle.譯句子("User Name: Administrator")
                        Else
                            clsEagle.改人物_在線(LOGIN_PERSON_ID, True, EagleClass.ePOP.NONE)
                            sOrganizationName = clsEagle.取字串_依證(eTable.ORGANIZATION, ORGANIZATION_ID, eGetString.COMPANY_NAME_BRANCH)
                            pnlUserName.Text = clsEagle.譯句子("User Name: ") & frm.rsFullName
                        End If

                        pnlOrganizationName.Text = clsEagle.譯句子("Organization: ") & sOrganizationName
                        pnlSQLServer.Text = "SQL Server: " & SERVER_NAME

                        sbrDataPeriodPanel(DATA_PERIOD)

                        ' Equal versions open the full menus. A newer program asks for a local
                        ' administrator to update, and anyone else gets a message and a new login.
                        ' An older program only gets a message, and the menus are left as they
                        ' were.
                        If PRODUCT_VERSION = clsEagle.取資料庫版本值() Then

                            sbrMenuManagement()
                            sbrLoginStandardMenu(True)
                            sbrTranslateMenu()
                        ElseIf PRODUCT_VERSION > (clsEagle.取資料庫版本值()) Then
                            If LOCAL_ADMIN Then
                                sbrUpdateDatabase()
                                sbrLoginStandardMenu(True)
                            Else
                                MsgBox("Please login as Local Administrator to complete updating." & vbCrLf & "Program Version:   " & VERSION_NO & vbCrLf & "Database Version: " & (clsEagle.取資料庫版本()))
                                sbrUpdateMDIText()
                                ' sbrOpenLogin calls itself here, so each refused login nests
                                ' another dialog until a local administrator logs in or the login
                                ' is cancelled.
                                sbrOpenLogin()
                                batPanelInformation()
                            End If
                        Else
                            MsgBox("Please update " & CStr(CONFIG_HASHTABLE("Name")) & " to latest version, because it is older than Database version.")
                        End If
                    Else

                        ' If the engine check fails, the IDs are zeroed and the menus are reduced,
                        ' but bLoggedOn stays True.
                        ORGANIZATION_ID = 0
                        CURRENCY_ID = 0
                        EMPLOYEE_ID = 0
                        MsgBox("SQL Server NOT start or database not exists.", MsgBoxStyle.Critical, "Verify SQL Server")
                        sbrLoginStandardMenu(False)
                    End If
                End If
            Else 'SQL LOGIN CANCEL or FAILED
                bLoggedOn = False
                ORGANIZATION_ID = 0
                EMPLOYEE_ID = 0
                CURRENCY_ID = 0
                sbrLoginStandardMenu(False)
            End If

        End With
        ' The dialog is disposed after all its fields are read; a nested call from 457 disposes
        ' its own dialog first.
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Asks the registration page at DOMAIN for this device's licence state, sending the product
    ''' ID, version, processor ID and UUID. A status window shows while the request runs.
    ''' </summary>
    Private Sub CheckLicenseCancelled()
        Dim objfrmStatus As New frmStatus
        Dim arrString() As String, sData As String

        objfrmStatus.Show("Please wait while configuring the program...", "Status", 0)
        sData = clsNebula.下載資料(DOMAIN & "/Register.aspx?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&ProcessorID=" & CStr(CONFIG_HASHTABLE("ProcessorID")) & "&UUID=" & CStr(CONFIG_HASHTABLE("UUID")) & "&Task=ObtainLicense", False)
        arrString = sData.Split("|"c)

        ' Only a reply of exactly nine pipe-separated fields (UBound 8) whose first field is True
        ' is used, and field 6 being True cancels the licence. For example,
        ' "True|a|b|c|d|e|True|f|g" cancels; any other field count does nothing. A first field
        ' that is not a Boolean string makes CBool throw.
        If UBound(arrString) = 8 AndAlso CBool(arrString(0)) Then
            With clsNebula
                If (CBool(arrString(6))) Then
                    clsEagle.維設備_終止(CONFIG_HASHTABLE("UUID"), CONFIG_HASHTABLE("ProcessorID"), CBool(arrString(6)), EagleClass.ePOP.ALL)
                    .維散列表(CONFIG_HASHTABLE, "License", "Cancelled")
                    .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                End If
            End With
        End If

        ' The status window closes whether or not the reply was used.
        objfrmStatus.Close()
    End Sub

    Private Sub mitChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitChangePassword.Click

        ' Password change needs both USER_ID and PASSWORD set and no form listed in
        ' FORM_OPEN_ARRAYLIST.
        If USER_ID <> "" And PASSWORD <> "" Then
            If FORM_OPEN_ARRAYLIST.Count = 0 Then
                Dim frm As frmChangePassword
                frm = New frmChangePassword
                With frm
                    ' The form name is added before the dialog opens, so checks on
                    ' FORM_OPEN_ARRAYLIST, such as Logout, see a form as open.
                    FORM_OPEN_ARRAYLIST.Add(.Name)
                    .Icon = Icon
                    .ShowDialog()

                    If .rbChanged Then
                        ' Only the person's password changed: PASSWORD stays the password of the program's
                        ' SQL login (USER_ID), which every later connection uses.
                    End If
                    .Dispose()
                End With
            Else
                MsgBox("Please close all open form(s) before change password.")
            End If
        Else
            MsgBox("You are NOT allowed to perform this task!", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub mitUserOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitUserOption.Click

        ' User options, like logout and password change, open only when FORM_OPEN_ARRAYLIST is
        ' empty.
        If FORM_OPEN_ARRAYLIST.Count = 0 Then
            Dim frm As frmUserOption
            frm = New frmUserOption
            With frm
                FORM_OPEN_ARRAYLIST.Add(.Name)
                .Icon = Icon
                ' The dialog is told whether a session is active before it opens.
                .rbLoggedOn = bLoggedOn
                .ShowDialog()
                ' The period panel is redrawn from DATA_PERIOD after the dialog closes, whether or
                ' not the value changed.
                sbrDataPeriodPanel(DATA_PERIOD)
                .Dispose()
            End With
        Else
            MsgBox("Please close all open form(s) before change User Option.")
        End If

    End Sub

End Class
