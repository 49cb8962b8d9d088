' Creates, edits, cancels, reads and checks voucher rows and remittance rows in SQL Server. Each
' public method builds its own SQL text, opens a fresh connection from fxGetEagleString and closes
' it in a Finally block. Results go back through shared class fields rather than return values.
' pbSuccess is cleared on entry to each write method and set only after its statement runs, new
' keys land in piVoucherID or piRemitID, and pbExist flags a duplicate when messages are
' suppressed. Add paths first ask 取證 for an existing row and allocate an ID with 取下證 only when it
' answers negative, while edit paths confirm the key with 查存在. The ePopMessage argument picks how
' a database error surfaces: a box then a log entry, a rethrow, or a silent log entry.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "憑單 VOUCHER"
    'Public ptVoucherNote As String

    Public Sub 增憑單(
      ByVal iTransactID As Integer,
      ByVal EMPLOYEE_ID As Integer,
      ByVal ORGANIZATION_ID As Integer,
      ByVal yVoucherDate As Date,
      ByVal sVoucherNo As String,
      ByVal iVoucherPerID As Integer,
      ByVal sVoucherAttention As String,
      ByVal sVoucherTo As String,
      ByVal tVoucherAddress As String,
      ByVal tVoucherNote As String,
      ByVal bIsReceipt As Boolean,
      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add Voucher")
        ' Outputs are reset first, so every path that does not reach a successful insert leaves
        ' piVoucherID at -1 and pbSuccess False. The one exception is the duplicate branch, where
        ' 取證 overwrites piVoucherID.
        piVoucherID = -1
        pbExist = False
        pbSuccess = False
        ' Both conditions are needed, and the Else branch serves either failure. A valid number
        ' with iTransactID 0 therefore still gets the blank-number message.
        If iTransactID > 0 And sVoucherNo.Trim <> "" Then
            ' 取證 is asked by voucher number alone: the other key arguments are empty, zero or the
            ' fixed 1/1/2000 date. A negative answer leads to the insert, and anything else is
            ' handled as an existing number.
            piVoucherID = 取證(eTable.VOUCHER, sVoucherNo, "", 0, 0, 0, 0, #1/1/2000#)
            If piVoucherID < 0 Then
                '不存在才加
                piVoucherID = 取下證(eTable.VOUCHER, 0, eGetInteger.LEAD_ID)
                ' piVoucherID now holds the ID from 取下證. It is written as the row's VoucherID and
                ' is what callers read after success.
                Dim selEagle As New StringBuilder
                ' Values are inlined into the statement text. Numbers go in as quoted literals,
                ' and text goes in as N'' Unicode literals with single quotes doubled and then
                ' trimmed, so a note of " O'Neil " is sent as N'O''Neil'.
                selEagle.Append("INSERT INTO Voucher (VoucherID, TransactID, EmployeeID, OrganizationID, VoucherDate, VoucherNo, VoucherPerID, VoucherAttention, VoucherTo, VoucherAddress, VoucherNote, IsReceipt) VALUES ")
                selEagle.Append("('" & piVoucherID.ToString & "', ")
                selEagle.Append("'" & iTransactID.ToString & "', ")
                selEagle.Append("'" & EMPLOYEE_ID.ToString & "', ")
                selEagle.Append("'" & ORGANIZATION_ID.ToString & "', ")
                ' Only the date part of yVoucherDate is sent, so any time of day is dropped.
                selEagle.Append("'" & yVoucherDate.Date.ToString("yyy-MM-dd") & "', ")
                selEagle.Append("N'" & sVoucherNo.Replace("'", "''").Trim & "', ")
                selEagle.Append("'" & iVoucherPerID.ToString & "', ")
                selEagle.Append("N'" & sVoucherAttention.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sVoucherTo.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & tVoucherAddress.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & tVoucherNote.Replace("'", "''").Trim & "', ")
                selEagle.Append("'" & fxBoolToBit(bIsReceipt) & "')")
                Dim cnEagle As System.Data.SqlClient.SqlConnection
                Dim cmdEagle As System.Data.SqlClient.SqlCommand
                cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
                cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
                ' pbSuccess is set only after ExecuteNonQuery returns, so a failure in Open or in
                ' the insert leaves it False.
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The allocated ID is withdrawn so callers do not pick up a key for a row that
                    ' was never written.
                    piVoucherID = -1
                    ' ALL and SYSTEM show the error and then fall through to the log call.
                    ' THROW_EX rethrows, which skips the log but still runs Finally. Any other
                    ' value, such as NONE, only logs. The other write methods below follow the
                    ' same pattern.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增憑單", ex.Message, False)
                Finally
                    ' Close runs on success, failure and rethrow alike, so no path leaves this
                    ' connection open.
                    cnEagle.Close()
                End Try
            Else
                ' With messages suppressed, the duplicate is signalled only through pbExist.
                ' piVoucherID then keeps the ID 取證 returned for the existing row, and pbSuccess
                ' stays False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    If bIsReceipt Then
                        MessageBox.Show(譯整段句子("Receipt No") & " '" & sVoucherNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(譯整段句子("Payment Voucher No") & " '" & sVoucherNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Else
            ' This validation box appears whatever ePopMessage is, NONE included.
            If bIsReceipt Then
                MessageBox.Show(譯整段句子("Receipt No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(譯整段句子("Payment Voucher No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the editable columns of one existing voucher. TransactID, OrganizationID, VoucherNo
    ''' and IsReceipt are not part of this statement.
    ''' </summary>
    Public Sub 改憑單(
    ByVal iVoucherID As Integer,
      ByVal EMPLOYEE_ID As Integer,
      ByVal yVoucherDate As Date,
      ByVal iVoucherPerID As Integer,
      ByVal sVoucherAttention As String,
      ByVal sVoucherTo As String,
      ByVal tVoucherAddress As String,
      ByVal tVoucherNote As String,
      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Voucher")
        pbSuccess = False
        ' A negative ID also lands in the "MUST NOT Zero" message, since the test is > 0.
        If iVoucherID > 0 Then
            ' 查存在 is asked by ID alone (eExist.LEAD_ID), so an unknown ID is reported before any
            ' SQL is built.
            If 查存在(eTable.VOUCHER, iVoucherID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE Voucher SET ")
                selEagle.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                selEagle.Append("VoucherDate='" & yVoucherDate.Date.ToString("yyy-MM-dd") & "', ")
                selEagle.Append("VoucherPerID='" & iVoucherPerID.ToString & "', ")
                selEagle.Append("VoucherAttention= N'" & sVoucherAttention.Replace("'", "''").Trim & "', ")
                selEagle.Append("VoucherTo= N'" & sVoucherTo.Replace("'", "''").Trim & "', ")
                selEagle.Append("VoucherAddress= N'" & tVoucherAddress.Replace("'", "''").Trim & "', ")
                selEagle.Append("VoucherNote= N'" & tVoucherNote.Replace("'", "''").Trim & "' ")
                selEagle.Append("WHERE VoucherID=" & iVoucherID.ToString)

                Dim cnEagle As System.Data.SqlClient.SqlConnection
                Dim cmdEagle As System.Data.SqlClient.SqlCommand
                cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
                cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    ' pbSuccess reflects only that the statement ran, not how many rows it
                    ' changed, because the count from ExecuteNonQuery is not read.
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改憑單", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("VoucherID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("VoucherID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Sets only the VoucherPrint flag, with the same positive-ID and existence checks and the same
    ''' error handling as 改憑單.
    ''' </summary>
    Public Sub 改憑單_已列印(
    ByVal iVoucherID As Integer,
    ByVal bVoucherPrint As Boolean,
    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Voucher")
        pbSuccess = False
        If iVoucherID > 0 Then
            If 查存在(eTable.VOUCHER, iVoucherID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE Voucher SET ")
                ' fxBoolToBit's result is written as a quoted literal, as with IsReceipt on
                ' insert.
                selEagle.Append("VoucherPrint='" & fxBoolToBit(bVoucherPrint) & "' ")
                selEagle.Append("WHERE VoucherID=" & iVoucherID.ToString)

                Dim cnEagle As System.Data.SqlClient.SqlConnection
                Dim cmdEagle As System.Data.SqlClient.SqlCommand
                cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
                cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改憑單_已列印", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("VoucherID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("VoucherID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Either removes a voucher or blanks it out, depending on whether its ID matches the one 取最後證
    ''' returns for the organization and series.
    ''' </summary>
    Public Sub 刪憑單(
      ByVal iVoucherID As Integer,
      ByVal ORGANIZATION_ID As Integer,
      ByVal bIsReceipt As Boolean,
      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete Voucher")
        pbSuccess = False
        ' Only 0 is stopped here. Negative IDs go on to build and run a statement, and there is no
        ' existence check before the write.
        If iVoucherID = 0 Then
            MessageBox.Show("VoucherID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' bIsReceipt picks the series handed to 取最後證: RECEIPT when set, PAYMENTVOUCHER otherwise.
        Dim iFinalID As Integer
        If bIsReceipt Then
            iFinalID = 取最後證(eTable.RECEIPT, ORGANIZATION_ID)
        Else
            iFinalID = 取最後證(eTable.PAYMENTVOUCHER, ORGANIZATION_ID)
        End If
        Dim selEagle As New StringBuilder
        ' If 取最後證 returns 120, deleting voucher 120 removes the row. Deleting 118 keeps its row,
        ' with VoucherNo and VoucherDate intact, and overwrites the text fields with the cancelled
        ' markers.
        If iVoucherID = iFinalID Then
            selEagle.Append("DELETE FROM Voucher WHERE VoucherID=" & iVoucherID.ToString)
        Else
            selEagle.Append("UPDATE Voucher SET ")
            ' Setting TransactID to 0 detaches the voucher, so 查交易_已憑單 no longer finds it for the
            ' transaction it belonged to.
            selEagle.Append("TransactID='0', ")
            selEagle.Append("VoucherAttention='', ")
            selEagle.Append("VoucherTo='** CANCELLED **', ")
            selEagle.Append("VoucherAddress='', ")
            selEagle.Append("VoucherNote='** CANCELLED **' ")
            selEagle.Append("WHERE VoucherID=" & iVoucherID.ToString)
        End If

        Dim cnEagle As System.Data.SqlClient.SqlConnection
        Dim cmdEagle As System.Data.SqlClient.SqlCommand
        cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
        cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪憑單", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every output field is reset to a default (today's date, empty text, False) before the query.
    ''' After a miss or an error the caller sees those defaults with pbDataRead False.
    ''' </summary>
    Public Sub 讀憑單(ByVal iVoucherID As Integer)
        piTransactID = 0
        pyVoucherDate = Today
        psVoucherNo = ""
        psVoucherAttention = ""
        psVoucherTo = ""
        ptVoucherAddress = ""
        ptVoucherNote = ""
        pbVoucherPrint = False
        pbDataRead = False

        Dim cnEagle As New System.Data.SqlClient.SqlConnection(fxGetEagleString())
        Dim sSQL As String
        ' The VoucherID >0 filter makes an ID of 0 or below return no row. The column order here
        ' must match the ordinal Get calls below.
        sSQL = "SELECT TransactID, VoucherDate, VoucherNo, VoucherAttention, VoucherTo, VoucherAddress, VoucherNote, VoucherPrint FROM Voucher WHERE VoucherID >0 AND VoucherID=" & iVoucherID.ToString
        Dim cmdEagle As New System.Data.SqlClient.SqlCommand(sSQL, cnEagle)
        Try
            cnEagle.Open()
            Dim drEagle As System.Data.SqlClient.SqlDataReader
            drEagle = cmdEagle.ExecuteReader

            If drEagle.Read Then
                With drEagle
                    ' Ordinals 0 to 7 follow the SELECT list. A NULL in any column makes its typed
                    ' Get call throw, which leaves the earlier fields filled and pbDataRead False.
                    piTransactID = .GetInt32(0)
                    pyVoucherDate = .GetDateTime(1)
                    psVoucherNo = .GetString(2)
                    psVoucherAttention = .GetString(3)
                    psVoucherTo = .GetString(4)
                    ptVoucherAddress = .GetString(5)
                    ptVoucherNote = .GetString(6)
                    pbVoucherPrint = .GetBoolean(7)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' This method takes no ePopMessage, so errors always show a box and are not passed to
            ' 加程式錯誤至文件檔.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Voucher"))
        Finally
            cnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a voucher row points at iFromTransactID. When iToTransactID is non-zero, a
    ''' row pointing at either ID is enough.
    ''' </summary>
    Public Function 查交易_已憑單(ByVal iFromTransactID As Integer, Optional ByVal iToTransactID As Integer = 0) As Boolean
        Dim cnEagle As New System.Data.SqlClient.SqlConnection(fxGetEagleString())
        If iToTransactID = 0 Then
            selEagle = "SELECT TOP 1 VoucherID FROM Voucher WHERE TransactID=" & iFromTransactID.ToString
        Else
            selEagle = "SELECT TOP 1 VoucherID FROM Voucher WHERE TransactID=" & iFromTransactID.ToString & " OR TransactID=" & iToTransactID.ToString
        End If
        Dim cmdEagle As New System.Data.SqlClient.SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            Dim drEagle As System.Data.SqlClient.SqlDataReader
            drEagle = cmdEagle.ExecuteReader

            ' TOP 1 limits the result to one row, so a single Read is enough to answer.
            If drEagle.Read Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Check Transaction has Voucher"))
            ' A failed query returns True, so callers treat the transaction as already having a
            ' voucher.
            Return True
        Finally
            cnEagle.Close()
        End Try
    End Function
#End Region

#Region "REMIT_REF"
    ''' <summary>
    ''' Inserts or updates a remittance looked up by its from/to transaction pair. Unlike 增匯款, it
    ''' does not set piRemitID back to -1 on failure and does not touch pbExist.
    ''' </summary>
    Public Sub 維匯款(
    ByVal iFromTransactID As Integer,
    ByVal iToTransactID As Integer,
    ByVal sRemitNote As String,
      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Maintain Remittance")
        piRemitID = -1
        pbSuccess = False
        If iFromTransactID > 0 And iToTransactID > 0 Then
            Dim selEagle As New StringBuilder
            ' 取證 is given the two transaction IDs instead of a number. A negative answer inserts
            ' under a new ID from 取下證, and otherwise the found RemitID is updated.
            piRemitID = 取證(eTable.REMITTANCE, "", "", iFromTransactID, iToTransactID, 0, 0, #1/1/2000#)
            If piRemitID < 0 Then
                piRemitID = 取下證(eTable.REMITTANCE, 0, eGetInteger.LEAD_ID)
                selEagle.Append("INSERT INTO Remittance (RemitID, FromTransactID, ToTransactID, RemitNote) VALUES ")
                selEagle.Append("('" & piRemitID.ToString & "', ")
                selEagle.Append("'" & iFromTransactID.ToString & "', ")
                selEagle.Append("'" & iToTransactID.ToString & "', ")
                selEagle.Append("N'" & sRemitNote.Replace("'", "''").Trim & "')")

            Else
                selEagle.Append("UPDATE Remittance SET ")
                ' The from/to values written here are the same pair that was used for the lookup,
                ' so in practice only RemitNote changes.
                selEagle.Append("FromTransactID='" & iFromTransactID.ToString & "', ")
                selEagle.Append("ToTransactID='" & iToTransactID.ToString & "', ")
                selEagle.Append("RemitNote= N'" & sRemitNote.Replace("'", "''").Trim & "' ")
                selEagle.Append("WHERE RemitID=" & piRemitID.ToString)
            End If

            Dim cnEagle As System.Data.SqlClient.SqlConnection
            Dim cmdEagle As System.Data.SqlClient.SqlCommand
            cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
            cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("維匯款", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try

        Else
            ' This box ignores ePopMessage, as do the other validation messages in this region.
            MessageBox.Show("FromTransactID and ToTransactID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Adds a remittance only when 取證 finds nothing for the from/to pair, mirroring 增憑單's flow for
    ''' output fields, duplicates and errors.
    ''' </summary>
    Public Sub 增匯款(
    ByVal iFromTransactID As Integer,
    ByVal iToTransactID As Integer,
    ByVal sRemitNote As String,
      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add Remittance")
        piRemitID = -1
        pbExist = False
        pbSuccess = False
        If iFromTransactID > 0 And iToTransactID > 0 Then
            piRemitID = 取證(eTable.REMITTANCE, "", "", iFromTransactID, iToTransactID, 0, 0, #1/1/2000#)
            If piRemitID < 0 Then
                piRemitID = 取下證(eTable.REMITTANCE, 0, eGetInteger.LEAD_ID)
                Dim selEagle As New StringBuilder
                selEagle.Append("INSERT INTO Remittance (RemitID, FromTransactID, ToTransactID, RemitNote) VALUES ")
                selEagle.Append("('" & piRemitID.ToString & "', ")
                selEagle.Append("'" & iFromTransactID.ToString & "', ")
                selEagle.Append("'" & iToTransactID.ToString & "', ")
                selEagle.Append("N'" & sRemitNote.Replace("'", "''").Trim & "')")

                Dim cnEagle As System.Data.SqlClient.SqlConnection
                Dim cmdEagle As System.Data.SqlClient.SqlCommand
                cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
                cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    piRemitID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增匯款", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' With NONE, a duplicate pair sets pbExist, and piRemitID keeps the ID 取證
                ' returned.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Remittance") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show("FromTransactID and ToTransactID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改匯款(
    ByVal iRemitID As Integer,
    ByVal iFromTransactID As Integer,
    ByVal iToTransactID As Integer,
    ByVal sRemitNote As String,
      Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Correct Remittance")
        pbSuccess = False
        ' All three IDs must be positive. The message at the end of this If mentions only the
        ' transaction IDs, but it also covers a non-positive iRemitID.
        If iRemitID > 0 And iFromTransactID > 0 And iToTransactID > 0 Then
            ' The first 查存在 call checks the RemitID alone. The second adds the new from/to pair
            ' and must return False for the update to run, while True is shown as "Remittance
            ' existed."
            If 查存在(eTable.REMITTANCE, iRemitID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.REMITTANCE, iRemitID, "", "", iFromTransactID, iToTransactID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE Remittance SET ")
                    selEagle.Append("FromTransactID='" & iFromTransactID.ToString & "', ")
                    selEagle.Append("ToTransactID='" & iToTransactID.ToString & "', ")
                    selEagle.Append("RemitNote= N'" & sRemitNote.Replace("'", "''").Trim & "' ")
                    selEagle.Append("WHERE RemitID=" & iRemitID.ToString)

                    Dim cnEagle As System.Data.SqlClient.SqlConnection
                    Dim cmdEagle As System.Data.SqlClient.SqlCommand
                    cnEagle = New System.Data.SqlClient.SqlConnection(fxGetEagleString())
                    cmdEagle = New System.Data.SqlClient.SqlCommand(selEagle.ToString, cnEagle)
                    Try
                        cnEagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改匯款", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Remittance") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("RemitID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("FromTransactID and ToTransactID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Removes the remittance row outright, with no cancelled-marker variant as 刪憑單 has.
    ''' </summary>
    Public Sub 刪匯款(
    ByVal iRemitID As Integer,
    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete Remittance")
        pbSuccess = False
        ' Only 0 is stopped, so negative IDs still reach the DELETE.
        If iRemitID = 0 Then
            MessageBox.Show("RemitID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' selEagle takes a String here without a local declaration, unlike the StringBuilder
        ' locals in the other write methods.
        selEagle = "DELETE FROM Remittance WHERE RemitID=" & iRemitID.ToString
        Dim cnEagle As New System.Data.SqlClient.SqlConnection(fxGetEagleString())
        Dim cmdEagle As New System.Data.SqlClient.SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            ' As with the other writes, success means the DELETE ran, even if no row had this
            ' RemitID.
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪匯款", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a remittance row names iToTransactID as its target. SELECT * is read only
    ''' for the existence of a first row.
    ''' </summary>
    Public Function 查交易_是匯款至(ByVal iToTransactID As Integer) As Boolean
        Dim cnEagle As New System.Data.SqlClient.SqlConnection(fxGetEagleString())
        Dim sSQL As String
        sSQL = "SELECT * FROM Remittance WHERE ToTransactID=" & iToTransactID.ToString
        Dim cmdEagle As New System.Data.SqlClient.SqlCommand(sSQL, cnEagle)
        Try
            cnEagle.Open()
            Dim drEagle As System.Data.SqlClient.SqlDataReader
            drEagle = cmdEagle.ExecuteReader

            If drEagle.Read Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Check Transaction is from Remittance"))
            ' As in 查交易_已憑單, a query error answers True, so the transaction is treated as a
            ' remittance target.
            Return True
        Finally
            cnEagle.Close()
        End Try
    End Function
#End Region

End Class
