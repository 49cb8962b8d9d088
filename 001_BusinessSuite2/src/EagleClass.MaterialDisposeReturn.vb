' Wraps the database work for material dispose instructions and material return instructions as
' methods of the partial EagleClass. Each method opens its own SqlConnection from fxGetEagleString
' and closes it in Finally. Writes call stored procedures and read their integer return code
' through a ReturnValue parameter, while lookups run inline SELECT text against
' MaterialDisposeInstruction. Results reach callers through shared class fields rather than return
' values: pbSuccess, pbExist and new IDs such as piReceiveID or piReturnInstID for writes, and
' piSupplierID, pyDisposeDate, ptDisposeRemark and pbDataRead for the instruction read. Callers
' must read those fields straight after the call, because later calls reset them.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports NebulaClassLibrary.CWIP

Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Financial

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Partial Public Class EagleClass
#Region "  實物記錄檔Global Variable "

#End Region

#Region "材料破棄指示"
    ''' <summary>
    ''' Removes one dispose instruction through MaterialDisposeInstruction_Remove, keyed only by its
    ''' ID. The outcome is left to 資料庫回覆, which receives the procedure's return code and the
    ''' ePopMessage choice.
    ''' </summary>
    Public Sub 除材料破棄指示(ByVal iDisposeInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        ' Both flags are cleared first so that a caller reading them after an exception does not
        ' see values left over from an earlier call.
        pbSuccess = False : pbExist = False

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialDisposeInstruction_Remove"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@DisposeInstID", SqlDbType.Int)).Value = iDisposeInstID

                ' A ReturnValue parameter receives the procedure's integer RETURN code whatever
                ' its name, and ADO.NET fills it only after ExecuteNonQuery completes, which is
                ' why it is read after the call.
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()
            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Dispose "), "Remove Material Dispose", ePopMessage)
        Catch ex As Exception
            ' ALL and SYSTEM both show the exception text in a message box, and THROW_EX rethrows
            ' it to the caller. Any other ePOP value drops the exception with no message, so the
            ' caller only sees the cleared flags.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Remove Material Dispose"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Remove Material Dispose"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            ' Finally runs on the rethrow path too. SqlConnection.Close does nothing on a
            ' connection that never opened, so a failure before Open is handled here as well.
            SQLcnn.Close()
        End Try
    End Sub

    Public Sub 增材料破棄(ByVal iDisposeInstID As Integer, ByVal iDiscrepancyInstID As Integer, _
                          ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, _
                          ByVal dReceiveQuantity As Decimal, ByVal tDisposeNote As String, _
                          ByVal bShipToStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        pbSuccess = False : pbExist = False

        ' Reset so that any failure path leaves piReceiveID at 0 rather than an ID from a previous
        ' add.
        piReceiveID = 0

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialDispose_Add"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@DisposeInstID", SqlDbType.Int)).Value = iDisposeInstID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID
                .Add(New SqlParameter("@ReceiveQuantity", SqlDbType.Decimal)).Value = dReceiveQuantity
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tDisposeNote
                ' ShipToStock is sent only on add. 改材料破棄 has no such parameter, so a correction
                ' cannot change it.
                .Add(New SqlParameter("@ShipToStock", SqlDbType.Bit)).Value = bShipToStock

                ' Output parameter through which the procedure returns the receive ID, read only
                ' on the -100 and 0 branches below.
                .Add(New SqlParameter("@ReceiveID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()
            ' Return code -100 is treated as success on an existing record. For example, a RETURN
            ' of -100 with @ReceiveID 57 gives pbExist True, pbSuccess True and piReceiveID 57. A
            ' RETURN of 0 gives the same with pbExist False.
            If CInt(SQLcmd.Parameters("RETURN").Value) = -100 Then
                pbExist = True
                piReceiveID = SQLcmd.Parameters("@ReceiveID").Value
                pbSuccess = True
            ElseIf CInt(SQLcmd.Parameters("RETURN").Value) = 0 Then
                piReceiveID = SQLcmd.Parameters("@ReceiveID").Value
                pbSuccess = True
            Else
                資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Dispose Item"), "Add Dispose Item", ePopMessage)
            End If

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Dispose Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Dispose Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLcnn.Close()
        End Try
    End Sub

    Public Sub 改材料破棄(ByVal iReceiveID As Integer, ByVal iDiscrepancyInstID As Integer, _
                          ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, _
                          ByVal dReceiveQuantity As Decimal, ByVal tDisposeNote As String, _
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        pbSuccess = False : pbExist = False

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialDispose_Correct"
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
                .Add(New SqlParameter("@ReceiveNote", SqlDbType.NVarChar)).Value = tDisposeNote

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()

            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Dispose Item"), "Correct Dispose Item", ePopMessage)

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Correct Dispose Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Correct Dispose Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLcnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads one dispose instruction's header into piSupplierID, pyDisposeDate and ptDisposeRemark.
    ''' pbDataRead tells the caller whether those fields hold database values or the defaults.
    ''' </summary>
    Public Sub 讀材料破棄指示(ByVal iDisposeInstID As Integer)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String, SQLcmd As SqlCommand, SQLdr As SqlDataReader

        pbDataRead = False

        SQLstr = "SELECT SupplierID, DisposeDate, DisposeRemark "
        SQLstr = SQLstr & "FROM MaterialDisposeInstruction "
        ' Because of the DisposeInstID >0 condition, an ID of 0 or below never matches, and the
        ' defaults below are loaded.
        SQLstr = SQLstr & "WHERE DisposeInstID >0 AND DisposeInstID=" & iDisposeInstID.ToString
        SQLcmd = New SqlCommand(SQLstr, SQLcnn)
        Try
            SQLcnn.Open()
            SQLdr = SQLcmd.ExecuteReader()
            ' Only the first row is read. The fields are filled only when a row exists.
            If SQLdr.Read Then
                With SQLdr
                    piSupplierID = .GetInt32(0)
                    pyDisposeDate = .GetDateTime(1)
                    ' GetString throws on a NULL column. A NULL remark therefore ends in the Catch
                    ' block, which shows a message and loads the defaults instead.
                    ptDisposeRemark = .GetString(2)
                End With
                pbDataRead = True
            Else
                ' On a missing row the fields get defaults of supplier 0, today's date and an
                ' empty remark, so no stale values from an earlier read remain.
                piSupplierID = 0
                pyDisposeDate = Today
                ptDisposeRemark = ""
                pbDataRead = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Material Dispose"))
            ' The same defaults as the not-found branch are loaded after the message, so the
            ' caller can rely on pbDataRead alone.
            piSupplierID = 0
            pyDisposeDate = Today
            ptDisposeRemark = ""
            pbDataRead = False
        Finally
            SQLcnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Proposes the next dispose number for an organization from the DisposeNo of its newest
    ''' instruction, or returns sFirstDisposeNo when none exists or the lookup fails.
    ''' </summary>
    Public Function 取下破棄號碼(ByVal ORGANIZATION_ID As Integer, ByVal iPrefixLen As Integer, ByVal iDigitLen As Integer, ByVal sFirstDisposeNo As String) As String
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String, SQLcmd As SqlCommand, SQLdr As SqlDataReader

        SQLstr = "SELECT  DisposeNo "
        SQLstr = SQLstr & "FROM MaterialDisposeInstruction "
        ' The subquery picks the highest positive DisposeInstID for the organization, and the
        ' outer query returns that row's DisposeNo. With no such rows, MAX yields NULL, the
        ' equality matches nothing and Read returns False.
        SQLstr = SQLstr & "WHERE DisposeInstID=(SELECT max(DisposeInstID) "
        SQLstr = SQLstr & "FROM MaterialDisposeInstruction "
        SQLstr = SQLstr & "WHERE DisposeInstID>0 AND OrganizationID=" & ORGANIZATION_ID.ToString & ")"
        SQLcmd = New SqlCommand(SQLstr, SQLcnn)
        Try
            SQLcnn.Open()
            SQLdr = SQLcmd.ExecuteReader()
            If SQLdr.Read Then
                ' The last number is passed to fxNextNumber with the prefix and digit lengths and
                ' True. Returning inside Try still runs Finally, so the connection closes.
                Return fxNextNumber(iPrefixLen, iDigitLen, SQLdr.GetString(0), True)
            Else
                Return sFirstDisposeNo
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Material Dispose"))
            ' A failure, including a NULL DisposeNo that makes GetString throw, still returns
            ' sFirstDisposeNo after the message. The caller always gets a string back.
            Return sFirstDisposeNo
        Finally
            SQLcnn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest DisposeInstID for an organization, or 0 when there is none or the query
    ''' fails.
    ''' </summary>
    Public Function 取最後材料破棄指示證(ByVal ORGANIZATION_ID As Integer) As Integer
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLstr As String, SQLcmd As SqlCommand, SQLdr As SqlDataReader

        SQLstr = "SELECT max(DisposeInstID) "
        SQLstr = SQLstr & "FROM MaterialDisposeInstruction "
        ' Unlike the query in 取下破棄號碼, this one has no DisposeInstID>0 filter, so every row of the
        ' organization counts toward the maximum.
        SQLstr = SQLstr & "WHERE OrganizationID=" & ORGANIZATION_ID.ToString
        SQLcmd = New SqlCommand(SQLstr, SQLcnn)
        Try
            SQLcnn.Open()
            SQLdr = SQLcmd.ExecuteReader()
            If SQLdr.Read Then
                ' An aggregate without GROUP BY always returns one row, so an organization with no
                ' instructions reaches this branch with a NULL MAX, and 0 is returned.
                If SQLdr.IsDBNull(0) Then
                    Return 0
                Else
                    Return SQLdr.GetInt32(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Material Dispose"))
            Return 0
        Finally
            SQLcnn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Asks MaterialDisposeInstruction_VerifyInstClear to check a dispose instruction against its
    ''' discrepancy instruction, receive instruction and purchase, and passes the return code to
    ''' 資料庫回覆.
    ''' </summary>
    Public Sub 驗材料破棄指示已清完(ByVal iDisposeInstID As Integer, ByVal iDiscrepancyInstID As Integer, _
                                     ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        ' Only pbSuccess is cleared here. pbExist keeps whatever an earlier call left in it.
        pbSuccess = False

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialDisposeInstruction_VerifyInstClear"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@DisposeInstID", SqlDbType.Int)).Value = iDisposeInstID
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@ReceiveInstID", SqlDbType.Int)).Value = iReceiveInstID
                .Add(New SqlParameter("@PurchaseID", SqlDbType.Int)).Value = iPurchaseID

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            ' ePOP.SQL is always passed to 資料庫回覆, so the caller cannot choose how this result is
            ' reported.
            SQLcmd.ExecuteNonQuery()
            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Dispose "), "Material Dispose", ePOP.SQL)

        Catch ex As Exception
            ' There is no ePopMessage parameter, so any exception here is always shown in a
            ' message box and never rethrown.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯整段句子("Material Dispose"))
        Finally
            SQLcnn.Close()
        End Try
    End Sub

