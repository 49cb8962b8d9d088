' Checks a local SQL Server setup and reads from its master catalog, with a few file and string
' utilities alongside. Most database methods write a connection string into the shared
' sMasterString field, using Windows integrated security when the user ID is empty and a SQL login
' otherwise. Each then opens a connection, runs one query against sysdatabases, sys.syslogins or
' sysusers, and closes the connection in Finally. Database failures are caught and turned into a
' False, empty string, Nothing or partly filled result, sometimes with a message box, and several
' methods also record the outcome in pbSuccess and psMessage. Because sMasterString, sConnection,
' pbSuccess and psMessage are shared fields, each call overwrites what the previous call left
' there.
Option Explicit On

Imports System.IO
Imports System.Data.SqlClient

Partial Public Class NebulaClass

    ''' <summary>
    ''' Replaces each of the nine characters Windows forbids in file names with an underscore, one
    ''' Replace pass per character, so "a:b?.txt" becomes "a_b_.txt". A Nothing argument makes the
    ''' first Replace throw.
    ''' </summary>
    Public Function 檢改檔名(ByVal sFileName As String) As String
        sFileName = sFileName.Replace("\", "_")
        sFileName = sFileName.Replace("/", "_")
        sFileName = sFileName.Replace(":", "_")
        sFileName = sFileName.Replace("*", "_")
        sFileName = sFileName.Replace("?", "_")
        sFileName = sFileName.Replace("""", "_")
        sFileName = sFileName.Replace("<", "_")
        sFileName = sFileName.Replace(">", "_")
        sFileName = sFileName.Replace("|", "_")
        Return sFileName
    End Function
    ''' <summary>
    ''' Empty or whitespace-only input returns False without touching _Sentence. Otherwise the
    ''' trimmed name is stored in the shared _Sentence field just before 查句含字 is called with only
    ''' the extension list, so those two lines must stay in this order, and the field keeps the name
    ''' afterwards. A Nothing argument throws at Trim.
    ''' </summary>
    Public Function 查是圖畫文件(ByVal sFolderFileName As String) As Boolean
        If sFolderFileName.Trim <> "" Then
            _Sentence = sFolderFileName.Trim
            If 查句含字(".jpg", ".jpeg", ".bmp", ".gif", ".png", ".tif", ".tiff", ".ico") Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads the whole file as text through File.OpenText, which decodes UTF-8. ePopMessage decides
    ''' how a missing file or read error is reported: NONE returns "" silently, THROW_EX throws, and
    ''' any other value shows a message box and then returns "". Outside THROW_EX, a "" result
    ''' cannot tell an empty file from a failure.
    ''' </summary>
    Public Function 開文件檔至字串(ByVal pathFilePath As String, ByVal ePopMessage As ePOP) As String
        ' And evaluates both operands, but File.Exists returns False for an empty or Nothing path,
        ' so such a path always lands in the not-found branch.
        If pathFilePath <> "" And File.Exists(pathFilePath) Then
            Try
                Using sr As StreamReader = File.OpenText(pathFilePath)
                    Return sr.ReadToEnd()
                End Using
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.NONE
                    Case ePOP.THROW_EX
                        Throw ex
                    Case Else
                        MsgBox(ex.Message, , "Reading file")
                End Select
                Return ""
            End Try
        Else
            Select Case ePopMessage
                Case ePOP.NONE
                Case ePOP.THROW_EX
                    Throw New NullReferenceException("File not found.")
                Case Else
                    MsgBox("File not found")
            End Select
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Connects to master with a five-second timeout, reads the physical file name stored for the
    ''' master database and returns 取文件夾路徑 of it. No row, a failed connection or any other exception
    ''' gives "".
    ''' </summary>
    Public Function 取資料庫路徑(ByVal sServerInstanceName As String, ByVal sUserID As String, ByVal sPassword As String) As String
        ' An empty user ID selects Windows integrated security; otherwise the ID and password are
        ' concatenated into the string. The result stays in the shared sMasterString field after
        ' the call.
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT filename FROM sysdatabases WHERE name = N'master'"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        Dim MasterReader As SqlDataReader

        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader

            If MasterReader.Read Then
                Return 取文件夾路徑(MasterReader.GetString(0))
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        Finally
            ' Finally runs even after the Return inside Try, so the connection is closed on every
            ' path, and closing it also ends the open reader.
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same lookup as 取資料庫路徑, but the master file path is cut at the first "Microsoft SQL Server":
    ''' that text is replaced by "|" and 取指定資料 returns the trimmed piece before it. For "C:\Program
    ''' Files\Microsoft SQL Server\MSSQL\DATA\master.mdf" the result is "C:\Program Files\". Replace
    ''' is case-sensitive, so a path without that exact text comes back whole.
    ''' </summary>
    Public Function 取資料庫主文件夾(ByVal sServerInstanceName As String, ByVal sUserID As String, ByVal sPassword As String) As String
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT filename FROM sysdatabases WHERE name = N'master'"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        Dim MasterReader As SqlDataReader

        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader

            If MasterReader.Read Then
                Return 取指定資料(MasterReader.GetString(0).Replace("Microsoft SQL Server", "|"), 0, "|"c)
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        Finally
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Takes 取文件夾路徑 of the master file path and keeps the part ending four characters before its
    ''' last backslash. When that index is negative, including when there is no backslash (-1 minus
    ''' 4), Substring throws and the Catch returns "".
    ''' </summary>
    Public Function 取場合路徑(ByVal sServerInstanceName As String, ByVal sUserID As String, ByVal sPassword As String) As String
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT filename FROM sysdatabases WHERE name = N'master'"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        Dim MasterReader As SqlDataReader

        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader

            If MasterReader.Read Then
                Return 取文件夾路徑(MasterReader.GetString(0)).Substring(0, 取文件夾路徑(MasterReader.GetString(0)).LastIndexOf("\"c) - 4)
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        Finally
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Looks up the file path of the named database and returns True only when 取路徑文件名 of it,
    ''' checked by 查句子含字, contains "Demo". A database not listed, a connection error or an exception
    ''' from the helpers all give False.
    ''' </summary>
    Public Function 查是示範資料庫(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, ByVal sUserID As String, ByVal sPassword As String) As Boolean
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT filename FROM sysdatabases WHERE name = @name"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        ' The name travels as a parameter, so quotes in it need no escaping, and Nothing is sent
        ' as "" so the parameter always has a value.
        MasterCommand.Parameters.AddWithValue("@name", If(sDatabaseName, ""))
        Dim MasterReader As SqlDataReader

        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader
            If MasterReader.Read Then
                If 查句子含字(取路徑文件名(MasterReader.GetString(0)), "Demo") Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' True only when msdadc.dll exists under Common Files\System\Ole DB inside the Program Files
    ''' folder reported for the running process.
    ''' </summary>
    Public Function 檢已安裝_資料存取元件_是視窗行政官() As Boolean
        If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Common Files\System\Ole DB\msdadc.dll") Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' An empty instance name looks for sqlservr.exe in the MSSQL10_50.MSSQLSERVER folder; any
    ''' other name looks in the fixed MSSQL10_50.NEBULA08 folder, so the name matters only through
    ''' whether it is empty. Each case checks under both ProgramFiles and ProgramFilesX86 and passes
    ''' if either file exists.
    ''' </summary>
    Public Function 檢已安裝場合_是視窗行政官(ByVal sInstanceName As String) As Boolean
        If sInstanceName = "" Then
            If Not (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles).Trim & "\Microsoft SQL Server\MSSQL10_50.MSSQLSERVER\MSSQL\Binn\sqlservr.exe") _
            Or File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86).Trim & "\Microsoft SQL Server\MSSQL10_50.MSSQLSERVER\MSSQL\Binn\sqlservr.exe")) Then
                Return False
            End If
        Else
            If Not (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Binn\sqlservr.exe") _
            Or File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & "\Microsoft SQL Server\MSSQL10_50.NEBULA08\MSSQL\Binn\sqlservr.exe")) Then
                Return False
            End If

        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds the expected data-file path from the folder, the fixed MSSQL10_50 prefix, what 取往後資料
    ''' takes from sInstanceName around a backslash, and "\DATA\" plus the file name, then returns
    ''' whether that file exists.
    ''' </summary>
    Public Function 檢已轉移資料庫_是視窗行政官(ByVal dirDatabaseFolder As String, ByVal sInstanceName As String, ByVal fileDatabase As String) As Boolean
        ' A backslash is appended unless 取最後資料 of the folder already gives one, so the
        ' concatenation below has a separator before "Microsoft SQL Server".
        If 取最後資料(dirDatabaseFolder) <> "\" Then
            dirDatabaseFolder += "\"
        End If
        If Not (File.Exists(dirDatabaseFolder & "Microsoft SQL Server\MSSQL10_50." & 取往後資料(sInstanceName, "\"c) & "\DATA\" & fileDatabase)) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' The return value says whether the named database has a row in sysdatabases; pbSuccess says
    ''' whether the query ran at all. pbSuccess False with a False result means a connection or
    ''' query failure, and psMessage then holds the SQL text and the error; pbSuccess True with
    ''' False means the server answered but lists no such database.
    ''' </summary>
    Public Function 檢已安裝和啟動資料庫引擎(ByVal sServerInstanceName As String, ByVal sDatabase As String, ByVal sUserID As String, ByVal sPassword As String) As Boolean
        pbSuccess = False
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT filename FROM sysdatabases WHERE name = @name"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        MasterCommand.Parameters.AddWithValue("@name", If(sDatabase, ""))
        Dim MasterReader As SqlDataReader
        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader
            ' Set only after ExecuteReader succeeds, which is what separates an unreachable server
            ' from a missing database.
            pbSuccess = True
            If MasterReader.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            psMessage = SQL & vbCrLf & ex.Message
            Return False
        Finally
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' With no user ID, connects with Windows security and reads the sysadmin flag of the sa login;
    ''' with a user ID, connects as that login with an empty password and reads that login's own
    ''' flag. A nonzero flag gives True; no row, a failed login or any exception gives False.
    ''' </summary>
    Public Function 檢默認場合系統行政官(ByVal sServerInstanceName As String, ByVal sUserID As String) As Boolean
        Dim sSQL As String
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
            sSQL = "SELECT sysadmin FROM sys.syslogins  WHERE name='sa'"
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=''; Connect Timeout=5; "
            sSQL = "SELECT sysadmin FROM sys.syslogins  WHERE name=@name"
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim MasterCommand As New SqlCommand(sSQL, MasterConnection)
        If sUserID <> "" Then MasterCommand.Parameters.AddWithValue("@name", sUserID)
        Dim MasterReader As SqlDataReader
        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader
            If MasterReader.Read Then
                ' Convert.ToInt32 accepts the flag's numeric type; a DBNull value throws and the
                ' Catch turns it into False.
                Return Convert.ToInt32(MasterReader.GetValue(0)) <> 0
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' True when the connection succeeds and a login named sa is visible to the caller; only its
    ''' presence is checked, not its role. The While returns on the first row, so it acts as an If,
    ''' and zero rows fall through to the final False.
    ''' </summary>
    Public Function 檢場合系統行政官(ByVal sServerInstanceName As String, ByVal sUserID As String, ByVal sPassword As String) As Boolean
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If
        Dim sSQL As String = "SELECT name FROM sys.syslogins WHERE name='sa'"
        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim MasterCommand As New SqlCommand(sSQL, MasterConnection)
        Dim MasterReader As SqlDataReader
        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader
            While MasterReader.Read()
                Return True
            End While
        Catch ex As Exception
            Return False
        Finally
            MasterConnection.Close()
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Clears psMessage, connects to master and returns True once the master row is read, so
    ''' success means the login could connect and see master. Connection or query errors appear in a
    ''' message box titled "Login Failed" and return False; zero rows return False with no message.
    ''' </summary>
    Public Function 檢場合登入許可(ByVal sServerInstanceName As String, ByVal sLoginName As String, ByVal sLoginPassword As String) As Boolean
        psMessage = ""

        If sLoginName = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            ' The builder sets UserID and Password as properties, so a semicolon or quote in
            ' either is escaped rather than breaking the connection string.
            Dim csbLogin As New SqlConnectionStringBuilder("Server=" & sServerInstanceName & "; DataBase = Master; Connect Timeout=5; ")
            csbLogin.UserID = sLoginName
            csbLogin.Password = sLoginPassword
            sMasterString = csbLogin.ConnectionString
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT name FROM sysdatabases WHERE name = N'master'"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        Dim MasterReader As SqlDataReader
        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader

            While MasterReader.Read

                If Not MasterReader.GetString(0) Is Nothing Then
                    Return True
                Else
                    MsgBox(sLoginName & " does not have permission to access this program, please consult administrator", MsgBoxStyle.Critical, "Login Failed")
                    Return False
                End If
            End While
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Login Failed")
            Return False
        Finally
            MasterConnection.Close()
        End Try
        Return False
    End Function
    Public Function 檢已附著資料庫(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, ByVal sUserID As String, ByVal sPassword As String) As Boolean
        pbSuccess = False

        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim MasterConnection As New SqlConnection(sMasterString)
        Dim SQL As String = "SELECT name FROM sysdatabases WHERE name = @name"
        Dim MasterCommand As New SqlCommand(SQL, MasterConnection)
        MasterCommand.Parameters.AddWithValue("@name", If(sDatabaseName, ""))
        Dim MasterReader As SqlDataReader
        Try
            MasterConnection.Open()
            MasterReader = MasterCommand.ExecuteReader
            pbSuccess = True
            If MasterReader.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            psMessage = SQL & vbCrLf & ex.Message
            Return False
        Finally
            MasterConnection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Uses the separate sConnection field rather than sMasterString, so the master connection
    ''' string left by other calls is untouched.
    ''' </summary>
    Public Function 檢資料庫使用許可(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, ByVal sLoginName As String, ByVal sLoginPassword As String) As Boolean
        If sLoginName = "" Then
            ' This connects straight to the named database, so a login without access fails at
            ' Open and the method returns False. The query then looks for a database user with the
            ' same name as the login, or, with no login name, for the user the connection maps to.
            sConnection = "Server=" & sServerInstanceName & "; DataBase =" & sDatabaseName & "; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sConnection = "Server=" & sServerInstanceName & "; DataBase =" & sDatabaseName & ";  User ID=" & sLoginName & "; Password=" & sLoginPassword & "; Connect Timeout=5; "
        End If

        Dim Connection As New SqlConnection(sConnection)
        ' NULLIF turns an empty @name into NULL so ISNULL can fall back to USER_NAME(); a
        ' non-empty name is compared as given.
        Dim SQL As String = "SELECT name FROM sysusers WHERE name = ISNULL(NULLIF(@name, N''), USER_NAME())"
        Dim Command As New SqlCommand(SQL, Connection)
        Command.Parameters.AddWithValue("@name", If(sLoginName, ""))
        Dim Reader As SqlDataReader
        Try
            Connection.Open()
            Reader = Command.ExecuteReader
            If Reader.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            Connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' True only when the server lists exactly two logins, after 選場合登入 drops names starting with
    ''' ##, and both are sa or BS2LoginUser. For rows sa and BS2LoginUser, iCount and Rows.Count are
    ''' both 2 and the result is True; any third login makes Rows.Count 3 and the result False.
    ''' </summary>
    Public Function 檢登陸入設定已完成(ByVal sServerInstanceName As String, ByVal sDatabase As String, ByVal sUserID As String, ByVal sPassword As String) As Boolean
        Dim dtbLoginName As DataTable
        Dim iCount As Integer = 0
        Try
            dtbLoginName = 選場合登入(sServerInstanceName, sDatabase, sUserID, sPassword)
            ' When 選場合登入 fails it shows its own message and returns Nothing, so dtbLoginName.Rows
            ' throws here and the Catch returns False; a DBNull name also throws at CStr and ends
            ' the same way.
            For Each rwRow In dtbLoginName.Rows
                If CStr(rwRow.Item("name")) = "sa" Or CStr(rwRow.Item("name")) = "BS2LoginUser" Then
                    iCount += 1
                End If
            Next
            If dtbLoginName.Rows.Count = 2 And iCount = 2 Then Return True
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fill opens the closed connection itself and closes it again, so the Close in Finally matters
    ''' only when Fill leaves it open. The LIKE pattern drops names beginning with ##. On success
    ''' pbSuccess becomes True and the table holds a single name column; on failure a message box
    ''' shows the error and Nothing is returned.
    ''' </summary>
    Public Function 選場合登入(ByVal sServerInstanceName As String, ByVal sDatabase As String, ByVal sUserID As String, ByVal sPassword As String) As DataTable
        pbSuccess = False
        If sUserID = "" Then
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master; integrated security=SSPI; Trusted_Connection=yes; Connect Timeout=5; "
        Else
            sMasterString = "Server=" & sServerInstanceName & "; DataBase = Master;  User ID=" & sUserID & "; Password=" & sPassword & "; Connect Timeout=5; "
        End If

        Dim conSQLServer As SqlConnection = New SqlConnection(sMasterString)
        Dim adpSQLServer As SqlDataAdapter
        Dim sSQL As String = "SELECT name FROM sys.syslogins WHERE name not like '##%' "
        adpSQLServer = New SqlDataAdapter(sSQL, conSQLServer)
        Dim tblServer As DataTable = New DataTable()

        Try
            adpSQLServer.Fill(tblServer)
            pbSuccess = True
            Return tblServer
        Catch expSQL As Exception
            MsgBox(expSQL.Message, , "Read Login Name")
            Return Nothing
        Finally
            conSQLServer.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same query as the four-argument overload, but on the string from fxGetConnectionString and
    ''' without touching pbSuccess or sMasterString.
    ''' </summary>
    Public Function 選場合登入() As DataTable
        Dim conSQLServer As SqlConnection = New SqlConnection(fxGetConnectionString)
        Dim adpSQLServer As SqlDataAdapter
        Dim sSQL As String = "SELECT name FROM sys.syslogins WHERE name not like '##%' "
        adpSQLServer = New SqlDataAdapter(sSQL, conSQLServer)
        Dim tblServer As DataTable = New DataTable()

        Try
            adpSQLServer.Fill(tblServer)

            Return tblServer
        Catch expSQL As Exception
            MsgBox(expSQL.Message, , "Read Login Name")
            Return Nothing
        Finally
            conSQLServer.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns a fixed array of 256 entries filled from index 0, with the unused tail left as
    ''' Nothing, so callers must stop at the first Nothing. A 257th name makes the assignment throw,
    ''' and the Catch shows a message and returns the entries already filled; any other error
    ''' likewise returns whatever was filled so far.
    ''' </summary>
    Public Function 讀場合登入至字串陣列(ByVal sServerInstanceName As String) As String()
        Dim asUserID(255) As String
        Dim iRow As Integer

        Dim csbServer As New SqlConnectionStringBuilder(fxGetConnectionString)
        ' A non-empty name replaces the server of the string from fxGetConnectionString and points
        ' it at master; an empty name keeps that string's server and catalog as they are.
        If sServerInstanceName <> "" Then
            csbServer.DataSource = sServerInstanceName
            csbServer.InitialCatalog = "master"
        End If
        Dim ConSQLServer As New SqlConnection(csbServer.ConnectionString)
        Dim CmdSQLServer As SqlCommand
        Dim ReadSQLServer As SqlDataReader
        ' Besides ## names, logins starting with NT are left out.
        Dim sSQL As String = "SELECT name FROM sys.syslogins WHERE name not like '##%' and name not like 'NT%' "
        CmdSQLServer = New SqlCommand(sSQL, ConSQLServer)

        Try
            ConSQLServer.Open()
            ReadSQLServer = CmdSQLServer.ExecuteReader

            While ReadSQLServer.Read
                ' iRow starts at 0 by default and advances only when a name is stored, so entries
                ' stay contiguous.
                If Not ReadSQLServer.GetString(0) Is Nothing Then
                    asUserID(iRow) = ReadSQLServer.GetString(0)
                    iRow += 1
                End If
            End While
            Return asUserID
        Catch expSQL As Exception
            MsgBox(expSQL.Message, , "Read UserID")
            Return asUserID
        Finally
            ConSQLServer.Close()
        End Try

    End Function
    ''' <summary>
    ''' Same array contract as 讀場合登入至字串陣列: up to 256 database names from sysdatabases in the order
    ''' returned, Nothing after the last, and a message box plus the partly filled array on error.
    ''' </summary>
    Public Function 讀場合資料庫至字串陣列(ByVal sServerInstanceName As String) As String()
        Dim asDatabase(255) As String
        Dim iRow As Integer

        Dim csbServer As New SqlConnectionStringBuilder(fxGetConnectionString)
        If sServerInstanceName <> "" Then
            csbServer.DataSource = sServerInstanceName
            csbServer.InitialCatalog = "master"
        End If
        Dim ConSQLServer As New SqlConnection(csbServer.ConnectionString)
        Dim CmdSQLServer As SqlCommand
        Dim ReadSQLServer As SqlDataReader
        Dim sSQL As String = "SELECT name FROM sysdatabases"

        CmdSQLServer = New SqlCommand(sSQL, ConSQLServer)

        Try
            ConSQLServer.Open()
            ReadSQLServer = CmdSQLServer.ExecuteReader

            While ReadSQLServer.Read
                If Not ReadSQLServer.GetString(0) Is Nothing Then
                    asDatabase(iRow) = ReadSQLServer.GetString(0)
                    iRow += 1
                End If
            End While
            Return asDatabase
        Catch expSQL As Exception
            MsgBox(expSQL.Message, , "Read Database")
            Return asDatabase
        Finally
            ConSQLServer.Close()
        End Try

    End Function
    ''' <summary>
    ''' Trims the sentence, splits it on any of the given characters and returns the trimmed piece
    ''' at iWordPlace, counting from 0. For "a | b | c" with index 1 and "|" the result is "b";
    ''' index 3 exceeds UBound 2 and gives "". Nothing, empty or whitespace input returns "" at the
    ''' first check, since VB treats Nothing as equal to an empty string. A negative index passes
    ''' the UBound check and throws.
    ''' </summary>
    Public Function 取指定資料(ByVal sWholeSentence As String, ByVal iWordPlace As Integer, ByVal ParamArray aSplitter() As Char) As String
        If Trim(sWholeSentence) = Nothing Then Return ""

        Dim asWord() As String = Trim(sWholeSentence).Split(aSplitter)

        If UBound(asWord) < iWordPlace Then Return ""
        Return asWord(iWordPlace).Trim

    End Function
End Class
