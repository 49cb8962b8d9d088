' Reads accounts and maintains Incharge and JobPosition rows in SQL Server for the EagleClass
' object, each method opening its own connection from fxGetEagleString and closing it in Finally.
' Results go back through class fields rather than return values: read methods fill the pi, ps and
' pt fields and set pbDataRead, while add, change and delete methods set pbSuccess and, for adds,
' piInchargeID or piPositionID. Writes check their IDs first, then run a duplicate or overlap
' check through 取證, 查存在 or 查職位_有重疊 before building the SQL, so a caller should test pbSuccess
' after each call. Errors are shown, rethrown or only logged according to the ePOP argument.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    'Public ptRepayNote As String
    'Public ptAccountNote As String

    Public Sub 讀戶口(ByVal iAccountID As Integer)
        ' Every output field is cleared first, so a missing row or a failed read leaves zeros,
        ' empty strings and pbDataRead False instead of the previous account's values.
        piCompanyID = 0
        piCurrencyID = 0
        piReportID = 0
        piDocumentID = 0
        piAccountTypeID = 0
        psAccountCode = ""
        psAccountName = ""
        psAccountNo = ""
        psRepay = ""
        ptRepayNote = ""
        ptAccountNote = ""
        pbChequeBook = False
        pbDataRead = False

        Dim conEagle As New SqlClient.SqlConnection(fxGetEagleString)
        Dim comEagle As SqlCommand
        Dim rEagle As SqlDataReader
        ' The column order of this SELECT fixes the ordinals 0 to 11 read below; adding or
        ' reordering a column means renumbering every Get call.
        selEagle = "SELECT CompanyID, CurrencyID, ReportID, DocumentID, AccountTypeID, " & _
                            "AccountCode, AccountName, AccountNo, Repay, RepayNote, AccountNote, ChequeBook " & _
                            "FROM Account WHERE AccountID= " & iAccountID.ToString
        comEagle = New SqlClient.SqlCommand(selEagle, conEagle)

        Try
            conEagle.Open()
            rEagle = comEagle.ExecuteReader
            If rEagle.Read Then
                With rEagle
                    ' GetInt32, GetString and GetBoolean throw on a database NULL, so a NULL in
                    ' any of these columns jumps to the Catch with some fields already set while
                    ' pbDataRead stays False.
                    piCompanyID = .GetInt32(0)
                    piCurrencyID = .GetInt32(1)
                    piReportID = .GetInt32(2)
                    piDocumentID = .GetInt32(3)
                    piAccountTypeID = .GetInt32(4)

                    psAccountCode = .GetString(5)
                    psAccountName = .GetString(6)
                    psAccountNo = .GetString(7)
                    psRepay = .GetString(8)
                    ptRepayNote = .GetString(9)
                    ptAccountNote = .GetString(10)
                    pbChequeBook = .GetBoolean(11)
                End With
                ' pbDataRead turns True only after all twelve fields were copied, so it is the
                ' flag callers should test before using them.
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Errors are only shown here, neither logged nor rethrown, since this method takes no
            ' ePOP argument.
            MsgBox(ex.Message, , 譯句子("Read Account"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds an Incharge row linking a person to a company, department and title, unless the same
    ''' four IDs already exist together. On success pbSuccess is True and piInchargeID holds the new
    ''' ID; on every other path piInchargeID ends as -1.
    ''' </summary>
    Public Sub 增負責(ByVal iPersonID As Integer, ByVal iCompanyID As Integer, ByVal iDepartmentID As Integer, _
                    ByVal iTitleID As Integer, ByVal tInchargeNote As String, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim sbEagle As StringBuilder

        sPopTitle = 譯句子("Add Incharge")
        ' Preset to failure so each early exit, whether bad IDs, a duplicate or an error, leaves
        ' -1 and False.
        piInchargeID = -1
        pbSuccess = False
        ' Only PersonID and CompanyID must be positive; DepartmentID and TitleID may be zero. And
        ' does not short-circuit, which is harmless here because both sides are plain comparisons.
        If iPersonID > 0 And iCompanyID > 0 Then
            ' 取證 looks for an existing Incharge with the same four IDs; a negative result is taken
            ' to mean none matched, and that is the only path that inserts.
            piInchargeID = 取證(eTable.INCHARGE, , , iPersonID, iCompanyID, iDepartmentID, iTitleID)
            If piInchargeID < 0 Then
                ' The new ID comes from 取下證 rather than from the database, so it is known before
                ' the INSERT and can be handed back to the caller through piInchargeID.
                piInchargeID = 取下證(eTable.INCHARGE, , eGetInteger.LEAD_ID)
                sbEagle = New StringBuilder
                sbEagle.Append("INSERT INTO Incharge (InchargeID, PersonID, CompanyID, DepartmentID, TitleID, InchargeNote) VALUES ")
                ' Integer values are written as quoted literals and left to SQL Server to convert
                ' to the column types; only the free-text note goes through a parameter.
                sbEagle.Append("('" & piInchargeID.ToString & "', ")
                sbEagle.Append("'" & iPersonID.ToString & "', ")
                sbEagle.Append("'" & iCompanyID.ToString & "', ")
                sbEagle.Append("'" & iDepartmentID.ToString & "', ")
                sbEagle.Append("'" & iTitleID.ToString & "', ")
                sbEagle.Append("@InchargeNote)")

                conEagle = New SqlConnection(fxGetEagleString)
                comEagle = New SqlCommand(sbEagle.ToString, conEagle)
                ' The note is trimmed before saving, so leading and trailing spaces are dropped;
                ' tInchargeNote must not be Nothing, since Trim runs here outside the Try.
                comEagle.Parameters.AddWithValue("@InchargeNote", tInchargeNote.Trim)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The reserved ID is discarded so callers cannot use an ID that was never
                    ' stored.
                    piInchargeID = -1
                    ' ALL and SYSTEM show the message; THROW_EX rethrows, which skips the logging
                    ' call below although Finally still closes the connection; any other ePOP
                    ' value only logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增負責", ex.Message)
                Finally
                    conEagle.Close()
                End Try
            Else
                ' A duplicate is reported with its four IDs in the order person / company /
                ' department / title.
                MessageBox.Show(譯整段句子("Incharge") & " '" + iPersonID.ToString + " / " + iCompanyID.ToString _
                                + " / " + iDepartmentID.ToString + " / " + iTitleID.ToString + "' existed.", _
                                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PersonID and CompanyID MUST NOT Zero.", _
                                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the four IDs and the note of an existing Incharge row; pbSuccess tells whether the
    ''' UPDATE ran.
    ''' </summary>
    Public Sub 改負責(ByVal iInchargeID As Integer, ByVal iPersonID As Integer, ByVal iCompanyID As Integer, _
                    ByVal iDepartmentID As Integer, ByVal iTitleID As Integer, ByVal tInchargeNote As String, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim sbEagle As StringBuilder

        sPopTitle = 譯句子("Correct Incharge")
        pbSuccess = False
        ' Same positivity rule as adding, plus a positive InchargeID.
        If iInchargeID > 0 And iPersonID > 0 And iCompanyID > 0 Then
            ' This first call only confirms that the row to change exists.
            If 查存在(eTable.INCHARGE, iInchargeID) Then
                ' The second call passes the new values; a True result is treated as a clash with
                ' an existing combination and blocks the update.
                If 查存在(eTable.INCHARGE, iInchargeID, , , iPersonID, iCompanyID, iDepartmentID, iTitleID) = False Then
                    sbEagle = New StringBuilder
                    sbEagle.Append("UPDATE Incharge SET ")
                    sbEagle.Append("PersonID='" & iPersonID.ToString & "', ")
                    sbEagle.Append("CompanyID='" & iCompanyID.ToString & "', ")
                    sbEagle.Append("DepartmentID='" & iDepartmentID.ToString & "', ")
                    sbEagle.Append("TitleID='" & iTitleID.ToString & "', ")
                    sbEagle.Append("InchargeNote= @InchargeNote ")
                    sbEagle.Append("WHERE InchargeID=" & iInchargeID.ToString)
                    conEagle = New SqlConnection(fxGetEagleString)
                    comEagle = New SqlCommand(sbEagle.ToString, conEagle)
                    comEagle.Parameters.AddWithValue("@InchargeNote", tInchargeNote.Trim)
                    Try
                        conEagle.Open()
                        comEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' Same ePOP handling as 增負責; no ID is reset here because the caller
                        ' supplied it.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改負責", ex.Message)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Incharge") + " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("InchargeID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PersonID and CompanyID MUST NOT Zero.", _
                                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes one Incharge row by its ID.
    ''' </summary>
    Public Sub 刪負責(ByVal iInchargeID As Integer, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection

        sPopTitle = 譯句子("Delete Incharge")
        pbSuccess = False
        ' Only zero is rejected; negative IDs pass through to the DELETE.
        If iInchargeID <> 0 Then
            selEagle = "DELETE FROM Incharge WHERE InchargeID=" & iInchargeID.ToString

            conEagle = New SqlConnection(fxGetEagleString)
            comEagle = New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                ' pbSuccess means the statement ran, not that a row was removed: the affected-row
                ' count is not checked, so an unknown ID still reports success.
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪負責", ex.Message)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show("InchargeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Loads one Incharge row into piPersonID, piCompanyID, piDepartmentID, piTitleID and
    ''' ptInchargeNote.
    ''' </summary>
    Public Sub 讀負責(ByVal InchargeID As Integer)
        ' Cleared first so a missing or failed row leaves defaults behind and pbDataRead False.
        piPersonID = 0
        piCompanyID = 0
        piDepartmentID = 0
        piTitleID = 0
        ptInchargeNote = ""

        pbDataRead = False

        Dim conEagle As New SqlClient.SqlConnection(fxGetEagleString)
        Dim comEagle As SqlCommand
        Dim rEagle As SqlDataReader
        selEagle = "SELECT PersonID, CompanyID, DepartmentID, TitleID, InchargeNote " & _
                            "FROM Incharge WHERE InchargeID= " & InchargeID.ToString
        comEagle = New SqlCommand(selEagle, conEagle)

        Try
            conEagle.Open()
            rEagle = comEagle.ExecuteReader
            If rEagle.Read Then
                ' Ordinals follow the SELECT order; a NULL note makes GetString throw, sending
                ' control to the Catch with pbDataRead still False.
                piPersonID = rEagle.GetInt32(0)
                piCompanyID = rEagle.GetInt32(1)
                piDepartmentID = rEagle.GetInt32(2)
                piTitleID = rEagle.GetInt32(3)
                ptInchargeNote = rEagle.GetString(4)

                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read In Charge"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns a DataSet whose table dtInchargeEmail lists distinct name and email pairs for one
    ''' company, taken either from people flagged as DisconPerson or from those not flagged, as
    ''' bDisconPerson selects.
    ''' </summary>
    Public Function 選負責人電郵(ByVal iCompanyID As Integer, ByVal bDisconPerson As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet
        Dim conEagle As SqlConnection
        Dim comEagle As SqlDataAdapter
        Dim dsEagle As DataSet
        Dim iDiscon As Integer
        ' The Boolean becomes 1 or 0 so it can be compared with DisconPerson inside the SQL text.
        If bDisconPerson Then iDiscon = 1 Else iDiscon = 0
        conEagle = New SqlConnection(fxGetEagleString)
        ' Rows with PersonID 0 or an empty Email are left out, and DISTINCT collapses repeated
        ' name and email pairs into one row.
        selEagle = "SELECT DISTINCT FullName, Email FROM vPerson_Communication WHERE PersonID >0 AND Email<>'' AND CompanyID=" _
                            + iCompanyID.ToString + " AND DisconPerson =" + iDiscon.ToString
        comEagle = New SqlDataAdapter(selEagle, conEagle)
        dsEagle = New DataSet
        Try
            ' Fill opens and closes the connection itself when it finds it closed, so the Close in
            ' Finally matters only if the connection was left open.
            comEagle.Fill(dsEagle, "dtInchargeEmail")
            Return dsEagle
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select In Charge Email"))
            ' Callers get Nothing on error and must check for it before reading the table.
            Return Nothing
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Adds a JobPosition for an employee with a validity range, unless 查職位_有重疊 finds a clashing
    ''' position of the same employee, department and title. On success piPositionID holds the new
    ''' ID; otherwise it is -1.
    ''' </summary>
    Public Sub 增職位(ByVal EMPLOYEE_ID As Integer, ByVal iDepartmentID As Integer, ByVal iTitleID As Integer, _
                    ByVal yPositionWEFrom As Date, ByVal yPositionWETill As Date, _
                    ByVal tJobDescription As String, ByVal bOldPosition As Boolean, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim sbEagle As StringBuilder

        sPopTitle = 譯句子("Add JobPosition")
        piPositionID = -1
        pbSuccess = False
        ' EmployeeID and TitleID must be positive; DepartmentID may be zero.
        If EMPLOYEE_ID > 0 And iTitleID > 0 Then
            ' 0 is passed as the position to exclude, because the new row has no ID yet.
            If 查職位_有重疊(0, EMPLOYEE_ID, iDepartmentID, iTitleID, yPositionWEFrom, yPositionWETill) = False Then
                piPositionID = 取下證(eTable.JOBPOSITION, , eGetInteger.LEAD_ID)
                sbEagle = New StringBuilder
                sbEagle.Append("INSERT INTO JobPosition (PositionID, EmployeeID, DepartmentID, TitleID, PositionWEFrom, PositionWETill, JobDescription, OldPosition) VALUES ")
                sbEagle.Append("('" & piPositionID.ToString & "', ")
                sbEagle.Append("'" & EMPLOYEE_ID.ToString & "', ")
                sbEagle.Append("'" & iDepartmentID.ToString & "', ")
                sbEagle.Append("'" & iTitleID.ToString & "', ")
                ' Only the date part is written, so any time of day in either argument is ignored.
                sbEagle.Append("'" & yPositionWEFrom.Date.ToString("yyy-MM-dd") & "', ")
                sbEagle.Append("'" & yPositionWETill.Date.ToString("yyy-MM-dd") & "', ")
                sbEagle.Append("@JobDescription, ")
                sbEagle.Append("'" & fxBoolToBit(bOldPosition) & "') ")

                conEagle = New SqlConnection(fxGetEagleString)
                comEagle = New SqlCommand(sbEagle.ToString, conEagle)
                comEagle.Parameters.AddWithValue("@JobDescription", tJobDescription.Trim)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Discarded as in 增負責, so no ID that was never saved reaches the caller.
                    piPositionID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增職位", ex.Message)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Position") & " '" + EMPLOYEE_ID.ToString + " / " + iDepartmentID.ToString _
                                + " / " + iTitleID.ToString + "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("EmployeeID and TitleID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Updates department, title, dates, description and OldPosition of an existing position
    ''' identified by iPositionID.
    ''' </summary>
    Public Sub 改職位(ByVal iPositionID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal iDepartmentID As Integer, ByVal iTitleID As Integer, _
                    ByVal yPositionWEFrom As Date, ByVal yPositionWETill As Date, _
                    ByVal tJobDescription As String, ByVal bOldPosition As Boolean, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim sbEagle As StringBuilder

        sPopTitle = 譯句子("Correct JobPosition")
        pbSuccess = False
        If iPositionID > 0 And EMPLOYEE_ID > 0 And iTitleID > 0 Then
            If 查存在(eTable.JOBPOSITION, iPositionID) Then
                ' Passing iPositionID makes the overlap query skip the row being edited, so a
                ' position never clashes with its own old dates.
                If 查職位_有重疊(iPositionID, EMPLOYEE_ID, iDepartmentID, iTitleID, yPositionWEFrom, yPositionWETill) = False Then

                    ' EMPLOYEE_ID is used only for the overlap check above; this UPDATE leaves the
                    ' row's EmployeeID as it was.
                    sbEagle = New StringBuilder
                    sbEagle.Append("UPDATE JobPosition SET ")
                    sbEagle.Append("DepartmentID='" & iDepartmentID.ToString & "', ")
                    sbEagle.Append("TitleID='" & iTitleID.ToString & "', ")
                    sbEagle.Append("PositionWEFrom='" & yPositionWEFrom.Date.ToString("yyy-MM-dd") & "', ")
                    sbEagle.Append("PositionWETill='" & yPositionWETill.Date.ToString("yyy-MM-dd") & "', ")
                    sbEagle.Append("JobDescription= @JobDescription, ")
                    sbEagle.Append("OldPosition='" & fxBoolToBit(bOldPosition) & "' ")
                    sbEagle.Append("WHERE PositionID=" & iPositionID.ToString)
                    conEagle = New SqlConnection(fxGetEagleString)
                    comEagle = New SqlCommand(sbEagle.ToString, conEagle)
                    comEagle.Parameters.AddWithValue("@JobDescription", tJobDescription.Trim)
                    Try
                        conEagle.Open()
                        comEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改職位", ex.Message)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Job Position") + " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("PositionID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("EmployeeID and TitleID MUST NOT Zero.", _
                                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Ends an employee's positions by setting PositionWETill to the given date and OldPosition to
    ''' 1 on each position of that employee that starts before that date.
    ''' </summary>
    Public Sub 改變員工職位_失效日(ByVal EMPLOYEE_ID As Integer, ByVal yPositionWETill As Date, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim sbEagle As StringBuilder

        sPopTitle = 譯句子("Correct JobPosition Effective Till")
        pbSuccess = False
        If EMPLOYEE_ID > 0 Then
            ' The check passes 0 as position ID and selects the employee through
            ' eExist.EMPLOYEE_ID; a False result is reported as the employee not existing.
            If 查存在(eTable.JOBPOSITION, 0, , , EMPLOYEE_ID, , , , , eExist.EMPLOYEE_ID) Then
                sbEagle = New StringBuilder
                sbEagle.Append("UPDATE JobPosition SET ")
                sbEagle.Append("PositionWETill='" & yPositionWETill.Date.ToString("yyy-MM-dd") & "', ")
                sbEagle.Append("OldPosition='1' ")
                ' The comparison is strict, so with an end on day 30, positions starting on days 5
                ' and 29 are updated while one starting on day 30 or later keeps its dates and
                ' flag; positions that already ended before day 30 are still given day 30 as their
                ' end.
                sbEagle.Append("WHERE EmployeeID=" & EMPLOYEE_ID.ToString & " AND PositionWEFrom < '" _
                                        & yPositionWETill.Date.ToString("yyy-MM-dd") & "' ")
                conEagle = New SqlConnection(fxGetEagleString)
                comEagle = New SqlCommand(sbEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改變員工職位_失效日", ex.Message)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("EmployeeID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("EmployeeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes one job position by its PositionID.
    ''' </summary>
    Public Sub 刪職位(ByVal iPositionID As Integer, ByVal EMPLOYEE_ID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim comEagle As SqlCommand
        Dim conEagle As SqlConnection

        sPopTitle = 譯句子("Delete Position")
        pbSuccess = False
        ' Only zero is rejected, and as in 刪負責 the affected-row count is not checked, so an
        ' unknown ID still sets pbSuccess.
        If iPositionID <> 0 Then
            selEagle = "DELETE FROM JobPosition WHERE PositionID=" & iPositionID.ToString

            conEagle = New SqlConnection(fxGetEagleString)
            comEagle = New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪職位", ex.Message)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show("PositionID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when another position of the same employee, department and title has its start
    ''' or its end inside the given range, or spans the range's start. Positions under a different department or title never
    ''' count. BETWEEN includes both ends, so a range starting on the day another ends counts as
    ''' overlapping.
    ''' </summary>
    Public Function 查職位_有重疊(ByVal iPositionID As Integer, ByVal EMPLOYEE_ID As Integer, _
                        ByVal iDepartmentID As Integer, ByVal iTitleID As Integer, _
                        ByVal yPositionWEFrom As Date, ByVal yPositionWETill As Date) As Boolean
        Dim comEagle As SqlCommand
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim rEagle As SqlDataReader
        Dim sbEagle As New StringBuilder

        ' Excluding iPositionID keeps an edited row from matching itself; TOP 1 suffices because
        ' only whether any row matches matters.
        sbEagle.Append("SELECT TOP 1 * FROM JobPosition WHERE PositionID<>" & iPositionID.ToString)
        sbEagle.Append(" AND EmployeeID=" & EMPLOYEE_ID.ToString)
        sbEagle.Append(" AND DepartmentID=" & iDepartmentID.ToString)
        sbEagle.Append(" AND TitleID=" & iTitleID.ToString)
        ' The BETWEEN tests are grouped in parentheses so that the OR does not escape the
        ' employee, department and title conditions.
        sbEagle.Append(" AND (PositionWEFrom BETWEEN '" + yPositionWEFrom.Date.ToString("yyy-MM-dd") + "' AND '" + yPositionWETill.Date.ToString("yyy-MM-dd") + "' ")
        ' With an existing row from day 10 to day 20, a new range 15 to 25 matches this second
        ' test because 20 lies in 15..25; a range 5 to 25 enclosing the row matches the first test
        ' because 10 lies in 5..25.
        sbEagle.Append(" OR PositionWETill BETWEEN '" + yPositionWEFrom.Date.ToString("yyy-MM-dd") + "' AND '" + yPositionWETill.Date.ToString("yyy-MM-dd") + "' ")
        ' A range 12 to 18 lying wholly inside the row from day 10 to 20 matches neither test
        ' above, and only this third test catches it, since 12 lies in 10..20. The new start is
        ' bound as a typed DateTime parameter, while the other dates are inlined as text.
        sbEagle.Append(" OR @PositionWEFrom BETWEEN PositionWEFrom AND PositionWETill) ")

        comEagle = New SqlCommand(sbEagle.ToString, conEagle)
        comEagle.Parameters.Add("@PositionWEFrom", SqlDbType.DateTime).Value = yPositionWEFrom.Date
        Try
            conEagle.Open()
            rEagle = comEagle.ExecuteReader
            ' Any returned row means an overlap exists.
            If rEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Position duplicated"))
            ' A failed check returns True, so both callers treat it as an overlap and write
            ' nothing.
            Return True
        Finally
            ' Finally runs after either Return, so the connection is closed on every path.
            conEagle.Close()
        End Try
    End Function

End Class
