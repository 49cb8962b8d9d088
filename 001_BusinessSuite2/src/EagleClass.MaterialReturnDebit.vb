' Wraps the material return and supplier debit note tables in SQL Server calls, as one piece of
' the partial EagleClass. Writes go through stored procedures, and reads use inline SELECTs
' against MaterialReturnInstruction. Each method opens its own connection from fxGetEagleString
' and closes it in Finally. Results come back through instance fields such as pbSuccess, pbExist,
' piReceiveID, piBillInstID and pbDataRead, or through a return value, so callers read those
' fields right after the call. Errors are shown, swallowed or rethrown according to the optional
' ePOP argument; the methods without that argument always show a message box.
Imports System.Data.SqlClient
Imports System.Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Partial Public Class EagleClass

    Public Sub 增材料退還(ByVal iReturnInstID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReturnNote As String, ByVal bShipToStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' Resets the three result fields first so a failed call never leaves values from an
        ' earlier call for the caller to read.
        pbSuccess = False
        piReceiveID = 0
        pbExist = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "MaterialReturn_Add"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                ' Each parameter name must match the stored procedure's signature exactly; the
                ' note argument is sent as @ReceiveNote, not under its own name.
                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Value = iReturnInstID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("@ReceiveQuantity", SqlDbType.Decimal)).Value = dReceiveQuantity
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tReturnNote
                .Add(New SqlParameter("@ShipToStock", SqlDbType.Bit)).Value = bShipToStock

                ' @ReceiveID is declared output only, so it has no input value and is filled by
                ' the procedure on return.
                .Add(New SqlParameter("@ReceiveID", SqlDbType.Int)).Direction = ParameterDirection.Output
                ' Named "RETURN" with direction ReturnValue, this parameter receives the
                ' procedure's RETURN status code, which the branches below test.
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' Return code -100 is treated as success that also sets pbExist, and the ID is still
            ' read. For example, a return of -100 with @ReceiveID 57 gives pbExist True,
            ' piReceiveID 57 and pbSuccess True, while 0 gives the same without pbExist.
            If CInt(SQLcmd.Parameters("RETURN").Value) = -100 Then
                pbExist = True

                piReceiveID = CInt(SQLcmd.Parameters("@ReceiveID").Value)
                pbSuccess = True

            ElseIf CInt(SQLcmd.Parameters("RETURN").Value) = 0 Then
                piReceiveID = CInt(SQLcmd.Parameters("@ReceiveID").Value)
                pbSuccess = True

            Else
                ' Any other code is handed to 資料庫回覆 with the caller's ePopMessage, and pbSuccess
                ' stays False in this method.
                Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Return Item"), "Add Return Item", ePopMessage)

            End If

        Catch ex As Exception
            ' ePOP.ALL and ePOP.SYSTEM show the exception text, ePOP.SQL swallows it silently, and
            ' ePOP.THROW_EX passes it to the caller. Any other ePOP value falls through with no
            ' action.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message,  , 譯句子("Add Return Item"))
                Case ePOP.SQL
                Case ePOP.SYSTEM
                    MsgBox(ex.Message,  , 譯句子("Add Return Item"))
                Case ePOP.THROW_EX
                    ' The Finally block still runs before the exception leaves, so the connection
                    ' is closed on every path.
                    Throw ex
            End Select

        Finally
            SQLconn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Corrects an existing return line, identified by iReceiveID, through MaterialReturn_Correct;
    ''' unlike the add method it has no ship-to-stock flag and no output ID.
    ''' </summary>
    Public Sub 改材料退還(ByVal iReceiveID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReturnNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' pbExist is reset even though nothing in this method sets it again, so it always reads
        ' False afterwards.
        pbSuccess = False
        pbExist = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "MaterialReturn_Correct"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReceiveID", SqlDbType.Int)).Value = iReceiveID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("@ReceiveQuantity", SqlDbType.Decimal)).Value = dReceiveQuantity
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tReturnNote
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' Every return code, including 0, goes to 資料庫回覆; after its reset this method never
            ' sets pbSuccess itself.
            Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Return Item"), "Correct Return Item", ePopMessage)

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message,  , 譯句子("Correct Return Item"))
                Case ePOP.SQL
                Case ePOP.SYSTEM
                    MsgBox(ex.Message,  , 譯句子("Correct Return Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select

        Finally
            SQLconn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Loads one return instruction header into the instance fields, or fills those fields with
    ''' defaults when no row is found or the read fails.
    ''' </summary>
    Public Sub 讀材料退還指示(ByVal iReturnInstID As Integer)
        pbDataRead = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim DR As SqlDataReader
        Dim sSQL As String

        ' The ID is an Integer converted with ToString, so only digits reach the SQL text. The
        ' ReturnInstID >0 clause means a zero or negative ID never matches and always takes the
        ' defaults branch.
        sSQL = "SELECT SupplierID, ShipID, ReturnDate, ReturnPerID, ReturnAttention, ReturnTo, ReturnAddress, ReturnRemark, ReturnInstPrint " + _
            "FROM MaterialReturnInstruction WHERE ReturnInstID >0 AND ReturnInstID=" + iReturnInstID.ToString
        Dim SQLcmd As New SqlCommand(sSQL, SQLconn)

        Try
            SQLconn.Open()
            DR = SQLcmd.ExecuteReader

            If DR.Read Then
                With DR
                    ' Columns are read by position, so the ordinals 0 to 8 must stay in step with
                    ' the SELECT list above.
                    piSupplierID = .GetInt32(0)
                    piShipID = .GetInt32(1)
                    pyReturnDate = .GetDateTime(2)

                    piReturnPerID = .GetInt32(3)
                    ' GetString and GetDateTime throw on a NULL column, and that exception lands
                    ' in the Catch below, which applies the defaults.
                    psReturnAttention = .GetString(4)
                    psReturnTo = .GetString(5)
                    ptReturnAddress = .GetString(6)
                    ptReturnRemark = .GetString(7)

                    pbReturnInstPrint = .GetBoolean(8)

                End With
                pbDataRead = True

            Else
                ' The defaults use -1 for the ship ID but 0 for the other IDs, and today's date
                ' for the return date. A caller can therefore see a complete set of values even
                ' when pbDataRead is False.
                piSupplierID = 0
                piShipID = -1
                pyReturnDate = Today
                piReturnPerID = 0
                psReturnAttention = ""
                psReturnTo = ""
                ptReturnAddress = ""
                ptReturnRemark = ""
                pbReturnInstPrint = False
                pbDataRead = False

            End If

        Catch ex As Exception
            ' The defaults here match the not-found branch, so after a failure the fields are the
            ' same whether the row was missing or the read threw.
            MsgBox(ex.Message,  , 譯整段句子("Material Return"))
            piSupplierID = 0
            piShipID = -1
            pyReturnDate = Today
            piReturnPerID = 0
            psReturnAttention = ""
            psReturnTo = ""
            ptReturnAddress = ""
            ptReturnRemark = ""
            pbReturnInstPrint = False
            pbDataRead = False

        Finally
            SQLconn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Suggests the next return number for an organization by passing its latest return number to
    ''' fxNextNumber. The prefix and digit lengths are passed through unchanged.
    ''' </summary>
    Public Function 取下退還號碼(ByVal ORGANIZATION_ID As Integer, ByVal iPrefixLen As Integer, ByVal iDigitLen As Integer, ByVal sFirstReturnNo As String) As String
        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim DR As SqlDataReader
        Dim sSQL As String

        ' The subquery picks the highest positive ReturnInstID in the organization, and the outer
        ' query fetches that row's ReturnNo. When the organization has no rows, max returns NULL,
        ' the outer WHERE matches nothing, and Read returns False.
        sSQL = "SELECT ReturnNo " + _
            "FROM MaterialReturnInstruction " + _
            "WHERE ReturnInstID=(SELECT max(ReturnInstID) FROM MaterialReturnInstruction WHERE ReturnInstID>0 AND OrganizationID=" + ORGANIZATION_ID.ToString + ")"
        Dim SQLcmd As New SqlCommand(sSQL, SQLconn)

        Try
            SQLconn.Open()
            DR = SQLcmd.ExecuteReader

            If DR.Read Then
                ' Only the newest instruction's number is used as the base, so numbering follows
                ' insert order, not the largest ReturnNo value.
                Return fxNextNumber(iPrefixLen, iDigitLen, DR.GetString(0), True)
            Else
                ' sFirstReturnNo is the fallback both for an organization with no instructions
                ' and, in the Catch, for any database error.
                Return sFirstReturnNo
            End If

        Catch ex As Exception
            MsgBox(ex.Message,  , 譯整段句子("Material Return"))
            Return sFirstReturnNo

        Finally
            SQLconn.Close()

        End Try

    End Function

    ''' <summary>
    ''' Finds the instruction ID for a return number, returning 0 when none matches or the query
    ''' fails.
    ''' </summary>
    Public Function 取材料差異退還指示證(ByVal sReturnNo As String) As Integer
        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim DR As SqlDataReader
        Dim sSQL As String

        sSQL = "SELECT ReturnInstID " + _
            "FROM MaterialReturnInstruction " + _
            "WHERE ReturnNo= @ReturnNo"
        Dim SQLcmd As New SqlCommand(sSQL, SQLconn)
        ' The number is trimmed and sent as a parameter, so surrounding spaces in the input do not
        ' prevent a match. If several rows share the number, the first row the server sends is
        ' used.
        SQLcmd.Parameters.Add(New SqlParameter("@ReturnNo", SqlDbType.NVarChar)).Value = Trim(sReturnNo)

        Try
            SQLconn.Open()
            DR = SQLcmd.ExecuteReader

            If DR.Read Then
                Return DR.GetInt32(0)
            Else
                Return 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message,  , 譯整段句子("Material Return"))
            Return 0

        Finally
            SQLconn.Close()

        End Try
    End Function

    ''' <summary>
    ''' Returns the highest ReturnInstID for an organization, or 0 when it has none or the query
    ''' fails.
    ''' </summary>
    Public Function 取最後材料差異退還指示證(ByVal ORGANIZATION_ID As Integer) As Integer
        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim DR As SqlDataReader
        Dim sSQL As String

        ' An aggregate without GROUP BY always yields one row, so Read succeeds and an empty
        ' organization shows up as DBNull. Unlike 取下退還號碼, this query applies no ReturnInstID>0
        ' filter.
        sSQL = "SELECT max(ReturnInstID) " & _
            "FROM MaterialReturnInstruction WHERE OrganizationID=" + ORGANIZATION_ID.ToString
        Dim SQLcmd As New SqlCommand(sSQL, SQLconn)

        Try
            SQLconn.Open()
            DR = SQLcmd.ExecuteReader

            If DR.Read Then
                ' The DBNull check is what turns "no instructions" into 0; calling GetInt32 on the
                ' NULL would throw and reach the Catch.
                If DR.IsDBNull(0) Then
                    Return 0
                Else
                    Return DR.GetInt32(0)
                End If
            Else
                Return 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message,  , 譯整段句子("Material Return"))
            Return 0

        Finally
            SQLconn.Close()

        End Try
    End Function

    ''' <summary>
    ''' Sets or clears the printed flag on a return instruction through
    ''' MaterialReturnInstruction_MarkInstPrint.
    ''' </summary>
    Public Sub 標材料差異退還指示已列印(ByVal iReturnInstID As Integer, ByVal bReturnInstPrint As Boolean)
        pbSuccess = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "MaterialReturnInstruction_MarkInstPrint"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Value = iReturnInstID
                .Add(New SqlParameter("@ReturnInstPrint", SqlDbType.Bit)).Value = bReturnInstPrint
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' ePOP.SQL is fixed here rather than taken from a parameter, while the Catch always
            ' shows a message box, whatever that setting would do.
            Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Return"), "Material Return", ePOP.SQL)

        Catch ex As Exception
            MsgBox(ex.Message,  , 譯整段句子("Material Return"))

        Finally
            SQLconn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Passes one return instruction and its related discrepancy, receive and purchase IDs to
    ''' MaterialReturnInstruction_VerifyInstClear. Any status it returns is reported only through
    ''' 資料庫回覆.
    ''' </summary>
    Public Sub 驗材料退還指示已清完(ByVal iReturnInstID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer)
        pbSuccess = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "MaterialReturnInstruction_VerifyInstClear"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Value = iReturnInstID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' As with the print flag, the status is reported with ePOP.SQL, and exceptions always
            ' raise a message box.
            Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Return"), "Material Return", ePOP.SQL)

        Catch ex As Exception
            MsgBox(ex.Message,  , 譯整段句子("Material Return"))

        Finally
            SQLconn.Close()

        End Try
    End Sub

    Public Sub 新材料索款指示(ByVal iSupplierID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, _
                                        ByVal sDebitNo As String, ByVal yBillDate As Date, ByVal yPaymentDate As Date, ByVal iDebitPerID As Integer, _
                                        ByVal sDebitAttention As String, ByVal sDebitTo As String, _
                                        ByVal tDebitAddress As String, ByVal tBillRemark As String, _
                                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False
        ' The three result fields are reset up front, following the same pattern as the material
        ' return add.
        piBillInstID = 0
        pbExist = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "SupplierBillInstruction_Debit_New"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@SupplierID", SqlDbType.Int)).Value = iSupplierID
                .Add(New SqlParameter("@PaymentID", SqlDbType.Int)).Value = iPaymentID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                .Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = ORGANIZATION_ID
                ' The debit number, attention, recipient and address are trimmed before sending,
                ' but the bill remark is sent as given, so its leading and trailing spaces are
                ' stored.
                .Add(New SqlParameter("@DebitNo", SqlDbType.NVarChar)).Value = Trim(sDebitNo)
                ' .Date drops the time of day, so the SmallDateTime parameters carry only a
                ' calendar date.
                .Add(New SqlParameter("@BillDate", SqlDbType.SmallDateTime)).Value = yBillDate.Date
                .Add(New SqlParameter("@PaymentDate", SqlDbType.SmallDateTime)).Value = yPaymentDate.Date
                .Add(New SqlParameter("@DebitPerID", SqlDbType.Int)).Value = iDebitPerID
                .Add(New SqlParameter("@DebitAttention", SqlDbType.NVarChar)).Value = Trim(sDebitAttention)
                .Add(New SqlParameter("@DebitTo", SqlDbType.NVarChar)).Value = Trim(sDebitTo)
                .Add(New SqlParameter("@DebitAddress", SqlDbType.NVarChar)).Value = Trim(tDebitAddress)
                .Add(New SqlParameter("@BillRemark", SqlDbType.NVarChar)).Value = tBillRemark

                .Add(New SqlParameter("@BillInstID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' -100 again means success with pbExist set and the ID still read; 0 is plain success.
            ' For example, -100 with @BillInstID 12 leaves piBillInstID 12, pbExist True and
            ' pbSuccess True.
            If CInt(SQLcmd.Parameters("RETURN").Value) = -100 Then
                pbExist = True

                piBillInstID = CInt(SQLcmd.Parameters("@BillInstID").Value)
                pbSuccess = True

            ElseIf CInt(SQLcmd.Parameters("RETURN").Value) = 0 Then
                piBillInstID = CInt(SQLcmd.Parameters("@BillInstID").Value)
                pbSuccess = True

            Else
                ' The message title joins the text from 譯整段句子 with the debit number as the caller
                ' passed it, untrimmed.
                Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, _
                                           譯整段句子("Debit Note No") + " " + sDebitNo, _
                                           "New Debit Note", _
                                           ePopMessage)

            End If

        Catch ex As Exception
            ' Exceptions follow the same ePOP rules as the other methods that take ePopMessage:
            ' shown for ALL and SYSTEM, silent for SQL, rethrown for THROW_EX.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message,  , 譯句子("New Debit Note"))
                Case ePOP.SQL
                Case ePOP.SYSTEM
                    MsgBox(ex.Message,  , 譯句子("New Debit Note"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select

        Finally
            SQLconn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Updates an existing debit note by iBillInstID through SupplierBillInstruction_Debit_Update.
    ''' The supplier, organization and debit number cannot be changed here, since they are not sent.
    ''' </summary>
    Public Sub 更材料索款指示(ByVal iBillInstID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, _
                                        ByVal yBillDate As Date, ByVal yPaymentDate As Date, ByVal iDebitPerID As Integer, _
                                        ByVal sDebitAttention As String, ByVal sDebitTo As String, _
                                        ByVal tDebitAddress As String, ByVal tBillRemark As String, _
                                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "SupplierBillInstruction_Debit_Update"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@BillInstID", SqlDbType.Int)).Value = iBillInstID
                .Add(New SqlParameter("@PaymentID", SqlDbType.Int)).Value = iPaymentID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                ' Both dates are truncated to midnight here too, matching the values written by
                ' 新材料索款指示.
                .Add(New SqlParameter("@BillDate", SqlDbType.SmallDateTime)).Value = yBillDate.Date
                .Add(New SqlParameter("@PaymentDate", SqlDbType.SmallDateTime)).Value = yPaymentDate.Date
                .Add(New SqlParameter("@DebitPerID", SqlDbType.Int)).Value = iDebitPerID
                .Add(New SqlParameter("@DebitAttention", SqlDbType.NVarChar)).Value = Trim(sDebitAttention)
                .Add(New SqlParameter("@DebitTo", SqlDbType.NVarChar)).Value = Trim(sDebitTo)
                .Add(New SqlParameter("@DebitAddress", SqlDbType.NVarChar)).Value = Trim(tDebitAddress)
                .Add(New SqlParameter("@BillRemark", SqlDbType.NVarChar)).Value = tBillRemark

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' Every return code goes to 資料庫回覆 with the caller's ePopMessage; this method does not
            ' test for 0 or -100 itself.
            Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, _
                                       譯整段句子("Debit Note"), _
                                       "Update Debit Note", _
                                       ePopMessage)

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message,  , 譯句子("Update Debit Note"))
                Case ePOP.SQL
                Case ePOP.SYSTEM
                    MsgBox(ex.Message,  , 譯句子("Update Debit Note"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select

        Finally
            SQLconn.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Changes only the attention name on a debit note through
    ''' SupplierBillInstruction_Debit_UpdateAttention, leaving the other fields as they are.
    ''' </summary>
    Public Sub 更材料索款指示接收人(ByVal iBillInstID As Integer, ByVal sDebitAttention As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False

        Dim SQLconn As New SqlConnection(fxGetEagleString())
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconn
            .CommandText = "SupplierBillInstruction_Debit_UpdateAttention"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@BillInstID", SqlDbType.Int)).Value = iBillInstID
                ' The name is trimmed, as in the create and full update methods, so all three
                ' store the attention text in the same form.
                .Add(New SqlParameter("@DebitAttention", SqlDbType.NVarChar)).Value = Trim(sDebitAttention)

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue

            End With

            SQLconn.Open()
            SQLcmd.ExecuteNonQuery()

            ' The error title and action text are the same as for the full update, so a message
            ' box does not show which of the two update methods failed.
            Call 資料庫回覆(SQLcmd.Parameters("RETURN").Value, _
                                       譯整段句子("Debit Note"), _
                                       "Update Debit Note", _
                                       ePopMessage)

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message,  , 譯句子("Update Debit Note"))
                Case ePOP.SQL
                Case ePOP.SYSTEM
                    MsgBox(ex.Message,  , 譯句子("Update Debit Note"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select

        Finally
            SQLconn.Close()

        End Try
    End Sub

End Class
