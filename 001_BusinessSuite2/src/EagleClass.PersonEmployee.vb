Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Windows.Forms
Partial Public Class EagleClass

    'Public ptPersonNote As String

    Public Sub 改人物(ByVal eUpdateField As eUpdate, ByVal iPersonID As Integer, ByVal iCommunicationID As Integer, ByVal iSaluteID As Integer, ByVal iGenderID As Integer, ByVal sFullName As String, ByVal sGivenName As String, ByVal sSurname As String, ByVal sIdentityNo As String, Optional ByVal tPersonNote As String = "", Optional ByVal bDisconPerson As Boolean = False, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' sPopTitle is a shared field that every method here overwrites, so a caller must read it
        ' right after the call that set it.
        sPopTitle = 譯句子("Correct Person")

        ' pbSuccess is reset first so that every rejection path below leaves it False; callers
        ' test it after the call because the Sub returns nothing.
        pbSuccess = False

        ' VB's And evaluates both sides, so sFullName.Trim runs even when iPersonID is 0 or
        ' negative; sFullName must therefore not be Nothing. A blank or whitespace-only name falls
        ' through to the message at the end.
        If iPersonID > 0 And sFullName.Trim <> "" Then

            ' Existence is checked before anything else, so an unknown ID exits with a message and
            ' pbSuccess stays False.
            If Not (查存在(eTable.PERSON, iPersonID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID)) Then
                MessageBox.Show("PersonID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' When 查存在 reports a match for this full name and identity number, the update is
            ' refused and nothing is written.
            If (查存在(eTable.PERSON, iPersonID, sFullName, sIdentityNo, 0, 0, 0, 0, #1/1/2000#, eExist.FULL_NAME)) Then
                MessageBox.Show(譯整段句子("Person") + " '" + sFullName + " (" + sIdentityNo + ")' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                Dim mSQLString As New StringBuilder
                ' Only eUpdate.All and eUpdate.Main build a statement. Main writes the same
                ' columns as All except PersonNote and DisconPerson, which keep their stored
                ' values.
                If eUpdateField = eUpdate.All Then
                    '更新所有欄位
                    mSQLString.Append("UPDATE Person SET ")
                    mSQLString.Append("CommunicationID='" & iCommunicationID.ToString & "', ")
                    mSQLString.Append("SaluteID='" & iSaluteID.ToString & "', ")
                    mSQLString.Append("GenderID='" & iGenderID.ToString & "', ")
                    ' Single quotes are doubled and then the value is trimmed, inside an N''
                    ' Unicode literal. For example, "O'Neil " becomes N'O''Neil'. The same pattern
                    ' is used for every text column here.
                    mSQLString.Append("FullName= N'" & sFullName.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("GivenName= N'" & sGivenName.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("Surname= N'" & sSurname.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("IdentityNo= N'" & sIdentityNo.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("PersonNote= N'" & tPersonNote.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("DisconPerson='" & fxBoolToBit(bDisconPerson) & "' ")
                    mSQLString.Append("WHERE PersonID=" & iPersonID.ToString)
                ElseIf eUpdateField = eUpdate.Main Then
                    '更新主要欄位
                    mSQLString.Append("UPDATE Person SET ")
                    mSQLString.Append("CommunicationID='" & iCommunicationID.ToString & "', ")
                    mSQLString.Append("SaluteID='" & iSaluteID.ToString & "', ")
                    mSQLString.Append("GenderID='" & iGenderID.ToString & "', ")
                    mSQLString.Append("FullName= N'" & sFullName.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("GivenName= N'" & sGivenName.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("Surname= N'" & sSurname.Replace("'", "''").Trim & "', ")
                    mSQLString.Append("IdentityNo= N'" & sIdentityNo.Replace("'", "''").Trim & "' ")
                    mSQLString.Append("WHERE PersonID=" & iPersonID.ToString)
                End If
                ' Each call opens its own connection and closes it in Finally, so the connection
                ' is released even when the exception is rethrown.
                Dim mSQLconnect As New SqlConnection(fxGetEagleString())
                Dim mSQLCommand As New SqlCommand(mSQLString.ToString, mSQLconnect)
                Try
                    mSQLconnect.Open()
                    mSQLCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' ALL and SYSTEM show the message box and then log it. THROW_EX rethrows at
                    ' once, so the log line is skipped for that mode. Any other value, such as
                    ' NONE, logs silently.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改人物", ex.Message, False)
                Finally
                    mSQLconnect.Close()
                End Try
            End If
        Else
            MessageBox.Show(譯整段句子("Full Name") + " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Shares the same ID and existence checks as the Sub above, but writes only the login columns.
    ''' </summary>
    Public Sub 改人物_用戶名密碼(ByVal iPersonID As Integer, ByVal sUserName As String, ByVal sUserPassword As String, ByVal bPersonnelDept As Boolean, ByVal bAllowRemote As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Person's UserName Password")

        pbSuccess = False
        If iPersonID > 0 Then
            If Not (查存在(eTable.PERSON, iPersonID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID)) Then
                MessageBox.Show("PersonID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Or is not short-circuited, so 查存在 is called even for a blank name. A blank user name
            ' always passes, so any number of persons may share an empty UserName. A non-blank
            ' name is accepted only when 查存在 finds no match for it.
            If Not (查存在(eTable.PERSON, iPersonID, sUserName, "", 0, 0, 0, 0, #1/1/2000#, eExist.USER_NAME)) Or sUserName.Trim = "" Then
                Dim mSQLString As New StringBuilder
                mSQLString.Append("UPDATE Person SET ")
                ' The user name is trimmed before it is stored. 取用戶人物證 trims its lookup value the
                ' same way, so surrounding spaces do not affect matching.
                mSQLString.Append("UserName=N'" & sUserName.Replace("'", "''").Trim & "', ")
                ' The password is stored as given after quote doubling and trimming. 讀用戶登入
                ' compares it by plain equality against this column, so both sides must use the
                ' same form.
                mSQLString.Append("UserPassword= N'" & sUserPassword.Replace("'", "''").Trim & "', ")
                mSQLString.Append("PersonnelDept='" & fxBoolToBit(bPersonnelDept) & "', ")
                mSQLString.Append("AllowRemote='" & fxBoolToBit(bAllowRemote) & "' ")
                mSQLString.Append("WHERE PersonID=" & iPersonID.ToString)

                Dim mSQLconnect As New SqlConnection(fxGetEagleString())
                Dim mSQLCommand As New SqlCommand(mSQLString.ToString, mSQLconnect)
                Try
                    mSQLconnect.Open()
                    mSQLCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改人物_用戶名密碼", ex.Message, False)
                Finally
                    mSQLconnect.Close()
                End Try
            Else
                MessageBox.Show(譯句子("Person's User Name") + " '" + sUserName + "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Reached for any iPersonID of 0 or less, negatives included, even though the text
            ' mentions only zero.
            MessageBox.Show("PersonID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' This is the narrowest of the updates: only UserPassword changes, and the user name,
    ''' department and remote flags are untouched.
    ''' </summary>
    Public Sub 改人物_密碼(ByVal iPersonID As Integer, ByVal sUserPassword As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct User Password")

        pbSuccess = False
        If iPersonID > 0 Then
            If Not (查存在(eTable.PERSON, iPersonID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID)) Then
                MessageBox.Show("PersonID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim mSQLString As New StringBuilder
            mSQLString.Append("UPDATE Person SET ")
            ' sUserPassword must not be Nothing. Replace runs before the Try, so a Nothing value
            ' raises an exception that bypasses the ePopMessage handling.
            mSQLString.Append("UserPassword= N'" & sUserPassword.Replace("'", "''").Trim & "' ")
            mSQLString.Append("WHERE PersonID=" & iPersonID.ToString)

            Dim mSQLconnect As New SqlConnection(fxGetEagleString())
            Dim mSQLCommand As New SqlCommand(mSQLString.ToString, mSQLconnect)
            Try
                mSQLconnect.Open()
                mSQLCommand.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("改人物_密碼", ex.Message, False)
            Finally
                mSQLconnect.Close()
            End Try
        Else
            MessageBox.Show("PersonID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Flips only the Online column. It follows the same ID validation and error routing as the
    ''' other updates.
    ''' </summary>
    Public Sub 改人物_在線(ByVal iPersonID As Integer, ByVal bOnline As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Person Online")

        pbSuccess = False
        If iPersonID > 0 Then
            If Not (查存在(eTable.PERSON, iPersonID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID)) Then
                MessageBox.Show("PersonID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' This assigns the class-level selEagle field rather than a local, so the text stays
            ' visible in that field after the call.
            selEagle = "UPDATE Person SET Online='" & fxBoolToBit(bOnline) & "' WHERE PersonID=" & iPersonID.ToString

            Dim mSQLconnect As New SqlConnection(fxGetEagleString())
            Dim mSQLCommand As New SqlCommand(selEagle, mSQLconnect)
            Try
                mSQLconnect.Open()
                mSQLCommand.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("改人物_在線", ex.Message, False)
            Finally
                mSQLconnect.Close()
            End Try
        Else
            MessageBox.Show("PersonID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Takes no person ID and performs no existence check. Every row with PersonID greater than 0
    ''' gets the new AllowRemote value, while rows with PersonID 0 or below keep theirs.
    ''' </summary>
    Public Sub 改變人物_遠程訪問(ByVal bAllowRemote As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct All Persons Allow Remote Access")

        pbSuccess = False
        selEagle = "UPDATE Person SET AllowRemote='" & fxBoolToBit(bAllowRemote) & "' WHERE PersonID >0 "

        Dim mSQLconnect As New SqlConnection(fxGetEagleString())
        Dim mSQLCommand As New SqlCommand(selEagle, mSQLconnect)
        Try
            mSQLconnect.Open()
            mSQLCommand.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改變人物_遠程訪問", ex.Message, False)
        Finally
            mSQLconnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one person row, but only when 查已使用 reports the ID as unused. Otherwise the user is
    ''' told the delete is blocked.
    ''' </summary>
    Public Sub 刪人物(ByVal iPersonID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Person")
        pbSuccess = False
        ' Unlike the update methods, the test here is <> 0, so a negative ID still reaches 查已使用
        ' and the DELETE.
        If iPersonID <> 0 Then
            If Not (查已使用(eTable.PERSON, iPersonID)) Then
                selEagle = "DELETE FROM Person WHERE PersonID=" & iPersonID.ToString

                Dim mSQLconnect As New SqlConnection(fxGetEagleString())
                Dim mSQLCommand As New SqlCommand(selEagle, mSQLconnect)
                Try
                    mSQLconnect.Open()
                    mSQLCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪人物", ex.Message, False)
                Finally
                    mSQLconnect.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Person") + " is used in other table. " + 譯整段句子("Delete") + " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PersonID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Loads one person's fields into the shared p* fields. pbDataRead tells the caller whether a
    ''' row was found and fully read.
    ''' </summary>
    Public Sub 讀人物(ByVal PersonID As Integer)
        piCommunicationID = 0
        piSaluteID = 0
        piGenderID = 0
        psFullName = ""
        psGivenName = ""
        psSurname = ""
        psIdentityNo = ""
        ptPersonNote = ""
        ptMailAddress = ""
        ' The defaults apply when no row matches. Because pbDisconPerson defaults to True, an
        ' unknown person reads as discontinued.
        pbDisconPerson = True

        pbDataRead = False

        Dim mSQLconnect As New SqlConnection(fxGetEagleString())
        ' The person ID is concatenated as an integer. The view supplies MailAddress alongside the
        ' person columns.
        Dim mSQLString As String = "SELECT CommunicationID, SaluteID, GenderID, FullName, GivenName, Surname, IdentityNo, PersonNote, MailAddress, DisconPerson FROM vPerson_Communication WHERE PersonID= " & PersonID.ToString
        Dim mSQLCommand As New SqlCommand(mSQLString, mSQLconnect)
        Dim mSQLreader As SqlDataReader

        Try
            mSQLconnect.Open()
            mSQLreader = mSQLCommand.ExecuteReader
            ' Only the first row is used. GetString and GetInt32 throw on a NULL column, which
            ' lands in the Catch. Fields assigned before the failing column keep their new values
            ' while pbDataRead stays False.
            If mSQLreader.Read Then
                With mSQLreader
                    piCommunicationID = .GetInt32(0)
                    piSaluteID = .GetInt32(1)
                    piGenderID = .GetInt32(2)
                    psFullName = .GetString(3)
                    psGivenName = .GetString(4)
                    psSurname = .GetString(5)
                    psIdentityNo = .GetString(6)
                    ptPersonNote = .GetString(7)
                    ptMailAddress = .GetString(8)
                    pbDisconPerson = .GetBoolean(9)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Person"))
        Finally
            mSQLconnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a login against an explicitly named server and database instead of
    ''' fxGetEagleString. On a match it fills piPersonID, piOrganizationID, psFullName and the two
    ''' permission flags.
    ''' </summary>
    Public Sub 讀用戶登入(ByVal sServerInstanceName As String, ByVal sDatabaseName As String, ByVal sAdminUserID As String, ByVal sAdminPassword As String, ByVal sUserName As String, ByVal sUserPassword As String)
        piPersonID = 0
        ' piOrganizationID starts at -1 rather than 0, so a failed login is told apart by that
        ' value and by pbDataRead = False.
        piOrganizationID = -1
        psFullName = ""
        pbPersonnelDept = False
        pbAllowRemote = False
        pbDataRead = False

        Dim mSQLString As String
        ' An empty admin ID selects Windows integrated authentication. Any other value puts the
        ' given SQL login and password into the connection string.
        If sAdminUserID = "" Then
            mSQLString = "Server=" & sServerInstanceName & "; DataBase =" & sDatabaseName & "; integrated security=SSPI; Trusted_Connection=yes; "
        Else
            mSQLString = "Server=" & sServerInstanceName & "; DataBase =" & sDatabaseName & ";  User ID=" & sAdminUserID & "; Password=" & sAdminPassword & "; "
        End If

        Dim mSQLconnect As New SqlConnection(mSQLString)

        ' A person can have several employee rows in this view. TOP 1 with ORDER BY EmployeeID
        ' DESC takes the highest EmployeeID, which decides the OrganizationID returned. Both name
        ' and password must match exactly.
        mSQLString = "SELECT TOP 1 PersonID, OrganizationID, FullName, PersonnelDept, AllowRemote FROM vPerson_UserLevel WHERE UserName= @UserName AND UserPassword=@UserPassword ORDER BY EmployeeID DESC "
        Dim mSQLCommand As New SqlCommand(mSQLString, mSQLconnect)
        ' The If() operator turns a Nothing argument into an empty string, so the parameter never
        ' carries Nothing.
        mSQLCommand.Parameters.Add(New SqlParameter("@UserName", SqlDbType.NVarChar)).Value = If(sUserName, "")
        mSQLCommand.Parameters.Add(New SqlParameter("@UserPassword", SqlDbType.NVarChar)).Value = If(sUserPassword, "")
        Dim mSQLreader As SqlDataReader

        Try
            mSQLconnect.Open()
            mSQLreader = mSQLCommand.ExecuteReader
            If mSQLreader.Read Then
                With mSQLreader
                    piPersonID = .GetInt32(0)
                    piOrganizationID = .GetInt32(1)
                    psFullName = .GetString(2)
                    pbPersonnelDept = .GetBoolean(3)
                    pbAllowRemote = .GetBoolean(4)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "User Login")
        Finally
            mSQLconnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the PersonID whose UserName equals the trimmed argument. It returns 0 both when no
    ''' row matches and when the query fails, so 0 cannot separate those cases.
    ''' </summary>
    Public Function 取用戶人物證(ByVal sUserName As String) As Integer
        Dim mSQLconnect As New SqlConnection(fxGetEagleString())
        Dim mSQLString As String = "SELECT PersonID FROM Person WHERE UserName= @UserName"
        Dim mSQLCommand As New SqlCommand(mSQLString, mSQLconnect)
        ' sUserName must not be Nothing, because Trim runs before the Try. Only the first matching
        ' row is read if several persons share the name.
        mSQLCommand.Parameters.Add(New SqlParameter("@UserName", SqlDbType.NVarChar)).Value = sUserName.Trim
        Dim mSQLreader As SqlDataReader

        Try
            mSQLconnect.Open()
            mSQLreader = mSQLCommand.ExecuteReader
            If mSQLreader.Read Then
                取用戶人物證 = mSQLreader.GetInt32(0)
            Else
                取用戶人物證 = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get User Person ID"))
            取用戶人物證 = 0
        Finally
            mSQLconnect.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds an optional filter for each argument and returns one table named "dtPersonEmail". On
    ''' failure it returns Nothing, so callers must check for Nothing before use.
    ''' </summary>
    Public Function 選人物電郵(ByVal iCountryID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sFullName As String, ByVal bDisconPerson As Boolean, ByVal fs濾CompanyGroup As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet
        Dim mSQLconnect As New SqlConnection(fxGetEagleString())
        Dim mSQLAdapter As SqlDataAdapter
        Dim dsPersonEmail As DataSet
        Dim sCountry As String
        ' A country ID of 0 means no country filter. Any other value, including a negative one, is
        ' added as an equality test.
        If iCountryID = 0 Then
            sCountry = ""
        Else
            sCountry = " AND CountryID=" & iCountryID.ToString
        End If

        Dim sCompany As String
        ' The organization filter is skipped for negative values. Zero or above matches a person
        ' linked to that organization as bank, supplier, customer or employee. It also matches a
        ' person with none of the four links. For example, 5 keeps persons tied to organization 5
        ' plus persons tied to no organization.
        If ORGANIZATION_ID < 0 Then
            sCompany = ""
        Else
            sCompany = " AND (BankOrgID = " & ORGANIZATION_ID.ToString & " OR SupplierOrgID = " & ORGANIZATION_ID.ToString & " OR CustomerOrgID = " & ORGANIZATION_ID.ToString & " OR EmployeeOrgID = " & ORGANIZATION_ID.ToString & " OR (BankOrgID IS NULL AND SupplierOrgID IS NULL AND CustomerOrgID IS NULL AND EmployeeOrgID IS NULL)) "
        End If

        Dim sPersonName As String
        If sFullName.Trim = "" Then
            sPersonName = ""
        Else
            ' The name is matched as a substring through a parameter. For example, "an" is sent as
            ' "%an%" by the line that adds @FullName below.
            sPersonName = " AND FullName LIKE @FullName "
        End If

        Dim sDisconPerson As String
        ' The flag always adds a filter, so discontinued and active persons are never returned
        ' together.
        If bDisconPerson Then
            sDisconPerson = " AND DisconPerson=1 "
        Else
            sDisconPerson = " AND DisconPerson=0 "
        End If

        ' This local selEagle hides the class field, so this function leaves the shared field
        ' unchanged. fs濾CompanyGroup is appended verbatim, so it must be empty or begin with its
        ' own " AND ...".
        Dim selEagle As String = "SELECT DISTINCT PersonID, FullName, Email FROM vPerson_Communication WHERE PersonID >0 " & sCountry & sCompany & sPersonName & sDisconPerson & fs濾CompanyGroup
        mSQLAdapter = New SqlDataAdapter(selEagle, mSQLconnect)
        ' The parameter is added only when the name clause was added, keeping @FullName and the
        ' SQL text in step.
        If sPersonName <> "" Then
            mSQLAdapter.SelectCommand.Parameters.Add(New SqlParameter("@FullName", SqlDbType.NVarChar)).Value = "%" & sFullName & "%"
        End If
        dsPersonEmail = New DataSet
        Try
            ' Fill opens and closes the connection itself when it was closed, so no explicit Open
            ' is needed here.
            mSQLAdapter.Fill(dsPersonEmail, "dtPersonEmail")
            Return (dsPersonEmail)
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Person Email"))
            Return Nothing
        Finally
            mSQLconnect.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the view has no row for this person where either InchargeComID is
    ''' positive or DisconEmployee is 0. Any such row makes it False. A query error also returns
    ''' False.
    ''' </summary>
    Public Function 查全部負責員工已中止(ByVal iPersonID As Integer) As Boolean
        Dim mSQLconnect As New SqlConnection(fxGetEagleString())
        selEagle = "SELECT PersonID FROM vPerson_Incharge_Employee WHERE (InchargeComID >0 OR DisconEmployee=0) AND PersonID =" & iPersonID.ToString

        Dim mSQLCommand As New SqlCommand(selEagle, mSQLconnect)
        Dim mSQLreader As SqlDataReader

        Try
            mSQLconnect.Open()
            mSQLreader = mSQLCommand.ExecuteReader
            If mSQLreader.Read Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check all Person discontinued"))
            Return False
        Finally
            mSQLconnect.Close()
        End Try
    End Function

    ''' <summary>
    ''' Inserts one employee row for a person. The new ID goes to piEmployeeID, and pbSuccess and
    ''' pbExist report the outcome.
    ''' </summary>
    Public Sub 增員工(ByVal iPersonID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sEmployeeNo As String, ByVal yDateBirth As Date, ByVal yDateJoin As Date, ByVal yDateLeft As Date, ByVal sEmergencyContact As String, ByVal sContactPerson As String, ByVal tEmployeeNote As String, ByVal bDisconEmployee As Boolean, ByVal gEmployeePhoto As Byte(), ByVal gSignature As Byte(), Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Employee")

        ' piEmployeeID = -1 means nothing was inserted. It is also reset to -1 in the Catch, so
        ' after a failure it never holds the reserved ID.
        piEmployeeID = -1
        pbExist = False
        pbSuccess = False
        ' As above, And evaluates both sides, so sEmployeeNo must not be Nothing even when
        ' iPersonID is invalid.
        If iPersonID > 0 And sEmployeeNo.Trim <> "" Then
            ' A negative result from 取證 leads to the insert. Any result of 0 or more is treated as
            ' an existing employee and goes to the "existed" branch.
            piEmployeeID = 取證(eTable.EMPLOYEE, sEmployeeNo, "", iPersonID, ORGANIZATION_ID, 0, 0, #1/1/2000#)
            If piEmployeeID < 0 Then
                ' The new key is taken from 取下證 before the INSERT and written explicitly into
                ' EmployeeID.
                piEmployeeID = 取下證(eTable.EMPLOYEE, 0, eGetInteger.LEAD_ID)
                Dim mSQLString As New StringBuilder
                mSQLString.Append("INSERT INTO Employee (EmployeeID, PersonID, OrganizationID, EmployeeNo, DateBirth, DateJoin, DateLeft, EmergencyContact, ContactPerson, EmployeeNote, DisconEmployee, EmployeePhoto, Signature) VALUES ")
                mSQLString.Append("('" & piEmployeeID.ToString & "', ")
                mSQLString.Append("'" & iPersonID.ToString & "', ")
                mSQLString.Append("'" & ORGANIZATION_ID.ToString & "', ")
                mSQLString.Append("N'" & sEmployeeNo.Replace("'", "''").Trim & "', ")
                ' The "yyy" specifier prints the year with at least three digits, so a four-digit
                ' year appears in full and the literal reads year-month-day.
                mSQLString.Append("'" & yDateBirth.Date.ToString("yyy-MM-dd") & "', ")
                mSQLString.Append("'" & yDateJoin.Date.ToString("yyy-MM-dd") & "', ")
                ' DateLeft is stored only for a discontinued employee. Otherwise NULL is written
                ' and yDateLeft is ignored.
                If bDisconEmployee Then
                    mSQLString.Append("'" & yDateLeft.Date.ToString("yyy-MM-dd") & "', ")
                Else
                    mSQLString.Append("NULL, ")
                End If
                mSQLString.Append("N'" & sEmergencyContact.Replace("'", "''").Trim & "', ")
                mSQLString.Append("N'" & sContactPerson.Replace("'", "''").Trim & "', ")
                mSQLString.Append("N'" & tEmployeeNote.Replace("'", "''").Trim & "', ")
                mSQLString.Append("'" & fxBoolToBit(bDisconEmployee) & "', ")
                ' The photo and signature bytes go in as Image-typed parameters instead of being
                ' placed in the SQL text.
                mSQLString.Append("@EmployeePhoto, @Signature)")
                Dim mSQLconnect As New SqlConnection(fxGetEagleString())
                Dim mSQLCommand As New SqlCommand(mSQLString.ToString, mSQLconnect)

                Try
                    With mSQLCommand.Parameters
                        .Clear()
                        .Add(New SqlParameter("@EmployeePhoto", SqlDbType.Image)).Value = gEmployeePhoto
                        .Add(New SqlParameter("@Signature", SqlDbType.Image)).Value = gSignature
                    End With
                    mSQLconnect.Open()
                    mSQLCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    piEmployeeID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增員工", ex.Message, False)
                Finally
                    mSQLconnect.Close()
                End Try
            Else
                ' With ePOP.NONE a duplicate only sets pbExist for the caller to test. Every other
                ' mode shows a message, and pbExist stays False.
                If ePopMessage = EagleClass.ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Employee No") + " '" + sEmployeeNo + "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            ' This message is also shown when iPersonID is 0 or negative, even though it mentions
            ' only the employee number.
            MessageBox.Show(譯整段句子("Employee No") + " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
