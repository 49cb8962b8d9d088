' Reads and writes customer-order lines, delivery order instructions and their delivery items in
' SQL Server, opening a new connection per call. The query helpers return a total, a DataSet or a
' Boolean straight to the caller and fall back to 0, Nothing, False or True after showing the
' error. Each Sub resets pbSuccess and sets sPopTitle before it validates, so callers read
' pbSuccess, and piDeliveryInstID, piDeliveryID or pbExist, on the class after the call returns.
' Update and remove routines call 讀產品交貨指示 before their guard, because the guard reads the
' pbDeliveryInstPrint and pbInstInvoiceDone fields rather than querying the row itself.
Imports System.Data.SqlClient
Imports System.Text
Partial Public Class EagleClass
#Region " CustomerOrder/Delivery "
#Region " CustomerOrder "
    ''' <summary>
    ''' Returns the grand total for one order instruction, or 0 when the instruction has no rows,
    ''' the sum is NULL, or any error occurs, so a 0 result alone cannot tell these cases apart.
    ''' </summary>
    Public Function 算客戶訂單指示稅後總額(ByVal iOrderInstID As Integer) As Decimal
        Dim cn As New SqlConnection(fxGetEagleString)
        ' OrderDiscountSum is summed across the lines but OrderSurcharge is averaged, so a
        ' surcharge repeated on every line counts once: lines of 100, 200 and 300 that each carry
        ' surcharge 50 give 600 + 50 = 650.
        Dim str As String = "SELECT sum(OrderDiscountSum) + avg(OrderSurcharge) AS OrderGrandTotal" _
                        & " FROM vCustomerOrder_Price_Store" _
                        & " WHERE OrderInstID=" & iOrderInstID.ToString
        Dim cmd As SqlCommand = New SqlCommand(str, cn)
        Dim rd As SqlDataReader

        Try
            cn.Open()
            rd = cmd.ExecuteReader
            If rd.Read Then
                ' With no matching rows the aggregates still return one row, holding NULL, which
                ' this check turns into 0.
                If rd.IsDBNull(0) Then
                    Return 0
                Else
                    Return rd.GetDecimal(0)
                End If
            End If
            Return 0
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Customer Order Grand Total"))
            Return 0
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns the uncleared lines of an instruction in table dtOrderProductIDBalance, or Nothing
    ''' after an error, so callers must test for Nothing before reading the table.
    ''' </summary>
    Public Function 選客戶訂單全有存貨_沒清完(ByVal iOrderInstID As Integer, ByVal iProductStoreOrgID As Integer, ByVal bShipFromStock As Boolean) As DataSet
        Dim cn As New SqlConnection(fxGetEagleString)
        Dim str As String
        ' When shipping from stock, a tangible line is kept only if its stock covers its balance:
        ' balance 10 with stock 8 is dropped here but kept in the other branch, and intangible
        ' lines always pass.
        If bShipFromStock Then
            str = "SELECT OrderID, ProductID, ProductNameNo, OrderBalance, ProductTolerance, IntangibleItem" _
             & " FROM vCustomerOrder_Price_Store" _
             & " WHERE OrderID >0 AND (IntangibleItem=1 OR ProductStock >= OrderBalance) AND OrderClear=0 AND OrderInstID=" & iOrderInstID.ToString _
             & " AND (ProductStoreOrgID IS NULL OR ProductStoreOrgID=" & iProductStoreOrgID.ToString & ")"
        Else
            str = "SELECT OrderID, ProductID, ProductNameNo, OrderBalance, ProductTolerance, IntangibleItem" _
             & " FROM vCustomerOrder_Price_Store" _
             & " WHERE OrderID >0 AND OrderClear=0 AND OrderInstID=" & iOrderInstID.ToString _
             & " AND (ProductStoreOrgID IS NULL OR ProductStoreOrgID=" & iProductStoreOrgID.ToString & ")"
        End If
        Dim da As New SqlDataAdapter(str, cn)
        Dim ds As New DataSet

        Try
            da.Fill(ds, "dtOrderProductIDBalance")
            Return ds
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Order Item not yet clear"))
            Return Nothing
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Lists the order lines of an instruction whose ClearQuantity is still 0, in table dtOrderID,
    ''' or returns Nothing after an error.
    ''' </summary>
    Public Function 選客戶訂單_沒開始交貨(ByVal iOrderInstID As Integer) As DataSet
        Dim cn As New SqlConnection(fxGetEagleString)
        Dim str As String = "SELECT OrderID" _
         & " FROM CustomerOrder" _
         & " WHERE OrderID >0 AND ClearQuantity=0 AND OrderInstID=" & iOrderInstID.ToString
        Dim da As New SqlDataAdapter(str, cn)
        Dim ds As New DataSet

        Try
            da.Fill(ds, "dtOrderID")
            Return ds
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Order Item not yet Delivery"))
            Return Nothing
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns True when no uncleared tangible line of the instruction, within the store
    ''' organization or with none, has stock below its balance. This is the negation of the stock
    ''' filter in 選客戶訂單全有存貨_沒清完, so True means both branches of that method return the same lines.
    ''' </summary>
    Public Function 查客戶訂單指示_全有存貨(ByVal iOrderInstID As Integer, ByVal iProductStoreOrgID As Integer) As Boolean
        Dim cn As New SqlConnection(fxGetEagleString)
        Dim str As String = "SELECT TOP 1 OrderInstID" _
                        & " FROM vCustomerOrder_Price_Store" _
                        & " WHERE IntangibleItem=0 AND ProductStock < OrderBalance" _
                        & " AND OrderClear=0 AND OrderInstID=" & iOrderInstID.ToString _
                        & " AND (ProductStoreOrgID IS NULL OR ProductStoreOrgID=" & iProductStoreOrgID.ToString & ")"
        Dim cmd As SqlCommand = New SqlCommand(str, cn)
        Dim rd As SqlDataReader

        Try
            cn.Open()
            rd = cmd.ExecuteReader
            ' Any single short line is enough to answer False, which is why TOP 1 is used. An
            ' instruction with no lines gives True, and an error gives False.
            If rd.Read Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Customer Order all have stock"))
            Return False
        Finally
            cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' Reports whether another line in the same instruction already has the same price ID, price,
    ''' fee, charge and ETA date. Returns True after an error, so a failed check blocks the caller
    ''' as if a duplicate were found.
    ''' </summary>
    Public Function 查客戶訂單_重複(ByVal iOrderID As Integer, _
                            ByVal iOrderInstID As Integer, _
                            ByVal iPriceID As Integer, _
                            ByVal mOrderPrice As Decimal, _
                            ByVal mOrderFee As Decimal, _
                            ByVal cOrderCharge As Decimal, _
                            ByVal yOrderETA As Date) As Boolean
        Dim cn As New SqlConnection(fxGetEagleString)
        Dim sb As New StringBuilder
        Dim cmd As SqlCommand
        Dim rd As SqlDataReader

        ' Excluding iOrderID keeps a line that is being edited from matching itself. Since real
        ' lines have OrderID > 0, passing 0 compares against every line.
        sb.Append("SELECT OrderID FROM CustomerOrder WHERE OrderID<>" & iOrderID.ToString)
        sb.Append(" AND OrderInstID=" & iOrderInstID.ToString)
        sb.Append(" AND PriceID=" & iPriceID.ToString)
        sb.Append(" AND OrderPrice=" & mOrderPrice.ToString)
        sb.Append(" AND OrderFee=" & mOrderFee.ToString)
        sb.Append(" AND OrderCharge=" & cOrderCharge.ToString)
        ' Only the date part of the ETA is compared, because .Date drops the time before
        ' formatting.
        sb.Append(" AND OrderETA='" & yOrderETA.Date.ToString("yyy-MM-dd").ToString & "'")
        cmd = New SqlCommand(sb.ToString, cn)

        Try
            cn.Open()
            rd = cmd.ExecuteReader
            If rd.Read Then   'Exist
                Return True
            Else   'Good
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Order Item Duplicated"))
            Return True
        Finally
            cn.Close()
        End Try
    End Function
