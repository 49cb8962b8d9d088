' Administers SQL Server databases through shared class state. Each public method builds a
' connection string, runs one fixed statement or stored procedure, and records the outcome in
' pbSuccess and psMessage. Every method follows the same path: clear pbSuccess, pick Windows
' integrated security when the admin user ID is blank (Nothing also compares equal to "" in VB) or
' a SQL login otherwise, store the string in sConnection, then open, execute and close in Finally.
' On failure psMessage gets a failure text and the exception is rethrown, so callers get both. No
' method depends on an earlier call, though each overwrites sConnection.
Imports System.Data.SqlClient
Partial Public Class NebulaClass
    ''' <summary>
    ''' Removes sLoginName from the fixed database role that EagleAccess selects. Unlike the other
    ''' methods, it connects with sDatabaseName as the initial catalog, because role membership is
    ''' defined inside that database.
    ''' </summary>
    Public Sub 刪資料庫使用權(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                                  ByVal sAdminUserID As String, ByVal sAdminPassword As String, _
                                  ByVal sLoginName As String, ByVal EagleAccess As eDatabaseRole) '2014.09.23 ver#1.1.22
        ' pbSuccess is reset first, so after any exception it is left False for the caller.
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; DataBase =" & sDatabaseName & _
                                      ";Integrated Security=SSPI; Trusted_Connection=yes; " 'ch#2.2.9
        Else
            ' SqlConnectionStringBuilder quotes each value as needed, so a password that holds a
            ' semicolon stays one value.
            sConnection = (New SqlConnectionStringBuilder With {.DataSource = sServerInstanceName, .InitialCatalog = sDatabaseName, _
                                    .UserID = sAdminUserID, _
                                    .Password = sAdminPassword}).ConnectionString 'ch#2.2.9
        End If
        Dim dbcn As New SqlConnection(sConnection)
        Dim sSQL As String = ""
        ' Each case maps to a fixed role name written as a literal, since sp_droprolemember takes
        ' the role as text. An enum value not listed here leaves sSQL empty, so executing it fails
        ' and the catch path reports the drop as failed.
        Select Case EagleAccess
            Case eDatabaseRole.DataReader
                sSQL = "EXEC sp_droprolemember 'db_datareader', @LoginName"
            Case eDatabaseRole.DenyDataReader
                sSQL = "EXEC sp_droprolemember 'db_denydatareader', @LoginName"
            Case eDatabaseRole.DataWriter
                sSQL = "EXEC sp_droprolemember 'db_datawriter', @LoginName"
            Case eDatabaseRole.DenyDataWriter
                sSQL = "EXEC sp_droprolemember 'db_denydatawriter', @LoginName"
            Case eDatabaseRole.SecurityAdmin
                sSQL = "EXEC sp_droprolemember 'db_securityadmin', @LoginName"
            Case eDatabaseRole.AccessAdmin
                sSQL = "EXEC sp_droprolemember 'db_accessadmin', @LoginName"
        End Select
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        ' The login name is passed as a parameter rather than spliced into the SQL text, so quotes
        ' in it cannot change the statement.
        dbCommand.Parameters.AddWithValue("@LoginName", sLoginName)
        Try
            dbcn.Open()
            dbCommand.ExecuteNonQuery()
            ' The message uses the enum member's name. For example, DataWriter and login "bob"
            ' give: 'DataWriter' role successfully dropped from 'bob'.
            psMessage = "'" & EagleAccess.ToString & "' role successfully dropped from '" & sLoginName & "'"
            pbSuccess = True
        Catch Err As Exception
            psMessage = "'" & EagleAccess.ToString & "' role fail to drop from '" & sLoginName & "'"
            ' The failure text is stored before rethrowing, so a caller that catches the exception
            ' can still read psMessage.
            Throw Err
        Finally
            ' Finally closes the connection on both the success and the rethrow path.
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Attaches one database file under the name sDatabaseName. pathDatabaseFile is opened by the
    ''' SQL Server service, so the path must be valid on the server machine.
    ''' </summary>
    Public Sub 附著資料庫(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                               ByVal pathDatabaseFile As String, ByVal sAdminUserID As String, _
                               ByVal sAdminPassword As String) 'ch#1.6.4
        pbSuccess = False
        ' No catalog is named here, so the session opens in the login's default database rather
        ' than in the database being attached.
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; " 'ch#1.7.1 'ch#2.2.9
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                      "; Password=" & sAdminPassword & "; " 'ch#1.5.1 'ch#2.2.9
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' Both the new database name and the file path go in as parameters to the procedure, so
        ' neither needs quoting.
        Dim sSQL As String = "EXEC sp_attach_single_file_db @dbname = @DatabaseName, @physname = @DatabaseFile"  'ch#1.7.1
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        dbCommand.Parameters.AddWithValue("@DatabaseName", sDatabaseName)
        dbCommand.Parameters.AddWithValue("@DatabaseFile", pathDatabaseFile)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            psMessage = "'" & sDatabaseName & "' successfully attached to " & sServerInstanceName
            pbSuccess = True
        Catch Err As Exception
            psMessage = "'" & sDatabaseName & "' fail to attached to " & sServerInstanceName
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Detaches sDatabaseName from the instance. sp_detach_db fails if other sessions are still
    ''' using the database, and that error reaches the caller through the rethrow.
    ''' </summary>
    Public Sub 脫離資料庫(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                             ByVal sAdminUserID As String, ByVal sAdminPassword As String) 'ch#1.6.4
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; " 'ch#1.7.1 'ch#2.2.9
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                     "; Password=" & sAdminPassword & "; " 'ch#2.2.9
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' The name is passed as a parameter because sp_detach_db accepts it as a value, not as an
        ' identifier.
        Dim sSQL As String = "EXEC sp_detach_db @dbname = @DatabaseName"  'ch#1.7.1
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        dbCommand.Parameters.AddWithValue("@DatabaseName", sDatabaseName)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            psMessage = "'" & sDatabaseName & "' successfully detached from " & sServerInstanceName
            pbSuccess = True
        Catch Err As Exception
            psMessage = "'" & sDatabaseName & "' fail to detached from " & sServerInstanceName
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Takes sDatabaseName offline. Plain SET OFFLINE waits for other connections to the database
    ''' to finish before it completes.
    ''' </summary>
    Public Sub 設資料庫_離線(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                             ByVal sAdminUserID As String, ByVal sAdminPassword As String) '2015.02.04 ver#1.1.23
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; "  '2015.03.01 ver#1.1.24 #8.1
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                              "; Password=" & sAdminPassword & "; "  '2015.03.01 ver#1.1.24 #8.1
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' ALTER DATABASE needs the name as an identifier, which cannot be a parameter. It is
        ' therefore bracket-quoted, and each ] is doubled so the name stays inside the brackets:
        ' my]db becomes [my]]db].
        Dim sSQL As String = "ALTER DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] SET OFFLINE"   '2015.01.13 ver#1.1.23
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            psMessage = "Database is offline"
            pbSuccess = True
        Catch Err As Exception
            psMessage = "Fail to bring Database offline"
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Brings sDatabaseName back online and mirrors the offline method, differing only in the SET
    ''' option and the messages.
    ''' </summary>
    Public Sub 設資料庫_在線(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                               ByVal sAdminUserID As String, ByVal sAdminPassword As String) '2015.02.04 ver#1.1.23
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; "  '2015.03.01 ver#1.1.24 #8.1
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                      "; Password=" & sAdminPassword & "; "  '2015.03.01 ver#1.1.24 #8.1
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' The same bracket quoting applies: any ] in the name is doubled before it is wrapped in [
        ' ].
        Dim sSQL As String = "ALTER DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] SET ONLINE"  '2015.01.13 ver#1.1.23
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            psMessage = "Database is online"
            pbSuccess = True
        Catch Err As Exception
            psMessage = "Fail to bring Database online"
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes a full backup of sDatabaseName to pathBackupFile. The path is written by the SQL
    ''' Server service, so it must exist and be writable on the server.
    ''' </summary>
    Public Sub 備份資料庫(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                               ByVal sAdminUserID As String, ByVal sAdminPassword As String, _
                               ByVal pathBackupFile As String) '2014.12.02 ver#1.1.23
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; " 'ch#2.2.9
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                    "; Password=" & sAdminPassword & "; " 'ch#1.5.1  'ch#2.2.9
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' The database name is an identifier and is bracket-quoted, while the disk path is a value
        ' and can be a parameter.
        Dim sSQL As String = "BACKUP DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] TO DISK = @BackupFile" 'ch#1.7.1 
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        dbCommand.Parameters.AddWithValue("@BackupFile", pathBackupFile)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            ' On success the message echoes the backup path exactly as the caller passed it.
            psMessage = "Database had successfully backed up as " & pathBackupFile
            pbSuccess = True
        Catch Err As Exception
            psMessage = "Database backup failed"
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Restores sDatabaseName from pathBackupFile without changing the user mode. The restore fails
    ''' if other sessions hold the database open; the single-user variant below handles that case.
    ''' </summary>
    Public Sub 還原資料庫(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                               ByVal sAdminUserID As String, ByVal sAdminPassword As String, _
                               ByVal pathBackupFile As String) '2014.12.02 ver#1.1.23
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; " 'ch#2.2.9
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                    "; Password=" & sAdminPassword & "; " 'ch#1.5.1 'ch#2.2.9
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' As in the backup, the name is bracket-quoted and the file path is a parameter.
        Dim sSQL As String = "RESTORE DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] FROM DISK = @BackupFile" 'ch#1.7.1
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        dbCommand.Parameters.AddWithValue("@BackupFile", pathBackupFile)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            psMessage = "Database had successfully restored from " & pathBackupFile
            pbSuccess = True
        Catch Err As Exception
            psMessage = "Database restoration failed"
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Variant of the restore that first forces exclusive access, so the restore can go ahead while
    ''' other sessions are connected.
    ''' </summary>
    Public Sub 還原資料庫_單用戶(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, _
                               ByVal sAdminUserID As String, ByVal sAdminPassword As String, _
                               ByVal pathBackupFile As String) '2014.12.02 ver#1.1.23
        pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & "; integrated security=SSPI; Trusted_Connection=yes; " 'ch#2.2.9
        Else
            sConnection = "Server=" & sServerInstanceName & "; User ID=" & sAdminUserID & _
                                    "; Password=" & sAdminPassword & "; " 'ch#1.5.1 'ch#2.2.9
        End If
        Dim dbcn As New SqlConnection(sConnection)
        ' Three statements are sent as one batch, separated by CRLF, and run in order. SINGLE_USER
        ' WITH ROLLBACK IMMEDIATE rolls back other sessions' open transactions and disconnects
        ' them. The RESTORE then runs, and MULTI_USER reopens the database to everyone. The name
        ' is quoted the same way in all three statements.
        Dim sSQL As String = "ALTER DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE" & vbCrLf & _
                             "RESTORE DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] FROM DISK = @BackupFile" & vbCrLf & _
                             "ALTER DATABASE [" & Replace(sDatabaseName, "]", "]]") & "] SET MULTI_USER"
        Dim dbCommand As New SqlCommand(sSQL, dbcn)
        ' The single parameter serves only the RESTORE line in the middle of the batch.
        dbCommand.Parameters.AddWithValue("@BackupFile", pathBackupFile)
        Try
            dbcn.Open()
            dbCommand.ExecuteReader()
            psMessage = "Database had successfully restored from " & pathBackupFile
            pbSuccess = True
        Catch Err As Exception
            ' The message is the same whichever of the three statements raised the error.
            psMessage = "Database restoration failed"
            Throw Err
        Finally
            dbcn.Close()
        End Try
    End Sub

End Class
