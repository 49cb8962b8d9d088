' Writes and reads rows of the Transact table in the database reached through fxGetEagleString. It
' adds, corrects, voids and deletes transactions, proposes the next cheque number, finds recent
' cheque rows and totals amounts and balances. Each write method checks its arguments first, shows
' an error box and writes nothing if they fail, and otherwise opens its own connection, runs one
' SQL statement and closes the connection in Finally. Write methods report through shared class
' state rather than return values: pbSuccess turns True only after the statement runs, and
' piTransactID holds the new or matched ID, or -1. The optional ePopMessage argument decides
' whether a database error is shown, rethrown or only logged through 加程式錯誤至文件檔.
Imports System.Text
Imports System.Data.SqlClient
Partial Public Class EagleClass

#Region "維交易 - Add, Correct, Delete Transaction"
    '======================================================================================
    Public Sub 維支票交易(iAccountID As Integer, iCompanyID As Integer, iPersonID As Integer, EMPLOYEE_ID As Integer, _
                    yTransactDate As Date, sTransactNo As String, sTransactDescription As String, _
                    mTransactDebit As Decimal, mTransactCredit As Decimal, tTransactNote As String, bChequeOut As Boolean, _
                     Optional ePopMessage As ePOP = ePOP.ALL)
        '======================================================================================
        sPopTitle = 譯句子("Maintain Transaction")
        ' Reset before validation, so a caller reading piTransactID and pbSuccess after a rejected
        ' call sees -1 and False instead of values left over from an earlier call.
        piTransactID = -1
        pbSuccess = False

        ' Proceeds only when the number and description are non-blank after trimming and at least
        ' one of debit or credit is above zero: debit 0 with credit 0 is rejected, while debit 0
        ' with credit 50 passes. The string arguments must not be Nothing because Trim is called
        ' on them, and And/Or here do not short-circuit, so every test is evaluated.
        If Not sTransactNo.Trim = "" And (mTransactDebit > 0 Or mTransactCredit > 0) And Not sTransactDescription.Trim = "" Then
            Dim sbTransact As New StringBuilder
            ' Looks for a cheque row on the same account, with the same ChequeOut direction and
            ' the same number, dated within 15 days either side. A match turns this call into an
            ' update of that row instead of a second insert. Both -1 (no match) and -2 (lookup
            ' failed) fall into the insert branch.
            piTransactID = 取最近支票交易證(iAccountID, yTransactDate, sTransactNo, bChequeOut, 15)
            If piTransactID < 0 Then
                ' New rows take their ID from 取下證 rather than from the database, so piTransactID
                ' is already known before the INSERT runs and stays set for the caller to read
                ' afterwards.
                piTransactID = 取下證(eTable.TRANSACT, 0, eGetInteger.LEAD_ID)
                sbTransact.Append("INSERT INTO Transact (")
                sbTransact.Append("TransactID, ")
                sbTransact.Append("AccountID, ")
                sbTransact.Append("CompanyID, ")
                sbTransact.Append("PersonID, ")
                sbTransact.Append("EmployeeID, ")

                sbTransact.Append("TransactDate, ")
                sbTransact.Append("TransactNo, ")

                sbTransact.Append("TransactDescription, ")

                sbTransact.Append("SystemDebit, ")
                sbTransact.Append("SystemCredit, ")
                sbTransact.Append("TransactDebit, ")
                sbTransact.Append("TransactCredit, ")

                sbTransact.Append("TransactNote, ")
                sbTransact.Append("ChequeOut")
                sbTransact.Append(") VALUES ")
                sbTransact.Append("(")
                ' IDs, amounts and flags are written as quoted literals in the SQL text, leaving
                ' SQL Server to convert them to the column types; only the free-text fields go in
                ' as parameters.
                sbTransact.Append("'" & piTransactID.ToString & "', ")
                sbTransact.Append("'" & iAccountID.ToString & "', ")
                sbTransact.Append("'" & iCompanyID.ToString & "', ")
                sbTransact.Append("'" & iPersonID.ToString & "', ")
                sbTransact.Append("'" & EMPLOYEE_ID.ToString & "', ")

                ' .Date drops the time part before formatting, so only the calendar day is stored.
                sbTransact.Append("'" & yTransactDate.Date.ToString("yyy-MM-dd") & "', ")
                sbTransact.Append("@TransactNo, ")

                sbTransact.Append("@TransactDescription, ")

                ' The cheque path stores the same amounts in both the System and Transact columns;
                ' 增交易 and 改交易 are the methods that let the two pairs differ.
                sbTransact.Append("'" & mTransactDebit.ToString & "', ")
                sbTransact.Append("'" & mTransactCredit.ToString & "', ")
                sbTransact.Append("'" & mTransactDebit.ToString & "', ")
                sbTransact.Append("'" & mTransactCredit.ToString & "', ")

                sbTransact.Append("@TransactNote, ")
                sbTransact.Append("'" & fxBoolToBit(bChequeOut) & "')")
            Else
                ' The update leaves AccountID, TransactNo and ChequeOut untouched, because those
                ' are exactly the values the match in 取最近支票交易證 required; only the parties, date,
                ' text and amounts are overwritten.
                sbTransact.Append("UPDATE Transact SET ")
                sbTransact.Append("CompanyID='" & iCompanyID.ToString & "', ")
                sbTransact.Append("PersonID='" & iPersonID.ToString & "', ")
                sbTransact.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")

                sbTransact.Append("TransactDate='" & yTransactDate.Date.ToString("yyy-MM-dd") & "', ")
                sbTransact.Append("TransactDescription= @TransactDescription, ")
                sbTransact.Append("SystemDebit='" & mTransactDebit.ToString & "', ")
                sbTransact.Append("SystemCredit='" & mTransactCredit.ToString & "', ")
                sbTransact.Append("TransactDebit='" & mTransactDebit.ToString & "', ")
                sbTransact.Append("TransactCredit='" & mTransactCredit.ToString & "', ")
                sbTransact.Append("TransactNote= @TransactNote ")
                sbTransact.Append("WHERE TransactID=" & piTransactID.ToString)
            End If

            Dim cnEagle As New SqlConnection(fxGetEagleString)
            Dim cmdEagle As New SqlCommand(sbTransact.ToString, cnEagle)
            ' The same three parameters are added for both branches, though the update text refers
            ' only to @TransactDescription and @TransactNote.
            cmdEagle.Parameters.AddWithValue("@TransactNo", sTransactNo.Trim)
            cmdEagle.Parameters.AddWithValue("@TransactDescription", sTransactDescription.Trim)
            cmdEagle.Parameters.AddWithValue("@TransactNote", tTransactNote.Trim)

            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                ' Success means the statement ran without an exception, not that a row was
                ' affected.
                pbSuccess = True
            Catch ex As Exception
                ' Only a failed insert clears piTransactID; after a failed update the matched ID
                ' is kept, so the caller still knows which row was targeted.
                If sbTransact.ToString.StartsWith("INSERT") Then piTransactID = -1
                ' With SYSTEM or ALL the error is shown in a box. With THROW_EX it is rethrown,
                ' which leaves the method before the logging call below but still runs Finally.
                ' Any other ePOP value only logs the error.
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("維支票交易", ex.Message, False)
            Finally
                ' Closing in Finally releases the connection on success, on a caught failure and
                ' on a rethrow alike.
                cnEagle.Close()
            End Try
        Else
            ' A validation failure always shows this box, whatever ePopMessage says, and leaves
            ' pbSuccess False.
            MessageBox.Show(譯整段句子("Transaction No") & ", " & 譯整段句子("Debit") & ", " & 譯整段句子("Credit") & " and " & 譯整段句子("Description") & " MUST NOT Blank or Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    '======================================================================================
    Public Sub 改支票交易_取消(iTransactID As Integer, EMPLOYEE_ID As Integer, _
                     sTransactDescription As String, tTransactNote As String, Optional ePopMessage As ePOP = ePOP.ALL)
        '======================================================================================
        sPopTitle = 譯句子("Correct Transact")
        ' Voids a transaction without deleting it. The row keeps its ID, account, date and number,
        ' but company and person become 0, all four amount columns become 0, and the description
        ' and note are replaced. piTransactID is not touched.
        pbSuccess = False
        ' Needs a positive ID and a non-blank description; the note may be blank but must not be
        ' Nothing.
        If iTransactID > 0 And (Not sTransactDescription.Trim = "") Then
            ' The row must be confirmed by 查存在 for this ID; otherwise a separate not-exist box is
            ' shown and nothing is written.
            If 查存在(eTable.TRANSACT, iTransactID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim sbTransact As New StringBuilder
                sbTransact.Append("UPDATE Transact SET ")
                sbTransact.Append("CompanyID='0', ")
                sbTransact.Append("PersonID='0', ")
                sbTransact.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                sbTransact.Append("TransactDescription=@TransactDescription, ")
                sbTransact.Append("SystemDebit='0', ")
                sbTransact.Append("SystemCredit='0', ")
                sbTransact.Append("TransactDebit='0', ")
                sbTransact.Append("TransactCredit='0', ")
                sbTransact.Append("TransactNote= @TransactNote ")
                sbTransact.Append("WHERE TransactID=" & iTransactID.ToString)

                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(sbTransact.ToString, cnEagle)
                cmdEagle.Parameters.AddWithValue("@TransactDescription", sTransactDescription.Trim)
                cmdEagle.Parameters.AddWithValue("@TransactNote", tTransactNote.Trim)

                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改交易", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("TransactID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Description") & " MUST NOT Blank or Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    '======================================================================================
    Public Sub 增交易(iAccountID As Integer, iCompanyID As Integer, iPersonID As Integer, EMPLOYEE_ID As Integer, _
                     yTransactDate As Date, sTransactNo As String, sTransactDescription As String, mSystemDebit As Decimal, mSystemCredit As Decimal, mTransactDebit As Decimal, mTransactCredit As Decimal, tTransactNote As String, bContra As Boolean, _
                     Optional ePopMessage As ePOP = ePOP.ALL)
        '======================================================================================
        sPopTitle = 譯句子("Add Transaction")
        ' Reset first so that a rejected or failed call leaves no stale ID or success flag behind.
        piTransactID = -1
        pbExist = False
        pbSuccess = False

        ' Unlike the cheque path, this requires an account ID above zero, accepts all-zero
        ' amounts, and always inserts a fresh row without searching for an existing one.
        If iAccountID > 0 And Not sTransactNo.Trim = "" And Not sTransactDescription.Trim = "" Then

            piTransactID = 取下證(eTable.TRANSACT, 0, eGetInteger.LEAD_ID)

            Dim sbTransact As New StringBuilder
            sbTransact.Append("INSERT INTO Transact (")
            sbTransact.Append("TransactID, ")
            sbTransact.Append("AccountID, ")
            sbTransact.Append("CompanyID, ")
            sbTransact.Append("PersonID, ")
            sbTransact.Append("EmployeeID, ")

            sbTransact.Append("TransactDate, ")
            sbTransact.Append("TransactNo, ")

            sbTransact.Append("TransactDescription, ")

            sbTransact.Append("SystemDebit, ")
            sbTransact.Append("SystemCredit, ")
            sbTransact.Append("TransactDebit, ")
            sbTransact.Append("TransactCredit, ")

            sbTransact.Append("TransactNote, ")
            sbTransact.Append("Contra")
            sbTransact.Append(") VALUES ")
            sbTransact.Append("(")
            sbTransact.Append("'" & piTransactID.ToString & "', ")
            sbTransact.Append("'" & iAccountID.ToString & "', ")
            sbTransact.Append("'" & iCompanyID.ToString & "', ")
            sbTransact.Append("'" & iPersonID.ToString & "', ")
            sbTransact.Append("'" & EMPLOYEE_ID.ToString & "', ")

            sbTransact.Append("'" & yTransactDate.Date.ToString("yyy-MM-dd") & "', ")
            sbTransact.Append("@TransactNo, ")

            sbTransact.Append("@TransactDescription, ")

            ' System and Transact amounts come from four separate arguments here, so a row can
            ' carry SystemDebit 100 with TransactDebit 0 if the caller passes them that way.
            sbTransact.Append("'" & mSystemDebit.ToString & "', ")
            sbTransact.Append("'" & mSystemCredit.ToString & "', ")
            sbTransact.Append("'" & mTransactDebit.ToString & "', ")
            sbTransact.Append("'" & mTransactCredit.ToString & "', ")

            sbTransact.Append("@TransactNote, ")
            ' The flag written here is Contra; ChequeOut is not in the column list of this insert.
            sbTransact.Append("'" & fxBoolToBit(bContra) & "')")

            Dim cnEagle As New SqlConnection(fxGetEagleString)
            Dim cmdEagle As New SqlCommand(sbTransact.ToString, cnEagle)
            cmdEagle.Parameters.AddWithValue("@TransactNo", sTransactNo.Trim)
            cmdEagle.Parameters.AddWithValue("@TransactDescription", sTransactDescription.Trim)
            cmdEagle.Parameters.AddWithValue("@TransactNote", tTransactNote.Trim)

            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' Any failure clears the ID, since the only statement this method runs is an
                ' insert.
                piTransactID = -1
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("增交易", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Transaction No") & " and " & 譯整段句子("Description") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    '======================================================================================
    Public Sub 改交易(iTransactID As Integer, iAccountID As Integer, iCompanyID As Integer, iPersonID As Integer, _
                      EMPLOYEE_ID As Integer, yTransactDate As Date, sTransactNo As String, sTransactDescription As String, _
                      mSystemDebit As Decimal, mSystemCredit As Decimal, mTransactDebit As Decimal, mTransactCredit As Decimal, tTransactNote As String, Optional ePopMessage As ePOP = ePOP.ALL)
        '======================================================================================
        sPopTitle = 譯句子("Correct Transact")
        ' Rewrites every editable column of an existing row, including AccountID and TransactNo,
        ' which the cheque path never changes; ChequeOut and Contra are not in the SET list.
        pbSuccess = False
        ' Requires a positive ID and a non-blank number and description; amounts are not checked
        ' and may all be zero.
        If iTransactID > 0 And Not sTransactNo.Trim = "" And Not sTransactDescription.Trim = "" Then
            If 查存在(eTable.TRANSACT, iTransactID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim sbTransact As New StringBuilder
                sbTransact.Append("UPDATE Transact SET ")
                sbTransact.Append("AccountID='" & iAccountID.ToString & "', ")
                sbTransact.Append("CompanyID='" & iCompanyID.ToString & "', ")
                sbTransact.Append("PersonID='" & iPersonID.ToString & "', ")
                sbTransact.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")

                sbTransact.Append("TransactDate='" & yTransactDate.Date.ToString("yyy-MM-dd") & "', ")
                sbTransact.Append("TransactNo= @TransactNo, ")
                sbTransact.Append("TransactDescription= @TransactDescription, ")
                sbTransact.Append("SystemDebit='" & mSystemDebit.ToString & "', ")
                sbTransact.Append("SystemCredit='" & mSystemCredit.ToString & "', ")
                sbTransact.Append("TransactDebit='" & mTransactDebit.ToString & "', ")
                sbTransact.Append("TransactCredit='" & mTransactCredit.ToString & "', ")
                sbTransact.Append("TransactNote= @TransactNote ")
                ' The WHERE clause matches on the ID alone, so only the row confirmed by 查存在 above
                ' is rewritten.
                sbTransact.Append("WHERE TransactID=" & iTransactID.ToString)

                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(sbTransact.ToString, cnEagle)
                cmdEagle.Parameters.AddWithValue("@TransactNo", sTransactNo.Trim)
                cmdEagle.Parameters.AddWithValue("@TransactDescription", sTransactDescription.Trim)
                cmdEagle.Parameters.AddWithValue("@TransactNote", tTransactNote.Trim)

                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改交易", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("TransactID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Transaction No") & " and " & 譯整段句子("Description") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    '======================================================================================
    Public Sub 刪交易(iTransactID As Integer, Optional ePopMessage As ePOP = ePOP.ALL)
        '======================================================================================
        sPopTitle = 譯句子("Delete Transact")
        ' Removes the row outright; 改支票交易_取消 is the path that keeps the row and only zeroes its
        ' amounts.
        pbSuccess = False
        ' Only zero is rejected here; a negative ID passes on to the usage check.
        If iTransactID <> 0 Then
            ' The DELETE runs only when 查已使用 reports false for this ID; otherwise the refusal box
            ' appears and no SQL is executed.
            If Not 查已使用(eTable.TRANSACT, iTransactID) Then
                ' selEagle here is the shared class field rather than a local, so this text stays
                ' in it after the call.
                selEagle = "DELETE FROM Transact WHERE TransactID=" & iTransactID.ToString
                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪交易", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Transaction") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("TransactID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "取交易值-Get Transaction Value"
    '======================================================================================
    Public Function 取下支票號碼(iAccountID As Integer) As String
        '======================================================================================
        Dim cn As New SqlConnection(fxGetEagleString)
        ' The subquery picks the account's outgoing-cheque row with the highest TransactID, and
        ' the outer query reads its number. If there is no such row, the subquery gives NULL, no
        ' row matches, and "000001" is returned.
        Dim selEagle As String = "SELECT TransactNo FROM Transact WHERE TransactID=(SELECT max(TransactID) FROM Transact WHERE ChequeOut=1 AND AccountID=" & iAccountID.ToString & ")"
        Dim cmd As New SqlCommand(selEagle, cn)
        Dim dtrEagle As SqlDataReader
        Try
            cn.Open()
            dtrEagle = cmd.ExecuteReader
            If dtrEagle.Read Then
                ' GetString expects a string value; a NULL number throws and ends in the Catch,
                ' which returns "000001".
                Dim sTransactNo As String = dtrEagle.GetString(0)
                Dim iLEN As Integer = sTransactNo.Length
                ' Increments the number and pads it back to its old width: "000123" becomes
                ' "000124", while "999" becomes "1000" because PadLeft never shortens. A
                ' non-numeric number makes CInt throw, which also ends in "000001".
                Return (CInt(sTransactNo) + 1).ToString.PadLeft(iLEN, "0"c)
            Else
                Return "000001"
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get next Cheque No"))
            Return "000001"
        Finally
            cn.Close()
        End Try
    End Function
    '======================================================================================
    Public Function 取最近支票交易證(iAccountID As Integer, yTransactDate As Date, sTransactNo As String _
                        , bChequeOut As Boolean, Optional iDayRange As Integer = 15) As Integer
        '======================================================================================
        Dim cn As New SqlConnection(fxGetEagleString)
        ' The window spans iDayRange days on each side of the date, with both ends included by
        ' BETWEEN; with the default of 15 it covers 31 calendar days. selEagle is the shared class
        ' field here too.
        selEagle = "SELECT TransactID FROM Transact WHERE ChequeOut=" & _
                fxBoolToBit(bChequeOut) & " AND AccountID=" & iAccountID.ToString & _
                " AND TransactDate BETWEEN DATEADD(dd, -" & iDayRange.ToString & ", '" & yTransactDate.Date.ToString("yyy-MM-dd") & "')" & _
                " AND DATEADD(dd, " & iDayRange.ToString & ", '" & yTransactDate.Date.ToString("yyy-MM-dd") & "')" & _
                " AND TransactNo= @TransactNo"
        Dim cmd As New SqlCommand(selEagle, cn)
        cmd.Parameters.AddWithValue("@TransactNo", sTransactNo.Trim)
        Dim dtrEagle As SqlDataReader
        Try
            cn.Open()
            dtrEagle = cmd.ExecuteReader
            ' Returns -1 when nothing matches and -2 when the query fails, so callers can tell the
            ' two apart while still treating any negative value as no row. With no ORDER BY, if
            ' several rows match, whichever the reader returns first is used.
            If dtrEagle.Read Then
                If dtrEagle.IsDBNull(0) Then
                    Return -1
                Else
                    Return dtrEagle.GetInt32(0)
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get recent Cheque Transaction ID"))
            Return -2
        Finally
            cn.Close()
        End Try
    End Function

    '======================================================================================
    Public Function 取最後支票交易證(iAccountID As Integer) As Integer
        '======================================================================================
        Dim cn As New SqlConnection(fxGetEagleString)
        ' MAX over no rows still returns one row holding NULL, which the IsDBNull test turns into
        ' 0. Because 0 is also returned on error, callers cannot tell "no cheque" from "query
        ' failed".
        Dim selEagle As String = "SELECT max(TransactID) FROM Transact WHERE ChequeOut=1 AND AccountID=" & iAccountID.ToString
        Dim cmd As New SqlCommand(selEagle, cn)
        Dim dtrEagle As SqlDataReader
        Try
            cn.Open()
            dtrEagle = cmd.ExecuteReader
            If dtrEagle.Read Then
                If dtrEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return dtrEagle.GetInt32(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get last Cheque Transaction ID"))
            Return 0
        Finally
            cn.Close()
        End Try
    End Function
#End Region

#Region "計戶口/交易 - Calculate Account and Transaction"
    '======================================================================================
    Public Function 算交易款額(iTransactID As Integer) As Decimal
        '======================================================================================
        Dim cn As New SqlConnection(fxGetEagleString)
        ' Adding the two columns gives the amount when one side is zero: debit 0 and credit 250
        ' returns 250. If either column is NULL the sum is NULL and 0 is returned, as it is for a
        ' missing ID or an error.
        Dim selEagle As String = "SELECT TransactDebit + TransactCredit FROM Transact WHERE TransactID=" & iTransactID.ToString
        Dim cmd As New SqlCommand(selEagle, cn)
        Dim dtrEagle As SqlDataReader
        Try
            cn.Open()
            dtrEagle = cmd.ExecuteReader
            If dtrEagle.Read Then
                If dtrEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return dtrEagle.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Transaction Amount"))
            Return 0
        Finally
            cn.Close()
        End Try
    End Function
    '======================================================================================
    Public Function 算戶口結存(iAccountID As Integer) As Decimal
        '======================================================================================
        Dim cn As New SqlConnection(fxGetEagleString)
        ' The balance is the sum of credits minus the sum of debits over all rows of the account:
        ' credits of 500 and debits of 120 give 380. An account with no rows yields NULL and so 0,
        ' as does a query error.
        Dim selEagle As String = "SELECT sum(TransactCredit) - sum(TransactDebit) FROM Transact WHERE AccountID=" & iAccountID.ToString
        Dim cmd As New SqlCommand(selEagle, cn)
        Dim dtrEagle As SqlDataReader
        Try
            cn.Open()
            dtrEagle = cmd.ExecuteReader
            If dtrEagle.Read Then
                If dtrEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return dtrEagle.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Account Balance"))
            Return 0
        Finally
            cn.Close()
        End Try
    End Function

#End Region

#Region "查 - Check a fact"
    '======================================================================================
    Public Function 查交易_其他程式產生(iTransactID As Integer) As Boolean
        '======================================================================================
        If 查存在(eTable.INSTALMENT, 0, "", "", iTransactID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Or _
            查交易_是匯款至(iTransactID) Or _
            iTransactID = 0 Then

            ' True when 查存在 finds an instalment record tied to this ID, when 查交易_是匯款至 reports
            ' true, or when the ID is 0. Or does not short-circuit, so both lookups still run for
            ' ID 0.
            Return True '其他程式產生
        Else
            Return False '可更改或刪除
        End If
    End Function
    '======================================================================================
    Public Function 查交易號碼_已使用(iFromAccountID As Integer, iToAccountID As Integer, yTransactDate As Date, sTransactNo As String _
                         , Optional iDayRange As Integer = 15) As Boolean
        '======================================================================================
        Dim cn As New SqlConnection(fxGetEagleString)
        ' Searches both accounts together and ignores ChequeOut, so a number already used on
        ' either side within the window counts as taken. TOP 1 stops at the first hit because only
        ' existence matters.
        Dim selEagle As String = "SELECT TOP 1 TransactNo FROM Transact WHERE (AccountID=" & iFromAccountID.ToString & " OR AccountID=" & iToAccountID.ToString & ")" & _
                " AND TransactDate BETWEEN DATEADD(dd, -" & iDayRange.ToString & ", '" & yTransactDate.Date.ToString("yyy-MM-dd") & "')" & _
                " AND DATEADD(dd, " & iDayRange.ToString & ", '" & yTransactDate.Date.ToString("yyy-MM-dd") & "')" & _
                " AND TransactNo= @TransactNo"
        Dim cmd As New SqlCommand(selEagle, cn)
        cmd.Parameters.AddWithValue("@TransactNo", sTransactNo.Trim)
        Dim dtrEagle As SqlDataReader
        Try
            cn.Open()
            dtrEagle = cmd.ExecuteReader
            If dtrEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Transaction No is used"))
            ' A query error reports the number as used, so a failure blocks reuse of the number
            ' rather than letting a possible duplicate through.
            Return True
        Finally
            cn.Close()
        End Try
    End Function

#End Region

End Class
