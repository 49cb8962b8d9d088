' Deletes Country rows, adds, renames and deletes State, City and AccountType rows, and adds and
' renames Unit rows, each call running one parameterised SQL statement on a new SqlConnection that
' is opened and closed inside the method. Results go back through shared class fields rather than
' return values: pbSuccess is cleared at entry and set True only after the statement runs or an
' add finds a match, and each add method leaves its id in piStateID, piCityID, piAccountTypeID or
' piUnitID. Each add asks 取證 first and calls 取下證 for a new id only when the result is negative.
' Each rename checks the id and then the new value with two 查存在 calls, and each delete runs only
' when 查已使用 returns False. sPopTitle and selEagle are shared as well, so every call overwrites the
' caption and SQL text the previous call left, and ePopMessage decides whether an exception is
' shown, rethrown or only logged.
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region "Country"
    ''' <summary>
    ''' Deletes one Country row by id. pbSuccess is True when the DELETE ran without an exception,
    ''' and also when no row had that id, because the affected-row count from ExecuteNonQuery is not
    ''' checked.
    ''' </summary>
    Public Sub 刪國家(ByVal iCountryID As Integer, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' The caption is set before any test, so every message box below, including the validation
        ' ones, uses it.
        sPopTitle = 譯句子("Delete Country")
        ' Cleared at entry so a True left by an earlier call on this object cannot be read as this
        ' call's outcome.
        pbSuccess = False
        ' Only zero is rejected here; a negative id goes on to the usage check and the DELETE.
        If iCountryID <> 0 Then
            ' The delete runs only when 查已使用 returns False for this table and id; otherwise the
            ' row stays and the error box below is shown.
            If Not 查已使用(eTable.COUNTRY, iCountryID) Then
                selEagle = "DELETE FROM Country " & _
                             "WHERE CountryID=@CountryID"
                ' A new connection per call. It is opened inside the Try, so a failure to open is
                ' handled the same way as a failing statement.
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                ' The id is sent as a parameter, so it never becomes part of the SQL text.
                cmEagle.Parameters.AddWithValue("@CountryID", iCountryID)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' ALL and SYSTEM show the exception text. THROW_EX rethrows, which leaves the
                    ' method before the logging call below, though Finally still runs. Any other
                    ' ePOP value shows nothing and only logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("刪國家", ex.Message, False)
                Finally
                    ' Runs on every path out of the Try, including a rethrow, so this method does
                    ' not leave the connection open.
                    cnEagle.Close()
                End Try
            Else
                ' This box is shown whatever ePopMessage is, so a caller passing THROW_EX still
                ' gets a dialog here and no exception. pbSuccess stays False.
                MessageBox.Show(譯整段句子("Country") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Also shown for every ePopMessage value.
            MessageBox.Show("CountryID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "State"
    ''' <summary>
    ''' Adds a State by name or reuses a match. Read piStateID with pbSuccess: the 取證 result (0 or
    ''' more) with True when it matched, the id from 取下證 with True after an insert, 0 with False for
    ''' a blank name, and -1 with False when the INSERT failed.
    ''' </summary>
    Public Sub 增州(ByVal sStateName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add State")
        ' Preset to -1 so that if 取證 or 取下證 throws, the field does not keep an id from an earlier
        ' call.
        piStateID = -1
        pbSuccess = False

        ' A Nothing name throws NullReferenceException at Trim, before any Try, whatever
        ' ePopMessage is.
        If sStateName.Trim <> "" Then
            '-1-not exist, 0-same input, > 0 same database data
            piStateID = 取證(eTable.STATE, sStateName, "", 0, 0, 0, 0, #1/1/2000#)
            ' Only a negative result leads to an insert. For example, if 取證 returns 7, piStateID
            ' stays 7 and the Else sets pbSuccess True without running an INSERT. 取證 gets the name
            ' as given, untrimmed, while the INSERT stores the trimmed value.
            If piStateID < 0 Then
                ' The id comes from 取下證 and is written explicitly in the INSERT, so the new row
                ' gets this number as its StateID.
                piStateID = 取下證(eTable.STATE, 0, eGetInteger.LEAD_ID)
                ' The SQL text goes through the shared selEagle field, which the next call on this
                ' object overwrites.
                selEagle = "INSERT INTO State (StateID, StateName) " & _
                           "VALUES (@StateID, " & _
                           "@StateName)"
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                cmEagle.Parameters.AddWithValue("@StateID", piStateID)
                ' The name is trimmed before it is stored, so " Ontario " is saved as "Ontario".
                cmEagle.Parameters.AddWithValue("@StateName", sStateName.Trim)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Reset so that a failed insert does not leave the 取下證 id looking like a
                    ' stored row.
                    piStateID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("增州", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' A match counts as success, and piStateID already holds the number 取證 returned.
                pbSuccess = True
            End If
        Else
            ' 0 marks blank input, which keeps it apart from the -1 of a failed insert.
            piStateID = 0
            ' Unlike the rename and delete checks, this message is shown only for ePOP.ALL. Every
            ' other value gives a silent return with pbSuccess False.
            If ePopMessage = ePOP.ALL Then
                MessageBox.Show(譯整段句子("State") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames an existing State. The id and then the new name are checked with 查存在 before the
    ''' UPDATE. pbSuccess turns True only after the UPDATE runs, and piStateID is not touched.
    ''' </summary>
    Public Sub 改州(ByVal iStateID As Integer, _
                       ByVal sStateName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct State")
        pbSuccess = False

        ' The And operator is not short-circuit, so sStateName.Trim is evaluated even when the id
        ' test fails, and a Nothing name throws here. An id of 0 or below goes to the Else and
        ' gets the blank-name message.
        If iStateID > 0 And sStateName.Trim <> "" Then
            ' The first call passes an empty name, so it tests the id alone. A False result ends
            ' with "StateID NOT exist."
            If 查存在(eTable.STATE, iStateID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The second call passes the new name untrimmed. A True result skips the UPDATE
                ' and shows the "existed" message.
                If Not 查存在(eTable.STATE, iStateID, sStateName, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    selEagle = "UPDATE State SET StateName= " & _
                             "@StateName " & _
                             "WHERE StateID=@StateID"
                    Dim cnEagle As New SqlConnection(fxGetEagleString)
                    Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                    ' SqlClient binds parameters by name, so the order of these two lines does not
                    ' have to follow the SQL text.
                    cmEagle.Parameters.AddWithValue("@StateName", sStateName.Trim)
                    cmEagle.Parameters.AddWithValue("@StateID", iStateID)
                    Try
                        cnEagle.Open()
                        cmEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' Errors are handled as in 刪國家: shown for ALL and SYSTEM, rethrown without
                        ' logging for THROW_EX, and only logged for any other value.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("改州", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    ' The message repeats the input exactly as typed, surrounding spaces included.
                    MessageBox.Show(譯整段句子("State") & " '" & sStateName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("StateID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("State") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a State by id, following the same steps as 刪國家: zero is rejected, 查已使用 gates the
    ''' call, and one parameterised DELETE runs.
    ''' </summary>
    Public Sub 刪州(ByVal iStateID As Integer, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete State")
        pbSuccess = False
        ' A negative id is not stopped here.
        If iStateID <> 0 Then
            If Not 查已使用(eTable.STATE, iStateID) Then
                selEagle = "DELETE FROM State " & _
                             "WHERE StateID=@StateID"
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                cmEagle.Parameters.AddWithValue("@StateID", iStateID)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        ' With THROW_EX the caller gets the original exception, and 加程式錯誤至文件檔 is
                        ' not called for it.
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("刪州", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' Shown for every ePopMessage value. pbSuccess stays False, so the caller can tell
                ' the delete did not happen.
                MessageBox.Show(譯整段句子("State") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("StateID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "City"
    ''' <summary>
    ''' Adds a City by name or reuses a match, reporting through piCityID and pbSuccess in the same
    ''' way as 增州 does through piStateID.
    ''' </summary>
    Public Sub 增城市(ByVal sCityName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add City")
        ' -1 remains if 取證 or 取下證 throws before the field is assigned again.
        piCityID = -1
        pbSuccess = False

        ' A Nothing name throws at Trim, outside the Try.
        If sCityName.Trim <> "" Then
            '-1-not exist, 0-same input, > 0 same database data
            piCityID = 取證(eTable.CITY, sCityName, "", 0, 0, 0, 0, #1/1/2000#)
            ' A result of 0 or more is kept as piCityID and counted as success, with no insert.
            If piCityID < 0 Then
                ' The new id is requested only after the lookup found no match, so a reused name
                ' does not consume an id.
                piCityID = 取下證(eTable.CITY, 0, eGetInteger.LEAD_ID)
                selEagle = "INSERT INTO City (CityID, CityName) " & _
                           "VALUES (@CityID, " & _
                           "@CityName)"
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                cmEagle.Parameters.AddWithValue("@CityID", piCityID)
                cmEagle.Parameters.AddWithValue("@CityName", sCityName.Trim)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Set back to -1 so callers do not treat the id from 取下證 as stored.
                    piCityID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("增城市", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                pbSuccess = True
            End If
        Else
            ' A blank name gives piCityID 0 and pbSuccess False.
            piCityID = 0
            If ePopMessage = ePOP.ALL Then
                ' Shown only when ePopMessage is ALL.
                MessageBox.Show(譯整段句子("City") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames an existing City after the same two 查存在 checks used by 改州.
    ''' </summary>
    Public Sub 改城市(ByVal iCityID As Integer, _
                       ByVal sCityName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct City")
        pbSuccess = False

        ' Both tests always run, so a Nothing name throws even when iCityID is 0 or below. A
        ' non-positive id reaches the blank-name message.
        If iCityID > 0 And sCityName.Trim <> "" Then
            ' Checks that the id exists; the empty name makes this an id-only test.
            If 查存在(eTable.CITY, iCityID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' When the new name is already present, the UPDATE is skipped.
                If Not 查存在(eTable.CITY, iCityID, sCityName, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    selEagle = "UPDATE City SET CityName= " & _
                             "@CityName " & _
                             "WHERE CityID=@CityID"
                    Dim cnEagle As New SqlConnection(fxGetEagleString)
                    Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                    cmEagle.Parameters.AddWithValue("@CityName", sCityName.Trim)
                    cmEagle.Parameters.AddWithValue("@CityID", iCityID)
                    Try
                        cnEagle.Open()
                        cmEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("改城市", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    ' Shown for every ePopMessage value, with the untrimmed input.
                    MessageBox.Show(譯整段句子("City") & " '" & sCityName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("CityID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("City") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a City by id. Only a zero id and a True result from 查已使用 stop the DELETE.
    ''' </summary>
    Public Sub 刪城市(ByVal iCityID As Integer, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete City")
        pbSuccess = False
        ' Only zero is rejected; negative ids still reach the usage check and the DELETE.
        If iCityID <> 0 Then
            If Not 查已使用(eTable.CITY, iCityID) Then
                selEagle = "DELETE FROM City " & _
                             "WHERE CityID=@CityID"
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                cmEagle.Parameters.AddWithValue("@CityID", iCityID)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        ' Rethrowing skips the logging call on the next line.
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("刪城市", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("City") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("CityID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "AccountType"
    ''' <summary>
    ''' Adds an AccountType by name or reuses a match. piAccountTypeID ends as the 取證 result, the
    ''' new id, 0 for blank input or -1 after a failed insert.
    ''' </summary>
    Public Sub 增戶口類別(ByVal sAccountTypeName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add AccountType")
        piAccountTypeID = -1
        pbSuccess = False

        If sAccountTypeName.Trim <> "" Then
            '-1-not exist, 0-same input, > 0 same database data
            piAccountTypeID = 取證(eTable.ACCOUNTTYPE, sAccountTypeName, "", 0, 0, 0, 0, #1/1/2000#)
            ' Only a negative 取證 result leads to 取下證 and the INSERT.
            If piAccountTypeID < 0 Then
                piAccountTypeID = 取下證(eTable.ACCOUNTTYPE, 0, eGetInteger.LEAD_ID)
                selEagle = "INSERT INTO AccountType (AccountTypeID, AccountTypeName) " & _
                           "VALUES (@AccountTypeID, " & _
                           "@AccountTypeName)"
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                cmEagle.Parameters.AddWithValue("@AccountTypeID", piAccountTypeID)
                cmEagle.Parameters.AddWithValue("@AccountTypeName", sAccountTypeName.Trim)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Keeps the rule that a failed insert leaves -1.
                    piAccountTypeID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("增戶口類別", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' A found match counts as success without writing anything.
                pbSuccess = True
            End If
        Else
            piAccountTypeID = 0
            If ePopMessage = ePOP.ALL Then
                ' The message says "Account Type" with a space, while the caption set above uses
                ' "AccountType".
                MessageBox.Show(譯整段句子("Account Type") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames an AccountType, requiring an id above zero, a non-blank name, an existing id and a
    ''' new name not already present.
    ''' </summary>
    Public Sub 改戶口類別(ByVal iAccountTypeID As Integer, _
                       ByVal sAccountTypeName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct AccountType")
        pbSuccess = False

        ' Trim is evaluated even when the id test fails, so a Nothing name throws here.
        If iAccountTypeID > 0 And sAccountTypeName.Trim <> "" Then
            If 查存在(eTable.ACCOUNTTYPE, iAccountTypeID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The name is passed untrimmed, while the UPDATE stores the trimmed value.
                If Not 查存在(eTable.ACCOUNTTYPE, iAccountTypeID, sAccountTypeName, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    selEagle = "UPDATE AccountType SET AccountTypeName= " & _
                             "@AccountTypeName " & _
                             "WHERE AccountTypeID=@AccountTypeID"
                    Dim cnEagle As New SqlConnection(fxGetEagleString)
                    Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                    cmEagle.Parameters.AddWithValue("@AccountTypeName", sAccountTypeName.Trim)
                    cmEagle.Parameters.AddWithValue("@AccountTypeID", iAccountTypeID)
                    Try
                        cnEagle.Open()
                        cmEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("改戶口類別", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Account Type") & " '" & sAccountTypeName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("AccountTypeID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Account Type") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes an AccountType by id, gated by 查已使用 like the other delete methods.
    ''' </summary>
    Public Sub 刪戶口類別(ByVal iAccountTypeID As Integer, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete AccountType")
        pbSuccess = False
        If iAccountTypeID <> 0 Then
            ' When this returns True, the error box is shown and no SQL runs.
            If Not 查已使用(eTable.ACCOUNTTYPE, iAccountTypeID) Then
                selEagle = "DELETE FROM AccountType " & _
                             "WHERE AccountTypeID=@AccountTypeID"
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(selEagle, cnEagle)
                cmEagle.Parameters.AddWithValue("@AccountTypeID", iAccountTypeID)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        ' With THROW_EX the exception reaches the caller and nothing is written to
                        ' the error file.
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("刪戶口類別", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Account Type") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("AccountTypeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "Unit"
    ''' <summary>
    ''' Adds a Unit keyed by its sign. The name is written by the INSERT but takes no part in the 取證
    ''' lookup, so when the sign matches, the given name is stored nowhere.
    ''' </summary>
    Public Sub 增單位(ByVal sUnitSign As String, _
                      ByVal sUnitName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Unit")
        piUnitID = -1
        pbSuccess = False

        ' Only the sign must be non-blank; an empty name is stored as an empty string.
        If sUnitSign.Trim <> "" Then
            '-1-not exist, 0-same input, > 0 same database data
            piUnitID = 取證(eTable.UNIT, sUnitSign, "", 0, 0, 0, 0, #1/1/2000#)
            If piUnitID < 0 Then
                piUnitID = 取下證(eTable.UNIT, 0, eGetInteger.LEAD_ID)
                ' The same single INSERT is built with a StringBuilder and passed straight to the
                ' command, so selEagle keeps whatever an earlier call left there.
                Dim sb As New System.Text.StringBuilder
                sb.Append("INSERT INTO Unit (UnitID, UnitSign, UnitName) VALUES ")
                sb.Append("(@UnitID, ")
                sb.Append("@UnitSign, ")
                sb.Append("@UnitName)")
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(sb.ToString, cnEagle)
                cmEagle.Parameters.AddWithValue("@UnitID", piUnitID)
                cmEagle.Parameters.AddWithValue("@UnitSign", sUnitSign.Trim)
                ' A Nothing name throws here, before the Try, so ePopMessage does not apply and
                ' piUnitID keeps the id from 取下證.
                cmEagle.Parameters.AddWithValue("@UnitName", sUnitName.Trim)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Set back to -1 after a failed insert, as in the other add methods.
                    piUnitID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("增單位", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                pbSuccess = True
            End If
        Else
            ' A blank sign gives piUnitID 0 and pbSuccess False.
            piUnitID = 0
            If ePopMessage = ePOP.ALL Then
                MessageBox.Show(譯整段句子("Unit Sign") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames a Unit, writing both sign and name in one UPDATE after the id and sign checks.
    ''' </summary>
    Public Sub 改單位(ByVal iUnitID As Integer, _
                      ByVal sUnitSign As String, _
                      ByVal sUnitName As String, _
                       Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Unit")
        pbSuccess = False

        ' This test uses >= 0, unlike > 0 in the other renames, so id 0 goes on to the existence
        ' check.
        If iUnitID >= 0 And sUnitSign.Trim <> "" Then
            If 查存在(eTable.UNIT, iUnitID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' Only the sign is passed, so the name plays no part in deciding whether the
                ' UPDATE runs.
                If Not 查存在(eTable.UNIT, iUnitID, sUnitSign, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    ' Built with a StringBuilder like the insert, which leaves selEagle unchanged.
                    Dim sb As New System.Text.StringBuilder
                    sb.Append("UPDATE Unit SET ")
                    sb.Append("UnitSign=@UnitSign, ")
                    sb.Append("UnitName= @UnitName ")
                    sb.Append("WHERE UnitID=@UnitID")
                    Dim cnEagle As New SqlConnection(fxGetEagleString)
                    Dim cmEagle As New SqlCommand(sb.ToString, cnEagle)
                    cmEagle.Parameters.AddWithValue("@UnitSign", sUnitSign.Trim)
                    ' The name is trimmed and stored even when it is empty.
                    cmEagle.Parameters.AddWithValue("@UnitName", sUnitName.Trim)
                    cmEagle.Parameters.AddWithValue("@UnitID", iUnitID)
                    Try
                        cnEagle.Open()
                        cmEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("改單位", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    ' Shown for every ePopMessage value when the second 查存在 returns True.
                    MessageBox.Show(譯整段句子("Unit Sign") & " '" & sUnitSign & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' Reached when the id-only check returns False, including for id 0.
                MessageBox.Show("UnitID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Reached for a blank sign or a negative id. pbSuccess stays False.
            MessageBox.Show(譯整段句子("Unit Sign") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

End Class
