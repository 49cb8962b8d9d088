' Wraps the SQL Server calls for supplier debit items and for material replacement instructions
' and their received items, reading and writing debit numbers along the way. Each method opens its
' own connection from fxGetEagleString, runs one stored procedure or query, and closes the
' connection in Finally. Results come back through shared class fields (pbSuccess, pbExist,
' piReplaceInstID, piReceiveID, pbDataRead and the read-back instruction fields), so callers must
' read them right after the call, before another method resets them. Stored-procedure return codes
' go to 資料庫回覆, with an ePOP mode that controls how failures are shown. The instruction ID that
' 新材料補充指示 leaves in piReplaceInstID is the kind of key the other instruction methods take as
' iReplaceInstID.
Imports System.Data.SqlClient

Partial Public Class EagleClass


#Region "Act Balance - Debit Item"

    '------------------------------Debit Item---------------------- 
    Public Sub 改材料差異索款(ByVal iBillID As Integer, ByVal tBillNote As String,
                              Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' Cleared before any database work, so an exception raised before 資料庫回覆 runs leaves the
        ' flag False for the caller.
        pbSuccess = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        ' Name of a stored procedure, not SQL text; CommandType below makes ADO.NET call it by
        ' name with the parameters added in the Try block.
        Dim SQLstr As String = "SupplierBill_Debit_Correct"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                ' The command is new, so Clear only guards against reuse; parameter names must
                ' match the procedure's declared parameters, because SqlClient binds them by name.
                .Clear()
                .Add(New SqlParameter("@BillID", SqlDbType.Int)).Value = iBillID
                .Add(New SqlParameter("@BillNote", SqlDbType.NVarChar)).Value = tBillNote
                ' A ReturnValue parameter receives the procedure's RETURN code whatever it is
                ' called; the name "RETURN" only lets the code read it back below.
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Debit Item "), "Correct Debit Item", ePopMessage)
        Catch ex As Exception
            ' ALL and SYSTEM both show the message, and THROW_EX rethrows to the caller. Any other
            ' mode, such as SQL, has no Case here, so the exception is swallowed and pbSuccess
            ' stays False.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Correct Debit Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Correct Debit Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            ' Runs on success, on a handled exception and on a rethrow, so the connection is
            ' always released.
            SQLconnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the next debit number for an organization: it takes the DebitNo of the highest
    ''' BillInstID that has a non-blank DebitNo and passes it to fxNextNumber with the prefix and
    ''' digit lengths. When no such number exists, or on any error, it falls back to sFirstDebitNo.
    ''' </summary>
    Public Function 取下索款號碼(ByVal ORGANIZATION_ID As Integer,
                                 ByVal iPrefixLen As Integer,
                                 ByVal iDigitLen As Integer,
                                 ByVal sFirstDebitNo As String) As String
        Dim connection As New SqlConnection(fxGetEagleString)
        ' If the organization has no non-blank DebitNo, the inner MAX yields NULL, the outer
        ' BillInstID = NULL matches no row, and Read returns False. DebitNo <> '' also drops NULL
        ' DebitNo rows, so GetString(0) never sees a NULL.
        Dim str As String = "SELECT  DebitNo FROM SupplierBillInstruction WHERE BillInstID=(SELECT max(BillInstID) FROM SupplierBillInstruction WHERE DebitNo <>'' AND OrganizationID=" & ORGANIZATION_ID.ToString & ")"
        Dim command As New SqlCommand(str, connection)
        Dim dataReader As SqlDataReader

        Try
            connection.Open()
            dataReader = command.ExecuteReader

            If dataReader.Read Then
                ' The Return inside Try still runs the Finally, so the connection closes before
                ' the value reaches the caller.
                Return fxNextNumber(iPrefixLen, iDigitLen, dataReader.GetString(0), True)
            Else
                Return sFirstDebitNo
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Debit Note"))
            ' Errors are reported and then masked as "no previous number", so a caller cannot tell
            ' a failed lookup from a first debit note.
            Return sFirstDebitNo
        Finally
            connection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Looks up the debit instruction ID for a debit number and returns 0 both when none matches
    ''' and on error, so 0 means "not found" to callers.
    ''' </summary>
    Public Function 取材料差異索款指示證(ByVal sDebitNo As String) As Integer
        Dim connection As New SqlConnection(fxGetEagleString)
        Dim str As String = "SELECT BillInstID FROM SupplierBillInstruction WHERE DebitNo= @DebitNo"
        Dim command As New SqlCommand(str, connection)
        Dim dataReader As SqlDataReader

        ' The number is trimmed and sent as a typed parameter, so padding around the text does not
        ' stop it matching a stored DebitNo that has no padding.
        command.Parameters.Add(New SqlParameter("@DebitNo", SqlDbType.NVarChar)).Value = Trim(sDebitNo)

        Try
            connection.Open()
            dataReader = command.ExecuteReader

            ' Only the first row is read; if several instructions share one DebitNo, the row the
            ' server returns first is used, because the query has no ORDER BY.
            If dataReader.Read Then
                Return dataReader.GetInt32(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Debit Note"))
            Return 0
        Finally
            connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest BillInstID among the organization's instructions that carry a debit
    ''' number, or 0 when there are none or the query fails.
    ''' </summary>
    Public Function 取最後材料差異索款指示證(ByVal ORGANIZATION_ID As Integer) As Integer
        Dim connection As New SqlConnection(fxGetEagleString)
        ' This is the same MAX subquery that 取下索款號碼 uses, so both methods agree on which
        ' instruction counts as the latest debit.
        Dim str As String = "SELECT max(BillInstID) FROM SupplierBillInstruction WHERE DebitNo <>'' AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim command As New SqlCommand(str, connection)
        Dim dataReader As SqlDataReader

        Try
            connection.Open()
            dataReader = command.ExecuteReader

            If dataReader.Read Then
                ' An aggregate with no matching rows still returns one row holding NULL, so this
                ' check, not the Read test, is what catches an organization with no debit notes.
                If dataReader.IsDBNull(0) Then
                    Return 0
                Else
                    Return dataReader.GetInt32(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Debit Note"))
            Return 0
        Finally
            connection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sets the printed flag on one debit instruction through a stored procedure, passing the
    ''' Boolean as a SQL bit.
    ''' </summary>
    Public Sub 標材料差異索款指示已列印(ByVal iDebitInstID As Integer, ByVal bDebitInstPrint As Boolean)
        ' Cleared first; no branch here sets it True, so any success flag comes only from 資料庫回覆.
        pbSuccess = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "SupplierBillInstruction_MarkDebitInstPrint"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@BillInstID", SqlDbType.Int)).Value = iDebitInstID
                .Add(New SqlParameter("@DebitInstPrint", SqlDbType.Bit)).Value = bDebitInstPrint
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Debit Note"), "Debit Note", ePOP.SQL)
        Catch ex As Exception
            ' Exceptions always show a message box here, whatever the caller wants, because this
            ' method takes no ePOP argument.
            MsgBox(ex.Message, , 譯整段句子("Debit Note"))
        Finally
            SQLconnection.Close()
        End Try
    End Sub

#End Region

#Region "Material Replace Instruction"

    ''' <summary>
    ''' Creates a material replacement instruction and puts the new key in piReplaceInstID. A return
    ''' code of -100 also counts as success, but sets pbExist.
    ''' </summary>
    Public Sub 新材料補充指示(ByVal iSupplierID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer,
                               ByVal sReplaceNo As String, ByVal yReplaceDate As Date, ByVal tReplaceRemark As String,
                               Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' All three result fields are reset, so a failed call leaves piReplaceInstID at 0 and
        ' pbExist False instead of values from an earlier call.
        pbSuccess = False
        piReplaceInstID = 0
        pbExist = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "MaterialReplaceInstruction_New"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@SupplierID", SqlDbType.Int)).Value = iSupplierID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                .Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = ORGANIZATION_ID
                .Add(New SqlParameter("@ReplaceNo", SqlDbType.NVarChar)).Value = Trim(sReplaceNo)
                ' .Date drops the time of day, so two calls on the same day send the same
                ' SmallDateTime value.
                .Add(New SqlParameter("@ReplaceDate", SqlDbType.SmallDateTime)).Value = yReplaceDate.Date
                .Add(New SqlParameter("@ReplaceRemark", SqlDbType.NVarChar)).Value = tReplaceRemark
                ' Output parameter the procedure fills with the instruction ID; it is read only in
                ' the 0 and -100 branches below.
                .Add(New SqlParameter("@ReplaceInstID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            ' Return code -100 sets pbExist and still reads the output ID and sets pbSuccess; for
            ' example, RETURN -100 with output 57 leaves pbExist True, piReplaceInstID 57 and
            ' pbSuccess True.
            If CInt(SQLcmd.Parameters("RETURN").Value) = -100 Then
                pbExist = True
                piReplaceInstID = SQLcmd.Parameters("@ReplaceInstID").Value
                pbSuccess = True
            ElseIf CInt(SQLcmd.Parameters("RETURN").Value) = 0 Then
                piReplaceInstID = SQLcmd.Parameters("@ReplaceInstID").Value
                pbSuccess = True
            Else
                資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Replace No") & " " & sReplaceNo, "New Material Replace", ePopMessage)
            End If
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("New Material Replace"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("New Material Replace"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLconnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Changes the date and remark of an existing instruction and records the employee; supplier
    ''' and replace number are not sent, so they cannot change through this call.
    ''' </summary>
    Public Sub 更材料補充指示(ByVal iReplaceInstID As Integer, ByVal EMPLOYEE_ID As Integer,
                               ByVal yReplaceDate As Date, ByVal tReplaceRemark As String,
                               Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        ' Reset only; nothing in this method sets it True, so pbExist is always False after an
        ' update.
        pbExist = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "MaterialReplaceInstruction_Update"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReplaceInstID", SqlDbType.Int)).Value = iReplaceInstID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                ' Same day-only date as on creation, so an update cannot bring a time of day back
                ' in.
                .Add(New SqlParameter("@ReplaceDate", SqlDbType.SmallDateTime)).Value = yReplaceDate.Date
                .Add(New SqlParameter("@ReplaceRemark", SqlDbType.NVarChar)).Value = tReplaceRemark
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Replace"), "Update Material Replace", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Update Material Replace"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Update Material Replace"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLconnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes an instruction by ID through a stored procedure; the outcome is reported only
    ''' through the return code passed to 資料庫回覆 or through the ePOP exception handling.
    ''' </summary>
    Public Sub 除材料補充指示(ByVal iReplaceInstID As Integer,
                               Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        pbExist = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "MaterialReplaceInstruction_Remove"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReplaceInstID", SqlDbType.Int)).Value = iReplaceInstID
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Replace"), "Remove Material Replace", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Remove Material Replace"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Remove Material Replace"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLconnection.Close()
        End Try

    End Sub

#End Region


#Region "Material Replace Receive - Replace Item"

    ''' <summary>
    ''' Records a replacement item received against an instruction, linked to a discrepancy
    ''' instruction, a receive instruction and a purchase. The new receive key goes to piReceiveID,
    ''' with the same 0 and -100 handling as 新材料補充指示.
    ''' </summary>
    Public Sub 增材料補充(ByVal iReplaceInstID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer,
                           ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReplaceNote As String, ByVal bShipToStock As Boolean,
                           Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        ' Cleared so that a failing return code or an exception leaves 0, not the ID from an
        ' earlier add.
        piReceiveID = 0
        pbExist = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "MaterialReplace_Add"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReplaceInstID", SqlDbType.Int)).Value = iReplaceInstID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("@ReceiveQuantity", SqlDbType.Decimal)).Value = dReceiveQuantity
                ' The replace note is sent as @ReceiveNote; only the .NET parameter name differs,
                ' and the same text is stored.
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tReplaceNote
                ' The ship-to-stock choice is sent only on add; 改材料補充 has no such parameter, so a
                ' correction cannot change it.
                .Add(New SqlParameter("@ShipToStock", SqlDbType.Bit)).Value = bShipToStock
                .Add(New SqlParameter("@ReceiveID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            ' As in 新材料補充指示, -100 sets pbExist but is treated as success, with the output ID still
            ' copied to piReceiveID.
            If CInt(SQLcmd.Parameters("RETURN").Value) = -100 Then
                pbExist = True
                piReceiveID = SQLcmd.Parameters("@ReceiveID").Value
                pbSuccess = True
            ElseIf CInt(SQLcmd.Parameters("RETURN").Value) = 0 Then
                piReceiveID = SQLcmd.Parameters("@ReceiveID").Value
                pbSuccess = True
            Else
                資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Replace Item"), "Add Replace Item", ePopMessage)
            End If
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Add Replace Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Add Replace Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLconnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Corrects an existing received item, identified by the ReceiveID that 增材料補充 outputs, and can
    ''' re-point its discrepancy, receive instruction, purchase, quantity and note.
    ''' </summary>
    Public Sub 改材料補充(ByVal iReceiveID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer,
                           ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReplaceNote As String,
                           Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Only pbSuccess is reset; pbExist and piReceiveID keep whatever the last add left, so
        ' they describe that add and not this correction.
        pbSuccess = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "MaterialReplace_Correct"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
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
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tReplaceNote
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Replace Item"), "Correct Replace Item", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Correct Replace Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Correct Replace Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLconnection.Close()
        End Try
    End Sub

#End Region

#Region "Material Replacement Instruction"

    ''' <summary>
    ''' Loads one instruction's supplier, date, remark and cleared flag into shared fields, with
    ''' pbDataRead telling whether a row was found.
    ''' </summary>
    Public Sub 讀材料補充指示(ByVal iReplaceInstID As Integer)
        pbDataRead = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "SELECT SupplierID, ReplaceDate, ReplaceRemark, ReplaceInstClear" &
                               " FROM MaterialReplaceInstruction" &
                               " WHERE ReplaceInstID >0 AND ReplaceInstID=" & iReplaceInstID.ToString
        Dim SQLcmd As New SqlCommand(SQLstr, SQLconnection)
        Dim SQLDR As SqlDataReader

        Try
            SQLconnection.Open()
            SQLDR = SQLcmd.ExecuteReader
            If SQLDR.Read Then
                With SQLDR
                    piSupplierID = .GetInt32(0)
                    pyReplaceDate = .GetDateTime(1)
                    ' A NULL in any of these columns makes its Get call throw, which lands in the
                    ' Catch below and resets every field to defaults.
                    ptReplaceRemark = .GetString(2)
                    pbReplaceInstClear = .GetBoolean(3)
                End With
                pbDataRead = True
            Else
                ' Defaults on a miss are supplier 0, today's date, an empty remark and not
                ' cleared, so callers never see values left from a previous read.
                piSupplierID = 0
                pyReplaceDate = Today
                ptReplaceRemark = ""
                pbReplaceInstClear = False
                pbDataRead = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Material Replace"))
            ' The error path sets the same defaults as the no-row branch, so pbDataRead is the
            ' only way to tell a real record from a failed read.
            piSupplierID = 0
            pyReplaceDate = Today
            ptReplaceRemark = ""
            pbReplaceInstClear = False
            pbDataRead = False
        Finally
            SQLconnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs a stored procedure with the instruction, discrepancy, receive-instruction and purchase
    ''' IDs, judging whether the replacement instruction is cleared. Its verdict comes back only
    ''' through the return code given to 資料庫回覆.
    ''' </summary>
    Public Sub 驗材料補充指示已清完(ByVal iReplaceInstID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer,
                               ByVal iPurchaseID As Integer)

        pbSuccess = False

        Dim SQLconnection As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String = "MaterialReplaceInstruction_VerifyInstClear"
        Dim SQLcmd As New SqlCommand

        With SQLcmd
            .Connection = SQLconnection
            .CommandText = SQLstr
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@ReplaceInstID", SqlDbType.Int)).Value = iReplaceInstID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLconnection.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Replace "), "Material Replace", ePOP.SQL)
        Catch ex As Exception
            ' Exceptions are shown in a message box and never rethrown, so callers learn of a
            ' failure only through pbSuccess.
            MsgBox(ex.Message, , 譯整段句子("Material Replace"))
        Finally
            SQLconnection.Close()
        End Try
    End Sub

#End Region

End Class
