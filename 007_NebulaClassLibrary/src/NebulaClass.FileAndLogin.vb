' Wraps file-system chores and SQL Server security administration in instance methods. These
' methods report their outcome through the class-level pbSuccess flag and psMessage text rather
' than through return values. Every method except the folder-security one clears pbSuccess first
' and sets it only after its last step succeeds, so a caller should read it straight after the
' call. The file helpers either pop up a message box or store the error text in psMessage,
' depending on bPopMessage. Each SQL helper writes a connection string into the shared sConnection
' field, opens a new SqlConnection, runs one command batch and closes the connection in Finally.
' All SQL helpers but one also set psMessage and then rethrow on failure, so callers need both a
' Try and a check of pbSuccess.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class NebulaClass

#Region " Create Log file 創文件 "

    ''' <summary>
    ''' Appends one line of the form "timestamp|sFormName|tLogContain" plus CRLF to pathLogFile. The
    ''' timestamp is UTC moved forward eight hours and formatted down to the minute. Unlike the
    ''' other helpers here, bPopMessage defaults to False, so by default a failure is recorded only
    ''' in psMessage and no dialog is shown.
    ''' </summary>
    Public Sub 加程式錯誤至文件檔(ByVal sFormName As String, _
                                       ByVal tLogContain As String, _
                                       ByVal pathLogFile As String, _
                                       Optional ByVal bPopMessage As Boolean = False)
        Dim oStreamWriter As StreamWriter
        ' Cleared up front so that any exception in the Try leaves the flag False for the caller.
        Me.pbSuccess = False


        Try
            ' AppendText creates the file if it does not exist, but not its folder. A missing
            ' folder raises an exception that lands in the Catch, so call 檢增文件夾 first when the log
            ' folder may be absent.
            oStreamWriter = File.AppendText(pathLogFile)
            oStreamWriter.Write( _
                DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") & _
                "|" & _
                sFormName & _
                "|" & _
                tLogContain & _
                vbCrLf)
            Me.pbSuccess = True
            oStreamWriter.Close()
        Catch ex As Exception
            ' On failure either a dialog is shown or the text goes to psMessage, never both.
            ' Either way pbSuccess stays False.
            If bPopMessage Then
                MsgBox(ex.Message & vbCrLf & "Save to Error Log file")
            Else
                Me.psMessage = "Save to Error Log file - " & ex.Message
            End If
        End Try

    End Sub

#End Region

