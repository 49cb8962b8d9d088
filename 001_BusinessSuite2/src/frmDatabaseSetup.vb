Imports System.ComponentModel
Imports System.IO
Imports BusinessSuite2.mdiBusinessSuite2

''' <summary>
''' File ▸ Database Setup, also opened by the first run and whenever the configuration says the
''' engine, logins, database or user are not set up. Setup works on the local instance
''' (ComputerName &amp; INSTANCE_NAME) as sa: the sa password and the program's login, the shipped
''' database (Database\*.sql beside the program, run batch by batch), the database user and its
''' rights. Each step runs only when its check fails, so Setup can be run again. The outcome is
''' written to CONFIG_HASHTABLE under the keys sbrUpdateConfiguration reads, and saved.
''' </summary>
Public Class frmDatabaseSetup
    Dim clsEagle As New EagleClass
    Dim clsNebula As New NebulaClassLibrary.NebulaClass
    Dim clsMDI As New clsMDIClass

    ''' <summary>
    ''' Name of the local instance, set once on load. Every probe and setup call on this form uses
    ''' it.
    ''' </summary>
    Dim sServerName As String
    Dim ctlForm As Control, ctlContainer As Control

    ''' <summary>
    ''' Connects clsEagle and clsMDI to DATABASE on the local instance as sa. It must run after
    ''' sServerName is set, which is why Load sets the name first.
    ''' </summary>
    Private Sub sbrApplyOption()
        With clsEagle
            .ServerName = sServerName
            .Database = DATABASE
            .UserID = "sa"
            .Password = SA_PASSWORD
            .APPLICATION_DATA_DIRECTORY = APPLICATION_DATA_DIRECTORY
        End With

        With clsMDI
            .ServerName = sServerName
            .Database = DATABASE
            .UserID = "sa"
            .Password = SA_PASSWORD
            .HelpTipDataSet = HELPTIP_DATASET
        End With
    End Sub
    Private Sub sbrControlSetting()
        ' Set tooltips for all control
        For Each ctlForm In Me.Controls
            sbrScanControl(ctlForm)
        Next
    End Sub
    Private Sub sbrScanControl(ByVal ctlAllControl As Control)
        Dim ctlControl As Control = ctlAllControl

        ToolTip1.SetToolTip(ctlAllControl, clsEagle.譯句子(clsMDI.載幫助(Me.Name, ctlControl.Name)))
        If Array.IndexOf(clsMDI.ContainerType, ctlControl.GetType()) >= 0 Then
            For Each ctlContainer In ctlControl.Controls()
                ' Sets the tooltip of one control, then descends into its children only when its
                ' exact type is listed in clsMDI.ContainerType. Array.IndexOf compares Type
                ' objects, so a class derived from a listed container is not descended into.
                sbrScanControl(ctlContainer) ' Recursive rotine to check in Panel
            Next
        End If
    End Sub

    Private Sub frmDatabaseSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' For example, a computer named PC1 with an INSTANCE_NAME of "\SQL" gives "PC1\SQL". The
        ' same text is shown in infServerName.
        sServerName = SystemInformation.ComputerName & INSTANCE_NAME
        sbrApplyOption()

        If SHOW_TOOL_TIP Then sbrControlSetting()

        infServerName.Text = "Server Name: " & sServerName
        ' Shows the saved configuration before any step runs, so on a machine already set up the
        ' Setup button starts disabled.
        sbrDataGuard()
    End Sub
    Private Sub frmDatabaseSetup_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        FORM_OPEN_ARRAYLIST.Remove(Me.Name)
    End Sub

    ''' <summary>
    ''' Each step below probes first and acts only when the probe fails. A Return or a thrown error
    ''' still passes through Finally, which re-enables Cancel and lets sbrDataGuard decide whether
    ''' Setup comes back.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim frm As New frmStatus

        btnSetup.Enabled = False
        btnCancel.Enabled = False
        Try
            With clsNebula
                ' Nothing else can run without the engine, so the click ends here and the
                ' configuration is left as it was.
                If Not .檢已安裝場合_是視窗行政官(INSTANCE_NAME) Then
                    MsgBox("Database Engine not found, please install SQL Server 2008 R2 with instance name '" & INSTANCE_NAME.Trim("\"c) & "' before setup.", MsgBoxStyle.Critical, "Database Setup")
                    Return
                End If

                frm.Show("Connect Database Engine.", "Status", 0)
                ' Connects to master as sa. On failure the click stops here and the library's
                ' psMessage is appended to the message.
                If Not .檢已安裝和啟動資料庫引擎(sServerName, "master", "sa", SA_PASSWORD) Then
                    frm.Close()
                    MsgBox("SQL Server NOT start." & vbNewLine & .psMessage, MsgBoxStyle.Critical, "Database Setup")
                    Return
                End If

                ' These properties are set before the lookups below that are passed only a login
                ' or user name. Database is switched to DATABASE just before the user lookup.
                .ServerName = sServerName
                .Database = "master"
                .LoginName = "sa"
                .Password = SA_PASSWORD
                If Not .檢登陸入設定已完成(sServerName, "master", "sa", SA_PASSWORD) Then
                    frm.Show("Setup Login.", "Status", 0)
                    ' Called with SA_PASSWORD as the current password and as both new-password
                    ' arguments.
                    .改場合登入密碼(sServerName, "sa", SA_PASSWORD, "sa", SA_PASSWORD, SA_PASSWORD)
                    ' The program's login USER_ID is added only when the lookup finds none, so
                    ' running Setup again does not add it twice.
                    If Not .查有場合登入(USER_ID) Then .增場合登入(sServerName, "sa", SA_PASSWORD, USER_ID, PASSWORD)
                End If

                ' Scripts run only when the database is not attached. An error that is not an
                ' already-exists message reaches the Catch below, and any batches already run stay
                ' applied.
                If Not .檢已附著資料庫(sServerName, DATABASE, "sa", SA_PASSWORD) Then
                    frm.Show("Install Database.", "Status", 0)
                    sbrInstallDatabase()
                End If

                ' Probed with the program's own USER_ID and PASSWORD, so this passes only when
                ' that login can already reach DATABASE.
                If Not .檢資料庫使用許可(sServerName, DATABASE, USER_ID, PASSWORD) Then
                    frm.Show("Setup User.", "Status", 0)
                    .Database = DATABASE
                    If Not .查有資料庫用戶(USER_ID) Then .增資料庫用戶(sServerName, DATABASE, "sa", SA_PASSWORD, USER_ID)
                    ' Both the DataReader and the DataWriter role are granted each time this block
                    ' runs.
                    .增資料庫使用權(sServerName, DATABASE, "sa", SA_PASSWORD, USER_ID, NebulaClassLibrary.NebulaClass.eDatabaseRole.DataReader)
                    .增資料庫使用權(sServerName, DATABASE, "sa", SA_PASSWORD, USER_ID, NebulaClassLibrary.NebulaClass.eDatabaseRole.DataWriter)
                End If
            End With

            ' Reached only when every step ended without an error. After a failure, the saved
            ' configuration and the check boxes keep their earlier values.
            frm.Show("Update Configuration.", "Status", 0)
            sbrUpdateConfiguration()
            frm.Close()

            ' The values are the strings "True" or "False", which CBool reads. "User Setup" can be
            ' "True" only in the attached branch, and "Login Setup" only in the engine branch of
            ' sbrUpdateConfiguration, so both together mean all four probes passed.
            If CBool(CONFIG_HASHTABLE("Login Setup")) And CBool(CONFIG_HASHTABLE("User Setup")) Then
                MsgBox("Database successfully setup.", MsgBoxStyle.OkOnly, "Database Setup")
            Else
                MsgBox("Database setup incomplete, please try again.", MsgBoxStyle.Exclamation, "Database Setup")
            End If
        Catch ex As Exception
            frm.Close()
            MsgBox("Database failed to setup." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Database Setup")
        Finally
            frm.Close()
            btnCancel.Enabled = True
            sbrDataGuard()
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs every Database\*.sql beside the program in file-name order, batch by batch (a line
    ''' holding only GO ends a batch). A batch creating the database runs on master, the others
    ''' on DATABASE. An object, login or user that already exists is passed over.
    ''' </summary>
    Private Sub sbrInstallDatabase()
        Dim aFile() As String
        Dim dirScript As String = PROGRAM_DIRECTORY & "Database\"

        ' A missing folder, or a folder with no .sql files, throws here; btnSetup_Click shows the
        ' message.
        If Not Directory.Exists(dirScript) Then Throw New DirectoryNotFoundException("Database script not found at '" & dirScript & "'")
        aFile = Directory.GetFiles(dirScript, "*.sql")
        If aFile.Length = 0 Then Throw New FileNotFoundException("Database script not found at '" & dirScript & "'")
        ' Ordinal order on the full paths: 01_Schema.sql runs before 02_Data.sql, but 10_X.sql
        ' runs before 2_Y.sql, and capital letters sort before lowercase ones.
        Array.Sort(aFile, StringComparer.Ordinal)

        For Each pathScript As String In aFile
            For Each sBatch As String In fxSplitBatch(clsNebula.開文件檔至字串(pathScript, NebulaClassLibrary.NebulaClass.ePOP.THROW_EX))
                ' The match ignores case and may fall anywhere in the batch text. A batch holding
                ' CREATE DATABASE runs on master, since DATABASE may not exist before that batch.
                If sBatch.ToUpper.IndexOf("CREATE DATABASE") >= 0 Then
                    clsEagle.Database = "master"
                Else
                    clsEagle.Database = DATABASE
                End If
                Try
                    clsEagle.執行SQL碼(sBatch)
                Catch ex As Exception
                    ' Matched on the message text, with case counted. Any other error stops the
                    ' whole install, with the script's file name put before the message.
                    If ex.Message.IndexOf("already exists") < 0 Then
                        Throw New Exception(clsNebula.取路徑文件名(pathScript) & ": " & ex.Message, ex)
                    End If
                End Try
            Next
        Next
        ' Puts clsEagle back on DATABASE after the last batch, which may have switched it to
        ' master.
        clsEagle.Database = DATABASE
    End Sub

    Private Function fxSplitBatch(ByVal sScript As String) As ArrayList
        Dim alBatch As New ArrayList
        Dim sbBatch As New System.Text.StringBuilder
        Dim bStatement As Boolean

        ' CRLF is turned into LF first, so both kinds of line ending split the same way. Each kept
        ' line is joined again with CRLF.
        For Each sLine As String In sScript.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            ' A line holding only GO closes the batch, in any case and with surrounding spaces.
            ' "GO 5" is not a separator and stays in the batch text.
            If sLine.Trim.ToUpper = "GO" Then
                If bStatement Then alBatch.Add(sbBatch.ToString)
                sbBatch = New System.Text.StringBuilder
                bStatement = False
            Else
                sbBatch.Append(sLine & vbCrLf)
                ' A batch counts only once it has a line that is neither blank nor a -- comment.
                ' For the lines "-- note", "GO", "CREATE TABLE T (A int)", "GO", the first batch
                ' is dropped and one batch is returned.
                If sLine.Trim <> "" And Not sLine.Trim.StartsWith("--") Then bStatement = True
            End If
        Next
        ' Text after the last GO is kept when it holds a statement, so a script with no GO at all
        ' gives one batch.
        If bStatement Then alBatch.Add(sbBatch.ToString)
        Return alBatch
    End Function

    ''' <summary>
    ''' The same probes and keys as mdiBusinessSuite2.sbrUpdateConfiguration, on the local
    ''' instance: "Client" is False only when the database is attached. Saved to CONFIG_PATH.
    ''' </summary>
    Private Sub sbrUpdateConfiguration()
        With clsNebula
            If .檢已安裝場合_是視窗行政官(INSTANCE_NAME) Then
                .維散列表(CONFIG_HASHTABLE, "Database Engine Installed", "True")
                ' Probed as sa on master. "Client" depends only on whether DATABASE is attached.
                .維散列表(CONFIG_HASHTABLE, "Login Setup", .檢登陸入設定已完成(sServerName, "master", "sa", SA_PASSWORD).ToString)

                If .檢已附著資料庫(sServerName, DATABASE, "sa", SA_PASSWORD) Then
                    .維散列表(CONFIG_HASHTABLE, "Database Attached", "True")
                    .維散列表(CONFIG_HASHTABLE, "User Setup", .檢資料庫使用許可(sServerName, DATABASE, USER_ID, PASSWORD).ToString)
                    .維散列表(CONFIG_HASHTABLE, "Client", "False")
                Else
                    .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                    .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                    .維散列表(CONFIG_HASHTABLE, "Client", "True")
                End If
            Else
                .維散列表(CONFIG_HASHTABLE, "Database Engine Installed", "False")
                .維散列表(CONFIG_HASHTABLE, "Login Setup", "False")
                .維散列表(CONFIG_HASHTABLE, "Database Attached", "False")
                .維散列表(CONFIG_HASHTABLE, "User Setup", "False")
                .維散列表(CONFIG_HASHTABLE, "Client", "True")
            End If

            .存散列表至二元檔(CONFIG_PATH, CONFIG_HASHTABLE, True)
        End With
    End Sub

    ''' <summary>
    ''' The check boxes show the configuration; Setup stays available until every step is done.
    ''' </summary>
    Private Sub sbrDataGuard()
        ' A key missing from CONFIG_HASHTABLE reads as Nothing, which CBool turns into False, so
        ' its box shows unchecked.
        chkDatabaseEngine.Checked = CBool(CONFIG_HASHTABLE("Database Engine Installed"))
        chkLoginSetup.Checked = CBool(CONFIG_HASHTABLE("Login Setup"))
        chkDatabaseAttached.Checked = CBool(CONFIG_HASHTABLE("Database Attached"))
        chkUserSetup.Checked = CBool(CONFIG_HASHTABLE("User Setup"))

        ' For example, with engine, login and database checked but user unchecked, Setup is
        ' enabled. Once all four are checked it is disabled.
        btnSetup.Enabled = Not (chkDatabaseEngine.Checked And chkLoginSetup.Checked And chkDatabaseAttached.Checked And chkUserSetup.Checked)
    End Sub

End Class
