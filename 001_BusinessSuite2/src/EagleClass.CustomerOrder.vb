' Builds and runs SQL against the CustomerOrder table to add, merge, correct, clear-check, delete
' and read order items. It also reads a whole order instruction and computes dates and totals from
' related tables and views. The Subs pass results through the class's shared fields rather than
' return values: callers read pbSuccess, piOrderID, pbDataRead and the p-prefixed order fields
' after each call, and selEagle and sPopTitle hold whatever the method that ran last put there.
' Each method opens its own SqlConnection from fxGetEagleString and closes it in Finally. 積客戶訂單
' calls 取客戶訂單售證_依產品價格詳情 to choose between inserting and merging, while 改客戶訂單 and 驗客戶訂單_已清完 rely on
' 算客戶訂單_總交貨 for the delivered total.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    'Public ptOrderNote As String

#Region " Customer Order "

    ' Adds new Customer Order item.
    Public Sub 增客戶訂單(ByVal iOrderInstID As Integer, ByVal iPriceID As Integer, ByVal dOrderQuantity As Decimal, ByVal mOrderPrice As Decimal, ByVal mOrderFee As Decimal, ByVal cOrderCharge As Decimal, ByVal yOrderETA As Date, ByVal tOrderNote As String, ByVal bForecast As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Order Item") '依自然格式 "Add Order Item"
        ' piOrderID stays -1 unless the insert succeeds, so callers can test it after the call
        ' alongside pbSuccess.
        piOrderID = -1 ' Initial value = -1
        pbSuccess = False

        ' All three checks must pass. When any one fails, nothing is written, pbSuccess stays
        ' False, piOrderID stays -1, and the Else branch shows its message whatever ePopMessage
        ' is.
        If iOrderInstID > 0 And iPriceID > 0 And dOrderQuantity > 0 Then
            Dim sbdInsert As New StringBuilder
            ' The new OrderID comes from 取下證 before the INSERT is built, so the key is set in
            ' client code rather than generated by the database.
            piOrderID = 取下證(eTable.CUSTOMERORDER, 0, eGetInteger.LEAD_ID) ' 取下一個證

            ' The column list and the values appended below must stay in the same order. Each
            ' value is wrapped in quotes and left for SQL Server to convert to the column type.
            sbdInsert.Append("INSERT INTO CustomerOrder (OrderID, OrderInstID, PriceID, OrderQuantity, OrderPrice, OrderFee, OrderCharge, OrderETA,  OrderNote, Forecast) VALUES ")
            sbdInsert.Append("('" & piOrderID.ToString & "', ") ' [CustomerOrder].[OrderID]
            sbdInsert.Append("'" & iOrderInstID.ToString & "', ") ' [CustomerOrder].[OrderInstID]
            sbdInsert.Append("'" & iPriceID.ToString & "', ") ' [CustomerOrder].[PriceID]
            sbdInsert.Append("'" & dOrderQuantity.ToString & "', ") ' [CustomerOrder].[OrderQuantity]
            sbdInsert.Append("'" & mOrderPrice.ToString & "', ") ' [CustomerOrder].[OrderPrice]
            sbdInsert.Append("'" & mOrderFee.ToString & "', ") ' [CustomerOrder].[OrderFee]
            sbdInsert.Append("'" & cOrderCharge.ToString & "', ") ' [CustomerOrder].[OrderCharge]
            ' Only the date part of the ETA is written, so any time of day in yOrderETA is
            ' dropped.
            sbdInsert.Append("'" & yOrderETA.Date.ToString("yyy-MM-dd") & "', ") ' [CustomerOrder].[OrderETA]
            ' The note is the only value sent as a parameter; it is bound after trimming once the
            ' command is created.
            sbdInsert.Append("@OrderNote, ") ' [CustomerOrder].[OrderNote]
            sbdInsert.Append("'" & fxBoolToBit(bForecast) & "') ") ' [CustomerOrder].[Forecast]

            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim comEagle As New SqlCommand(sbdInsert.ToString, conEagle)
            comEagle.Parameters.AddWithValue("@OrderNote", tOrderNote.Trim)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                ' pbSuccess becomes True only after ExecuteNonQuery returns without an exception.
                pbSuccess = True
            Catch ex As Exception
                piOrderID = -1
                ' ALL and SYSTEM show the error, and THROW_EX rethrows before the log call below
                ' runs. Any other ePOP value logs the error without a message box. In every case
                ' Finally still closes the connection.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("增客戶訂單", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Order Quantity") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) ' 依自然格式 "Order Quantity MUST NOT Zero."
        End If
    End Sub


    ' Adds or updates Customer Order item.
    ' Don't add OrderDiscount field here, for it changes with Quotation Price
    Public Sub 積客戶訂單(ByVal iOrderInstID As Integer, ByVal iPriceID As Integer, ByVal dOrderQuantity As Decimal, ByVal mOrderPrice As Decimal, ByVal mOrderFee As Decimal, ByVal cOrderCharge As Decimal, ByVal yOrderETA As Date, ByVal tOrderNote As String, ByVal bForecast As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Order Item") '依自然格式 "Add Order Item"
        piOrderID = -1 ' Initial value = -1
        pbSuccess = False

        ' Same validation as 增客戶訂單; if it fails, piOrderID stays -1 and pbSuccess stays False.
        If iOrderInstID > 0 And iPriceID > 0 And dOrderQuantity > 0 Then
            Dim sbdInsert As New StringBuilder

            ' Looks for an existing item with the same instruction, price, order price, fee,
            ' charge and ETA date; note and forecast are not part of the match. A lookup result of
            ' -1 (no match) and one of -2 (query error) both lead to the insert path.
            piOrderID = 取客戶訂單售證_依產品價格詳情(iOrderInstID, iPriceID, mOrderPrice, mOrderFee, cOrderCharge, yOrderETA)
            If piOrderID < 0 Then
                ' New item: the key and the INSERT are built exactly as in 增客戶訂單.
                piOrderID = 取下證(eTable.CUSTOMERORDER, 0, eGetInteger.LEAD_ID) ' 取下一個證
                sbdInsert.Append("INSERT INTO CustomerOrder (OrderID, OrderInstID, PriceID, OrderQuantity, OrderPrice, OrderFee, OrderCharge, OrderETA,  OrderNote, Forecast) VALUES ")
                sbdInsert.Append("('" & piOrderID.ToString & "', ") ' [CustomerOrder].[OrderID]
                sbdInsert.Append("'" & iOrderInstID.ToString & "', ") ' [CustomerOrder].[OrderInstID]
                sbdInsert.Append("'" & iPriceID.ToString & "', ") ' [CustomerOrder].[PriceID]
                sbdInsert.Append("'" & dOrderQuantity.ToString & "', ") ' [CustomerOrder].[OrderQuantity]
                sbdInsert.Append("'" & mOrderPrice.ToString & "', ") ' [CustomerOrder].[OrderPrice]
                sbdInsert.Append("'" & mOrderFee.ToString & "', ") ' [CustomerOrder].[OrderFee]
                sbdInsert.Append("'" & cOrderCharge.ToString & "', ") ' [CustomerOrder].[OrderCharge]
                sbdInsert.Append("'" & yOrderETA.Date.ToString("yyy-MM-dd") & "', ") ' [CustomerOrder].[OrderETA]
                sbdInsert.Append("@OrderNote, ") ' [CustomerOrder].[OrderNote]
                sbdInsert.Append("'" & fxBoolToBit(bForecast) & "') ") ' [CustomerOrder].[Forecast]
            Else
                ' Merge: only OrderQuantity changes, and the existing row keeps its price, fee,
                ' charge, ETA, note and forecast. Example: an existing quantity of 10 plus an
                ' incoming 5 becomes 15.
                sbdInsert.Append("UPDATE CustomerOrder SET ")
                ' The subquery reads the row's current quantity so that the new amount is added to
                ' it; SQL Server converts the quoted quantity for the addition.
                sbdInsert.Append("OrderQuantity='" & dOrderQuantity.ToString & "' + (SELECT sum(OrderQuantity) FROM CustomerOrder WHERE OrderID=" & piOrderID.ToString & ") ")
                sbdInsert.Append("WHERE OrderID=" & piOrderID.ToString)
            End If

            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim comEagle As New SqlCommand(sbdInsert.ToString, conEagle)
            ' If(tOrderNote, "") turns Nothing into an empty string before Trim is applied.
            comEagle.Parameters.AddWithValue("@OrderNote", If(tOrderNote, "").Trim)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' On failure piOrderID is reset to -1 even when an existing row was found, so
                ' callers get no usable ID after an error.
                piOrderID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("積客戶訂單", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Order Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) ' 依自然格式 "Order Quantity MUST NOT Zero or negative."
        End If
    End Sub


    ' Corrects Customer Order info.
    Public Sub 改客戶訂單(ByVal iOrderID As Integer, ByVal dOrderQuantity As Decimal, ByVal mOrderPrice As Decimal, ByVal mOrderFee As Decimal, ByVal cOrderCharge As Decimal, ByVal yOrderETA As Date, ByVal tOrderNote As String, ByVal bForecast As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct CustomerOrder")
        pbSuccess = False

        ' Requires a positive OrderID and a positive quantity; if either fails, the outermost Else
        ' shows its message.
        If iOrderID > 0 And dOrderQuantity > 0 Then
            ' Confirms the row exists through 查存在 first, so a missing OrderID produces a message
            ' instead of an UPDATE that touches no rows.
            If 查存在(eTable.CUSTOMERORDER, iOrderID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The corrected quantity may not drop below what has already been delivered.
                ' Example: with 30 delivered, 25 is rejected, while 30 or more is accepted.
                If dOrderQuantity >= 算客戶訂單_總交貨(iOrderID) Then
                    Dim sbdUpdate As New StringBuilder
                    ' Overwrites every editable field of the item except ClearQuantity and
                    ' OrderClear; in this file only 驗客戶訂單_已清完 recomputes those two.
                    sbdUpdate.Append("UPDATE CustomerOrder SET ")
                    sbdUpdate.Append("OrderQuantity='" & dOrderQuantity.ToString & "', ")
                    sbdUpdate.Append("OrderPrice='" & mOrderPrice.ToString & "', ")
                    sbdUpdate.Append("OrderFee='" & mOrderFee.ToString & "', ")
                    sbdUpdate.Append("OrderCharge='" & cOrderCharge.ToString & "', ")
                    sbdUpdate.Append("OrderETA='" & yOrderETA.Date.ToString("yyy-MM-dd") & "', ")
                    sbdUpdate.Append("OrderNote= @OrderNote, ")
                    sbdUpdate.Append("Forecast='" & fxBoolToBit(bForecast) & "' ")
                    sbdUpdate.Append("WHERE OrderID=" & iOrderID.ToString)

                    Dim conEagle As New SqlConnection(fxGetEagleString)
                    Dim comEagle As New SqlCommand(sbdUpdate.ToString, conEagle)
                    comEagle.Parameters.AddWithValue("@OrderNote", tOrderNote.Trim)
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
                        加程式錯誤至文件檔("改客戶訂單", ex.Message, False)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Order Quantity") & " less than Total " & 譯整段句子("Delivery Quantity") & ".", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) ' 依自然格式 "Order Quantity less than Total Delivery Quantity."
                End If
            Else
                MessageBox.Show("OrderID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Order Quantity") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) ' 依自然格式 "Order Quantity MUST NOT Zero."
        End If
    End Sub

    ' Corrects Customer Order ClearQuantity and OrderClear info.
    Public Sub 驗客戶訂單_已清完(ByVal iOrderID As Integer, ByVal cProductTolerance As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct CustomerOrder Clear")
        pbSuccess = False

        If iOrderID > 0 Then
            If 查存在(eTable.CUSTOMERORDER, iOrderID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' Both figures come from separate queries, and 取客戶訂單_訂購數 and 算客戶訂單_總交貨 each return
                ' 0 for a missing row or an error.
                Dim dOrderQuantity As Decimal = 取客戶訂單_訂購數(iOrderID)
                Dim dClearQuantity As Decimal = 算客戶訂單_總交貨(iOrderID)
                Dim sbdUpdate As New StringBuilder

                sbdUpdate.Append("UPDATE CustomerOrder SET ")
                ' ClearQuantity stores the delivered total as computed now, replacing any earlier
                ' value.
                sbdUpdate.Append("ClearQuantity='" & dClearQuantity.ToString & "', ")
                ' cProductTolerance is a fraction of the ordered quantity. Example: ordered 100
                ' with tolerance 0.05 gives a limit of 5. Delivering 96 leaves 4, so OrderClear is
                ' 1, while delivering 90 leaves 10 and sets 0. With a non-negative tolerance,
                ' over-delivery makes the remainder negative and counts as clear.
                If (dOrderQuantity - dClearQuantity) <= (dOrderQuantity * cProductTolerance) Then
                    sbdUpdate.Append("OrderClear='1' ")
                Else
                    sbdUpdate.Append("OrderClear='0' ")
                End If
                sbdUpdate.Append("WHERE OrderID=" & iOrderID.ToString)

                Dim conEagle As New SqlConnection(fxGetEagleString)
                Dim comEagle As New SqlCommand(sbdUpdate.ToString, conEagle)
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
                    加程式錯誤至文件檔("驗採購訂單_已收清", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("OrderID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("OrderID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 刪客戶訂單(ByVal iOrderID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete CustomerOrder")
        pbSuccess = False

        ' Only zero is rejected; a negative OrderID still runs the DELETE and simply matches no
        ' row.
        If iOrderID <> 0 Then

            ' The statement text is stored in the shared selEagle field, replacing the previous
            ' query.
            selEagle = "DELETE FROM CustomerOrder WHERE OrderID=" & iOrderID.ToString

            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim comEagle As New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                ' pbSuccess is True even when no row matched, because the affected-row count from
                ' ExecuteNonQuery is not checked.
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪客戶訂單", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show("OrderID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ' Changed 20110430
    ' Reads Customer Order Instruction
    Public Sub 讀客戶訂單指示(ByVal iOrderInstID As Integer)
        ' Every output field is reset first, so a missing row or a read error leaves these
        ' defaults and pbDataRead False rather than values from an earlier call.
        piOrderPerID = 0
        piShipID = -1
        piPaymentID = -1
        pyOrderDate = Today
        pmOrderSurcharge = 0
        pcOrderDiscount = 0
        pmOrderInstAmount = 0
        pmOrderInstDeposit = 0
        psOrderAttention = ""
        piDeliveryCusID = 0
        piDeliveryPerID = 0
        psDeliveryAttention = ""
        psDeliveryTo = ""
        ptDeliveryAddress = ""
        piInvoiceCusID = 0
        piInvoicePerID = 0
        psInvoiceAttention = ""
        psInvoiceTo = ""
        ptInvoiceAddress = ""
        ptOrderRemark = ""
        pbInvoiceAfterInstClear = False
        pbOrderInstPrint = False
        pbOrderInstClear = False
        pbDataRead = False

        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' The OrderInstID >0 condition makes a zero or negative ID return no row.
        Dim selOrderInst As String = "SELECT OrderPerID, ShipID, PaymentID, OrderDate, OrderSurcharge, OrderDiscount, OrderInstAmount, OrderInstDeposit, OrderAttention, DeliveryCusID, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, InvoiceCusID, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, OrderRemark, InvoiceAfterInstClear, OrderInstPrint, OrderInstClear FROM CustomerOrderInstruction" & _
        " WHERE OrderInstID >0 AND OrderInstID=" & iOrderInstID.ToString

        Dim comEagle As New SqlCommand(selOrderInst, conEagle)
        Try
            conEagle.Open()
            Dim readCustomerOrder As SqlDataReader = comEagle.ExecuteReader()
            If readCustomerOrder.Read Then
                With readCustomerOrder

                    ' These ordinals follow the SELECT column order, so reordering the column list
                    ' requires renumbering these reads.
                    piOrderPerID = .GetInt32(0)
                    piShipID = .GetInt32(1)
                    piPaymentID = .GetInt32(2)
                    pyOrderDate = .GetDateTime(3)
                    pmOrderSurcharge = .GetDecimal(4)
                    pcOrderDiscount = .GetDecimal(5)
                    pmOrderInstAmount = .GetDecimal(6)
                    pmOrderInstDeposit = .GetDecimal(7)
                    ' GetString and the other typed getters throw on a NULL column. The error
                    ' lands in the Catch with the earlier fields already filled and pbDataRead
                    ' still False.
                    psOrderAttention = .GetString(8)
                    piDeliveryCusID = .GetInt32(9)
                    piDeliveryPerID = .GetInt32(10)
                    psDeliveryAttention = .GetString(11)
                    psDeliveryTo = .GetString(12)
                    ptDeliveryAddress = .GetString(13)
                    piInvoiceCusID = .GetInt32(14)
                    piInvoicePerID = .GetInt32(15)
                    psInvoiceAttention = .GetString(16)
                    psInvoiceTo = .GetString(17)
                    ptInvoiceAddress = .GetString(18)
                    ptOrderRemark = .GetString(19)
                    pbInvoiceAfterInstClear = .GetBoolean(20)
                    pbOrderInstPrint = .GetBoolean(21)
                    pbOrderInstClear = .GetBoolean(22)

                End With
                ' pbDataRead is set only after every column has been copied.
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Unlike the write methods, this method always shows a message box on error; it takes
            ' no ePopMessage option.
            MsgBox(ex.Message, , 譯句子("Read Customer Order"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ' Reads Customer Order item
    Public Sub 讀客戶訂單(ByVal iOrderID As Integer)
        ' Same reset-then-read pattern as 讀客戶訂單指示; pbDataRead tells the caller whether the fields
        ' hold a real row.
        piOrderInstID = 0
        piPriceID = 0
        pdOrderQuantity = 0
        pmOrderPrice = 0
        pmOrderFee = 0
        pcOrderCharge = 0
        pyOrderETA = Today
        pdClearQuantity = 0
        ptOrderNote = ""
        pbOrderClear = False
        pbDataRead = False

        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' The query text goes into the shared selEagle field.
        selEagle = "SELECT OrderInstID, PriceID, OrderQuantity, OrderPrice, OrderFee, OrderCharge, OrderETA, ClearQuantity, OrderNote, OrderClear FROM CustomerOrder" & _
        " WHERE OrderID >0 AND OrderID=" & iOrderID.ToString

        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            Dim readCustomerOrder As SqlDataReader = comEagle.ExecuteReader()
            If readCustomerOrder.Read Then
                With readCustomerOrder

                    ' Ordinals match the SELECT list. ClearQuantity and OrderClear are the values
                    ' last stored by 驗客戶訂單_已清完.
                    piOrderInstID = .GetInt32(0)
                    piPriceID = .GetInt32(1)
                    pdOrderQuantity = .GetDecimal(2)
                    pmOrderPrice = .GetDecimal(3)
                    pmOrderFee = .GetDecimal(4)
                    pcOrderCharge = .GetDecimal(5)
                    pyOrderETA = .GetDateTime(6)
                    pdClearQuantity = .GetDecimal(7)
                    ptOrderNote = .GetString(8)
                    pbOrderClear = .GetBoolean(9)

                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Order Item"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the OrderID of a row that matches every given price detail, -1 when none matches and
    ''' -2 when the query fails. Callers such as 積客戶訂單 treat any negative value as not found.
    ''' </summary>
    Public Function 取客戶訂單售證_依產品價格詳情(ByVal iOrderInstID As Integer, ByVal iPriceID As Integer, ByVal mOrderPrice As Decimal, ByVal mOrderFee As Decimal, ByVal cOrderCharge As Decimal, ByVal yOrderETA As Date) As Integer
        Dim sbdSelect As New StringBuilder
        sbdSelect.Append("SELECT OrderID FROM CustomerOrder WHERE OrderInstID='" & iOrderInstID.ToString & "' ")
        sbdSelect.Append("AND PriceID='" & iPriceID.ToString & "' ")
        sbdSelect.Append("AND OrderPrice='" & mOrderPrice.ToString & "' ")
        sbdSelect.Append("AND OrderFee='" & mOrderFee.ToString & "' ")
        sbdSelect.Append("AND OrderCharge='" & cOrderCharge.ToString & "' ")
        ' OrderETA is compared on the date part only, matching how the insert methods store it.
        sbdSelect.Append("AND OrderETA='" & yOrderETA.Date.ToString("yyy-MM-dd").ToString & "' ")
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim comEagle As New SqlCommand(sbdSelect.ToString, conEagle)
        Try
            conEagle.Open()
            Dim readEagle As SqlDataReader = comEagle.ExecuteReader
            ' When several rows match, the first one returned is used; the query has no ORDER BY,
            ' so which row that is is not fixed.
            If readEagle.Read Then
                If readEagle.IsDBNull(0) Then
                    Return -1
                Else
                    Return readEagle.GetInt32(0)
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Order Item ID"))
            Return -2
        Finally
            conEagle.Close()
        End Try
    End Function

    ' Gets Order Quantity in Customer Order
    Public Function 取客戶訂單_訂購數(ByVal iOrderID As Integer) As Decimal
        ' Returns 0 both when the OrderID has no row and when the query fails, so callers cannot
        ' tell these cases apart from the result.
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' SELECT statement
        Dim selQuantity As String = "SELECT OrderQuantity FROM CustomerOrder" & _
        " WHERE OrderID=" & iOrderID.ToString

        Dim comEagle As New SqlCommand(selQuantity, conEagle)
        Try
            conEagle.Open()
            Dim readEagle As SqlDataReader = comEagle.ExecuteReader()
            If readEagle.Read Then
                Return readEagle.GetDecimal(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Order Quantity"))
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function ' 取客戶訂單_訂購數

    ' Gets Earliest Collection Date of Customer Order Instruction
    Public Function 取客戶訂單指示_最早收款日(ByVal iOrderInstID As Integer) As Date
        ' Takes the minimum over the view's rows for the instruction. With no rows the aggregate
        ' still returns one row holding NULL, which is mapped to the fixed date below.
        selEagle = "SELECT min(ToTransactDate) FROM vInstalment_Transact"
        selEagle &= " WHERE OrderInstID=" & iOrderInstID.ToString

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            Dim readEagle As SqlDataReader = comEagle.ExecuteReader()
            If readEagle.Read Then
                If readEagle.IsDBNull(0) Then
                    ' #12/31/2078# is returned both for no data and for errors, so callers must
                    ' compare against it rather than expect an empty value.
                    Return #12/31/2078#
                Else
                    Return readEagle.GetDateTime(0).Date
                End If
            Else
                Return #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Collection Date"))
            Return #12/31/2078#
        Finally
            conEagle.Close()
        End Try
    End Function

    ' Gets Earliest Delivery Date of Customer Order Instruction
    Public Function 取客戶訂單指示_最早交貨日(ByVal iOrderInstID As Integer) As Date
        ' Joins delivery instructions to their delivery orders and those to the customer order
        ' items, then takes the earliest delivery date among the items of the given instruction.
        selEagle = "SELECT min(DeliveryDate) FROM DeliveryOrderInstruction INNER JOIN" & _
        " DeliveryOrder ON DeliveryOrderInstruction.DeliveryInstID = DeliveryOrder.DeliveryInstID INNER JOIN" & _
        " CustomerOrder ON DeliveryOrder.OrderID = CustomerOrder.OrderID" & _
        " WHERE OrderInstID=" & iOrderInstID.ToString

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            Dim readEagle As SqlDataReader = comEagle.ExecuteReader()
            If readEagle.Read Then
                If readEagle.IsDBNull(0) Then
                    ' Uses the same fallback date as 取客戶訂單指示_最早收款日 when no delivery exists or the
                    ' query fails.
                    Return #12/31/2078#
                Else
                    Return readEagle.GetDateTime(0).Date
                End If
            Else
                Return #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Delivery Date"))
            Return #12/31/2078#
        Finally
            conEagle.Close()
        End Try
    End Function

    ' Gets Total Delivery Quantity of Customer Order
    Public Function 算客戶訂單_總交貨(ByVal iOrderID As Integer) As Decimal
        ' Sums delivered quantity only over rows with VarianceInstID=0, so rows with any other
        ' VarianceInstID do not count toward the total used by 改客戶訂單 and 驗客戶訂單_已清完.
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' SELECT statement
        Dim selDelivery As String = "SELECT sum(DeliveryQuantity) FROM DeliveryOrder WHERE VarianceInstID=0" & _
        " AND OrderID=" & iOrderID.ToString

        Dim comEagle As New SqlCommand(selDelivery, conEagle)
        Try
            conEagle.Open()
            Dim readEagle As SqlDataReader = comEagle.ExecuteReader()
            If readEagle.Read Then
                ' A sum over no rows is NULL, which is returned as 0 here.
                If readEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return readEagle.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            ' On error the message box appears and 0 is returned, which 改客戶訂單 treats as nothing
            ' delivered.
            MsgBox(ex.Message, , 譯句子("Customer Order's Total Delivery Quantity"))
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ' Gets Order Taxed Total Amount
    Public Function 算客戶訂單指示_稅後小計(ByVal iOrderInstID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' Adds OrderTaxedSum across every row of the view for the instruction; no rows or an error
        ' both give 0.
        selEagle = "SELECT sum(OrderTaxedSum) AS TotalOrderTaxedSum" & _
        " FROM vCustomerOrder_Price_Store WHERE OrderInstID=" & iOrderInstID.ToString
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            Dim readEagle As SqlDataReader = comEagle.ExecuteReader()
            If readEagle.Read Then
                If readEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return readEagle.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Customer Order Taxed Total"))
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

#End Region

End Class