#Region "Create file"


    ''' <summary>
    ''' Makes sure a directory exists. CreateDirectory builds every missing level, so for C:\a\b\c
    ''' with only C:\a present it creates both b and c. A directory that already exists counts as
    ''' success and is left unchanged.
    ''' </summary>
    Public Sub 檢增文件夾(ByVal dirDirectory As String, _
                        Optional ByVal bPopMessage As Boolean = True)
        Me.pbSuccess = False

        Try

            ' Determine whether the directory exists.
            If Not Directory.Exists(dirDirectory) Then
                ' Create the directory it does not exist.
                Directory.CreateDirectory(dirDirectory)
            End If
            Me.pbSuccess = True
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Check / Create directory")
            Else
                Me.psMessage = "Check / Create directory - " & ex.Message
            End If
        End Try


    End Sub
    ''' <summary>
    ''' Moves a file to pathToFilePath, replacing any file already there. The outcome is reported
    ''' through pbSuccess, and psMessage or a dialog on failure.
    ''' </summary>
    Public Sub 檢移和取代文件(ByVal pathFromFilePath As String, _
                                          ByVal pathToFilePath As String, _
                                          Optional ByVal bPopMessage As Boolean = True)

        Me.pbSuccess = False

        Try

            ' Source and target that resolve to the same full path, ignoring case, are treated as
            ' already done. For example, C:\Data\a.txt and c:\data\..\data\A.TXT both normalise to
            ' one path, so the method returns with pbSuccess True. Without this check the file
            ' would be deleted as its own target.
            If File.Exists(pathFromFilePath) AndAlso String.Equals(Path.GetFullPath(pathFromFilePath), Path.GetFullPath(pathToFilePath), StringComparison.OrdinalIgnoreCase) Then
                Me.pbSuccess = True
                Return
            End If
            ' The two-argument File.Move does not overwrite, so an existing target is removed
            ' first to let the move go through.
            If File.Exists(pathToFilePath) Then
                File.Delete(pathToFilePath)
            End If

            ' A missing source makes Move raise an exception, which the Catch turns into a dialog
            ' or a psMessage entry.
            File.Move(pathFromFilePath, pathToFilePath)
            Me.pbSuccess = True
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Check / Move file")
            Else
                Me.psMessage = "Check / Move file - " & ex.Message
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Copies a file to pathToFilePath, replacing an existing target and creating the target's
    ''' folder when needed. The source is left in place.
    ''' </summary>
    Public Sub 檢抄和取代文件(ByVal pathFromFilePath As String, _
                                              ByVal pathToFilePath As String, _
                                              Optional ByVal bPopMessage As Boolean = True)

        Me.pbSuccess = False

        Try
            ' Same early exit as in the move helper: when both paths resolve to the same file,
            ' nothing is copied and pbSuccess is True.
            If File.Exists(pathFromFilePath) AndAlso String.Equals(Path.GetFullPath(pathFromFilePath), Path.GetFullPath(pathToFilePath), StringComparison.OrdinalIgnoreCase) Then
                Me.pbSuccess = True
                Return
            End If
            ' The target is deleted only when the source also exists. With a missing source the
            ' target survives and the Copy below raises the error.
            If File.Exists(pathToFilePath) AndAlso File.Exists(pathFromFilePath) Then
                File.Delete(pathToFilePath)
            End If

            ' The folder derived from the target path by 取文件夾路徑 is created if absent, so a copy
            ' into a new folder tree does not fail on a missing directory.
            If Not Directory.Exists(取文件夾路徑(pathToFilePath)) Then
                Directory.CreateDirectory(取文件夾路徑(pathToFilePath))
            End If

            ' The two-argument File.Copy refuses to overwrite, which is why the deletion above
            ' must run first.
            File.Copy(pathFromFilePath, pathToFilePath)
            Me.pbSuccess = True
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Check / Copy file")
            Else
                Me.psMessage = "Check / Copy file - " & ex.Message
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Shows or hides a single file by rewriting its attributes. bHide True hides the file and
    ''' False restores it.
    ''' </summary>
    Public Sub 隱藏文件(ByVal pathFilePath As String, _
                                    ByVal bHide As Boolean, _
                                    Optional ByVal bPopMessage As Boolean = True)

        Me.pbSuccess = False

        Try

            ' A path that does not exist is skipped silently and still reported as success.
            If File.Exists(pathFilePath) Then
                If bHide Then
                    ' SetAttributes replaces the whole attribute set rather than adding a flag. A
                    ' read-only file therefore ends up only Hidden, and Normal below clears every
                    ' flag, including ReadOnly.
                    File.SetAttributes(pathFilePath, FileAttributes.Hidden)
                Else
                    File.SetAttributes(pathFilePath, FileAttributes.Normal)
                End If
            End If

            Me.pbSuccess = True
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Hide / Show file")
            Else
                Me.psMessage = "Hide / Show file - " & ex.Message
            End If
        End Try

    End Sub
    ''' <summary>
    ''' The security object is read from the folder. bInheritance is passed as
    ''' preserveInheritance: when protecting, True keeps copies of the inherited rules and False
    ''' drops them. Neither this method nor its callers get pbSuccess; failures either pop up or
    ''' are rethrown.
    ''' </summary>
    Public Sub 設文件夾保安(ByVal dirDirectory As String, _
                            ByVal bProtected As Boolean, _
                            Optional ByVal bInheritance As Boolean = True, _
                            Optional ByVal bPopMessage As Boolean = True)

        ' dirDirectory must not be Nothing, because Trim is called here outside the Try. An empty
        ' or blank path only shows a dialog when bPopMessage is True and otherwise returns
        ' silently.
        If dirDirectory.Trim <> "" Then
            Try

                Dim dSecurity As System.Security.AccessControl.DirectorySecurity = New DirectoryInfo(dirDirectory.Trim).GetAccessControl()

                Dim dInfo As New DirectoryInfo(dirDirectory.Trim)
                dSecurity.SetAccessRuleProtection(bProtected, bInheritance)
                ' Changes made to dSecurity affect the folder only once they are written back
                ' here. A second DirectoryInfo on the same trimmed path is used for the write.
                dInfo.SetAccessControl(dSecurity)

            Catch ex As Exception
                If bPopMessage Then
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Set Directory Security")
                Else
                    Throw ex
                End If
            End Try
        Else
            If bPopMessage Then
                MsgBox("Directory not provide.", MsgBoxStyle.Critical, "Set Directory Security")
            End If
        End If
    End Sub

#End Region

#Region "SQL terminology"

#Region "server login"
    ''' <summary>
    ''' Creates a server-level login, either for a Windows account or as a SQL Server login with its
    ''' own password. The statement runs on the instance's default connection context.
    ''' </summary>
    Public Sub 增場合登入(ByVal sServerInstanceName As String, _
                           ByVal sAdminUserID As String, _
                           ByVal sAdminPassword As String, _
                           ByVal sLoginName As String, _
                           ByVal sLoginPassword As String)

        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        'use windows authentication always login as current user
        If sAdminUserID = "" Then
            ' An empty sAdminUserID switches to Windows integrated security, so the command runs
            ' as the current Windows user. The resulting string overwrites the shared sConnection
            ' field.
            sConnection = "Server=" & sServerInstanceName & _
                "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                ";  User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)

        ' A backslash marks a Windows account such as DOMAIN\name, which is created FROM WINDOWS
        ' and needs no password.
        If sLoginName.IndexOf("\") >= 0 Then
            sExecute = "CREATE LOGIN [" & Replace(sLoginName, "]", "]]") & "] " & _
                "FROM WINDOWS "
        Else
            ' A name without a backslash becomes a SQL login, with the password policy check
            ' turned off. A ] in the name is doubled so the bracketed identifier stays closed: a]b
            ' becomes [a]]b]. A quote in the password is doubled inside the literal: it's becomes
            ' 'it''s'.
            sExecute = "CREATE LOGIN [" & Replace(sLoginName, "]", "]]") & "] WITH " & _
                "PASSWORD= '" & Replace(sLoginPassword, "'", "''") & "', " & _
                "CHECK_POLICY =OFF "
        End If

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            ' psMessage is set on both paths before any rethrow, so a caller's exception handler
            ' can still read the outcome text.
            Me.psMessage = "'" & sLoginName & "' successfully added/granted to " & sServerInstanceName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "'" & sLoginName & "' fail to added/granted to " & sServerInstanceName
            Throw ex
        Finally
            ' The connection is closed whether the command succeeded or threw.
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Runs one batch that takes BUILTIN\Administrators out of the sysadmin server role and adds it
    ''' to securityadmin. Both statements are sent together in a single ExecuteNonQuery call.
    ''' </summary>
    Public Sub 改檢默認場合系統行政官_行政權(ByVal sServerInstanceName As String, _
                                                              ByVal sAdminUserID As String, _
                                                              ByVal sAdminPassword As String)


        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        'use windows authentication always login as current user
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
                "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                ";  User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If

        eConnection = New SqlConnection(sConnection)
        sExecute = "EXEC sp_dropsrvrolemember 'BUILTIN\Administrators', 'sysadmin'" & vbCrLf
        sExecute &= "EXEC sp_addsrvrolemember 'BUILTIN\Administrators', 'securityadmin'"

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = "'BUILTIN\Administrators' successfully modified on " & sServerInstanceName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "'BUILTIN\Administrators' fail to modified on " & sServerInstanceName
        Finally
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Sets a new password on an existing SQL login. Unlike its siblings it has no
    ''' integrated-security branch, so the connection always uses the given admin ID and password.
    ''' </summary>
    Public Sub 改場合登入密碼(ByVal sServerInstanceName As String, _
                          ByVal sAdminUserID As String, _
                          ByVal sAdminPassword As String, _
                          ByVal sLoginName As String, _
                          ByVal sOldPassword As String, _
                          ByVal sNewPassword As String)

        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False


        sConnection = "Server=" & sServerInstanceName & _
            ";  User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "


        eConnection = New SqlConnection(sConnection)
        ' The login name is bracket-escaped and the new password quote-escaped, the same way as in
        ' 增場合登入. CHECK_POLICY is turned off again here.
        sExecute = "ALTER LOGIN [" & Replace(sLoginName, "]", "]]") & "] " & _
            "WITH PASSWORD= '" & Replace(sNewPassword, "'", "''") & "', " & _
            "CHECK_POLICY =OFF "

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            With eCommand.Parameters
                .Clear()
                ' A return-value parameter is attached, and success is decided by that value
                ' converted with CShort being zero. A non-zero value leaves pbSuccess False
                ' without raising an exception.
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            eConnection.Open()
            eCommand.ExecuteNonQuery()
            If CShort(eCommand.Parameters("RETURN").Value) = 0 Then
                Me.psMessage = "Password successfully changed for '" & sLoginName & "' "
                Me.pbSuccess = True
            Else
                Me.psMessage = "Password failed to change for '" & sLoginName & "' "
            End If

        Catch ex As Exception
            Me.psMessage = "Error in changing password for '" & sLoginName & "' "
            Throw ex
        Finally
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Calls the stored procedure ChangeAdminPassword with no input arguments. Its return value
    ''' decides pbSuccess.
    ''' </summary>
    Public Sub 替場合登入行政密碼(ByVal sServerInstanceName As String, _
                                 ByVal sAdminUserID As String, _
                                 ByVal sAdminPassword As String)

        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection

        Me.pbSuccess = False


        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
                "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                ";  User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)

        eCommand = New SqlCommand
        With eCommand
            .Connection = eConnection
            ' The connection string names no database, so the procedure name is resolved in the
            ' connecting login's default database.
            .CommandText = "ChangeAdminPassword"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With eCommand.Parameters
                .Clear()
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            eConnection.Open()

            eCommand.ExecuteNonQuery()

            ' Zero counts as success. Any other return value only sets the failure message, while
            ' exceptions are rethrown after setting psMessage.
            If CShort(eCommand.Parameters("RETURN").Value) = 0 Then
                Me.psMessage = "Password successfully changed for Administrator"
                Me.pbSuccess = True
            Else
                Me.psMessage = "Password failed to change for Administrator"
            End If

        Catch ex As Exception
            Me.psMessage = "Error in changing password for Administrator"
            Throw ex
        Finally
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Drops a server login by name, with ] doubled inside the brackets. The connection choice
    ''' follows the same empty-admin-ID rule as the other helpers.
    ''' </summary>
    Public Sub 刪場合登入(ByVal sServerInstanceName As String, _
                              ByVal sAdminUserID As String, _
                              ByVal sAdminPassword As String, _
                              ByVal sLoginName As String)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
                "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                ";  User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)

        sExecute = "DROP LOGIN [" & Replace(sLoginName, "]", "]]") & "] "

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = "'" & sLoginName & "' successfully dropped/revoked from " & sServerInstanceName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "'" & sLoginName & "' fail to dropped/revoked from " & sServerInstanceName
            Throw ex
        Finally
            eConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Adds a login to a fixed server role chosen by eServerLogin. Only SystemAdmin and
    ''' SecurityAdmin are mapped, to sysadmin and securityadmin.
    ''' </summary>
    Public Sub 增場合行政權(ByVal sServerInstanceName As String, _
                            ByVal sAdminUserID As String, _
                            ByVal sAdminPassword As String, _
                            ByVal sLoginName As String, _
                            ByVal eServerLogin As eServerRole)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False

        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
                "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                "; User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)


        sExecute = ""
        Select Case eServerLogin
            Case eServerRole.SystemAdmin
                ' sp_addsrvrolemember takes the login as a string literal, not a bracketed
                ' identifier, so single quotes are doubled here instead of ].
                sExecute = "EXEC sp_addsrvrolemember '" & Replace(sLoginName, "'", "''") & "', 'sysadmin'"
            Case eServerRole.SecurityAdmin
                sExecute = "EXEC sp_addsrvrolemember '" & Replace(sLoginName, "'", "''") & "', 'securityadmin'"
        End Select

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = "'" & sLoginName & "' successfully added as " & eServerLogin.ToString & " to " & sServerInstanceName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "'" & sLoginName & "' fail to add as " & eServerLogin.ToString & " to " & sServerInstanceName
            Throw ex
        Finally
            eConnection.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Removes a login from sysadmin or securityadmin through sp_dropsrvrolemember. It mirrors
    ''' 增場合行政權, including the empty-command outcome for unmapped roles.
    ''' </summary>
    Public Sub 刪場合行政權(ByVal sServerInstanceName As String, _
                            ByVal sAdminUserID As String, _
                            ByVal sAdminPassword As String, _
                            ByVal sLoginName As String, _
                            ByVal eServerLogin As eServerRole)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False

        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
                "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                "; User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)


        sExecute = ""
        Select Case eServerLogin
            Case eServerRole.SystemAdmin
                sExecute = "EXEC sp_dropsrvrolemember '" & Replace(sLoginName, "'", "''") & "', 'sysadmin'"
            Case eServerRole.SecurityAdmin
                sExecute = "EXEC sp_dropsrvrolemember '" & Replace(sLoginName, "'", "''") & "', 'securityadmin'"
        End Select

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = eServerLogin.ToString & " for '" & sLoginName & "' successfully dropped from " & sServerInstanceName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = eServerLogin.ToString & " for '" & sLoginName & "' fail to drop from " & sServerInstanceName
            Throw ex
        Finally
            eConnection.Close()
        End Try


    End Sub
#End Region
#Region "database user"
    ''' <summary>
    ''' Creates a database user in sDatabaseName bound to the server login of the same name. The
    ''' login must already exist, for example from 增場合登入.
    ''' </summary>
    Public Sub 增資料庫用戶(ByVal sServerInstanceName As String, _
                          ByVal sDatabaseName As String, _
                          ByVal sAdminUserID As String, _
                          ByVal sAdminPassword As String, _
                          ByVal sLoginUserName As String)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        If sAdminUserID = "" Then
            ' Database-scoped helpers add a DataBase keyword, so the statement runs inside
            ' sDatabaseName rather than in the login's default database.
            sConnection = "Server=" & sServerInstanceName & _
               "; DataBase =" & sDatabaseName & ";Integrated Security=SSPI; " & _
               "Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                  "; DataBase =" & sDatabaseName & _
                  "; User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)


        ' The same escaped name is used for both the user and the login, so the two are always
        ' named alike.
        sExecute = "CREATE USER [" & Replace(sLoginUserName, "]", "]]") & "] FOR LOGIN [" & Replace(sLoginUserName, "]", "]]") & "] "

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = "Successfully create user '" & sLoginUserName & "' in " & sDatabaseName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "Fail to create user '" & sLoginUserName & "' in " & sDatabaseName
            Throw ex
        Finally
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Re-points an existing database user to the server login of the same name using ALTER USER
    ''' ... WITH LOGIN. The user and login must share that name.
    ''' </summary>
    Public Sub 改資料庫用戶(ByVal sServerInstanceName As String, _
                          ByVal sDatabaseName As String, _
                          ByVal sAdminUserID As String, _
                          ByVal sAdminPassword As String, _
                          ByVal sLoginUserName As String)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
               "; DataBase =" & sDatabaseName & ";Integrated Security=SSPI; " & _
               "Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                  "; DataBase =" & sDatabaseName & _
                  "; User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If
        eConnection = New SqlConnection(sConnection)


        sExecute = "ALTER USER [" & Replace(sLoginUserName, "]", "]]") & "] WITH LOGIN =[" & Replace(sLoginUserName, "]", "]]") & "] "

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = "Successfully alter user '" & sLoginUserName & "' in " & sDatabaseName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "Fail to alter user '" & sLoginUserName & "' in " & sDatabaseName
            Throw ex
        Finally
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Drops a database user from sDatabaseName. Only the user is removed, and the server login it
    ''' was mapped to is not touched.
    ''' </summary>
    Public Sub 刪資料庫用戶(ByVal sServerInstanceName As String, _
                         ByVal sDatabaseName As String, _
                         ByVal sAdminUserID As String, _
                         ByVal sAdminPassword As String, _
                         ByVal sUserName As String)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
               "; DataBase =" & sDatabaseName & ";Integrated Security=SSPI; " & _
               "Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                  "; DataBase =" & sDatabaseName & _
                  "; User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If

        eConnection = New SqlConnection(sConnection)

        sExecute = "DROP USER [" & Replace(sUserName, "]", "]]") & "] "
        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            Me.psMessage = "Successfully drop user '" & sUserName & "' in " & sDatabaseName
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "Fail to drop user '" & sUserName & "' in " & sDatabaseName
            Throw ex
        Finally
            eConnection.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Adds a database user to a fixed database role chosen by EagleAccess. sLoginName is passed as
    ''' the member, so it must name a user in sDatabaseName, such as one created by 增資料庫用戶.
    ''' </summary>
    Public Sub 增資料庫使用權(ByVal sServerInstanceName As String, _
                                ByVal sDatabaseName As String, _
                                ByVal sAdminUserID As String, _
                                ByVal sAdminPassword As String, _
                                ByVal sLoginName As String, _
                                ByVal EagleAccess As NebulaClass.eDatabaseRole)
        Dim eCommand As SqlCommand
        Dim eConnection As SqlConnection
        Dim sExecute As String

        Me.pbSuccess = False
        If sAdminUserID = "" Then
            sConnection = "Server=" & sServerInstanceName & _
               "; DataBase =" & sDatabaseName & ";Integrated Security=SSPI; " & _
               "Trusted_Connection=yes; "
        Else
            sConnection = "Server=" & sServerInstanceName & _
                  "; DataBase =" & sDatabaseName & _
                  "; User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If


        eConnection = New SqlConnection(sConnection)
        sExecute = ""
        ' Six enum values map to db_datareader, db_denydatareader, db_datawriter,
        ' db_denydatawriter, db_securityadmin and db_accessadmin. Any other value leaves sExecute
        ' empty, and execution then fails into the Catch.
        Select Case EagleAccess
            Case eDatabaseRole.DataReader
                ' sp_addrolemember takes the role first and the member second, with the member as
                ' a quoted literal whose single quotes are doubled.
                sExecute = "EXEC sp_addrolemember 'db_datareader', '" & Replace(sLoginName, "'", "''") & "'"
            Case eDatabaseRole.DenyDataReader
                sExecute = "EXEC sp_addrolemember 'db_denydatareader', '" & Replace(sLoginName, "'", "''") & "'"
            Case eDatabaseRole.DataWriter

                sExecute = "EXEC sp_addrolemember 'db_datawriter', '" & Replace(sLoginName, "'", "''") & "'"
            Case eDatabaseRole.DenyDataWriter

                sExecute = "EXEC sp_addrolemember 'db_denydatawriter', '" & Replace(sLoginName, "'", "''") & "'"
            Case eDatabaseRole.SecurityAdmin

                sExecute = "EXEC sp_addrolemember 'db_securityadmin', '" & Replace(sLoginName, "'", "''") & "'"
            Case eDatabaseRole.AccessAdmin
                sExecute = "EXEC sp_addrolemember 'db_accessadmin', '" & Replace(sLoginName, "'", "''") & "'"
        End Select

        eCommand = New SqlCommand(sExecute, eConnection)

        Try
            eConnection.Open()
            eCommand.ExecuteNonQuery()
            ' EagleAccess.ToString gives the enum member name, such as DataReader, rather than the
            ' database role name.
            Me.psMessage = "'" & EagleAccess.ToString & "' role successfully added to '" & sLoginName & "'"
            Me.pbSuccess = True

        Catch ex As Exception
            Me.psMessage = "'" & EagleAccess.ToString & "' role fail to add to '" & sLoginName & "'"
            Throw ex
        Finally
            eConnection.Close()
        End Try


    End Sub

#End Region

#End Region

End Class
