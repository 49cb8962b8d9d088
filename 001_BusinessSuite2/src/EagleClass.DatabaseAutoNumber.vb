' Groups the class's database helpers: reporting numeric result codes to the user, reading a
' server-level note, reading and writing the DBVersion row, and keeping per-organization
' AutoNumber settings. Each data method builds its own SqlConnection, runs a single statement and
' closes the connection in a Finally block, so no connection outlives a call. Results go to the
' class's fields (pbSuccess, piSQLReturn, piNumberID, psFirstNo, piPrefixLength, piDigitLength,
' pbDataRead) rather than return values, so callers read those fields right after the call. The
' optional ePOP argument picks whether a failure shows a message box, is rethrown, or passes
' silently.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    ''' <summary>
    ''' Records a result code and, when ePopMessage is ALL or SQL, shows a message box that appends
    ''' a code-specific phrase to sMessage. The box title is sMessageTitle followed by the
    ''' translated sTitle. Codes zero and above never show a box.
    ''' </summary>
    Public Sub 資料庫回覆(iSQLCode As Integer,
                          sMessage As String,
                          sTitle As String,
                          Optional ePopMessage As ePOP = ePOP.ALL)
        ' pbSuccess is only ever set True here and never cleared, so for a negative code it keeps
        ' whatever value it held before the call.
        If iSQLCode >= 0 Then pbSuccess = True
        ' The raw code is stored for every call, whatever ePopMessage is, so callers can still
        ' check it when no box is shown.
        piSQLReturn = iSQLCode
        ' With any other ePOP value, such as SYSTEM or THROW_EX, the code is recorded but nothing
        ' is displayed.
        If ePopMessage = ePOP.ALL Or ePopMessage = ePOP.SQL Then
            Select Case iSQLCode
                Case Is < 0
                    Select Case iSQLCode
                        ' Each negative code from -100 to -111 has its own phrase. Both Chinese
                        ' settings append fixed text, and every other language passes the English
                        ' phrase through 譯句子 first.
                        Case -100
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 已存在", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 已存在", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" existed"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -101
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 不存在", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 不存在", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" not exist"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -102
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 有重複,增加/更改無效!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 有重复，增加/更改无效！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" duplicate, Add / Correct terminated!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -103
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 已被使用,刪除無效!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 已被使用，删除无效！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" was used by other table, Delete terminated!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -104
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 數目過多", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 数目过多", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" quantity over!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -105
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 數目過少", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 数目过少", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" quantity below!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -106
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 資料錯誤", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 资料错误", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" data error!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -107
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 需保留一組資料", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 需保留一组资料", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" required at least 1 record!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -108
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 已處理/結束,修改/刪除無效!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 已处理/结束，修改/删除无效！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" had processed/closed, Correct / Delete terminated!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -109
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 日期沒順序!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 日期没顺序！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" date inconsecutive!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -110
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 必須的步驟沒完成!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 必须的步骤没完成！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" required step not complete!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -111
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 日期錯誤!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 日期错误！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" date error!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        ' -4 and -6 show the same texts as -102 (duplicate) and -103 (in use), so
                        ' both code families reach the user with the same meaning.
                        Case -4
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 有重複,增加/更改無效!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 有重复，增加/更改无效！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" duplicate, Add / Correct terminated!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case -6
                            Select Case _Language
                                Case eLanguage.TraditionalChinese
                                    MsgBox(sMessage & " 已被使用,刪除無效!", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case eLanguage.SimplifiedChinese
                                    MsgBox(sMessage & " 已被使用，删除无效！", MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                Case Else
                                    MsgBox(sMessage & 譯句子(" was used by other table, Delete terminated!"), MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                            End Select
                        Case Else
                            ' Only negative codes reach this branch, so the test always holds. Any
                            ' unlisted code, e.g. -7, is shown with its number appended:
                            ' "<sMessage> have problem, error code=-7".
                            If iSQLCode < 0 Then
                                Select Case _Language
                                    Case eLanguage.TraditionalChinese
                                        MsgBox(sMessage & " 有問題,錯誤編號為 " & iSQLCode, MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                    Case eLanguage.SimplifiedChinese
                                        MsgBox(sMessage & " 有问题,错误编号为 " & iSQLCode, MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                    Case Else
                                        MsgBox(sMessage & 譯句子(" have problem, error code=") & iSQLCode, MsgBoxStyle.OkOnly, sMessageTitle & 譯整段句子(sTitle))
                                End Select
                            End If
                    End Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the connection string in sEagleClassString, then reads FieldNote from the Field row
    ''' whose FieldID is 0. Returns that text, or an empty string when there is no such row or any
    ''' step throws. The string is left set even when the query fails.
    ''' </summary>
    Public Function 取侍服器名稱() As String
        Dim cmdReturn As SqlCommand
        Dim cnsReturn As SqlConnection
        Dim drwReturn As SqlDataReader

        Dim sSQLString As String

        'set up database connection
        If _UserID = "" Then
            ' With no user ID, the connection uses Windows integrated authentication against the
            ' Eagle database on _ServerName.
            sEagleClassString = "Server=" & _ServerName & ";" &
                           "DataBase = Eagle;" &
                            "Integrated Security=SSPI; " &
                            "Trusted_Connection=yes; "
        Else
            ' With a user ID, SQL Server login is used, and _UserID and _Password are placed into
            ' the connection string as given.
            sEagleClassString = "Server=" & _ServerName & "; " & _
                            "DataBase = Eagle; " & _
                            "User ID=" & _UserID & "; " & _
                            "Password=" & _Password & "; "
        End If

        cnsReturn = New SqlConnection(sEagleClassString)

        sSQLString = "SELECT FieldNote FROM Field " & _
                        "WHERE FieldID=0 "
        cmdReturn = New SqlCommand(sSQLString, cnsReturn)

        Try
            cnsReturn.Open()

            drwReturn = cmdReturn.ExecuteReader()

            ' Only the first row is read. GetString throws if FieldNote is NULL, and that lands in
            ' the Catch, which returns an empty string.
            If drwReturn.Read Then
                Return drwReturn.GetString(0)
            Else
                Return ""
            End If

        Catch emException As Exception
            ' Every failure, including an unreachable server, gives the same empty string, so
            ' callers cannot tell "no note" apart from "no connection".
            Return ""

        Finally
            ' Finally runs after either Return, so the connection is closed on every path.
            cnsReturn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes Major, Minor and Build into DBVersion. pbSuccess becomes True only after the UPDATE
    ''' runs without an exception.
    ''' </summary>
    Public Sub 改資料庫版本(iMajor As Integer,
                            iMinor As Integer,
                            iBuild As Integer,
                            Optional ePopMessage As ePOP = ePOP.ALL)
        Dim cmdAnyTable As SqlCommand
        Dim cnsAnyConnection As SqlConnection
        Dim sbSQL As StringBuilder
        Dim emException As Exception
        sPopTitle = 譯句子("Correct DBVersion")

        pbSuccess = False

        ' Major must be at least 1, and Minor and Build at least 0. For example (0,5,2) skips the
        ' update, shows the error box and leaves pbSuccess False.
        If iMajor > 0 And iMinor >= 0 And iBuild >= 0 Then
            sbSQL = New StringBuilder
            ' The UPDATE has no WHERE clause, so it sets every row in DBVersion. For (2,1,5) the
            ' text is "UPDATE DBVersion SET Major='2', Minor='1', Build='5' ".
            sbSQL.Append("UPDATE DBVersion SET ")
            sbSQL.Append("Major='" & iMajor.ToString & "', ")
            sbSQL.Append("Minor='" & iMinor.ToString & "', ")
            sbSQL.Append("Build='" & iBuild.ToString & "' ")

            ' The connection string comes from fxGetEagleString, not from the sEagleClassString
            ' built in 取侍服器名稱.
            cnsAnyConnection = New SqlConnection(fxGetEagleString)
            cmdAnyTable = New SqlCommand(sbSQL.ToString, cnsAnyConnection)
            Try
                cnsAnyConnection.Open()
                cmdAnyTable.ExecuteNonQuery()
                pbSuccess = True
            Catch emException
                ' ALL and SYSTEM show the exception text. THROW_EX passes it to the caller, with
                ' the connection still closed by Finally. Any other value drops the error, leaving
                ' pbSuccess False.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(emException.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw emException
                End Select
            Finally
                cnsAnyConnection.Close()
            End Try
        Else
            ' This validation box is shown whatever ePopMessage says, even THROW_EX, and no
            ' exception is raised.
            MessageBox.Show(譯整段句子("Version") & " MUST NOT zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Stamps DBVersion.InstallDate with the date part of yInstallDate, writing only rows whose
    ''' InstallDate still equals the literal in the WHERE clause.
    ''' </summary>
    Public Sub 改資料庫版本_安裝日(yInstallDate As Date,
                                  Optional ePopMessage As ePOP = ePOP.ALL)
        Dim cmdAnyTable As SqlCommand
        Dim cnsAnyConnection As SqlConnection

        Dim emException As Exception

        sPopTitle = 譯句子("Correct DBVersion Install Date")
        pbSuccess = False

        ' Once a row has been stamped it no longer matches the WHERE clause, so later calls change
        ' nothing. ExecuteNonQuery still returns normally, so pbSuccess is still set True. The
        ' text is stored in the shared selEagle field.
        selEagle = "UPDATE DBVersion " &
                   "SET InstallDate='" & yInstallDate.Date.ToString("yyy-MM-dd") & "' " &
                   "WHERE InstallDate='2010-01-01' "

        cnsAnyConnection = New SqlConnection(fxGetEagleString)

        cmdAnyTable = New SqlCommand(selEagle, cnsAnyConnection)

        Try
            cnsAnyConnection.Open()
            cmdAnyTable.ExecuteNonQuery()
            pbSuccess = True
        Catch emException
            ' The same ePOP handling as 改資料庫版本: show the message, rethrow, or stay silent with
            ' pbSuccess False.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(emException.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw emException
            End Select
        Finally
            cnsAnyConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first DBVersion row as "Major.Minor.Build". Columns 1 to 3 must be integers for
    ''' GetInt32, e.g. 2, 1, 5 gives "2.1.5".
    ''' </summary>
    Public Function 取資料庫版本() As String
        Dim cmdAnyTable As SqlCommand
        Dim cnsAnyConnection As SqlConnection
        Dim drwAnyTable As SqlDataReader
        Dim emException As Exception

        selEagle = "SELECT TOP 1 Major, Minor, Build FROM DBVersion"

        cnsAnyConnection = New SqlConnection(fxGetEagleString)

        cmdAnyTable = New SqlCommand(selEagle, cnsAnyConnection)

        Try
            cnsAnyConnection.Open()

            drwAnyTable = cmdAnyTable.ExecuteReader()

            If drwAnyTable.Read Then
                With drwAnyTable
                    ' Returning from inside With and Try still runs Finally, so the connection
                    ' closes before the caller gets the string.
                    Return .GetInt32(0).ToString & "." & .GetInt32(1).ToString & "." & .GetInt32(2)
                End With
            End If

            ' An empty DBVersion table gives the fixed "2.0.1". A failed read gives the same value
            ' after a message box, so callers cannot tell the two apart.
            Return "2.0.1"

        Catch emException
            MsgBox(emException.Message, MsgBoxStyle.OkOnly, 譯整段句子("DB Version"))
            Return "2.0.1"
        Finally
            cnsAnyConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Packs the first DBVersion row into one integer for numeric comparison, using the same
    ''' fallback as 取資料庫版本 in integer form.
    ''' </summary>
    Public Function 取資料庫版本值() As Integer
        Dim cmdAnyTable As SqlCommand
        Dim cnsAnyConnection As SqlConnection
        Dim drwAnyTable As SqlDataReader
        Dim emException As Exception

        selEagle = "SELECT TOP 1 Major, Minor, Build FROM DBVersion"

        cnsAnyConnection = New SqlConnection(fxGetEagleString)

        cmdAnyTable = New SqlCommand(selEagle, cnsAnyConnection)

        Try
            cnsAnyConnection.Open()

            drwAnyTable = cmdAnyTable.ExecuteReader()

            If drwAnyTable.Read Then
                With drwAnyTable
                    ' Major weighs 100, Minor 10 and Build 1, e.g. 2.1.5 gives 215. Each part
                    ' keeps its own digit only while Minor and Build stay within 0 to 9; 2.0.15
                    ' also gives 215.
                    Return .GetInt32(0) * 100 + .GetInt32(1) * 10 + .GetInt32(2)
                End With
            End If

            ' 201 is the packed form of "2.0.1" (2*100 + 0*10 + 1), so both version functions fall
            ' back to the same version.
            Return 201

        Catch emException
            MsgBox(emException.Message, MsgBoxStyle.OkOnly, 譯整段句子("DB Version"))
            Return 201
        Finally
            cnsAnyConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates or updates the AutoNumber settings for one number name in one organization.
    ''' pbSuccess and piNumberID are left for the caller. The name and first number are trimmed and
    ''' sent as parameters, while the integers are inlined as quoted literals.
    ''' </summary>
    Public Sub 維自動號碼(ORGANIZATION_ID As Integer,
                          sNumberName As String,
                          sFirstNo As String,
                          iPrefixLength As Integer,
                          iDigitLength As Integer,
                          Optional ePopMessage As ePOP = ePOP.ALL)
        Dim cmdAnyTable As SqlCommand
        Dim cnsAnyConnection As SqlConnection
        Dim sbSQL As StringBuilder
        Dim emException As Exception
        sPopTitle = 譯句子("Maintain AutoNumber")

        pbSuccess = False

        ' A blank or whitespace-only name skips all database work and shows an error box whatever
        ' ePopMessage says. pbSuccess stays False.
        If sNumberName.Trim <> "" Then

            sbSQL = New StringBuilder
            ' Looks up an existing NumberID for this name and organization. The result is kept in
            ' piNumberID and decides between insert and update.
            piNumberID = 取證(eTable.AUTONUMBER, sNumberName, "", ORGANIZATION_ID, 0, 0, 0, #1/1/2000#)
            ' A negative lookup result takes the insert path. A new ID is fetched from 取下證, and
            ' piNumberID ends up holding the new row's ID.
            If piNumberID < 0 Then
                piNumberID = 取下證(eTable.AUTONUMBER, 0, eGetInteger.LEAD_ID)
                sbSQL.Append("INSERT INTO AutoNumber (NumberID, OrganizationID, NumberName, FirstNo, PrefixLength, DigitLength) VALUES ")
                sbSQL.Append("('" & piNumberID.ToString & "', ")
                sbSQL.Append("'" & ORGANIZATION_ID.ToString & "', ")
                sbSQL.Append("@NumberName, ")
                sbSQL.Append("@FirstNo, ")
                sbSQL.Append("'" & iPrefixLength.ToString & "', ")
                sbSQL.Append("'" & iDigitLength.ToString & "')")
            Else
                ' An existing row keeps its NumberName and OrganizationID. Only FirstNo,
                ' PrefixLength and DigitLength are rewritten, matched on the found NumberID.
                sbSQL.Append("UPDATE AutoNumber SET ")
                sbSQL.Append("FirstNo= @FirstNo, ")
                sbSQL.Append("PrefixLength='" & iPrefixLength.ToString & "', ")
                sbSQL.Append("DigitLength='" & iDigitLength.ToString & "' ")
                sbSQL.Append("WHERE NumberID=" & piNumberID.ToString)
            End If

            cnsAnyConnection = New SqlConnection(fxGetEagleString)
            cmdAnyTable = New SqlCommand(sbSQL.ToString, cnsAnyConnection)
            ' Both parameters are added on either path. The UPDATE text only refers to @FirstNo.
            cmdAnyTable.Parameters.Add("@NumberName", SqlDbType.NVarChar).Value = sNumberName.Trim
            cmdAnyTable.Parameters.Add("@FirstNo", SqlDbType.NVarChar).Value = sFirstNo.Trim
            Try
                cnsAnyConnection.Open()
                cmdAnyTable.ExecuteNonQuery()
                pbSuccess = True
            Catch emException
                ' ALL and SYSTEM show the error and then log it through 加程式錯誤至文件檔. THROW_EX leaves
                ' before that log call. Any other value only logs.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(emException.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw emException
                End Select

                加程式錯誤至文件檔("維自動號碼", emException.Message, False)
            Finally
                cnsAnyConnection.Close()
            End Try

        Else
            ' This validation box uses MessageBox with an error icon and ignores ePopMessage.
            MessageBox.Show(譯整段句子("Number Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Fills psFirstNo, piPrefixLength and piDigitLength for a number name in an organization.
    ''' Built-in defaults come first, then a stored AutoNumber row overrides them when one exists.
    ''' pbDataRead tells the caller which source was used.
    ''' </summary>
    Public Sub 讀自動號碼(sNumberName As String,
                          ORGANIZATION_ID As Integer)
        Dim cmdAnyTable As SqlCommand
        Dim cnsAnyConnection As SqlConnection
        Dim drwAnyTable As SqlDataReader
        Dim sSQLString As String

        ' The organization ID is padded to two digits, with no truncation, and "000001" is
        ' appended: ID 3 gives "03000001", and ID 123 gives "123000001".
        Dim sFirstTo4Character As String = ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "000001"
        Dim emException As Exception

        ' Each known name gets its own one-letter prefix, e.g. "Sale No" for ID 3 gives
        ' "S03000001". "Employee No" uses a four-digit tail instead ("E030001"), and "Item Code"
        ' ignores the organization entirely.
        Select Case sNumberName
            Case "Employee No"
                psFirstNo = "E" & ORGANIZATION_ID.ToString.PadLeft(2, "0"c) & "0001"
            Case "Item Code"
                psFirstNo = "0001"
            Case "Offer No"
                psFirstNo = "F" & sFirstTo4Character
            Case "Purchase No"
                psFirstNo = "P" & sFirstTo4Character
            Case "Delivery No"
                psFirstNo = "D" & sFirstTo4Character
            Case "Invoice No"
                psFirstNo = "I" & sFirstTo4Character
            Case "Sale No"
                psFirstNo = "S" & sFirstTo4Character
            Case "Receipt No"
                psFirstNo = "R" & sFirstTo4Character
            Case "Payment Voucher No"
                psFirstNo = "V" & sFirstTo4Character
            Case "Discrepancy No"
                psFirstNo = "Y" & sFirstTo4Character
            Case "Debit No"
                psFirstNo = "B" & sFirstTo4Character
            Case "Return No"
                psFirstNo = "T" & sFirstTo4Character
            Case "Dispose No"
                psFirstNo = "L" & sFirstTo4Character
            Case Else
                ' Any name not listed above falls back to the "X" prefix with the same padded
                ' tail.
                psFirstNo = "X" & sFirstTo4Character
        End Select

        ' Default lengths: "Item Code" uses 0 and 0, "Employee No" uses prefix 1 and digits 4, and
        ' every other name uses prefix 1 and digits 6.
        If sNumberName = "Item Code" Then
            piPrefixLength = 0
            piDigitLength = 0
        Else
            piPrefixLength = 1
            If sNumberName = "Employee No" Then
                piDigitLength = 4
            Else
                piDigitLength = 6
            End If
        End If

        ' Cleared before the query, so it is True only when a stored row was actually read.
        pbDataRead = False

        cnsAnyConnection = New SqlConnection(fxGetEagleString)

        ' Matches on the trimmed name and the organization ID. The Select Case above tests the
        ' name untrimmed, so the defaults and the lookup can see different strings when the name
        ' has surrounding spaces.
        sSQLString = "SELECT FirstNo, PrefixLength, DigitLength " & _
                     "FROM AutoNumber " & _
                     "WHERE NumberName= @NumberName " & _
                       "AND OrganizationID=" & ORGANIZATION_ID.ToString

        cmdAnyTable = New SqlCommand(sSQLString, cnsAnyConnection)
        cmdAnyTable.Parameters.Add("@NumberName", SqlDbType.NVarChar).Value = Trim(sNumberName)

        Try
            cnsAnyConnection.Open()

            drwAnyTable = cmdAnyTable.ExecuteReader()

            ' Only the first matching row is used. A NULL FirstNo or a non-integer length column
            ' throws inside the Catch, and the defaults already set may then be partly
            ' overwritten.
            If drwAnyTable.Read Then
                psFirstNo = drwAnyTable.GetString(0)
                piPrefixLength = drwAnyTable.GetInt32(1)
                piDigitLength = drwAnyTable.GetInt32(2)

                pbDataRead = True
            End If
        Catch emException
            ' On any error the box is shown, pbDataRead stays False, and the fields keep the
            ' defaults or whatever values were read before the failure.
            MsgBox(emException.Message, MsgBoxStyle.OkOnly, 譯整段句子("Auto Number"))
        Finally
            cnsAnyConnection.Close()
        End Try
    End Sub
End Class
