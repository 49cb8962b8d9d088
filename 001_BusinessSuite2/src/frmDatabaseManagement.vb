' Implements a Windows form for managing the application's database: backup, restore, remove, copy
' out for migration, attach, and developer-only duplication. Load copies global connection
' settings into the helper objects and sets the Demo, Blank, prefix and suffix strings. It then
' picks the SQL Server backup and data folders; every handler builds its dialog paths and its .mdf
' and .ldf paths from these. Each handler shows a frmStatus window while it calls clsNebula, and
' most check clsNebula.pbSuccess afterwards. When they succeed they rewrite the flags in
' CONFIG_HASHTABLE and save them to CONFIG_PATH. All handlers finish by calling sbrDataGuard,
' which uses the saved flags to enable or hide the buttons for the new state.
Imports System.ComponentModel
Imports System.Windows.Forms.LinkLabel
Imports BusinessSuite2.mdiBusinessSuite2

Public Class frmDatabaseManagement
    ''' <summary>
    ''' Helper objects used by this form only; sbrApplyOption gives clsEagle and clsMDI their
    ''' server, database and login, and clsNebula gets its connection details as arguments on each
    ''' call.
    ''' </summary>
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass
    ''''''''''''''''''''''''''''''''
    Dim MDI As New mdiBusinessSuite2
    ''''''''''''''''''''''''''''''''
    Dim dirBackupFile As String
    Dim sSysFileName As String
    Dim sSysDatabase As String
    ''' <summary>
    ''' Holds the SQL Server Data folder chosen on load, ending in a backslash; every .mdf and
    ''' _log.ldf path and the Removed\ and Duplicate\ subfolders are appended to it directly.
    ''' </summary>
    Dim dirLocalSQLData As String 'LIKE D:\Profile Program Files and Setting\
    ''' <summary>
    ''' Either "Demo" or empty; it is appended to DATABASE in file names, so with "Demo" the data
    ''' file is DATABASE &amp; "Demo.mdf", and it is also shown in dialog titles and prompts.
    ''' </summary>
    Dim sDemo As String
    ''' <summary>
    ''' Set to "Blank" only on the development host when SERVER_NAME names an instance;
    ''' btnDuplicateDB appends it to DATABASE to pick the database it detaches and attaches.
    ''' </summary>
    Dim sBlank As String
    ''' <summary>
    ''' Shown in dialogs and used as the first part of backup file names and filters; set on load.
    ''' </summary>
    Dim sFilePrefix As String
    ''' <summary>
    ''' Appended after sDemo in .mdf and .ldf names; it is only non-empty on the development host
    ''' with the default server.
    ''' </summary>
    Dim sDBFileSuffix As String

    ''' <summary>
    ''' Module-level holders for the latest message box answer; each handler sets them just before
    ''' it reads them.
    ''' </summary>
    Dim mbrYesNo As MsgBoxResult
    Dim mbrOkCancel As MsgBoxResult
    Dim ctlForm As Control, ctlContainer As Control
    Private Sub sbrVariable()
    End Sub
    ''' <summary>
    ''' Copies the global server, database, sa login and data settings into clsEagle and clsMDI.
    ''' Load calls it before sbrControlSetting because the tooltip lookup goes through these two
    ''' objects.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = "sa"
            .Password = SA_PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
        End With

        With clsMDI
            .ServerName = SERVER_NAME
            .Database = DATABASE
            .UserID = "sa"
            .Password = SA_PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With
    End Sub
    ''' <summary>
    ''' Starts the tooltip pass at the form's top-level controls; sbrScanControl handles any nested
    ''' controls.
    ''' </summary>
    Private Sub sbrControlSetting()
        ' Set tooltips for all control
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    ''' <summary>
    ''' Gives one control a tooltip and recurses into its children. Before it is set as the tooltip,
    ''' the help text from clsMDI.載幫助 for this form name and control name is passed through
    ''' clsEagle.譯句子.
    ''' </summary>
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlControl As Control = ctlAllControl

        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlControl.Name)))
        ' Array.IndexOf compares Type objects, so only controls whose exact type is listed in
        ' clsMDI.ContainerType are searched for children; a derived container type is not matched.
        If Array.IndexOf(clsMDI.ContainerType, ctlControl.GetType()) >= 0 Then
            For Each ctlContainer In ctlControl.Controls()
                sbrScanControl(ctlContainer) ' Recursive rotine to check in Panel
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs once when the form opens and sets every folder and name string that the button handlers
    ''' need, so none of them can run before it.
    ''' </summary>
    Private Sub frmDatabaseManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bDemo As Boolean
        ' Must come before the tooltip pass, which reads help text through clsEagle and clsMDI.
        sbrApplyOption()

        ' Tooltips are built only when the global SHOW_TOOL_TIP setting is on.
        If SHOW_TOOL_TIP Then sbrControlSetting()


        ' CStr on the "Name" setting gives the group box title, for example a name "Acme" gives
        ' "Acme Database".
        gbxDatabase.Text = CStr(CONFIG_HASHTABLE("Name")) & " Database"

        ' sDemo becomes "Demo" only when the Demo setting is true and the clsNebula.查句子含字 check
        ' finds a backslash in SERVER_NAME; with no backslash in the server name it stays empty
        ' even if Demo is on.
        bDemo = CONFIG_HASHTABLE("Demo")

        '確定是否demo database檔案
        If bDemo And clsNebula.查句子含字(SERVER_NAME, "\") Then
            sDemo = "Demo"
        Else
            sDemo = ""
        End If

        ' Defaults for every machine; only the development-host branch below changes the prefix
        ' and suffix or sets sBlank.
        sFilePrefix = "Business Suite 2"
        sDBFileSuffix = ""
        sBlank = ""

        ' The exact computer-name match selects the development layout; every other machine takes
        ' the Else branch and uses the NEBULA08 instance folders.
        If SystemInformation.ComputerName = "DEVHOST.example" Then
            If SERVER_NAME.IndexOf("\"c) = -1 Then '用預設的資料伺服器 - 2008
                sFilePrefix = "Nebula Data"
                sDBFileSuffix = "Nebula"
                ' A server name with no backslash gets the MSSQLSERVER instance folders and the
                ' "Nebula Data" prefix, so backup names start "Nebula Data" and data files end in
                ' "Nebula.mdf".
                dirBackupFile = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.MSSQLSERVER\MSSQL\Backup\"
                dirLocalSQLData = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.MSSQLSERVER\MSSQL\Data\"
            Else
                sBlank = "Blank"
                dirBackupFile = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Backup\"
                dirLocalSQLData = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Data\"
            End If
        Else
            ' On a 64-bit OS the instance folders are looked up under the x86 Program Files
            ' folder, and on a 32-bit OS under the plain Program Files folder.
            If Environment.Is64BitOperatingSystem Then
                dirBackupFile = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Backup\"
                dirLocalSQLData = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Data\"
            Else
                dirBackupFile = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Backup\"
                dirLocalSQLData = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Data\"
            End If
        End If
        ' Both folders are handed to clsNebula.檢增文件夾 at load, before btnRemoveData moves files
        ' into Removed\ or any dialog opens on the backup folder.
        clsNebula.檢增文件夾(dirLocalSQLData & "Removed\", True)
        clsNebula.檢增文件夾(dirBackupFile, True)
        
        ' Sets the buttons' enabled state for the flags as they are when the form opens.
        sbrDataGuard()
    End Sub
    Private Sub frmDatabaseManagement_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Takes this form's name out of the shared open-form list so the list no longer holds it
        ' after the form closes.
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub
    Private Sub lnkTutorial_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTutorial.LinkClicked
        Try
            ' The help URL is built from DOMAIN, PRODUCT_ID, PRODUCT_VERSION and topic 150; if
            ' Process.Start throws, the same address is shown so the user can open it by hand.
            Process.Start(DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=150")
        Catch ex As Exception
            MsgBox("Error while open Web Browser, please visit '" & DOMAIN & "/?ProductID=" & PRODUCT_ID & "&Version=" & PRODUCT_VERSION & "&TopicID=150' with other browser")
        End Try
    End Sub
    Private Sub cmnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Backs up the attached database to a .bak file the user chooses; it works only when the
    ''' "Database Attached" flag is set.
    ''' </summary>
    Private Sub btnBackupData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackupData.Click
        Dim frm As frmStatus

        If CONFIG_HASHTABLE("Database Attached") Then
            ' Disabling Cancel while the backup runs stops the user closing the form
            ' mid-operation; Finally always enables it again.
            btnCancel.Enabled = False
            frm = New frmStatus
            Try

                With SaveFileDialog1
                    .Reset()
                    .InitialDirectory = dirBackupFile
                    .Title = "Specifiy " & sFilePrefix & " backup file"
                    ' The suggested name is prefix, space, VERSION_NO, sDemo, underscore, then a
                    ' timestamp in "yMMddHH" format (year without century and no leading zero,
                    ' then two-digit month, day and 24-hour hour), and ".bak".
                    .FileName = sFilePrefix & " " & VERSION_NO & sDemo & "_" & Now.ToString("yMMddHH") & ".bak"
                    ' The filter lists only backups that start with the current prefix and
                    ' VERSION_NO; restore adds a second filter entry that matches any version.
                    .Filter = sFilePrefix & " " & VERSION_NO & " Backup|" & sFilePrefix & " " & VERSION_NO & "*.bak"
                    .FilterIndex = 1

                    ' Cancelling the file dialog or the OK/Cancel prompt leaves the database
                    ' untouched; the form only calls sbrDataGuard.
                    If .ShowDialog() = DialogResult.OK Then
                        mbrOkCancel = MsgBox("Backup " & sFilePrefix & " database to '" & .FileName & "'", MsgBoxStyle.OkCancel, "Backup Database")
                        If mbrOkCancel = MsgBoxResult.Ok Then
                            frm.Show("Backing up " & sFilePrefix & ", it may take several minutes, depend on database's size and media writing speed." & vbNewLine & " If facing Time-out error, try to Backup on harddisk then copy to the storage media to overcome it.", "Status", 0)
                            ' The backup runs on SERVER_NAME and DATABASE with the sa login;
                            ' clsNebula reports the result through pbSuccess and does not return a
                            ' value.
                            clsNebula.備份資料庫(SERVER_NAME, DATABASE, "sa", SA_PASSWORD, .FileName)
                            frm.Close()
                            ' If pbSuccess is false, no message appears here; only an exception
                            ' reaches the Catch and shows ex.Message.
                            If clsNebula.pbSuccess Then
                                MsgBox("Database for " & sFilePrefix & " successfully backup at '" & clsNebula.取文件夾路徑(.FileName) & "'", MsgBoxStyle.OkOnly, "Backup Database")
                            End If
                        End If
                    End If
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Backup Database")
            Finally
                ' Runs on success, failure and exception alike, so Cancel never stays disabled and
                ' the status window is always closed.
                btnCancel.Enabled = True
                frm.Close()
            End Try
        Else
            MsgBox("Database NOT found", MsgBoxStyle.OkOnly, "Backup Database")
        End If

        ' Runs even when no database was found, so the buttons match the current flags.
        sbrDataGuard()
    End Sub
    ''' <summary>
    ''' Restores or rebuilds the database from a .bak file. It needs a Paid or Trial license, and it
    ''' is refused only when the database is both in use and attached.
    ''' </summary>
    Private Sub btnRestoreData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreData.Click
        Dim frm As frmStatus

        If CStr(CONFIG_HASHTABLE("License")) = "Paid" Or CStr(CONFIG_HASHTABLE("License")) = "Trial" Then
            ' Not (A And B): a detached database can be rebuilt even if DATABASE_IN_USE is set,
            ' and an attached one can be restored only when it is not in use.
            If Not (DATABASE_IN_USE And CBool(CONFIG_HASHTABLE("Database Attached"))) Then
                btnCancel.Enabled = False
                frm = New frmStatus
                Try
                    With OpenFileDialog1
                        .Reset()
                        .InitialDirectory = dirBackupFile
                        .Title = "Open " & sFilePrefix & "'s " & Trim(sDemo & " backup file")
                        ' The first filter matches backups for this prefix and VERSION_NO; the
                        ' second matches any file named prefix, space, anything, ".bak".
                        .Filter = sFilePrefix & " " & VERSION_NO & " Backup|" & sFilePrefix & " " & VERSION_NO & "*.bak|All " & sFilePrefix & " Backup|" & sFilePrefix & " *.bak"
                        .FilterIndex = 1

                        If .ShowDialog() = DialogResult.OK Then
                            ' The wording depends on the current state: "Restore" when a database
                            ' is attached, "Rebuild" when none is.
                            If CONFIG_HASHTABLE("Database Attached") Then
                                mbrOkCancel = MsgBox("Use restore when database corrupt or storage device failed." & vbNewLine & _
                                                     "Restore existing database with '" & .FileName & "'", _
                                                     MsgBoxStyle.OkCancel, "Restore Database")
                            Else
                                mbrOkCancel = MsgBox("Rebuild database with '" & .FileName & "'", MsgBoxStyle.OkCancel, "Rebuild Database")
                            End If

                            If mbrOkCancel = MsgBoxResult.Ok Then
                                frm.Show("Restoring " & sFilePrefix & ", it may take several minutes, depend on database's size and media reading speed", "Status", 0)
                                ' After a successful restore the config flags are reset to the
                                ' attached state; if pbSuccess is false nothing is saved and no
                                ' message is shown.
                                clsNebula.還原資料庫(SERVER_NAME, DATABASE, "sa", SA_PASSWORD, .FileName)
                                If clsNebula.pbSuccess Then
                                    frm.Show("Update Configuration.", "Status", 1)
                                    ' These keys take the same values as after a successful copy
                                    ' or attach, so the other screens see a fully set-up,
                                    ' non-client install.
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "Client", "False")
                                    ' Demo is saved as "True" when either sDemo or sDBFileSuffix
                                    ' is non-empty, so on the development host with the default
                                    ' server a restore marks the install as Demo.
                                    If sDemo = "" And sDBFileSuffix = "" Then
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "Demo", "False")
                                    Else
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "Demo", "True")
                                    End If
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "Database Attached", "True")
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "User Setup", "True")
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "Initial Setup", "True")
                                    ' The hashtable is written back to CONFIG_PATH so the new
                                    ' flags also apply at the next start.
                                    clsNebula.存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)

                                    MsgBox("Database for " & sFilePrefix & "'s " & Trim(sDemo & " backup file") _
                                           & " successfully restore from '" & .FileName & "'", MsgBoxStyle.OkOnly, "Restore Database")

                                End If
                            End If
                        End If
                    End With
                Catch ex As Exception
                    ' A message containing the substring "currenctly in use" gets the restart
                    ' advice; any other failure shows the raw message.
                    If ex.Message.IndexOf("currenctly in use") >= 0 Then
                        MsgBox("Database failed to restore because it is currenctly in use." & vbNewLine & _
                               "Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again .", _
                               MsgBoxStyle.OkOnly, "Restore Database")
                    Else
                        MsgBox("Database failed to restore." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Restore Database")
                    End If
                Finally
                    btnCancel.Enabled = True
                    frm.Close()
                End Try

                ' Called only inside the license and in-use branch; the two refusal messages leave
                ' the buttons as they are.
                sbrDataGuard()
            Else
                MsgBox("Database is currenctly in use. Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again.", MsgBoxStyle.OkOnly, "Restore Database")
            End If
        Else
            MsgBox("Database Restoration only availble for Paid or Trial License", MsgBoxStyle.OkOnly, "Restore Database")
        End If
    End Sub
    ''' <summary>
    ''' Detaches the database, switches the config to client mode, and keeps the detached data file
    ''' in the Removed\ folder; it is refused while DATABASE_IN_USE is set.
    ''' </summary>
    Private Sub btnRemoveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveData.Click
        Dim frm As frmStatus

        If Not DATABASE_IN_USE Then
            mbrYesNo = MsgBox("Remove " & sFilePrefix & "'s " & Trim(sDemo & " database file") & vbNewLine & "Are you sure you want to continue?", _
                              MsgBoxStyle.YesNo, "Remove Database")
            If mbrYesNo = MsgBoxResult.Yes Then
                btnCancel.Enabled = False
                frm = New frmStatus
                Try
                    With clsNebula
                        frm.Show("Detach Database.", "Status", 0)
                        ' All later steps run only if the detach set pbSuccess; otherwise the user
                        ' sees the detach error and the config is not changed.
                        .脫離資料庫(SERVER_NAME, DATABASE, "sa", SA_PASSWORD)
                        If .pbSuccess Then
                            ' Client true with every setup flag false is the same detached state
                            ' that btnCopyDatabase saves after a successful detach.
                            .維散列表(CONFIG_HASHTABLE, "Client", "True")
                            .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                            .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                            .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                            .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")
                            .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)

                            '將系統檔案和檔案類型發出貨款散列表（刪除數據並重建）
                            If IO.File.Exists(PARAMETER_PATH) Then
                                ' The parameter file is deleted, then the table is read back from
                                ' that same path through clsNebula and written out again; this
                                ' only happens if the file existed.
                                IO.File.Delete(PARAMETER_PATH)
                                PARAMETER_HASHTABLE = .開二元檔至散列表(PARAMETER_PATH, True)
                                .存散列表至二元檔(PARAMETER_PATH, PARAMETER_HASHTABLE, True)
                            End If

                            '保留刪除的資料庫
                            frm.Show("Retain Removed Database.", "Status", 0)
                            ' The data file is moved from the data folder into Removed\ under the
                            ' same name, for example DATABASE & "Demo.mdf" when sDemo is "Demo",
                            ' so it can be recovered later.
                            .檢移和取代文件(dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & ".mdf", dirLocalSQLData & "Removed\" & DATABASE & sDemo & sDBFileSuffix & ".mdf", True)
                            ' The matching log file, named with "_log.ldf", is deleted if it
                            ' exists and is not kept.
                            If IO.File.Exists(dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & "_log.ldf") Then IO.File.Delete(dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & "_log.ldf")
                            ' The success message depends on pbSuccess after the file move, not
                            ' after the detach.
                            If .pbSuccess Then
                                MsgBox("Database successfully removed.", MsgBoxStyle.OkOnly, "Remove Database")
                            End If

                        Else
                            MsgBox("Error while detaching database.", MsgBoxStyle.OkOnly, "Remove Database")
                        End If
                    End With
                Catch ex As Exception
                    If ex.Message.IndexOf("currenctly in use") >= 0 Then
                        MsgBox("Database failed to remove because it is currenctly in use." & vbNewLine & _
                               "Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again.", MsgBoxStyle.OkOnly, "Remove Database")
                    Else
                        MsgBox("Database failed to remove." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Remove Database")
                    End If
                Finally
                    btnCancel.Enabled = True
                    frm.Close()
                End Try
            End If
        Else
            MsgBox("Database is currenctly in use. Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again.", MsgBoxStyle.OkOnly, "Remove Database")
        End If

        sbrDataGuard()
    End Sub
    ''' <summary>
    ''' Detaches the database, copies its data file to the user's Documents folder for migration,
    ''' and attaches it again. It needs a Paid license and the database must not be in use.
    ''' </summary>
    Private Sub btnCopyDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyDatabase.Click
        Dim frm As frmStatus
        Dim bChangeStatus As Boolean

        If CStr(CONFIG_HASHTABLE("License")) = "Paid" Then
            If Not DATABASE_IN_USE Then
                mbrYesNo = MsgBox("Copy " & sFilePrefix & "'s " & Trim(sDemo & " Database to " & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\, for migration purpose."), _
                                  MsgBoxStyle.YesNo, "Copy Database")
                If mbrYesNo = MsgBoxResult.Yes Then
                    With clsNebula
                        btnCancel.Enabled = False
                        frm = New frmStatus
                        Try
                            frm.Show("Detach Database.", "Status", 0)
                            ' The copy and reattach steps run even if the detach does not set
                            ' pbSuccess; in that case only the config update below is skipped.
                            .脫離資料庫(SERVER_NAME, DATABASE, "sa", SA_PASSWORD)
                            ' Saving the detached state first means that if the copy or attach
                            ' throws, the stored config already shows no database attached.
                            If .pbSuccess Then
                                bChangeStatus = True
                                .維散列表(CONFIG_HASHTABLE, "Client", "True")
                                .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                                .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                                .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                                .維散列表(CONFIG_HASHTABLE, "Initial Setup", "False")
                                .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                            End If

                            frm.Show("Copy Database.", "Status", 0)
                            ' The Documents copy keeps the data file's own name, including sDemo
                            ' and sDBFileSuffix, and replaces any file of that name already there.
                            .檢抄和取代文件(dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & ".mdf", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & DATABASE & sDemo & sDBFileSuffix & ".mdf", True)

                            frm.Show("Attach Database.", "Status", 0)
                            ' The same file is attached again from the data folder. The final
                            ' message and the return to the attached flags depend only on this
                            ' attach.
                            .附著資料庫(SERVER_NAME, DATABASE, dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & ".mdf", "sa", SA_PASSWORD)
                            If .pbSuccess Then
                                .維散列表(CONFIG_HASHTABLE, "Client", "False")
                                ' Unlike restore, only sDemo decides the saved Demo value here.
                                If sDemo = "" Then
                                    .維散列表(CONFIG_HASHTABLE, "Demo", "False")
                                Else
                                    .維散列表(CONFIG_HASHTABLE, "Demo", "True")
                                End If
                                .維散列表(CONFIG_HASHTABLE, "Database Attached", "True")
                                .維散列表(CONFIG_HASHTABLE, "User Setup", "True")
                                .維散列表(CONFIG_HASHTABLE, "Initial Setup", "True")
                                .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                                MsgBox("Database successfully copied.", MsgBoxStyle.OkOnly, "Copy Database")
                            Else
                                MsgBox("Database failed to copy.", MsgBoxStyle.OkOnly, "Copy Database")
                            End If
                        Catch ex As Exception
                            If ex.Message.IndexOf("currenctly in use") >= 0 Then
                                MsgBox("Database failed to copy because it is currenctly in use." & vbNewLine & _
                                       "Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again .", MsgBoxStyle.OkOnly, "Copy Database")
                            Else
                                MsgBox("Database failed to copy." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Copy Database")
                            End If
                        Finally
                            btnCancel.Enabled = True
                            frm.Close()
                        End Try
                        ' Runs after the Try block whatever the outcome, so buttons follow the
                        ' flags saved in the steps above.
                        sbrDataGuard()
                    End With
                End If
            Else
                MsgBox("Database is currenctly in use. Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again.", MsgBoxStyle.OkOnly, "Copy Database")
            End If
        Else
            MsgBox("Database Copy only availble for Paid License", MsgBoxStyle.OkOnly, "Copy Database")
        End If
    End Sub

    ''' <summary>
    ''' Copies a user-selected .mdf into the data folder and attaches it; it needs a Paid license.
    ''' </summary>
    Private Sub btnAttachDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttachDatabase.Click
        Dim frm As frmStatus

        If CStr(CONFIG_HASHTABLE("License")) = "Paid" Then
            mbrYesNo = MsgBox("Attach " & sFilePrefix & "'s " & Trim(sDemo & " database file"), MsgBoxStyle.YesNo, "Attach Database")
            If mbrYesNo = MsgBoxResult.Yes Then
                With OpenFileDialog1
                    .Reset()
                    .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\"
                    .Title = "Attach " & sFilePrefix & "'s " & Trim(sDemo & " database file")
                    ' The suggested and filtered name omits sDBFileSuffix, while the copy below
                    ' adds it, so on the development host the source name differs from the name
                    ' the check accepts.
                    .FileName = DATABASE & sDemo & ".mdf"
                    .Filter = sFilePrefix & "'s Database File|" & DATABASE & sDemo & ".mdf"
                    .FilterIndex = 0
                    If .ShowDialog() = DialogResult.OK Then
                        ' The chosen path's last backslash-separated part must equal DATABASE &
                        ' sDemo & ".mdf", for example "X\DATABASE.mdf" matches when sDemo is
                        ' empty; any other file is rejected with a message.
                        If clsNebula.取最後資料(.FileName, "\"c) = DATABASE & sDemo & ".mdf" Then
                            btnCancel.Enabled = False
                            frm = New frmStatus
                            Try
                                frm.Show("Copy Database.", "Status", 0)
                                ' Copies from the chosen file's folder into the data folder and
                                ' replaces any existing file, so a live file of the same name
                                ' there is overwritten.
                                clsNebula.檢抄和取代文件(clsNebula.取文件夾路徑(.FileName) & DATABASE & sDemo & sDBFileSuffix & ".mdf", dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & ".mdf", True)

                                frm.Show("Attach Database.", "Status", 0)
                                ' On success the database user is updated and the config is
                                ' switched to the attached state; on failure no flags change.
                                clsNebula.附著資料庫(SERVER_NAME, DATABASE, dirLocalSQLData & DATABASE & sDemo & sDBFileSuffix & ".mdf", "sa", SA_PASSWORD)
                                If clsNebula.pbSuccess Then
                                    frm.Show("Update User Account.", "Status", 0)
                                    ' The server name passed here is the local computer name
                                    ' followed by INSTANCE_NAME, not SERVER_NAME, and the account
                                    ' is USER_ID.
                                    clsNebula.改資料庫用戶(SystemInformation.ComputerName & INSTANCE_NAME, DATABASE, "sa", SA_PASSWORD, USER_ID)

                                    frm.Show("Update Configuration.", "Status", 0)
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "Client", "False")
                                    If sDemo = "" Then
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "Demo", "False")
                                    Else
                                        clsNebula.維散列表(CONFIG_HASHTABLE, "Demo", "True")
                                    End If
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "Database Attached", "True")
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "User Setup", "True")
                                    clsNebula.維散列表(CONFIG_HASHTABLE, "Initial Setup", "True")
                                    clsNebula.存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
                                    MsgBox("Database successfully attached.", MsgBoxStyle.OkOnly, "Attach Database")
                                Else
                                    MsgBox("Database failed to attach.", MsgBoxStyle.OkOnly, "Attach Database")
                                End If
                            Catch ex As Exception
                                MsgBox("Database failed to attach." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Attach Database")
                            Finally
                                btnCancel.Enabled = True
                                frm.Close()
                            End Try
                        Else
                            MsgBox(clsNebula.取最後資料(.FileName, "\"c) & " not belong to " & sFilePrefix & ".", MsgBoxStyle.OkOnly, "Attach Database")
                        End If
                    End If
                End With
                ' Runs after any answer to the file dialog, but not when the first Yes/No prompt
                ' is answered No.
                sbrDataGuard()
            End If
        Else
            MsgBox("Database Attach only availble for Paid License", MsgBoxStyle.OkOnly, "Attach Database")
        End If
    End Sub
    '對於開發者而已
    Private Sub btnDuplicateDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicateDB.Click
        ' Developer button, shown only when DESIGN and EXCLUSIVE are set. It detaches DATABASE &
        ' sBlank, copies its data file into Duplicate\, and attaches it again with no confirmation
        ' prompt.
        Dim frm As frmStatus

        frm = New frmStatus
        Try
            With clsNebula
                frm.Show("Detach Database.", "Status", 0)
                ' sBlank picks the database name, while the file path uses sDBFileSuffix, so the
                ' detached database and the copied file are named independently.
                .脫離資料庫(SERVER_NAME, DATABASE & sBlank, "sa", SA_PASSWORD)
                frm.Show("Copy Database to " & dirLocalSQLData & "Duplicate\", "Status", 0)
                ' This copy replaces any older file with the same name in Duplicate\.
                .檢抄和取代文件(dirLocalSQLData & DATABASE & sDBFileSuffix & ".mdf", dirLocalSQLData & "Duplicate\" & DATABASE & sDBFileSuffix & ".mdf", True)
                frm.Show("Attach Database.", "Status", 0)
                .附著資料庫(SERVER_NAME, DATABASE & sBlank, dirLocalSQLData & DATABASE & sDBFileSuffix & ".mdf", "sa", SA_PASSWORD)
                frm.Close()
                MsgBox("Database successfully duplicated.", MsgBoxStyle.OkOnly, "Duplicate Operational Database")
            End With
        Catch ex As Exception
            ' Cancel is not disabled here, and the status window is closed on each path: after the
            ' attach on success, and here on failure.
            If ex.Message.IndexOf("currenctly in use") >= 0 Then
                MsgBox("Blank Database failed to duplicate because it is currenctly in use." & vbNewLine & _
                       "Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again .", MsgBoxStyle.OkOnly, "Duplicate Operational Database")
            Else
                MsgBox("Blank Database failed to duplicate." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Duplicate Operational Database")

            End If
            frm.Close()
        End Try

        sbrDataGuard()
    End Sub
    ''' <summary>
    ''' Developer button that detaches DATABASE, copies DATABASE &amp; "Demo.mdf" into Duplicate\,
    ''' and attaches it again as DATABASE.
    ''' </summary>
    Private Sub btnDuplicateDemoDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicateDemoDB.Click
        Dim frm As frmStatus

        ' The Yes/No prompt is the only guard; answering No skips the whole operation, including
        ' sbrDataGuard.
        mbrYesNo = MsgBox("DELETE own device at Device table before duplicate Demo Database." & vbNewLine & "Already deleted?", MsgBoxStyle.YesNo, "Duplicate Demo Database")
        If mbrYesNo = MsgBoxResult.Yes Then
            frm = New frmStatus
            Try
                With clsNebula
                    frm.Show("Detach Demo Database.", "Status", 0)
                    .脫離資料庫(SERVER_NAME, DATABASE, "sa", SA_PASSWORD)
                    frm.Show("Copy Demo Database to " & dirLocalSQLData & "Duplicate\", "Status", 0)
                    ' The file name is fixed to the Demo form and does not use sDemo or
                    ' sDBFileSuffix, so it is the same whatever the Demo setting.
                    .檢抄和取代文件(dirLocalSQLData & DATABASE & "Demo.mdf", dirLocalSQLData & "Duplicate\" & DATABASE & "Demo.mdf", True)
                    frm.Show("Attach Demo Database.", "Status", 0)
                    .附著資料庫(SERVER_NAME, DATABASE, dirLocalSQLData & DATABASE & "Demo.mdf", "sa", SA_PASSWORD)
                    frm.Close()
                    MsgBox("Demo Database successfully duplicated.", MsgBoxStyle.OkOnly, "Duplicate Demo Database")
                End With
            Catch ex As Exception
                If ex.Message.IndexOf("currenctly in use") >= 0 Then
                    MsgBox("Demo Database failed to duplicate because it is currenctly in use." & vbNewLine & _
                           "Ensure nobody is access the database, restart Business Suite (immediate login exclusively after restart) and try again .", MsgBoxStyle.OkOnly, "Duplicate Demo Database")
                Else
                    MsgBox("Demo Database failed to duplicate." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Duplicate Demo Database")
                End If
                frm.Close()
            End Try
            sbrDataGuard()
        End If
    End Sub
    ''' <summary>
    ''' While Cancel is disabled during an operation, the user has to wait for Finally to enable it
    ''' again.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Sets button states from the saved flags. Load and every operation call it last, so the form
    ''' always reflects the state that was stored.
    ''' </summary>
    Private Sub sbrDataGuard()
        ' Attached: backup is on, copy follows EXCLUSIVE, attach is off. Detached: backup and copy
        ' are off and attach follows EXCLUSIVE.
        If CONFIG_HASHTABLE("Database Attached") Then
            btnBackupData.Enabled = True
            btnCopyDatabase.Enabled = EXCLUSIVE
            btnAttachDatabase.Enabled = False
        Else
            btnBackupData.Enabled = False
            btnCopyDatabase.Enabled = False
            btnAttachDatabase.Enabled = EXCLUSIVE
        End If

        ' Both the migration group and restore depend only on EXCLUSIVE, whatever the attached
        ' state.
        gbxMigrate.Enabled = EXCLUSIVE

        btnRestoreData.Enabled = EXCLUSIVE
        ' Remove needs the attached flag and a data file named DATABASE & sDemo & ".mdf"; this
        ' name omits sDBFileSuffix, so on the development host with the default server the file
        ' check fails and Remove stays off.
        If CBool(CONFIG_HASHTABLE("Database Attached")) And IO.File.Exists(dirLocalSQLData & DATABASE & sDemo & ".mdf") Then
            btnRemoveData.Enabled = EXCLUSIVE
        Else
            btnRemoveData.Enabled = False
        End If

        ' In design mode the two duplicate buttons appear only when EXCLUSIVE is set, and Attach
        ' is enabled whatever the checks above decided.
        If DESIGN Then
            btnDuplicateDB.Visible = EXCLUSIVE
            btnDuplicateDemoDB.Visible = EXCLUSIVE
            btnAttachDatabase.Enabled = True
        End If
    End Sub

End Class
