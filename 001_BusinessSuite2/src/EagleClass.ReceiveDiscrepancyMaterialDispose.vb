' Wraps the receive-discrepancy and material-dispose database work of EagleClass. Stored
' procedures add, correct and verify discrepancy items and create or update dispose instructions.
' Inline SELECTs read an instruction header, find the last instruction ID, derive the next
' discrepancy number and total quantities in MaterialReceive. Every method opens its own
' SqlConnection from fxGetEagleString and closes it in Finally, so calls share no connection and
' need no set order. Results return through class fields such as pbSuccess, pbExist, piReceiveID,
' piDisposeInstID and pbDataRead, which the Subs clear on entry and callers read afterwards. Where
' an ePOP argument is present, it decides whether an exception is shown or rethrown.
Imports System.Data.SqlClient

Partial Public Class EagleClass

    ''' <summary>
    ''' Inserts a discrepancy item through ReceiveDiscrepancy_Add and reports through pbSuccess,
    ''' pbExist and piReceiveID, all cleared first so a failed call never leaves values from an
    ''' earlier one. Return code 0 and -100 both count as success and both read the ReceiveID
    ''' output, so callers get an ID either way and use pbExist to tell an existing row from a new
    ''' one.
    ''' </summary>
    Public Sub 增接收差異(ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReceiveNote As String, ByVal bShipToStock As Boolean, ByVal bToReturn As Boolean, ByVal bToDispose As Boolean, ByVal bToDebit As Boolean, ByVal bToReplace As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False
        piReceiveID = 0
        pbExist = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim cmSSQL As New SqlCommand

        With cmSSQL
            .Connection = cnSSQL
            .CommandText = "ReceiveDiscrepancy_Add"
            .CommandType = Data.CommandType.StoredProcedure
        End With

        Try
            With cmSSQL.Parameters
                .Clear()
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("@ReceiveQuantity", SqlDbType.Decimal)).Value = dReceiveQuantity
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tReceiveNote
                .Add(New SqlParameter("@ShipToStock", SqlDbType.Bit)).Value = bShipToStock
                .Add(New SqlParameter("@ToReturn", SqlDbType.Bit)).Value = bToReturn
                ' Parameters of a stored procedure are matched by name, so adding @ToDebit before
                ' @ToDispose does not swap their values.
                .Add(New SqlParameter("@ToDebit", SqlDbType.Bit)).Value = bToDebit
                .Add(New SqlParameter("@ToDispose", SqlDbType.Bit)).Value = bToDispose
                .Add(New SqlParameter("@ToReplace", SqlDbType.Bit)).Value = bToReplace
                ' The output and return-value parameters carry no input; they are read back only
                ' after ExecuteNonQuery has finished.
                .Add(New SqlParameter("@ReceiveID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            cnSSQL.Open()
            cmSSQL.ExecuteNonQuery()

            ' Worked case: RETURN -100 with @ReceiveID 57 gives pbExist True, piReceiveID 57 and
            ' pbSuccess True; RETURN 0 gives the same without pbExist; any other code, say -5,
            ' leaves pbSuccess False and piReceiveID 0 and passes the code to 資料庫回覆.
            If CInt(cmSSQL.Parameters("RETURN").Value) = -100 Then
                pbExist = True
                piReceiveID = CInt(cmSSQL.Parameters("@ReceiveID").Value)
                pbSuccess = True
            ElseIf CInt(cmSSQL.Parameters("RETURN").Value) = 0 Then
                piReceiveID = CInt(cmSSQL.Parameters("@ReceiveID").Value)
                pbSuccess = True
            Else
                資料庫回覆(CInt(cmSSQL.Parameters("RETURN").Value), 譯整段句子("Discrepancy Item"), "Add Discrepancy Item", ePopMessage)
            End If
        Catch ex As Exception
            ' ALL and SYSTEM both show the exception text and THROW_EX rethrows to the caller; any
            ' other ePOP value matches no case, so the exception is swallowed and only pbSuccess
            ' False shows that the call failed.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Discrepancy Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Discrepancy Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            ' Finally runs after a rethrow or a Return as well, so the connection is closed on
            ' every path.
            cnSSQL.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing discrepancy item, chosen by iReceiveID, through
    ''' ReceiveDiscrepancy_Correct. Unlike the add call it sends no ShipToStock flag and reads no
    ''' output ID; every return code, 0 included, goes to 資料庫回覆, and this method never sets
    ''' pbSuccess back to True itself.
    ''' </summary>
    Public Sub 改接收差異(ByVal iReceiveID As Integer, ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReceiveNote As String, ByVal bToReturn As Boolean, ByVal bToDispose As Boolean, ByVal bToDebit As Boolean, ByVal bToReplace As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim cmSSQL As New SqlCommand

        With cmSSQL
            .Connection = cnSSQL
            .CommandText = "ReceiveDiscrepancy_Correct"
            .CommandType = Data.CommandType.StoredProcedure
        End With

        Try
            With cmSSQL.Parameters
                .Clear()
                .Add(New SqlParameter("@ReceiveID", SqlDbType.Int)).Value = iReceiveID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("@ReceiveQuantity", SqlDbType.Decimal)).Value = dReceiveQuantity
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tReceiveNote
                .Add(New SqlParameter("@ToReturn", SqlDbType.Bit)).Value = bToReturn
                .Add(New SqlParameter("@ToDispose", SqlDbType.Bit)).Value = bToDispose
                .Add(New SqlParameter("@ToDebit", SqlDbType.Bit)).Value = bToDebit
                .Add(New SqlParameter("@ToReplace", SqlDbType.Bit)).Value = bToReplace
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            cnSSQL.Open()
            cmSSQL.ExecuteNonQuery()

            資料庫回覆(CInt(cmSSQL.Parameters("RETURN").Value), 譯整段句子("Discrepancy Item"), "Correct Discrepancy Item", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Correct Discrepancy Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Correct Discrepancy Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            cnSSQL.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads one discrepancy instruction header into the class fields and sets pbDataRead only when
    ''' a row was found; callers should check pbDataRead before trusting the fields.
    ''' </summary>
    Public Sub 讀接收差異指示(ByVal iDiscrepancyInstID As Integer)
        pbDataRead = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)

        ' The DiscrepancyInstID >0 condition means an ID of 0 or below never matches, so
        ' iDiscrepancyInstID 0 takes the Else branch and resets every field to its default.
        Dim sSQL As String = "SELECT SupplierID, DiscrepancyPerID, DiscrepancyNo, DiscrepancyDate, " _
            & "DiscrepancyAttention, DiscrepancyTo,DiscrepancyRemark, DiscrepancyInstClear " _
            & "FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID >0 AND DiscrepancyInstID=" & iDiscrepancyInstID.ToString
        Dim cmSSQL As New SqlCommand(sSQL, cnSSQL)
        Dim drSQL As SqlDataReader

        Try
            cnSSQL.Open()
            drSQL = cmSSQL.ExecuteReader

            ' Columns are read by ordinal, so the SELECT list must stay in step with the indexes 0
            ' to 7 used below.
            If drSQL.Read Then
                With drSQL
                    ' A NULL in any of these columns makes the typed getter throw, which sends
                    ' control to the Catch block and its defaults.
                    piSupplierID = .GetInt32(0)
                    piDiscrepancyPerID = .GetInt32(1)
                    psDiscrepancyNo = .GetString(2)
                    pyDiscrepancyDate = .GetDateTime(3)
                    psDiscrepancyAttention = .GetString(4)
                    psDiscrepancyTo = .GetString(5)
                    ptDiscrepancyRemark = .GetString(6)
                    pbDiscrepancyInstClear = .GetBoolean(7)
                End With
                pbDataRead = True
            Else
                ' Not found: fields get the same defaults as the Catch block, with the date set to
                ' Today, so nothing from a previous read survives.
                piSupplierID = 0
                piDiscrepancyPerID = 0
                psDiscrepancyNo = ""
                pyDiscrepancyDate = Today
                psDiscrepancyAttention = ""
                psDiscrepancyTo = ""
                ptDiscrepancyRemark = ""
                pbDiscrepancyInstClear = False
                pbDataRead = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Receive Discrepancy"))
            piSupplierID = 0
            piDiscrepancyPerID = 0
            psDiscrepancyNo = ""
            pyDiscrepancyDate = Today
            psDiscrepancyAttention = ""
            psDiscrepancyTo = ""
            ptDiscrepancyRemark = ""
            pbDiscrepancyInstClear = False
            pbDataRead = False
        Finally
            cnSSQL.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Derives the next discrepancy number for an organization from the number stored on its
    ''' highest DiscrepancyInstID above 0.
    ''' </summary>
    Public Function 取下差異號碼(ByVal ORGANIZATION_ID As Integer, ByVal iPrefixLen As Integer, _
        ByVal iDigitLen As Integer, ByVal sFirstDiscrepancyNo As String) As String
        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        ' If the organization has no such instruction, max returns NULL, the outer equality
        ' matches no row, Read is False and sFirstDiscrepancyNo is returned unchanged.
        Dim sSQL As String = "SELECT DiscrepancyNo FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID=" _
              & "(SELECT max(DiscrepancyInstID) FROM ReceiveDiscrepancyInstruction WHERE " _
              & "DiscrepancyInstID>0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ")"
        Dim cmSSQL As New SqlCommand(sSQL, cnSSQL)
        Dim drSQL As SqlDataReader

        Try
            cnSSQL.Open()
            drSQL = cmSSQL.ExecuteReader
            If drSQL.Read Then
                ' The last stored number goes to fxNextNumber together with the prefix and digit
                ' lengths and the flag True, and its result is returned as is.
                Return fxNextNumber(iPrefixLen, iDigitLen, drSQL.GetString(0), True)
            Else
                Return sFirstDiscrepancyNo
            End If
        Catch ex As Exception
            ' A query error also falls back to sFirstDiscrepancyNo after the message, so the
            ' caller always receives a string.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Receive Discrepancy"))
            Return sFirstDiscrepancyNo
        Finally
            cnSSQL.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest DiscrepancyInstID of the organization, or 0 when it has none or the
    ''' query fails. Unlike the numbering query above, this one has no DiscrepancyInstID&gt;0
    ''' filter.
    ''' </summary>
    Public Function 取最後接收差異指示證(ByVal ORGANIZATION_ID As Integer) As Integer
        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT max(DiscrepancyInstID) FROM ReceiveDiscrepancyInstruction WHERE " _
                & "OrganizationID=" & ORGANIZATION_ID.ToString
        Dim cmSSQL As New SqlCommand(sSQL, cnSSQL)
        Dim drSQL As SqlDataReader

        Try
            cnSSQL.Open()
            drSQL = cmSSQL.ExecuteReader
            ' An aggregate without GROUP BY returns one row even when nothing matches, so the NULL
            ' check, not Read, is what detects an organization with no instructions.
            If drSQL.Read Then
                If drSQL.IsDBNull(0) Then
                    Return 0
                End If
                Return drSQL.GetInt32(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Receive Discrepancy"))
            Return 0
        Finally
            cnSSQL.Close()
        End Try
    End Function

    ''' <summary>
    ''' Totals ReceiveQuantity over every MaterialReceive row of the given instruction, receive
    ''' instruction and purchase; rows of 5 and 3 give 8. No match yields a NULL sum, which returns
    ''' 0, and an error also returns 0.
    ''' </summary>
    Public Function 算接收差異餘數(ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer) As Decimal
        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE DiscrepancyInstID=" & iDiscrepancyInstID.ToString _
            & " AND ReceiveInstID=" & iReceiveInstID.ToString _
            & " AND PurchaseID=" & iPurchaseID.ToString
        Dim cmSSQL As New SqlCommand(sSQL, cnSSQL)
        Dim drSQL As SqlDataReader

        Try
            cnSSQL.Open()
            drSQL = cmSSQL.ExecuteReader
            If drSQL.Read Then
                If drSQL.IsDBNull(0) Then
                    Return 0
                End If
                Return drSQL.GetDecimal(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Discrepancy Item"))
            Return 0
        Finally
            cnSSQL.Close()
        End Try
    End Function

   ''' <summary>
   ''' Same total as the previous function, limited to rows with a nonzero return, dispose or
   ''' replace instruction ID. With rows 5 (ReturnInstID set) and 3 (all three zero) it returns 5
   ''' where the unfiltered sum gives 8. Rows marked only for debit are not counted here.
   ''' </summary>
   Public Function 算接收差異處理數(ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer) As Decimal
        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE DiscrepancyInstID=" & iDiscrepancyInstID.ToString _
            & " AND ReceiveInstID=" & iReceiveInstID.ToString _
            & " AND PurchaseID=" & iPurchaseID.ToString _
            & " AND (ReturnInstID <>0 OR DisposeInstID <>0 OR ReplaceInstID <>0) "
        Dim cmSSQL As New SqlCommand(sSQL, cnSSQL)
        Dim drSQL As SqlDataReader

        Try
            cnSSQL.Open()
            drSQL = cmSSQL.ExecuteReader
            If drSQL.Read Then
                If drSQL.IsDBNull(0) Then
                    Return 0
                End If
                Return drSQL.GetDecimal(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Discrepancy Item"))
            Return 0
        Finally
            cnSSQL.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs MaterialReceive_CalculateDiscrepancyClear for one item and hands its return code to
    ''' 資料庫回覆 with ePOP.SQL. pbSuccess is cleared and never set True here. Because there is no ePOP
    ''' argument, an exception is always shown in a message box.
    ''' </summary>
    Public Sub 驗接收差異已處理(ByVal iDiscrepancyInstID As Integer, ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer)
        pbSuccess = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim cmSSQL As New SqlCommand

        With cmSSQL
            .Connection = cnSSQL
            .CommandText = "MaterialReceive_CalculateDiscrepancyClear"
            .CommandType = Data.CommandType.StoredProcedure
        End With

        Try
            With cmSSQL.Parameters
                .Clear()
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            cnSSQL.Open()
            cmSSQL.ExecuteNonQuery()

            資料庫回覆(CInt(cmSSQL.Parameters("RETURN").Value), 譯整段句子("Discrepancy Item"), "Discrepancy Iten", ePOP.SQL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Discrepancy Item"))
        Finally
            cnSSQL.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the item check above, applied to a whole instruction through
    ''' ReceiveDiscrepancyInstruction_VerifyInstClear, with only the instruction ID passed.
    ''' </summary>
    Public Sub 驗接收差異指示已處理完(ByVal iDiscrepancyInstID As Integer)
        pbSuccess = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim cmSSQL As New SqlCommand

        With cmSSQL
            .Connection = cnSSQL
            .CommandText = "ReceiveDiscrepancyInstruction_VerifyInstClear"
            .CommandType = Data.CommandType.StoredProcedure
        End With

        Try
            With cmSSQL.Parameters
                .Clear()
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            cnSSQL.Open()
            cmSSQL.ExecuteNonQuery()

            資料庫回覆(CInt(cmSSQL.Parameters("RETURN").Value), 譯整段句子("Receive Discrepancy"), "Receive Discrepancy", ePOP.SQL)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Receive Discrepancy"))
        Finally
            cnSSQL.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether any MaterialReceive row of the item already has a return, dispose or replace
    ''' instruction, or has been billed as a debit, meaning BillDone and ToDebit are both 1.
    ''' </summary>
    Public Function 查接收差異已開始處理(ByVal iDiscrepancyInstID As Integer, _
                ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer) As Boolean

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT count(ReceiveID) FROM MaterialReceive WHERE DiscrepancyInstID=" _
            & iDiscrepancyInstID.ToString _
            & " AND ReceiveInstID=" & iReceiveInstID.ToString _
            & " AND PurchaseID=" & iPurchaseID.ToString _
            & " AND (ReturnInstID <>0 OR DisposeInstID <>0 OR ReplaceInstID <>0 OR (BillDone =1 AND ToDebit=1)) "
        Dim cmSSQL As New SqlCommand(sSQL, cnSSQL)
        Dim drSQL As SqlDataReader

        Try
            cnSSQL.Open()
            drSQL = cmSSQL.ExecuteReader
            ' count always yields one row, so the answer comes from its value: 0 gives False and
            ' any positive count gives True.
            If drSQL.Read Then
                If drSQL.GetInt32(0) = 0 Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Discrepancy Item"))
            ' On an error the method answers True, so a failed check is treated the same as work
            ' already started.
            Return True
        Finally
            cnSSQL.Close()
        End Try
    End Function

    Public Sub 新材料破棄指示(ByVal iSupplierID As Integer, ByVal EMPLOYEE_ID As Integer, _
            ByVal ORGANIZATION_ID As Integer, ByVal sDisposeNo As String, ByVal yDisposeDate As Date, _
            ByVal tDisposeRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False
        piDisposeInstID = 0
        pbExist = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim cmSSQL As New SqlCommand

        With cmSSQL
            .Connection = cnSSQL
            .CommandText = "MaterialDisposeInstruction_New"
            .CommandType = Data.CommandType.StoredProcedure
        End With

        Try
            With cmSSQL.Parameters
                .Clear()
                .Add(New SqlParameter("@SupplierID", SqlDbType.Int)).Value = iSupplierID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                .Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = ORGANIZATION_ID
                ' The number is trimmed before it is sent, and .Date drops the time part, so a
                ' value of 14:30 on a given day is sent as midnight of that day.
                .Add(New SqlParameter("@DisposeNo", SqlDbType.NVarChar)).Value = Trim(sDisposeNo)
                .Add(New SqlParameter("@DisposeDate", SqlDbType.SmallDateTime)).Value = yDisposeDate.Date
                .Add(New SqlParameter("@DisposeRemark", SqlDbType.NVarChar)).Value = tDisposeRemark
                .Add(New SqlParameter("@DisposeInstID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            cnSSQL.Open()
            cmSSQL.ExecuteNonQuery()

            ' Any other return code leaves piDisposeInstID at 0 and reaches 資料庫回覆 with the dispose
            ' number added to the translated label.
            If CInt(cmSSQL.Parameters("RETURN").Value) = -100 Then
                pbExist = True
                piDisposeInstID = CInt(cmSSQL.Parameters("@DisposeInstID").Value)
                pbSuccess = True
            ElseIf CInt(cmSSQL.Parameters("RETURN").Value) = 0 Then
                piDisposeInstID = CInt(cmSSQL.Parameters("@DisposeInstID").Value)
                pbSuccess = True
            Else
                資料庫回覆(CInt(cmSSQL.Parameters("RETURN").Value), 譯整段句子("Dispose No") + " " + sDisposeNo, "New Material Dispose", ePopMessage)
            End If
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("New Material Dispose"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("New Material Dispose"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            cnSSQL.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates the date, remark and employee of an existing dispose instruction. The number,
    ''' supplier and organization are not sent, so this method cannot change them. pbExist is
    ''' cleared but never set, and every return code goes to 資料庫回覆.
    ''' </summary>
    Public Sub 更材料破棄指示(ByVal iDisposeInstID As Integer, ByVal EMPLOYEE_ID As Integer, _
        ByVal yDisposeDate As Date, ByVal tDisposeRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False
        pbExist = False

        Dim cnSSQL As New SqlConnection(fxGetEagleString)
        Dim cmSSQL As New SqlCommand

        With cmSSQL
            .Connection = cnSSQL
            .CommandText = "MaterialDisposeInstruction_Update"
            .CommandType = Data.CommandType.StoredProcedure
        End With

        Try
            With cmSSQL.Parameters
                .Clear()
                .Add(New SqlParameter("@DisposeInstID", SqlDbType.Int)).Value = iDisposeInstID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                ' As in the create call, only the date part of yDisposeDate is sent, so an update
                ' never stores a time of day.
                .Add(New SqlParameter("@DisposeDate", SqlDbType.SmallDateTime)).Value = yDisposeDate.Date
                .Add(New SqlParameter("@DisposeRemark", SqlDbType.NVarChar)).Value = tDisposeRemark
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            cnSSQL.Open()
            cmSSQL.ExecuteNonQuery()

            資料庫回覆(CInt(cmSSQL.Parameters("RETURN").Value), 譯整段句子("Material Dispose "), "Update Material Dispose", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Update Material Dispose"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Update Material Dispose"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            cnSSQL.Close()
        End Try
    End Sub

End Class