#End Region
#Region "材料退還指示"
    ''' <summary>
    ''' Creates a return instruction through MaterialReturnInstruction_New. It reports the new or
    ''' existing ID in piReturnInstID, and pbExist is set when the procedure answers -100.
    ''' </summary>
    Public Sub 新材料退還指示(ByVal iSupplierID As Integer, ByVal iShipID As Integer, _
                              ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, _
                              ByVal sReturnNo As String, ByVal yReturnDate As Date, ByVal iReturnPerID As Integer, _
                              ByVal sReturnAttention As String, ByVal sReturnTo As String, _
                              ByVal tReturnAddress As String, ByVal tReturnRemark As String, _
                              Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        ' piReturnInstID is reset with the flags so that any failure leaves it at 0.
        pbSuccess = False : piReturnInstID = 0 : pbExist = False

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialReturnInstruction_New"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()
                .Add(New SqlParameter("@SupplierID", SqlDbType.Int)).Value = iSupplierID
                .Add(New SqlParameter("@ShipID", SqlDbType.Int)).Value = iShipID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                .Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = ORGANIZATION_ID
                ' ReturnNo, Attention, ReturnTo and Address are trimmed before sending. The remark
                ' is sent exactly as given.
                .Add(New SqlParameter("@ReturnNo", SqlDbType.NVarChar)).Value = Trim(sReturnNo)
                ' .Date strips the time of day, so the SmallDateTime column stores midnight of the
                ' chosen day.
                .Add(New SqlParameter("@ReturnDate", SqlDbType.SmallDateTime)).Value = yReturnDate.Date
                .Add(New SqlParameter("@ReturnPerID", SqlDbType.Int)).Value = iReturnPerID
                .Add(New SqlParameter("@ReturnAttention", SqlDbType.NVarChar)).Value = Trim(sReturnAttention)
                .Add(New SqlParameter("@ReturnTo", SqlDbType.NVarChar)).Value = Trim(sReturnTo)
                .Add(New SqlParameter("@ReturnAddress", SqlDbType.NVarChar)).Value = Trim(tReturnAddress)
                .Add(New SqlParameter("@ReturnRemark", SqlDbType.NVarChar)).Value = tReturnRemark

                ' Output parameter for the instruction ID, read only when RETURN is -100 or 0.
                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()
            ' Same outcome rules as 增材料破棄. For example, RETURN -100 with @ReturnInstID 12 gives
            ' pbExist True, pbSuccess True and piReturnInstID 12. Any other nonzero code goes to
            ' 資料庫回覆, and the message text includes the return number.
            If CInt(SQLcmd.Parameters("RETURN").Value) = -100 Then
                pbExist = True
                piReturnInstID = SQLcmd.Parameters("@ReturnInstID").Value
                pbSuccess = True
            ElseIf CInt(SQLcmd.Parameters("RETURN").Value) = 0 Then
                piReturnInstID = SQLcmd.Parameters("@ReturnInstID").Value
                pbSuccess = True
            Else
                資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Return No") & " " & sReturnNo, "New Material Return", ePopMessage)
            End If

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("New Material Return"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("New Material Return"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLcnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites an existing return instruction through MaterialReturnInstruction_Update. Supplier,
    ''' organization and return number are not sent, so they cannot be changed here.
    ''' </summary>
    Public Sub 更材料退還指示(ByVal iReturnInstID As Integer, ByVal iShipID As Integer, _
                              ByVal EMPLOYEE_ID As Integer, _
                              ByVal yReturnDate As Date, ByVal iReturnPerID As Integer, _
                              ByVal sReturnAttention As String, ByVal sReturnTo As String, _
                              ByVal tReturnAddress As String, ByVal tReturnRemark As String, _
                              Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        ' Only pbSuccess is reset. pbExist and piReturnInstID keep values from earlier calls.
        pbSuccess = False

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialReturnInstruction_Update"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()

                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Value = iReturnInstID
                .Add(New SqlParameter("@ShipID", SqlDbType.Int)).Value = iShipID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                ' The date is truncated to midnight as in 新材料退還指示, so both paths store the same
                ' form.
                .Add(New SqlParameter("@ReturnDate", SqlDbType.SmallDateTime)).Value = yReturnDate.Date
                .Add(New SqlParameter("@ReturnPerID", SqlDbType.Int)).Value = iReturnPerID
                .Add(New SqlParameter("@ReturnAttention", SqlDbType.NVarChar)).Value = Trim(sReturnAttention)
                .Add(New SqlParameter("@ReturnTo", SqlDbType.NVarChar)).Value = Trim(sReturnTo)
                .Add(New SqlParameter("@ReturnAddress", SqlDbType.NVarChar)).Value = Trim(tReturnAddress)
                .Add(New SqlParameter("@ReturnRemark", SqlDbType.NVarChar)).Value = tReturnRemark

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()
            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Return"), "Update Material Return", ePopMessage)

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Update Material Return"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Update Material Return"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLcnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the attention text of a return instruction. The ID and trimmed attention are
    ''' the only inputs.
    ''' </summary>
    Public Sub 更材料退還指示接收人(ByVal iReturnInstID As Integer, ByVal sReturnAttention As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        pbSuccess = False

        With SQLcmd
            .Connection = SQLcnn
            ' The procedure is MaterialReturnInstruction_UpdateAddress, but only @ReturnInstID and
            ' @ReturnAttention are sent, so the address columns receive nothing from this call.
            .CommandText = "MaterialReturnInstruction_UpdateAddress"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()

                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Value = iReturnInstID
                .Add(New SqlParameter("@ReturnAttention", SqlDbType.NVarChar)).Value = Trim(sReturnAttention)

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()
            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Return"), "Update Material Return", ePopMessage)

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Update Material Return"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Update Material Return"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLcnn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes a return instruction by ID through MaterialReturnInstruction_Remove. The result is
    ''' left to 資料庫回覆.
    ''' </summary>
    Public Sub 除材料退還指示(ByVal iReturnInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim SQLcnn As New SqlConnection(fxGetEagleString)
        Dim SQLcmd As New SqlCommand
        ' Unlike 除材料破棄指示, pbExist is not cleared here, so only pbSuccess reflects this call.
        pbSuccess = False

        With SQLcmd
            .Connection = SQLcnn
            .CommandText = "MaterialReturnInstruction_Remove"
            .CommandType = CommandType.StoredProcedure
        End With

        Try
            With SQLcmd.Parameters
                .Clear()

                .Add(New SqlParameter("@ReturnInstID", SqlDbType.Int)).Value = iReturnInstID

                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With

            SQLcnn.Open()
            SQLcmd.ExecuteNonQuery()
            資料庫回覆(SQLcmd.Parameters("RETURN").Value, 譯整段句子("Material Return"), "Remove Material Return", ePopMessage)

        Catch ex As Exception
            ' The handling matches the other write methods: ALL and SYSTEM show a message box,
            ' THROW_EX rethrows, and other values drop the exception.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Remove Material Return"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Remove Material Return"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            SQLcnn.Close()
        End Try
    End Sub

#End Region
End Class
