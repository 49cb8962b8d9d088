' Writes rows of the CustomerOrderInstruction table in SQL Server for the shared EagleClass: it
' creates them, updates them in full or one column group at a time, flags them as printed or
' cleared, and deletes them. Each method resets pbSuccess, checks its arguments and the row's
' state through the class's lookup helpers, builds one SQL statement as text, and runs it on a new
' SqlConnection opened from fxGetEagleString and closed in Finally. Callers read the outcome from
' shared fields after the call: pbSuccess, and for creation also piOrderInstID and pbExist. The
' ePOP argument decides whether a database error is shown, rethrown or only logged. Validation
' failures always get a MessageBox, except a duplicate order number on creation under ePOP.NONE.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "[CUSTOMERORDERINSTRUCTION] Procedure - 客戶訂單指示"
#Region "新 CUSTOMERORDERINSTRUCTION 新客戶訂單指示"
	''' <summary>
	''' Inserts one order instruction. On success, piOrderInstID holds the new key and pbSuccess is
	''' True. On a duplicate it holds the existing value, and on a database error it is -1.
	''' </summary>
	Sub 新客戶訂單指示(ByVal iCustomerID As Integer, ByVal iOrderPerID As Integer, ByVal iShipID As Integer, ByVal iPaymentID As Integer, _
					  ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, _
					  ByVal sOrderNo As String, ByVal yOrderDate As Date, ByVal mOrderSurcharge As Decimal, ByVal cOrderDiscount As Decimal, ByVal sOrderAttention As String, _
					  ByVal iDeliveryCusID As Integer, ByVal iDeliveryPerID As Integer, ByVal sDeliveryAttention As String, ByVal sDeliveryTo As String, ByVal tDeliveryAddress As String, _
					  ByVal iInvoiceCusID As Integer, ByVal iInvoicePerID As Integer, ByVal sInvoiceAttention As String, ByVal sInvoiceTo As String, ByVal tInvoiceAddress As String, _
					  ByVal tOrderRemark As String, _
					  ByVal bInvoiceAfterInstClear As Boolean, _
					  Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("New CustomerOrderInstruction")
		' All three shared outputs are reset first, so a rejected or failed call never leaves the
		' previous call's ID or flags behind for the caller to read.
		piOrderInstID = -1
		pbExist = False
		pbSuccess = False
		' Both a positive customer ID and a non-blank order number are required before any lookup
		' or insert is attempted.
		If iCustomerID > 0 And sOrderNo.Trim <> "" Then
			' Only a negative result here lets the insert go ahead. Any other value stays in
			' piOrderInstID and is treated as an order number that already exists for this
			' customer.
			piOrderInstID = 取證(eTable.CUSTOMERORDERINSTRUCTION, sOrderNo, , iCustomerID)
			If piOrderInstID < 0 Then
				' The key written to the OrderInstID column comes from 取下證 and is kept in
				' piOrderInstID, which the caller reads once pbSuccess is True.
				piOrderInstID = 取下證(eTable.CUSTOMERORDERINSTRUCTION, 0, eGetInteger.LEAD_ID)
				Dim mySB As New StringBuilder
				' The 24 columns listed here must stay in the same order as the 24 values appended
				' below. Adding or moving a column means changing both places together.
				mySB.Append("INSERT INTO CustomerOrderInstruction (OrderInstID, CustomerID, OrderPerID, ShipID, PaymentID, EmployeeID, OrganizationID, OrderNo, OrderDate, OrderSurcharge, OrderDiscount, OrderAttention, DeliveryCusID, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, InvoiceCusID, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, OrderRemark, InvoiceAfterInstClear) VALUES ")
				mySB.Append("('" & piOrderInstID.ToString & "', ")
				mySB.Append("'" & iCustomerID.ToString & "', ")
				mySB.Append("'" & iOrderPerID.ToString & "', ")
				mySB.Append("'" & iShipID.ToString & "', ")
				mySB.Append("'" & iPaymentID.ToString & "', ")
				mySB.Append("'" & EMPLOYEE_ID.ToString & "', ")
				mySB.Append("'" & ORGANIZATION_ID.ToString & "', ")
				' Text values double every single quote so the value stays inside its literal, and
				' use the N prefix so non-ASCII text is stored as Unicode. For example, O'Neil
				' becomes N'O''Neil'. Trim runs after the replacement, so only outer whitespace is
				' removed.
				mySB.Append("N'" & sOrderNo.Replace("'", "''").Trim & "', ")
				' Only the date part of yOrderDate is written, so any time of day passed in is
				' dropped.
				mySB.Append("'" & yOrderDate.Date.ToString("yyy-MM-dd") & "', ")
				mySB.Append("'" & mOrderSurcharge.ToString & "', ")
				mySB.Append("'" & cOrderDiscount.ToString & "', ")
				mySB.Append("N'" & sOrderAttention.Replace("'", "''").Trim & "', ")
				mySB.Append("'" & iDeliveryCusID.ToString & "', ")
				mySB.Append("'" & iDeliveryPerID.ToString & "', ")
				mySB.Append("N'" & sDeliveryAttention.Replace("'", "''").Trim & "', ")
				mySB.Append("N'" & sDeliveryTo.Replace("'", "''").Trim & "', ")
				mySB.Append("N'" & tDeliveryAddress.Replace("'", "''").Trim & "', ")
				mySB.Append("'" & iInvoiceCusID.ToString & "', ")
				mySB.Append("'" & iInvoicePerID.ToString & "', ")
				mySB.Append("N'" & sInvoiceAttention.Replace("'", "''").Trim & "', ")
				mySB.Append("N'" & sInvoiceTo.Replace("'", "''").Trim & "', ")
				mySB.Append("N'" & tInvoiceAddress.Replace("'", "''").Trim & "', ")
				mySB.Append("N'" & tOrderRemark.Replace("'", "''").Trim & "', ")
				' The last value closes the VALUES parenthesis and has no trailing comma.
				mySB.Append("'" & fxBoolToBit(bInvoiceAfterInstClear) & "') ")
				Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
				Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
				Try
					MyConnection.Open()
					MyCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch ex As Exception
					' The key is reset to -1 on failure so the caller does not use an ID whose row
					' was never written.
					piOrderInstID = -1
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(ex.Message, , sPopTitle)
						' With THROW_EX the exception leaves here, before the log call below.
						' Finally still closes the connection.
						Case ePOP.THROW_EX
							Throw ex
					End Select
					加程式錯誤至文件檔("新客戶訂單指示", ex.Message)
				Finally
					' The connection is closed on success, on a caught error and on a rethrow
					' alike.
					MyConnection.Close()
				End Try
			Else
				' With ePOP.NONE a duplicate is reported only through pbExist, with no dialog.
				' Every other mode shows the Stop message and leaves pbExist False.
				If ePopMessage = ePOP.NONE Then
					pbExist = True
				Else
					MessageBox.Show(譯整段句子("Order No") & " '" & sOrderNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
				End If
			End If
		Else
			' This message is also shown when only the customer ID is non-positive, even though
			' its text mentions the order number.
			MessageBox.Show(譯整段句子("Order No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "更 CUSTOMERORDERINSTRUCTION 更客戶訂單指示"
	''' <summary>
	''' Updates an existing order instruction, choosing among three statements. The later the order
	''' has progressed, the fewer columns are rewritten. CustomerID is never changed here, and
	''' OrganizationID is not a parameter.
	''' </summary>
	Sub 更客戶訂單指示(ByVal iOrderInstID As Integer, ByVal iCustomerID As Integer, ByVal iOrderPerID As Integer, ByVal iShipID As Integer, ByVal iPaymentID As Integer, _
					  ByVal EMPLOYEE_ID As Integer, _
					  ByVal sOrderNo As String, ByVal yOrderDate As Date, ByVal mOrderSurcharge As Decimal, ByVal cOrderDiscount As Decimal, ByVal sOrderAttention As String, _
					  ByVal iDeliveryCusID As Integer, ByVal iDeliveryPerID As Integer, ByVal sDeliveryAttention As String, ByVal sDeliveryTo As String, ByVal tDeliveryAddress As String, _
					  ByVal iInvoiceCusID As Integer, ByVal iInvoicePerID As Integer, ByVal sInvoiceAttention As String, ByVal sInvoiceTo As String, ByVal tInvoiceAddress As String, _
					  ByVal tOrderRemark As String, _
					  ByVal bInvoiceAfterInstClear As Boolean, _
					  Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Update CustomerOrderInstruction")
		pbSuccess = False
		If iOrderInstID > 0 And sOrderNo.Trim <> "" Then
			' The row must exist by its OrderInstID before anything else is checked.
			If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , , , , , , , eExist.LEAD_ID) = True Then
				' A True result is treated as a clash between the new order number and this
				' customer, and it is reported at the Else below without updating.
				If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, sOrderNo, , iCustomerID, , , , , eExist.LEAD_ID) = False Then
					Dim mySB As New StringBuilder
					' First case: delivery has not started, so every editable column is rewritten,
					' including the delivery block and InvoiceAfterInstClear.
					If 查已開始(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, eStarted.DELIVERY) = False Then
						mySB.Append("UPDATE CustomerOrderInstruction SET ")
						mySB.Append("OrderPerID='" & iOrderPerID.ToString & "', ")
						mySB.Append("ShipID='" & iShipID.ToString & "', ")
						mySB.Append("PaymentID='" & iPaymentID.ToString & "', ")
						mySB.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
						mySB.Append("OrderNo= N'" & sOrderNo.Replace("'", "''").Trim & "', ")
						mySB.Append("OrderDate='" & yOrderDate.Date.ToString("yyy-MM-dd") & "', ")
						mySB.Append("OrderSurcharge='" & mOrderSurcharge.ToString & "', ")
						mySB.Append("OrderDiscount='" & cOrderDiscount.ToString & "', ")
						mySB.Append("OrderAttention= N'" & sOrderAttention.Replace("'", "''").Trim & "', ")
						mySB.Append("DeliveryCusID='" & iDeliveryCusID.ToString & "', ")
						mySB.Append("DeliveryPerID='" & iDeliveryPerID.ToString & "', ")
						mySB.Append("DeliveryAttention= N'" & sDeliveryAttention.Replace("'", "''").Trim & "', ")
						mySB.Append("DeliveryTo= N'" & sDeliveryTo.Replace("'", "''").Trim & "', ")
						mySB.Append("DeliveryAddress= N'" & tDeliveryAddress.Replace("'", "''").Trim & "', ")
						mySB.Append("InvoiceCusID='" & iInvoiceCusID.ToString & "', ")
						mySB.Append("InvoicePerID='" & iInvoicePerID.ToString & "', ")
						mySB.Append("InvoiceAttention= N'" & sInvoiceAttention.Replace("'", "''").Trim & "', ")
						mySB.Append("InvoiceTo= N'" & sInvoiceTo.Replace("'", "''").Trim & "', ")
						mySB.Append("InvoiceAddress= N'" & tInvoiceAddress.Replace("'", "''").Trim & "', ")
						mySB.Append("OrderRemark= N'" & tOrderRemark.Replace("'", "''").Trim & "', ")
						' The last SET item carries no trailing comma but ends in a space, because
						' the shared WHERE clause is appended after all three cases.
						mySB.Append("InvoiceAfterInstClear='" & fxBoolToBit(bInvoiceAfterInstClear) & "' ")
					Else
						' Second case: delivery has started but invoicing has not. OrderPerID, all
						' Delivery columns and InvoiceAfterInstClear are left as stored, and
						' invoice details can still change.
						If 查已開始(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, eStarted.INVOICE) = False Then
							mySB.Append("UPDATE CustomerOrderInstruction SET ")
							mySB.Append("ShipID='" & iShipID.ToString & "', ")
							mySB.Append("PaymentID='" & iPaymentID.ToString & "', ")
							mySB.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
							mySB.Append("OrderNo= N'" & sOrderNo.Replace("'", "''").Trim & "', ")
							mySB.Append("OrderDate='" & yOrderDate.Date.ToString("yyy-MM-dd") & "', ")
							mySB.Append("OrderSurcharge='" & mOrderSurcharge.ToString & "', ")
							mySB.Append("OrderDiscount='" & cOrderDiscount.ToString & "', ")
							mySB.Append("OrderAttention= N'" & sOrderAttention.Replace("'", "''").Trim & "', ")
							mySB.Append("InvoiceCusID='" & iInvoiceCusID.ToString & "', ")
							mySB.Append("InvoicePerID='" & iInvoicePerID.ToString & "', ")
							mySB.Append("InvoiceAttention= N'" & sInvoiceAttention.Replace("'", "''").Trim & "', ")
							mySB.Append("InvoiceTo= N'" & sInvoiceTo.Replace("'", "''").Trim & "', ")
							mySB.Append("InvoiceAddress= N'" & tInvoiceAddress.Replace("'", "''").Trim & "', ")
							' The closing item keeps the same no-comma, trailing-space rule so the
							' WHERE clause joins correctly.
							mySB.Append("OrderRemark= N'" & tOrderRemark.Replace("'", "''").Trim & "' ")

						Else
							' Third case: invoicing has also started. Only the shipping, payment,
							' employee, attention and remark columns remain editable. OrderNo,
							' dates and amounts are frozen.
							mySB.Append("UPDATE CustomerOrderInstruction SET ")
							mySB.Append("ShipID='" & iShipID.ToString & "', ")
							mySB.Append("PaymentID='" & iPaymentID.ToString & "', ")
							mySB.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
							mySB.Append("OrderAttention= N'" & sOrderAttention.Replace("'", "''").Trim & "', ")
							mySB.Append("OrderRemark= N'" & tOrderRemark.Replace("'", "''").Trim & "' ")

						End If
					End If
					' Worked example: for ID 57 with delivery started and invoice not, the text
					' becomes "UPDATE CustomerOrderInstruction SET ShipID='…', …, OrderRemark=
					' N'…' WHERE OrderInstID=57".
					mySB.Append("WHERE OrderInstID=" & iOrderInstID.ToString)
					Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
					Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
					Try
						MyConnection.Open()
						MyCommand.ExecuteNonQuery()
						pbSuccess = True
					Catch ex As Exception
						' Unlike creation, no ID is reset on failure. pbSuccess simply stays
						' False.
						Select Case ePopMessage
							Case ePOP.ALL, ePOP.SYSTEM
								MsgBox(ex.Message, , sPopTitle)
							Case ePOP.THROW_EX
								Throw ex
						End Select
						加程式錯誤至文件檔("更客戶訂單指示", ex.Message)
					Finally
						MyConnection.Close()
					End Try
				Else
					MessageBox.Show(譯整段句子("Order No") & " '" & sOrderNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
				End If
			Else
				MessageBox.Show("OrderInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show(譯整段句子("Order No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "更 CUSTOMERORDERINSTRUCTION 更客戶訂單指示_總額"
	''' <summary>
	''' Stores a recalculated total for the instruction in OrderInstAmount. The total is refused
	''' once the order is flagged as printed.
	''' </summary>
	Sub 更客戶訂單指示_總額(ByVal iOrderInstID As Integer, ByVal mOrderInstAmount As Decimal, _
					  Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Update CustomerOrderInstruction Total Amount")
		pbSuccess = False
		' A negative amount fails this test and gets the same "MUST NOT Zero" message as a
		' non-positive ID.
		If iOrderInstID > 0 And mOrderInstAmount >= 0 Then
			If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , , , , , , , eExist.LEAD_ID) = True Then
				' A True printed flag blocks the write. Only 更客戶訂單指示_已列印 can clear that flag
				' again.
				If 查是否_依證(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , eGetBoolean.PRINTED) = False Then
					Dim mySB As New StringBuilder
					mySB.Append("UPDATE CustomerOrderInstruction SET ")
					' The decimal is written as quoted text, and SQL Server converts it to the
					' column's type.
					mySB.Append("OrderInstAmount='" & mOrderInstAmount.ToString & "' ")
					mySB.Append("WHERE OrderInstID=" & iOrderInstID.ToString)
					Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
					Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
					Try
						MyConnection.Open()
						MyCommand.ExecuteNonQuery()
						pbSuccess = True
					Catch ex As Exception
						Select Case ePopMessage
							Case ePOP.ALL, ePOP.SYSTEM
								MsgBox(ex.Message, , sPopTitle)
							Case ePOP.THROW_EX
								Throw ex
						End Select
						加程式錯誤至文件檔("更客戶訂單指示_總額", ex.Message)
					Finally
						MyConnection.Close()
					End Try
				Else
					MessageBox.Show(譯整段句子("Customer Order") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
				End If
			Else
				MessageBox.Show("OrderInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show("OrderInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "更 CUSTOMERORDERINSTRUCTION 更客戶訂單指示_總押金"
	''' <summary>
	''' Stores the total deposit in OrderInstDeposit, with the same ID, non-negative and not-printed
	''' checks as the amount update.
	''' </summary>
	Sub 更客戶訂單指示_總押金(ByVal iOrderInstID As Integer, ByVal mOrderInstDeposit As Decimal, _
					  Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Update CustomerOrderInstruction Total Deposit")
		pbSuccess = False
		' A negative deposit falls to the same ID message at the end of this method.
		If iOrderInstID > 0 And mOrderInstDeposit >= 0 Then
			If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , , , , , , , eExist.LEAD_ID) = True Then
				' Like the amount, the deposit is frozen once the order instruction is flagged as
				' printed.
				If 查是否_依證(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , eGetBoolean.PRINTED) = False Then
					Dim mySB As New StringBuilder
					mySB.Append("UPDATE CustomerOrderInstruction SET ")
					mySB.Append("OrderInstDeposit='" & mOrderInstDeposit.ToString & "' ")
					mySB.Append("WHERE OrderInstID=" & iOrderInstID.ToString)
					Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
					Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
					Try
						MyConnection.Open()
						MyCommand.ExecuteNonQuery()
						pbSuccess = True
					Catch ex As Exception
						Select Case ePopMessage
							Case ePOP.ALL, ePOP.SYSTEM
								MsgBox(ex.Message, , sPopTitle)
							Case ePOP.THROW_EX
								Throw ex
						End Select
						加程式錯誤至文件檔("更客戶訂單指示_總押金", ex.Message)
					Finally
						MyConnection.Close()
					End Try
				Else
					MessageBox.Show(譯整段句子("Customer Order") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
				End If
			Else
				MessageBox.Show("OrderInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show("OrderInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "更 CUSTOMERORDERINSTRUCTION 更客戶訂單指示_收件人"
	''' <summary>
	''' Rewrites only the three attention names, applying the same quote doubling, N prefix and
	''' trimming as the full update.
	''' </summary>
	Sub 更客戶訂單指示_收件人(ByVal iOrderInstID As Integer, _
				   ByVal sOrderAttention As String, ByVal sDeliveryAttention As String, ByVal sInvoiceAttention As String, _
				   Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Update CustomerOrderInstruction Attention")
		pbSuccess = False
		If iOrderInstID > 0 Then
			If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , , , , , , , eExist.LEAD_ID) = True Then
				' Attention changes are blocked after printing, in the same way as the amount and
				' deposit updates.
				If 查是否_依證(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , eGetBoolean.PRINTED) = False Then
					Dim mySB As New StringBuilder
					mySB.Append("UPDATE CustomerOrderInstruction SET ")
					mySB.Append("OrderAttention= N'" & sOrderAttention.Replace("'", "''").Trim & "', ")
					mySB.Append("DeliveryAttention= N'" & sDeliveryAttention.Replace("'", "''").Trim & "', ")
					' The last SET item has no trailing comma, so the WHERE clause follows
					' directly.
					mySB.Append("InvoiceAttention= N'" & sInvoiceAttention.Replace("'", "''").Trim & "' ")
					mySB.Append("WHERE OrderInstID=" & iOrderInstID.ToString)
					Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
					Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
					Try
						MyConnection.Open()
						MyCommand.ExecuteNonQuery()
						pbSuccess = True
					Catch ex As Exception
						Select Case ePopMessage
							Case ePOP.ALL, ePOP.SYSTEM
								MsgBox(ex.Message, , sPopTitle)
							Case ePOP.THROW_EX
								Throw ex
						End Select
						加程式錯誤至文件檔("更客戶訂單指示_收件人", ex.Message)
					Finally
						MyConnection.Close()
					End Try
				Else
					MessageBox.Show(譯整段句子("Customer Order") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
				End If
			Else
				MessageBox.Show("OrderInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show("OrderInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "更 CUSTOMERORDERINSTRUCTION 更客戶訂單指示_已列印"
	''' <summary>
	''' Sets or clears the printed flag. There is no printed check here, so passing False reopens
	''' the row to the amount, deposit, attention and delete methods.
	''' </summary>
	Sub 更客戶訂單指示_已列印(ByVal iOrderInstID As Integer, ByVal bOrderInstPrint As Boolean, _
				   Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Update CustomerOrderInstruction Printed")
		pbSuccess = False
		If iOrderInstID > 0 Then
			If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , , , , , , , eExist.LEAD_ID) = True Then
				Dim mySB As New StringBuilder
				mySB.Append("UPDATE CustomerOrderInstruction SET ")
				' The Boolean is converted by fxBoolToBit before being quoted into the SET clause.
				mySB.Append("OrderInstPrint='" & fxBoolToBit(bOrderInstPrint) & "' ")
				mySB.Append("WHERE OrderInstID=" & iOrderInstID.ToString)
				Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
				Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
				Try
					MyConnection.Open()
					MyCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch ex As Exception
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(ex.Message, , sPopTitle)
						Case ePOP.THROW_EX
							Throw ex
					End Select
					加程式錯誤至文件檔("更客戶訂單指示_已列印", ex.Message)
				Finally
					MyConnection.Close()
				End Try
			Else
				MessageBox.Show("OrderInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show("OrderInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "驗 CUSTOMERORDERINSTRUCTION 驗客戶訂單指示_已清完"
	''' <summary>
	''' Recalculates the cleared flag rather than taking it from the caller. The value comes from
	''' 查已完成 for INST_CLEAR and is written to OrderInstClear.
	''' </summary>
	Sub 驗客戶訂單指示_已清完(ByVal iOrderInstID As Integer, _
				   Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Update CustomerOrderInstruction Clear")
		pbSuccess = False
		If iOrderInstID > 0 Then
			If 查存在(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , , , , , , , eExist.LEAD_ID) = True Then
				Dim mySB As New StringBuilder
				' 查已完成 runs while the SQL text is being built, before this method's connection
				' opens. The stored flag reflects the state at that moment.
				mySB.Append("UPDATE CustomerOrderInstruction SET OrderInstClear='" & fxBoolToBit(查已完成(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, eDone.INST_CLEAR)) & "' ")
				mySB.Append("WHERE OrderInstID=" & iOrderInstID.ToString)
				Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
				Dim MyCommand As SqlCommand = New SqlCommand(mySB.ToString, MyConnection)
				Try
					MyConnection.Open()
					MyCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch ex As Exception
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(ex.Message, , sPopTitle)
						Case ePOP.THROW_EX
							Throw ex
					End Select
					加程式錯誤至文件檔("驗客戶訂單指示_已清完", ex.Message)
				Finally
					MyConnection.Close()
				End Try
			Else
				MessageBox.Show("OrderInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show("OrderInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#Region "除 CUSTOMERORDERINSTRUCTION 除客戶訂單指示"
	''' <summary>
	''' Deletes one order instruction unless it is flagged as printed. Existence is not checked
	''' first, so an unknown ID runs a DELETE that affects no rows and still sets pbSuccess to True.
	''' </summary>
	Sub 除客戶訂單指示(ByVal iOrderInstID As Integer, _
					   Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		sPopTitle = 譯句子("Remove CustomerOrderInstruction")
		pbSuccess = False
		' The Integer is tested as a Boolean, so any nonzero ID passes this guard, unlike the ">
		' 0" tests in the other methods.
		If iOrderInstID Then
			If 查是否_依證(eTable.CUSTOMERORDERINSTRUCTION, iOrderInstID, , eGetBoolean.PRINTED) = False Then
				' The statement is kept in the shared selEagle field instead of a local
				' StringBuilder, so it replaces whatever text that field held before.
				selEagle = "DELETE FROM CustomerOrderInstruction WHERE OrderInstID=" & iOrderInstID.ToString
				Dim MyConnection As SqlConnection = New SqlConnection(fxGetEagleString)
				Dim MyCommand As SqlCommand = New SqlCommand(selEagle, MyConnection)
				Try
					MyConnection.Open()
					MyCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch ex As Exception
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(ex.Message, , sPopTitle)
						Case ePOP.THROW_EX
							Throw ex
					End Select
					加程式錯誤至文件檔("除客戶訂單指示", ex.Message)
				Finally
					MyConnection.Close()
				End Try
			Else
				' A printed order is refused with a Stop message, and nothing is deleted.
				MessageBox.Show(譯整段句子("Customer Order") & " had issued. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			End If
		Else
			MessageBox.Show("OrderInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End If
	End Sub
#End Region
#End Region

End Class