#End Region
#Region " Delivery Order Instruction "
    ''' <summary>
    ''' Creates a delivery order instruction and leaves its new ID in piDeliveryInstID, or -1 when
    ''' nothing was inserted. pbExist is True only when the number already existed and ePopMessage
    ''' is NONE.
    ''' </summary>
    Public Sub 新產品交貨指示(ByVal iCustomerID As Integer, _
                        ByVal iShipID As Integer, _
                        ByVal EMPLOYEE_ID As Integer, _
                        ByVal ORGANIZATION_ID As Integer, _
                        ByVal sDeliveryNo As String, _
                        ByVal yDeliveryDate As Date, _
                        ByVal iDeliveryPerID As Integer, _
                        ByVal sDeliveryAttention As String, _
                        ByVal sDeliveryTo As String, _
                        ByVal tDeliveryAddress As String, _
                        ByVal tDeliveryRemark As String, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New DeliveryOrderInstruction")
        ' These results are reset first so that values from an earlier call are not read as the
        ' outcome of this one.
        piDeliveryInstID = -1
        pbExist = False
        pbSuccess = False
        ' A customer ID of 0 or less, or a blank delivery number, ends here with the blank-number
        ' message, whatever ePopMessage is set to.
        If iCustomerID > 0 And sDeliveryNo.Trim <> "" Then
            piDeliveryInstID = 取證(eTable.DELIVERYORDERINSTRUCTION, sDeliveryNo, "", 0, 0, 0, 0, #1/1/2000#)
            ' A negative result from 取證 is taken to mean the delivery number is not in use yet.
            ' Only then is a new ID drawn from 取下證 and the row inserted.
            If piDeliveryInstID < 0 Then
                piDeliveryInstID = 取下證(eTable.DELIVERYORDERINSTRUCTION, 0, eGetInteger.LEAD_ID)

                Dim sb As New StringBuilder
                sb.Append("INSERT INTO DeliveryOrderInstruction (DeliveryInstID, CustomerID, ShipID, EmployeeID, OrganizationID, DeliveryNo, DeliveryDate, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, DeliveryRemark) VALUES ")
                sb.Append("('" & piDeliveryInstID.ToString & "', ")
                sb.Append("'" & iCustomerID.ToString & "', ")
                sb.Append("'" & iShipID.ToString & "', ")
                sb.Append("'" & EMPLOYEE_ID.ToString & "', ")
                sb.Append("'" & ORGANIZATION_ID.ToString & "', ")
                ' Text values have single quotes doubled so they stay inside their N'...'
                ' literals, and are trimmed before they are stored.
                sb.Append("N'" & sDeliveryNo.Replace("'", "''").Trim & "', ")
                sb.Append("'" & yDeliveryDate.Date.ToString("yyy-MM-dd") & "', ")
                sb.Append("'" & iDeliveryPerID.ToString & "', ")
                sb.Append("N'" & sDeliveryAttention.Replace("'", "''").Trim & "', ")
                sb.Append("N'" & sDeliveryTo.Replace("'", "''").Trim & "', ")
                sb.Append("N'" & tDeliveryAddress.Replace("'", "''").Trim & "', ")
                sb.Append("N'" & tDeliveryRemark.Replace("'", "''").Trim & "') ")

                Dim cn As New SqlConnection(fxGetEagleString)
                Dim cmd As SqlCommand = New SqlCommand(sb.ToString, cn)
                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' On failure the ID is set back to -1 so callers do not use an ID that was
                    ' never inserted.
                    piDeliveryInstID = -1
                    ' ALL and SYSTEM show the error and THROW_EX rethrows it, which skips the log
                    ' call below. Any other value, such as NONE, only logs. Finally still closes
                    ' the connection when the error is rethrown.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新產品交貨指示", ex.Message, False)
                Finally
                    cn.Close()
                End Try
            Else
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("DO No") & " '" & sDeliveryNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("DO No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the editable header fields of an existing instruction. Customer, organization and
    ''' delivery number are not in the SET list and keep their stored values.
    ''' </summary>
    Public Sub 更產品交貨指示(ByVal iDeliveryInstID As Integer, _
                    ByVal iShipID As Integer, _
                    ByVal EMPLOYEE_ID As Integer, _
                    ByVal yDeliveryDate As Date, _
                    ByVal iDeliveryPerID As Integer, _
                    ByVal sDeliveryAttention As String, _
                    ByVal sDeliveryTo As String, _
                    ByVal tDeliveryAddress As String, _
                    ByVal tDeliveryRemark As String, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update DeliveryOrderInstruction")
        pbSuccess = False
        ' The ID must be positive and present in DeliveryOrderInstruction, otherwise only a
        ' message box is shown and pbSuccess stays False.
        If iDeliveryInstID > 0 Then
            If 查存在(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀產品交貨指示(iDeliveryInstID)
                ' The update is refused once the instruction is printed or invoiced. The flags
                ' come from the 讀產品交貨指示 call just above, so that call must stay before this test.
                If pbDeliveryInstPrint = False And pbInstInvoiceDone = False Then
                    Dim sb As New StringBuilder

                    sb.Append("UPDATE DeliveryOrderInstruction SET ")
                    sb.Append("ShipID='" & iShipID.ToString & "', ")
                    sb.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                    sb.Append("DeliveryDate='" & yDeliveryDate.Date.ToString("yyy-MM-dd") & "', ")
                    sb.Append("DeliveryPerID='" & iDeliveryPerID.ToString & "', ")
                    sb.Append("DeliveryAttention= N'" & sDeliveryAttention.Replace("'", "''").Trim & "', ")
                    sb.Append("DeliveryTo= N'" & sDeliveryTo.Replace("'", "''").Trim & "', ")
                    sb.Append("DeliveryAddress= N'" & tDeliveryAddress.Replace("'", "''").Trim & "', ")
                    sb.Append("DeliveryRemark= N'" & tDeliveryRemark.Replace("'", "''").Trim & "' ")
                    sb.Append("WHERE DeliveryInstID=" & iDeliveryInstID.ToString)

                    Dim cn As New SqlConnection(fxGetEagleString)
                    Dim cmd As SqlCommand = New SqlCommand(sb.ToString, cn)
                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更產品交貨指示", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Delivery Order") & " had issued, cleared or invoiced. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("DeliveryInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("DeliveryInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Changes only the attention text. The guard checks just the printed flag through 查是否_依證, so
    ''' an instruction that is invoiced but not printed can still be changed here.
    ''' </summary>
    Public Sub 更產品交貨指示_收件人(ByVal iDeliveryInstID As Integer, _
                                    ByVal sDeliveryAttention As String, _
                                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update DeliveryOrderInstruction Attention")
        pbSuccess = False
        If iDeliveryInstID > 0 Then
            If 查存在(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If 查是否_依證(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, 0, eGetBoolean.PRINTED) = False Then
                    Dim sb As New StringBuilder

                    sb.Append("UPDATE DeliveryOrderInstruction SET ")
                    sb.Append("DeliveryAttention= N'" & sDeliveryAttention.Replace("'", "''").Trim & "' ")
                    sb.Append("WHERE DeliveryInstID=" & iDeliveryInstID.ToString)

                    Dim cn As New SqlConnection(fxGetEagleString)
                    Dim cmd As SqlCommand = New SqlCommand(sb.ToString, cn)
                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更產品交貨指示_收件人", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Delivery Order") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("DeliveryInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("DeliveryInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Sets or clears the printed flag with no state guard, so it can also take an instruction back
    ''' to unprinted. Once printed, the full update and the remove routines refuse it.
    ''' </summary>
    Public Sub 更產品交貨指示_已列印(ByVal iDeliveryInstID As Integer, _
                            ByVal bDeliveryInstPrint As Boolean, _
                            Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update DeliveryOrderInstruction Printed")
        pbSuccess = False
        If iDeliveryInstID > 0 Then
            If 查存在(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim sb As New StringBuilder

                sb.Append("UPDATE DeliveryOrderInstruction SET ")
                ' fxBoolToBit converts the Boolean into the value written into the quoted bit
                ' literal.
                sb.Append("DeliveryInstPrint='" & fxBoolToBit(bDeliveryInstPrint) & "' ")
                sb.Append("WHERE DeliveryInstID=" & iDeliveryInstID.ToString)

                Dim cn As New SqlConnection(fxGetEagleString)
                Dim cmd As SqlCommand = New SqlCommand(sb.ToString, cn)
                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更產品交貨指示_已列印", ex.Message, False)
                Finally
                    cn.Close()
                End Try
            Else
                MessageBox.Show("DeliveryInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("DeliveryInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Recomputes InstInvoiceDone from 查已完成 instead of taking a value from the caller, so it can
    ''' set the flag or clear it again.
    ''' </summary>
    Public Sub 驗產品交貨指示_已發票(ByVal iDeliveryInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update DeliveryOrderInstruction Invoiced")
        pbSuccess = False
        If iDeliveryInstID > 0 Then
            If 查存在(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim sb As New StringBuilder

                sb.Append("UPDATE DeliveryOrderInstruction SET ")
                ' 查已完成 runs while the SQL text is being built, before the connection opens, so the
                ' stored flag reflects the state at that moment.
                sb.Append("InstInvoiceDone='" & fxBoolToBit(查已完成(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID, eDone.INST_INVOICED)) & "' ")
                sb.Append("WHERE DeliveryInstID=" & iDeliveryInstID.ToString)

                Dim cn As New SqlConnection(fxGetEagleString)
                Dim cmd As SqlCommand = New SqlCommand(sb.ToString, cn)
                Try
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("驗產品交貨指示_已發票", ex.Message, False)
                Finally
                    cn.Close()
                End Try
            Else
                MessageBox.Show("DeliveryInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("DeliveryInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Deletes an instruction only when 查有內容 reports False for it and it is neither printed nor
    ''' invoiced. The first test accepts any nonzero ID, where the other routines here need a
    ''' positive one.
    ''' </summary>
    Public Sub 除產品交貨指示(ByVal iDeliveryInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove DeliveryOrderInstruction")
        pbSuccess = False
        If iDeliveryInstID <> 0 Then
            If 查有內容(eTable.DELIVERYORDERINSTRUCTION, iDeliveryInstID) = False Then
                讀產品交貨指示(iDeliveryInstID)
                If pbDeliveryInstPrint = False And pbInstInvoiceDone = False Then   'Must not Printed and not InvoiceDone
                    ' The DELETE text is kept in the shared field selEagle, so it stays there
                    ' after this call returns.
                    selEagle = "DELETE FROM DeliveryOrderInstruction WHERE DeliveryInstID=" & iDeliveryInstID.ToString
                    Dim cn As New SqlConnection(fxGetEagleString)
                    Dim cmd As SqlCommand = New SqlCommand(selEagle, cn)
                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("除產品交貨指示", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Delivery Order") & " had issued, cleared or invoiced. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Delivery Order") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("DeliveryInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region
#Region " Delivery Order "
    ''' <summary>
    ''' Adds one delivery item linking an order line to an instruction and leaves its ID in
    ''' piDeliveryID, or -1 when nothing was inserted.
    ''' </summary>
    Public Sub 增產品交貨(ByVal iDeliveryInstID As Integer, _
                        ByVal iOrderID As Integer, _
                        ByVal dDeliveryQuantity As Decimal, _
                        ByVal tDeliveryNote As String, _
                        ByVal bShipFromStock As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim sbEagle As New StringBuilder
        sPopTitle = 譯句子("Add Delivery Item")
        piDeliveryID = -1
        pbSuccess = False
        ' Both IDs and the quantity must be positive. A failure of any of the three shows the
        ' zero-or-negative quantity message, even when only an ID is wrong.
        If iDeliveryInstID > 0 And iOrderID > 0 And dDeliveryQuantity > 0 Then
            ' The quantity may equal the line's remaining balance but not exceed it: with a
            ' balance of 10, 10 is accepted and 10.5 is refused.
            If dDeliveryQuantity <= 算客戶訂單_餘數(iOrderID) Then
                ' The lookup is keyed by instruction and order line, so each order line can have
                ' at most one item per instruction. A second add gives the existed message rather
                ' than adding to the quantity.
                piDeliveryID = 取證(eTable.DELIVERYORDER, "", "", iDeliveryInstID, iOrderID, 0, 0, #1/1/2000#)
                If piDeliveryID < 0 Then
                    piDeliveryID = 取下證(eTable.DELIVERYORDER, 0, eGetInteger.LEAD_ID)

                    sbEagle.Append("INSERT INTO DeliveryOrder (DeliveryID, OrderID, DeliveryInstID, DeliveryQuantity, DeliveryNote, ShipFromStock) VALUES ")
                    sbEagle.Append("('" & piDeliveryID.ToString & "', ")
                    sbEagle.Append("'" & iOrderID.ToString & "', ")
                    sbEagle.Append("'" & iDeliveryInstID.ToString & "', ")
                    sbEagle.Append("'" & dDeliveryQuantity.ToString & "', ")
                    sbEagle.Append("N'" & tDeliveryNote.Replace("'", "''").Trim & "', ")
                    ' ShipFromStock is stored on the item exactly as the caller passed it. It is
                    ' not checked here against the stock figures used by the order queries above.
                    sbEagle.Append("'" & fxBoolToBit(bShipFromStock) & "') ")

                    Dim cn As New SqlConnection(fxGetEagleString)
                    Dim cmd As SqlCommand = New SqlCommand(sbEagle.ToString, cn)
                    Try
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' Set back to -1 on failure so callers do not read an ID whose row was
                        ' never inserted.
                        piDeliveryID = -1
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("增產品交貨", ex.Message, False)
                    Finally
                        cn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Delivery Item") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Delivery Quantity") & " more than " & 譯整段句子("Customer Order") & " Balance.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Delivery Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region
#End Region
End Class
