' Gathers unrelated helpers into one partial class: SQL Server login and database-user management,
' HTTP download and FTP upload, creating local Windows accounts through the WinNT directory
' provider, sentence splitting, and saving byte arrays, hashtables and text to files. Results come
' back through shared public fields, not return values. Many methods clear pbSuccess first and set
' it only when the work completes, and write status or error text to psMessage; the splitter fills
' psFit and psExcess. Every SQL method builds its connection from the ServerName, Database,
' LoginName and Password properties, so those must be set before the first call. Depending on
' bPopMessage and IsWinForm, errors are shown in a message box, stored in psMessage or rethrown.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data
Imports System.Web
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net
Imports System.DirectoryServices
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging

Partial Public Class NebulaClass

    Private aType As String()
    Private aData As String()

    Private sConnection As String
    Private sMasterString As String
    Private sDatabaseName As String
    Private sText As String
    Private htNumber_En As New Hashtable
    Private htNumber_Cn As New Hashtable
    Private htNumber_Tw As New Hashtable
    ''' <summary>
    ''' Both binary-save methods use this one stream field in turn, opening, writing and closing it,
    ''' so their calls share state and must not overlap.
    ''' </summary>
    Private fs As FileStream

    ''' <summary>
    ''' A single BinaryFormatter instance serves every binary save in this class.
    ''' </summary>
    Private fmtBinary As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

    Private Delimiters As Char() = {"|"c, ControlChars.NullChar}
    Private htBasicEncode As New Hashtable
    Private htBasicDecode As New Hashtable

    Private rwRow As DataRow
    ''' <summary>
    ''' Outputs of 字句分行: the leading part of the sentence that fits the width, and the remainder.
    ''' </summary>
    Public psFit, psExcess As String
    ''' <summary>
    ''' psMessage and pbSuccess act as the result channel for the methods below. Each later call
    ''' overwrites them, so a caller must read them right after the call it cares about.
    ''' </summary>
    Public psMessage As String
    Public sTemp As String
    Public piDatabaseVersion As Integer
    Public piMajorVersion As Integer
    Public piMinorVersion As Integer
    Public piServerStatusCode As Integer
    Public pyDateFrom As Date
    Public pbSuccess As Boolean
    Public pbExist As Boolean

    Private _Sentence As String
    Private _IsWinForm As Boolean = True
    Private _ServerName As String
    Private _Database As String
    Private _LoginName As String
    Private _Password As String

    Public uPAD As New struPADContent
    ' struPADContent is built from its full copy in NebulaClass.Types.vb; this short duplicate stays out.
    'Public Structure struPADContent
    '    Public sVersion, sProducer, sName, lwDescription, swDescription As String
    '    Public sDate, sSize, sOS, sThumb320x240, sThumb640x480 As String
    'End Structure

    Private sDollarPrefix As String
    Private sDollarSuffix As String
    Private sJoin As String
    Private sCentPrefix As String
    Private sCentSuffix As String
    Private sEnd As String

    Public WriteOnly Property Sentence() As String
        Set(ByVal Value As String)
            _Sentence = Value
        End Set
    End Property

    ''' <summary>
    ''' Controls how the image-save methods report problems: True shows a message box, False writes
    ''' psMessage instead. It defaults to True.
    ''' </summary>
    Public WriteOnly Property IsWinForm() As Boolean
        Set(ByVal Value As Boolean)
            _IsWinForm = Value
        End Set
    End Property

    Public WriteOnly Property ServerName() As String
        Set(ByVal Value As String)
            _ServerName = Value
            ' An empty name falls back to the local default instance. VB string '=' treats Nothing
            ' as equal to "", so setting Nothing falls back as well.
            If Value = "" Then _ServerName = "(local)"
        End Set
    End Property

    Public WriteOnly Property Database() As String
        Set(ByVal Value As String)
            _Database = Value
            ' An empty or Nothing value selects the database named Eagle.
            If Value = "" Then _Database = "Eagle"
        End Set
    End Property

    Public WriteOnly Property LoginName() As String
        Set(ByVal Value As String)
            _LoginName = Value
        End Set
    End Property

    Public WriteOnly Property Password() As String
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh connection string on each call from the stored property fields. An empty or
    ''' never-set LoginName selects Windows integrated security; otherwise SQL authentication uses
    ''' the stored user and password. Example: ServerName set to "" and Database set to "Sales" with
    ''' no login give Server=(local);DataBase =Sales;Integrated Security=SSPI; ...
    ''' </summary>
    Private Function fxGetConnectionString() As String
        Dim sConnectionString As String = ""
        If _LoginName = "" Then
            sConnectionString = "Server=" & _ServerName & ";DataBase =" & _Database & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            sConnectionString = "Server=" & _ServerName & "; DataBase =" & _Database & "; User ID=" & _LoginName & "; Password=" & _Password & "; "
        End If
        Return sConnectionString
    End Function

    ''' <summary>
    ''' Ensures a server login exists and sets its securityadmin membership, all in one batch. The
    ''' CREATE LOGIN text is added only when 查有場合登入 finds no login. The role change runs in both
    ''' cases, so for an existing login this call only grants or revokes securityadmin.
    ''' </summary>
    Public Sub 增場合登入_維行政權(ByVal sLoginName As String, ByVal sLoginPassword As String, ByVal sDefaultDatabase As String, ByVal bAdmin As Boolean)
        pbSuccess = False
        Dim cmCommand As SqlCommand
        Dim cnConnection As New SqlConnection(fxGetConnectionString())
        Dim sSQL As String = ""
        If Not 查有場合登入(sLoginName) Then
            ' A name containing a backslash is created as a Windows login, with no password. Any
            ' other name becomes a SQL login with the given password and policy checking off.
            If sLoginName.IndexOf("\") >= 0 Then
                ' Identifiers are bracket-quoted with ']' doubled, and the password is a literal
                ' with quotes doubled, because T-SQL DDL cannot take these as parameters. The role
                ' procedure receives the name through @LoginName instead.
                sSQL = "CREATE LOGIN [" & sLoginName.Replace("]", "]]") & "] FROM WINDOWS WITH DEFAULT_DATABASE=[" & sDefaultDatabase.Replace("]", "]]") & "] " & vbCrLf
            Else
                sSQL = "CREATE LOGIN [" & sLoginName.Replace("]", "]]") & "] WITH PASSWORD= '" & sLoginPassword.Replace("'", "''") & "', DEFAULT_DATABASE=[" & sDefaultDatabase.Replace("]", "]]") & "], CHECK_POLICY =OFF " & vbCrLf
            End If
        End If
        ' bAdmin True adds the login to securityadmin and False removes it. This text follows the
        ' optional CREATE LOGIN, so a new login already exists when the role procedure runs in the
        ' same batch.
        If bAdmin Then
            sSQL = sSQL & "EXEC sp_addsrvrolemember @LoginName, 'securityadmin'"
        Else
            sSQL = sSQL & "EXEC sp_dropsrvrolemember @LoginName, 'securityadmin'"
        End If
        cmCommand = New SqlCommand(sSQL, cnConnection)
        cmCommand.Parameters.AddWithValue("@LoginName", sLoginName)
        Try
            cnConnection.Open()
            cmCommand.ExecuteNonQuery()
            psMessage = "'" & sLoginName & "' successfully added/granted to " & _ServerName
            pbSuccess = True
        Catch ex As Exception
            psMessage = "'" & sLoginName & "' fail to add/grant on " & _ServerName & vbCrLf & ex.Message
        Finally
            cnConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Drops a server login only when 查有場合登入 reports it. When no login is found, nothing runs and
    ''' pbSuccess ends True, so an absent login counts as success. Both paths inside Try return, so
    ''' the final assignment is reached only in that absent case; Finally still closes the
    ''' connection on each return.
    ''' </summary>
    Public Sub 刪場合登入(ByVal sLoginName As String)
        If 查有場合登入(sLoginName) Then
            pbSuccess = False
            Dim cmCommand As SqlCommand
            Dim cnConnection As New SqlConnection(fxGetConnectionString())
            Dim sSQL As String = "DROP LOGIN [" & sLoginName.Replace("]", "]]") & "] "
            cmCommand = New SqlCommand(sSQL, cnConnection)
            Try
                cnConnection.Open()
                cmCommand.ExecuteNonQuery()
                psMessage = "'" & sLoginName & "' successfully dropped/revoked from " & _ServerName
                pbSuccess = True
                Return
            Catch ex As Exception
                ' A failure whose message mentions sysjobs is reported as a successful drop. One
                ' saying the login is aliased or mapped is reported as a user elsewhere, yet still
                ' sets pbSuccess True. Any other failure leaves pbSuccess False, with the server's
                ' text attached.
                If ex.Message.IndexOf("sysjobs") >= 0 Then
                    psMessage = "'" & sLoginName & "' successfully dropped/revoked from " & _ServerName
                    pbSuccess = True
                ElseIf ex.Message.IndexOf("is aliased or mapped to") >= 0 Then
                    psMessage = "'" & sLoginName & "' is user in another database."
                    pbSuccess = True
                Else
                    psMessage = "'" & sLoginName & "' fail to dropped/revoked from " & _ServerName & vbCrLf & ex.Message
                End If
                Return
            Finally
                cnConnection.Close()
            End Try
        End If
        pbSuccess = True
    End Sub

    ''' <summary>
    ''' Looks the name up in sys.syslogins through a parameter, so no escaping is needed. Any
    ''' exception, including a failed connection, yields False. Callers such as 增場合登入_維行政權 read that
    ''' as "login absent". Finally closes the connection after either Return.
    ''' </summary>
    Public Function 查有場合登入(ByVal sLoginName As String) As Boolean
        Dim cmCommand As SqlCommand
        Dim cnConnection As New SqlConnection(fxGetConnectionString())
        Dim drReader As SqlDataReader
        Dim sSQL As String = "SELECT TOP 1 name FROM sys.syslogins WHERE name = @LoginName"
        cmCommand = New SqlCommand(sSQL, cnConnection)
        cmCommand.Parameters.AddWithValue("@LoginName", sLoginName)
        Try
            cnConnection.Open()
            drReader = cmCommand.ExecuteReader()
            If drReader.Read() Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        Finally
            cnConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Maps a login into the database named in the connection string as a user, then adds that user
    ''' to db_owner in the same batch. CREATE USER is included only when 查有資料庫用戶 finds no such user.
    ''' The failure message leaves out the exception text.
    ''' </summary>
    Public Sub 維資料庫用戶_維物主權(ByVal sLoginName As String, ByVal sUserName As String)
        pbSuccess = False
        Dim cmCommand As SqlCommand
        Dim cnConnection As New SqlConnection(fxGetConnectionString())
        Dim sSQL As String = ""
        If Not 查有資料庫用戶(sUserName) Then
            sSQL = "CREATE USER [" & sUserName.Replace("]", "]]") & "] FOR LOGIN [" & sLoginName.Replace("]", "]]") & "] " & vbCrLf
        End If
        sSQL = sSQL & "EXEC sp_addrolemember 'db_owner', @UserName"
        cmCommand = New SqlCommand(sSQL, cnConnection)
        cmCommand.Parameters.AddWithValue("@UserName", sUserName)
        Try
            cnConnection.Open()
            cmCommand.ExecuteNonQuery()
            psMessage = "'" & sUserName & "' successfully grant access to " & _Database
            pbSuccess = True
        Catch ex As Exception
            psMessage = "'" & sUserName & "' fail to grant access on " & _Database
        Finally
            cnConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Drops the database user when it exists. As in 刪場合登入, an absent user leaves pbSuccess True.
    ''' Any failure leaves it False with a fixed message.
    ''' </summary>
    Public Sub 刪資料庫用戶(ByVal sUserName As String)
        If 查有資料庫用戶(sUserName) Then
            pbSuccess = False
            Dim cmCommand As SqlCommand
            Dim cnConnection As New SqlConnection(fxGetConnectionString())
            Dim sSQL As String = "DROP USER [" & sUserName.Replace("]", "]]") & "] "
            cmCommand = New SqlCommand(sSQL, cnConnection)
            Try
                cnConnection.Open()
                cmCommand.ExecuteNonQuery()
                psMessage = "'" & sUserName & "' successfully revoke access from " & _Database
                pbSuccess = True
                Return
            Catch ex As Exception
                psMessage = "'" & sUserName & "' fail to revoke access from " & _Database
                Return
            Finally
                cnConnection.Close()
            End Try
        End If
        pbSuccess = True
    End Sub

    ''' <summary>
    ''' Checks sysusers of the connected database through a parameter. Any error counts as not
    ''' found.
    ''' </summary>
    Public Function 查有資料庫用戶(ByVal sUserName As String) As Boolean
        Dim cmCommand As SqlCommand
        Dim cnConnection As New SqlConnection(fxGetConnectionString())
        Dim drReader As SqlDataReader
        Dim sSQL As String = "SELECT TOP 1 name FROM sysusers WHERE name = @UserName"
        cmCommand = New SqlCommand(sSQL, cnConnection)
        cmCommand.Parameters.AddWithValue("@UserName", sUserName)
        Try
            cnConnection.Open()
            drReader = cmCommand.ExecuteReader()
            If drReader.Read() Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        Finally
            cnConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Downloads folder plus file name to a file of the same name, relative to the process's
    ''' current directory. The folder must end with '/', since nothing is inserted between the two
    ''' parts. For unresolved hosts or 404s the user is told to switch sites. With bPopMessage False
    ''' every failure is rethrown, and pbSuccess stays False on any failure.
    ''' </summary>
    Public Sub 下載文件檔(ByVal idirWebFolder As String, ByVal ifileFileName As String, ByVal bPopMessage As Boolean)
        pbSuccess = False
        Dim wcClient As New WebClient
        Try
            wcClient.DownloadFile(idirWebFolder & ifileFileName, ifileFileName)
            pbSuccess = True
        Catch ex As Exception
            If 查句子含字(ex.Message, New String() {"The remote name could not be resolved", "(404) Not Found"}) Then
                If bPopMessage Then
                    MsgBox("The website is offline now or file not found." & vbCrLf & " Please switch to spare website at User Option and try again.", MsgBoxStyle.OkOnly, "Download File")
                Else
                    Throw ex
                End If
            ElseIf bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Download File")
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Works like the overload above but lets the local folder and name differ. A blank target name
    ''' reuses the source name, so source "a.zip" with local folder "D:\in\" saves D:\in\a.zip. The
    ''' folder is joined by plain concatenation and needs its trailing separator. Under Option
    ''' Strict, a Boolean third argument binds to the other overload.
    ''' </summary>
    Public Sub 下載文件檔(ByVal idirWebFolder As String, ByVal ifileFromFileName As String, Optional ByVal idirLocalFolder As String = "", Optional ByVal ifileToFileName As String = "", Optional ByVal bPopMessage As Boolean = True)
        pbSuccess = False
        If ifileToFileName.Trim() = "" Then
            ifileToFileName = ifileFromFileName
        End If
        Dim wcClient As New WebClient
        Try
            If idirLocalFolder = "" Then
                wcClient.DownloadFile(idirWebFolder & ifileFromFileName, ifileToFileName)
            Else
                wcClient.DownloadFile(idirWebFolder & ifileFromFileName, idirLocalFolder & ifileToFileName)
            End If
            pbSuccess = True
        Catch ex As Exception
            If 查句子含字(ex.Message, New String() {"The remote name could not be resolved", "(404) Not Found"}) Then
                If bPopMessage Then
                    MsgBox("The website is offline now or file not found." & vbCrLf & " Please switch to spare website at User Option and try again.", MsgBoxStyle.OkOnly, "Download File")
                Else
                    Throw ex
                End If
            ElseIf bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Download File")
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uploads a local file with an FTP STOR request. The remote URI is the base address plus the
    ''' remote name, which defaults to the local file name. Any scheme other than ftp is rejected
    ''' before a request is made. Exceptions are never rethrown; they go to a message box or
    ''' psMessage, and pbSuccess is not touched.
    ''' </summary>
    Public Sub FTP上載(ByVal sFTPUserName As String, ByVal sFTPPassword As String, ByVal dirLocalFolder As String, ByVal fileLocalFileName As String, ByVal iurlRemoteFTP As String, Optional ByVal ifileRemoteFileName As String = "", Optional ByVal bPopMessage As Boolean = True)
        Dim uriRemote As Uri
        Dim byteFile As Byte()
        Dim stRequest As Stream
        Dim ftpRequest As FtpWebRequest
        Dim ftpResponse As FtpWebResponse
        Try
            If ifileRemoteFileName = "" Then
                ifileRemoteFileName = fileLocalFileName
            End If
            uriRemote = New Uri(iurlRemoteFTP & ifileRemoteFileName)
            If uriRemote.Scheme = Uri.UriSchemeFtp Then
                ftpRequest = CType(WebRequest.Create(uriRemote), FtpWebRequest)
                ftpRequest.Method = "STOR"
                ftpRequest.Credentials = New NetworkCredential(sFTPUserName, sFTPPassword)
                ' The whole file is read into memory and written to the request in one piece.
                byteFile = File.ReadAllBytes(dirLocalFolder & fileLocalFileName)
                stRequest = ftpRequest.GetRequestStream()
                ' The request stream is closed before GetResponse, which is where FtpWebRequest
                ' completes the upload and obtains the server's reply.
                With stRequest
                    .Write(byteFile, 0, byteFile.Length)
                    .Close()
                    .Dispose()
                End With
                ftpResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)
                ' The numeric FTP status code is kept for callers. It changes only when a response
                ' arrives.
                piServerStatusCode = CInt(ftpResponse.StatusCode)
                If bPopMessage Then
                    MsgBox(ftpResponse.StatusDescription, MsgBoxStyle.OkOnly, "FTP File Upload")
                Else
                    psMessage = ftpResponse.StatusDescription
                End If
                ftpResponse.Close()
            Else
                If bPopMessage Then
                    MsgBox("Incorrect FTP address")
                Else
                    psMessage = "Incorrect FTP address"
                End If
            End If
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "FTP File Upload")
            Else
                psMessage = ex.Message
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Creates a local account on the named machine through the WinNT directory provider and adds
    ''' it to an existing group. The user is committed first, so its path exists before the group's
    ''' Add is invoked with it. Children.Find throws when the group is missing; that, like any
    ''' failure, sets psMessage and is rethrown. A user already committed stays created.
    ''' </summary>
    Public Sub 增視窗用戶戶口組(ByVal sComputerName As String, ByVal sGroupName As String, ByVal sUserName As String, ByVal sUserPassword As String, ByVal tDescription As String)
        Dim deComputer, deGroup, deUser As DirectoryEntry
        Try
            deComputer = New DirectoryEntry("WinNT://" & sComputerName & ",computer")
            deUser = deComputer.Children.Add(sUserName, "user")
            With deUser
                .Invoke("SetPassword", New Object() {sUserPassword})
                .Invoke("Put", New Object() {"Description", tDescription})
                .CommitChanges()
            End With
            deGroup = deComputer.Children.Find(sGroupName, "group")
            If deGroup.Name <> "" Then
                deGroup.Invoke("Add", New Object() {deUser.Path.ToString()})
            End If
            psMessage = "'" & sUserName & "' Successfully Created as '" & sGroupName & "'"
        Catch ex As Exception
            psMessage = "'" & sUserName & "' fail to Created as '" & sGroupName & "'"
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Splits a sentence into the part that fits a width and the rest. The width in characters is
    ''' Floor(iMaxLength / iCharacterLength); for example 100 and 7 give 14. A sentence no longer
    ''' than that goes wholly to psFit, with psExcess set to a single space. Otherwise the fit ends
    ''' at the last space before the first space at or past the width.
    ''' </summary>
    Public Sub 字句分行(ByVal sWholeSentence As String, ByVal iMaxLength As Integer, ByVal iCharacterLength As Integer)
        Dim iCount, iPos, iStart As Integer
        Dim iSpacePos(50) As Integer
        ' Nothing or an empty sentence (VB '=' treats them alike), or either size being zero,
        ' empties both outputs before any division happens.
        If sWholeSentence = Nothing Or iMaxLength = 0 Or iCharacterLength = 0 Then
            psFit = ""
            psExcess = ""
        Else
            Dim iLength As Integer = sWholeSentence.Length
            If sWholeSentence.Length <= Math.Floor(iMaxLength / iCharacterLength) Then
                psFit = sWholeSentence
                psExcess = " "
            Else
                ' Example with width 14 and "the quick brown fox jumps": spaces are found at 3, 9
                ' and 15. Position 15 ends the loop with iCount 3, so psFit is "the quick" and
                ' psExcess is "brown fox jumps".
                Do While iPos < Math.Floor(iMaxLength / iCharacterLength)
                    ' Positions pass through CShort, so a space at an offset above 32767 raises an
                    ' overflow. Slots 1 to 50 of iSpacePos hold the recorded positions, matching
                    ' the exit at 50.
                    iPos = CShort(sWholeSentence.IndexOf(" "c, iStart))
                    ' No further space: the end of the sentence serves as the boundary.
                    If iPos < 0 Then iPos = sWholeSentence.Length
                    iStart = CShort(iPos + 1)
                    iCount = CShort(iCount + 1)
                    iSpacePos(iCount) = iPos
                    If iCount = 50 Then Exit Do
                Loop
                If iCount = 1 Then
                    ' No space lies before the limit, so the sentence is cut at the limit itself
                    ' and spaces at the cut are dropped from the excess.
                    psFit = sWholeSentence.Substring(0, CInt(Math.Floor(iMaxLength / iCharacterLength)))
                    psExcess = sWholeSentence.Substring(CInt(Math.Floor(iMaxLength / iCharacterLength))).TrimStart(" "c)
                Else
                    psFit = sWholeSentence.Substring(0, iSpacePos(iCount - 1))
                    ' The excess starts just past the chosen space, so that space belongs to
                    ' neither part.
                    psExcess = sWholeSentence.Substring(iSpacePos(iCount - 1) + 1, sWholeSentence.Length - iSpacePos(iCount - 1) - 1)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes image bytes to a path whose text from 取最後資料 (split on '.') equals "jpg" or "jpeg"
    ''' exactly as written. The extension and empty-input checks report through IsWinForm only. A
    ''' save failure checks bPopMessage first: False rethrows, while True shows or stores the
    ''' message depending on IsWinForm.
    ''' </summary>
    Public Sub 存字節陣列至JPEG檔(ByVal pathJPEGFilePath As String, ByVal ImageInBytes As Byte(), Optional ByVal bPopMessage As Boolean = True)
        psMessage = ""
        If 取最後資料(pathJPEGFilePath, New Char() {"."c}) = "jpg" Or 取最後資料(pathJPEGFilePath, New Char() {"."c}) = "jpeg" Then
            If ImageInBytes IsNot Nothing Then
                Try
                    變字節陣列為圖像(ImageInBytes, True).Save(pathJPEGFilePath, ImageFormat.Jpeg)
                Catch ex As Exception
                    If bPopMessage Then
                        If _IsWinForm Then
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Save Byte to JPEG File")
                        Else
                            psMessage = ex.Message
                        End If
                    Else
                        Throw ex
                    End If
                End Try
            ElseIf _IsWinForm Then
                MsgBox("Image Source is empty", MsgBoxStyle.OkOnly, "No Image")
            Else
                psMessage = "Image Source is empty"
            End If
        ElseIf _IsWinForm Then
            MsgBox("Incompatible file extention", MsgBoxStyle.OkOnly, "Save Byte to JPEG File")
        Else
            psMessage = "Incompatible file extention"
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as the JPEG save, for an extension of exactly "png". The bytes are
    ''' passed to 變字節陣列為位圖 rather than 變字節陣列為圖像.
    ''' </summary>
    Public Sub 存字節陣列至PNG檔(ByVal pathPNGFilePath As String, ByVal ImageInBytes As Byte(), Optional ByVal bPopMessage As Boolean = True)
        psMessage = ""
        If 取最後資料(pathPNGFilePath, New Char() {"."c}) = "png" Then
            If ImageInBytes IsNot Nothing Then
                Try
                    變字節陣列為位圖(ImageInBytes, True).Save(pathPNGFilePath, ImageFormat.Png)
                Catch ex As Exception
                    If bPopMessage Then
                        If _IsWinForm Then
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Save Byte to PNG File")
                        Else
                            psMessage = ex.Message
                        End If
                    Else
                        Throw ex
                    End If
                End Try
            ElseIf _IsWinForm Then
                MsgBox("Image Source is empty", MsgBoxStyle.OkOnly, "No Image")
            Else
                psMessage = "Image Source is empty"
            End If
        ElseIf _IsWinForm Then
            MsgBox("Incompatible file extention", MsgBoxStyle.OkOnly, "Save Byte to PNG File")
        Else
            psMessage = "Incompatible file extention"
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as the PNG save, for an extension of exactly "bmp", saving in BMP
    ''' format.
    ''' </summary>
    Public Sub 存字節陣列至BMP檔(ByVal pathBMPFilePath As String, ByVal ImageInBytes As Byte(), Optional ByVal bPopMessage As Boolean = True)
        psMessage = ""
        If 取最後資料(pathBMPFilePath, New Char() {"."c}) = "bmp" Then
            If ImageInBytes IsNot Nothing Then
                Try
                    變字節陣列為位圖(ImageInBytes, True).Save(pathBMPFilePath, ImageFormat.Bmp)
                Catch ex As Exception
                    If bPopMessage Then
                        If _IsWinForm Then
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Save Byte to BMP File")
                        Else
                            psMessage = ex.Message
                        End If
                    Else
                        Throw ex
                    End If
                End Try
            ElseIf _IsWinForm Then
                MsgBox("Image Source is empty", MsgBoxStyle.OkOnly, "No Image")
            Else
                psMessage = "Image Source is empty"
            End If
        ElseIf _IsWinForm Then
            MsgBox("Incompatible file extention", MsgBoxStyle.OkOnly, "Save Byte to BMP File")
        Else
            psMessage = "Incompatible file extention"
        End If
    End Sub

    ''' <summary>
    ''' Serializes a hashtable with BinaryFormatter into a new file, then calls 隱藏文件 on it with
    ''' True. pbSuccess turns True only after that call returns.
    ''' </summary>
    Public Sub 存散列表至二元檔(ByVal pathBinFilePath As String, ByVal htHashTable As Hashtable, ByVal bPopMessage As Boolean)
        pbSuccess = False
        Try
            ' The existing file is deleted first because File.OpenWrite does not truncate, so a
            ' shorter payload would otherwise leave old trailing bytes. On the fresh file, the
            ' seek to the end stays at position 0.
            If File.Exists(pathBinFilePath) Then
                File.Delete(pathBinFilePath)
            End If
            fs = File.OpenWrite(pathBinFilePath)
            fs.Seek(0, SeekOrigin.End)
            fmtBinary.Serialize(fs, htHashTable)
            fs.Close()
            隱藏文件(pathBinFilePath, True, bPopMessage)
            pbSuccess = True
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Save to binary file")
            Else
                psMessage = "Save to binary file - " & ex.Message
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Takes the same steps as 存散列表至二元檔 for a single string. Its Finally block also disposes the
    ''' shared stream field.
    ''' </summary>
    Public Sub 存字串至二元檔(ByVal tTextContain As String, ByVal pathBinFilePath As String, ByVal bPopMessage As Boolean)
        pbSuccess = False
        Try
            If File.Exists(pathBinFilePath) Then
                File.Delete(pathBinFilePath)
            End If
            fs = File.OpenWrite(pathBinFilePath)
            fs.Seek(0, SeekOrigin.End)
            fmtBinary.Serialize(fs, tTextContain)
            fs.Close()
            隱藏文件(pathBinFilePath, True, bPopMessage)
            pbSuccess = True
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Save to binary file")
            Else
                psMessage = "Save to binary file - " & ex.Message
            End If
        Finally
            If fs IsNot Nothing Then fs.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' File.CreateText creates or overwrites the file and writes UTF-8. pbSuccess is set once the
    ''' text is written, before the writer closes.
    ''' </summary>
    Public Sub 存字串至文件檔(ByVal tTextContain As String, ByVal pathTextFile As String, Optional ByVal bPopMessage As Boolean = True)
        pbSuccess = False
        Try
            Dim swWriter As StreamWriter = File.CreateText(pathTextFile)
            swWriter.Write(tTextContain)
            pbSuccess = True
            swWriter.Close()
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message & vbCrLf & "Save to text file")
            Else
                psMessage = "Save to text file - " & ex.Message
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line per call: a timestamp, an optional IP, and the text, joined by '|' and
    ''' ended with CR LF. Unlike the other save methods, bPopMessage defaults to False here, so
    ''' failures go to psMessage unless a box is requested.
    ''' </summary>
    Public Sub 加紀錄至文件檔(ByVal tLogContain As String, ByVal pathLogFile As String, Optional ByVal sIP As String = "", Optional ByVal bPopMessage As Boolean = False)
        pbSuccess = False
        Dim swWriter As StreamWriter
        Try
            swWriter = File.AppendText(pathLogFile)
            ' An IP that is blank or only whitespace leaves its field out. The time is UTC shifted
            ' by a fixed eight hours, not the machine's zone, and the "yyy" pattern prints a
            ' four-digit year in full.
            If sIP.Trim() = "" Then
                swWriter.Write(DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") & "|" & tLogContain & vbCrLf)
            Else
                swWriter.Write(DateTime.UtcNow.AddHours(8).ToString("yyy-MM-dd HH:mm") & "|" & sIP & "|" & tLogContain & vbCrLf)
            End If
            pbSuccess = True
            swWriter.Close()
        Catch ex As Exception
            If bPopMessage Then
                MsgBox(ex.Message & vbCrLf & "Save to log file")
            Else
                psMessage = "Save to log file - " & ex.Message
            End If
        End Try
    End Sub

End Class
