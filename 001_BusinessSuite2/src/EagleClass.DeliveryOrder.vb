' Maintains delivery order rows and looks up their delivery instructions in a SQL Server database
' reached through fxGetEagleString. Each method opens its own connection and closes it in a
' Finally block. Many results come back through shared members rather than return values. Updates
' and deletes set pbSuccess, and the read methods fill shared fields and pbDataRead, which 改產品交貨
' relies on by calling 讀產品交貨 before it validates. The three mutating methods use ePOP to choose
' between a message box, a rethrow or silent logging. Reads and queries show a message box and
' fall back to defaults such as False, 0, Nothing or #12/31/2078#.
Partial Public Class EagleClass

#Region "Delivery Order"
  ''' <summary>
  ''' Corrects the quantity, note and ship-from-stock flag of one delivery row. The checks run in
  ''' order: positive ID and quantity, row exists, row not yet invoiced, then the quantity increase
  ''' fits the order balance. The first failing check shows a MessageBox whatever ePopMessage is,
  ''' and pbSuccess stays False.
  ''' </summary>
  Public Sub 改產品交貨(ByVal iDeliveryID As Integer, ByVal iOrderID As Integer, _
                     ByVal dDeliveryQuantity As Decimal, ByVal tDeliveryNote As String, _
                     ByVal bShipFromStock As Boolean, _
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    sPopTitle = 譯句子("Correct DeliveryOrder")
    ' pbSuccess is reset first so that any early exit, including every validation message, reports
    ' failure to the caller.
    pbSuccess = False

    If iDeliveryID > 0 And dDeliveryQuantity > 0 Then
      If 查存在(eTable.DELIVERYORDER, iDeliveryID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
        讀產品交貨(iDeliveryID)
        If Not pbInvoiceDone Then               '已清(有發票)
          ' Only the change in quantity is weighed against the order's remaining balance. Example:
          ' stored 40, balance 50; a new quantity of 100 is an increase of 60 and is rejected,
          ' while 70 (increase 30) passes. A decrease gives a negative increase and passes
          ' whenever the balance is zero or more. Because 算客戶訂單_餘數 returns 0 for a missing order
          ' or a failed query, only decreases or unchanged quantities get through in those cases.
          If dDeliveryQuantity - pdDeliveryQuantity <= 算客戶訂單_餘數(iOrderID) Then
            Dim tSQL As New System.Text.StringBuilder
            tSQL.Append("UPDATE DeliveryOrder SET ")
            tSQL.Append("DeliveryQuantity=@DeliveryQuantity, ")
            tSQL.Append("DeliveryNote=@DeliveryNote, ")
            ' The bit value is written into the SQL text directly, while quantity and note travel
            ' as parameters; the note is trimmed before it is saved.
            tSQL.Append("ShipFromStock='" & fxBoolToBit(bShipFromStock) & "' ")
            tSQL.Append("WHERE DeliveryID=" & iDeliveryID.ToString)

            Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
            Dim SQLcomm As New SqlClient.SqlCommand(tSQL.ToString, MSSQLConn)
            SQLcomm.Parameters.AddWithValue("@DeliveryQuantity", dDeliveryQuantity)
            SQLcomm.Parameters.AddWithValue("@DeliveryNote", tDeliveryNote.Trim)

            Try
              MSSQLConn.Open()
              SQLcomm.ExecuteNonQuery()
              pbSuccess = True
            Catch ex As Exception
              ' ALL and SYSTEM show the error, THROW_EX rethrows it, and any other value stays
              ' silent. The log call below runs in every case except THROW_EX, because the throw
              ' leaves the Catch first. The Finally still closes the connection on a rethrow.
              Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                  MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                  Throw ex
              End Select
              加程式錯誤至文件檔("改產品交貨", ex.Message, False)
            Finally
              MSSQLConn.Close()
            End Try
          Else
            MessageBox.Show(譯整段句子("Delivery Quantity") & " increment more than " & 譯整段句子("Customer Order") & " Balance.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
          End If
        Else
          MessageBox.Show(譯整段句子("Delivery Item") & " had cleared or invoiced. Correct is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
      Else
        MessageBox.Show("DeliveryID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    Else
      MessageBox.Show(譯整段句子("Delivery Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
  End Sub

  ''' <summary>
  ''' Sets only the InvoiceDone flag of one delivery row, with no check on quantity or current
  ''' invoiced state, so it can clear the flag as well as set it. IDs of zero or below end at the
  ''' "MUST NOT Zero" message.
  ''' </summary>
  Public Sub 改產品交貨_已發票(ByVal iDeliveryID As Integer, ByVal bInvoiceDone As Boolean, _
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    sPopTitle = 譯句子("Correct DeliveryOrder Invoiced")
    pbSuccess = False

    If iDeliveryID > 0 Then
      If 查存在(eTable.DELIVERYORDER, iDeliveryID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
        Dim tSQL As New System.Text.StringBuilder
        tSQL.Append("UPDATE DeliveryOrder SET ")
        tSQL.Append("InvoiceDone='" & fxBoolToBit(bInvoiceDone) & "' ")
        tSQL.Append("WHERE DeliveryID=" & iDeliveryID.ToString)

        Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
        Dim SQLcomm As New SqlClient.SqlCommand(tSQL.ToString, MSSQLConn)

        Try
          MSSQLConn.Open()
          SQLcomm.ExecuteNonQuery()
          pbSuccess = True
        Catch ex As Exception
          ' Same ePOP handling as in 改產品交貨, with the log entry tagged by this method's name.
          Select Case ePopMessage
            Case ePOP.ALL, ePOP.SYSTEM
              MsgBox(ex.Message, , sPopTitle)
            Case ePOP.THROW_EX
              Throw ex
          End Select
          加程式錯誤至文件檔("改產品交貨_已發票", ex.Message, False)
        Finally
          MSSQLConn.Close()
        End Try
      Else
        MessageBox.Show("DeliveryID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    Else
      MessageBox.Show("DeliveryID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
  End Sub

  ''' <summary>
  ''' Deletes one delivery row by ID. The test is only for non-zero, so negative IDs reach the
  ''' database, and there is no existence check. A DELETE that matches no row raises no error and
  ''' still sets pbSuccess to True.
  ''' </summary>
  Public Sub 刪產品交貨(ByVal iDeliveryID As Integer, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    sPopTitle = 譯句子("Delete DeliveryOrder")
    pbSuccess = False

    If iDeliveryID <> 0 Then
      ' The statement goes through the shared field selEagle, which the date lookups below also
      ' overwrite, so its content only means this DELETE right after this assignment.
      selEagle = "DELETE FROM DeliveryOrder WHERE DeliveryID=" & iDeliveryID.ToString
      Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
      Dim SQLcomm As New SqlClient.SqlCommand(selEagle, MSSQLConn)

      Try
        MSSQLConn.Open()
        SQLcomm.ExecuteNonQuery()
        pbSuccess = True
      Catch ex As Exception
        Select Case ePopMessage
          Case ePOP.ALL, ePOP.SYSTEM
            MsgBox(ex.Message, , sPopTitle)
          Case ePOP.THROW_EX
            Throw ex
        End Select
        加程式錯誤至文件檔("刪產品交貨", ex.Message, False)
      Finally
        MSSQLConn.Close()
      End Try
    Else
      MessageBox.Show("DeliveryID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
  End Sub

  ''' <summary>
  ''' Loads one delivery instruction header into shared fields. Every field is first reset to a
  ''' default (ShipID -1, delivery date today). A missing row therefore leaves those defaults with
  ''' pbDataRead False, so callers should test pbDataRead before using the values.
  ''' </summary>
  Public Sub 讀產品交貨指示(ByVal iDeliveryInstID As Integer)
    piCustomerID = 0
    piShipID = -1
    pyDeliveryDate = Today
    piDeliveryPerID = 0
    psDeliveryAttention = ""
    psDeliveryTo = ""
    ptDeliveryAddress = ""
    ptDeliveryRemark = ""
    pbDeliveryInstPrint = False
    pbInstInvoiceDone = False
    pbDataRead = False
    Dim SQLcomm As SqlClient.SqlCommand
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLreader As SqlClient.SqlDataReader

    Dim sSQL As String = "SELECT CustomerID, ShipID, DeliveryDate, DeliveryPerID, DeliveryAttention, DeliveryTo, DeliveryAddress, DeliveryRemark, DeliveryInstPrint, InstInvoiceDone " & _
               "FROM DeliveryOrderInstruction " & _
               "WHERE DeliveryInstID >0 AND DeliveryInstID=" & iDeliveryInstID.ToString
    SQLcomm = New SqlClient.SqlCommand(sSQL, MSSQLConn)

    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()
      ' Columns are read by position, so the order here must follow the SELECT list. A NULL in any
      ' column makes its typed getter throw, and the catch then shows a message. Fields assigned
      ' before that column keep their new values, later ones keep their defaults, and pbDataRead
      ' stays False.
      If SQLreader.Read Then
        With SQLreader
          piCustomerID = .GetInt32(0)
          piShipID = .GetInt32(1)
          pyDeliveryDate = .GetDateTime(2)
          piDeliveryPerID = .GetInt32(3)
          psDeliveryAttention = .GetString(4)
          psDeliveryTo = .GetString(5)
          ptDeliveryAddress = .GetString(6)
          ptDeliveryRemark = .GetString(7)
          pbDeliveryInstPrint = .GetBoolean(8)
          pbInstInvoiceDone = .GetBoolean(9)
        End With
        pbDataRead = True
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Read Delivery Order"))
    Finally
      MSSQLConn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Same reset-then-read pattern for one delivery row; 改產品交貨 depends on the defaults (quantity 0,
  ''' not invoiced) when the row is missing.
  ''' </summary>
  Public Sub 讀產品交貨(ByVal iDeliveryID As Integer)
    piOrderID = 0
    pdDeliveryQuantity = 0.0
    pbShipFromStock = False
    pbInvoiceDone = False
    pbDataRead = False
    Dim SQLcomm As SqlClient.SqlCommand
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLreader As SqlClient.SqlDataReader

    Dim sSQL As String = "SELECT OrderID, DeliveryQuantity, ShipFromStock, InvoiceDone " & _
               "FROM DeliveryOrder " & _
               "WHERE DeliveryID=" & iDeliveryID.ToString
    SQLcomm = New SqlClient.SqlCommand(sSQL, MSSQLConn)

    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()
      If SQLreader.Read Then
        With SQLreader
          piOrderID = .GetInt32(0)
          pdDeliveryQuantity = .GetDecimal(1)
          pbShipFromStock = .GetBoolean(2)
          pbInvoiceDone = .GetBoolean(3)
        End With
        pbDataRead = True
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Read Delivery item"))
    Finally
      MSSQLConn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Returns the earliest ProductStoreDate among stock records linked to the instruction's
  ''' ship-from-stock deliveries, with the time part dropped.
  ''' </summary>
  Public Function 取產品交貨指示_最早直接出倉日(ByVal iDeliveryInstID As Integer) As Date
    selEagle = "SELECT min(ProductStoreDate) " & _
               "FROM DeliveryOrder INNER JOIN ProductStore ON DeliveryOrder.DeliveryID = ProductStore.DeliveryID " & _
               "WHERE ShipFromStock=1 AND DeliveryInstID=" & iDeliveryInstID.ToString
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLcomm As New SqlClient.SqlCommand(selEagle, MSSQLConn)
    Dim SQLreader As SqlClient.SqlDataReader

    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()
      ' MIN always yields one row, which is NULL when no joined row exists, so the IsDBNull test
      ' is what sends an empty result to #12/31/2078#. A query error gives the same value after a
      ' message.
      If SQLreader.Read AndAlso Not SQLreader.IsDBNull(0) Then
        取產品交貨指示_最早直接出倉日 = SQLreader.GetDateTime(0).Date
      Else
        取產品交貨指示_最早直接出倉日 = #12/31/2078#
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Get Earliest Ship-From-Stock Date"))
      取產品交貨指示_最早直接出倉日 = #12/31/2078#
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Earliest InvoiceDate over all invoices tied to the instruction's delivery rows, joined through
  ''' CustomerInvoice to CustomerInvoiceInstruction. Empty, NULL or failing results give
  ''' #12/31/2078# as above.
  ''' </summary>
  Public Function 取產品交貨指示_最早發票日(ByVal iDeliveryInstID As Integer) As Date
    selEagle = "SELECT min(InvoiceDate) " & _
               "FROM DeliveryOrder INNER JOIN CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerInvoiceInstruction ON CustomerInvoice.InvoiceInstID = CustomerInvoiceInstruction.InvoiceInstID " & _
               "WHERE DeliveryInstID=" & iDeliveryInstID.ToString
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLcomm As New SqlClient.SqlCommand(selEagle, MSSQLConn)
    Dim SQLreader As SqlClient.SqlDataReader

    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()
      If SQLreader.Read AndAlso Not SQLreader.IsDBNull(0) Then
        取產品交貨指示_最早發票日 = SQLreader.GetDateTime(0).Date
      Else
        取產品交貨指示_最早發票日 = #12/31/2078#
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Get Earliest Invoice Date"))
      取產品交貨指示_最早發票日 = #12/31/2078#
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Returns the quantity still open on a customer order, computed in SQL. Example: OrderQuantity
  ''' 100 and ClearQuantity 30 give 70. A missing order, a NULL in either column or a query error
  ''' all return 0, so callers cannot tell them apart from a fully cleared order.
  ''' </summary>
  Public Function 算客戶訂單_餘數(ByVal iOrderID As Integer) As Decimal
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLreader As SqlClient.SqlDataReader
    Dim SQLcomm As New SqlClient.SqlCommand( _
                "SELECT OrderQuantity - ClearQuantity AS OrderBalance " & _
                "FROM CustomerOrder " & _
                "WHERE OrderID=" & iOrderID.ToString, MSSQLConn)
    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()

      If SQLreader.Read Then
        If Not SQLreader.IsDBNull(0) Then
          算客戶訂單_餘數 = SQLreader.GetDecimal(0)
        Else
          算客戶訂單_餘數 = 0.0
        End If
      Else
        算客戶訂單_餘數 = 0.0
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Calculate Order Balance"))
      算客戶訂單_餘數 = 0.0
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Applies 改產品交貨_已發票 to every distinct delivery row of the customer order instruction. Fill opens
  ''' and closes the connection itself, and each update opens its own. DataRow.Item returns Object,
  ''' which is converted implicitly to Integer for the call.
  ''' </summary>
  Public Sub 標產品交貨_已發票_依客戶訂單指示(ByVal iOrderInstID As Integer, ByVal bInvoiceDone As Boolean)
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim MSSQLadpt As New SqlClient.SqlDataAdapter( _
        "SELECT DISTINCT DeliveryID " & _
        "FROM vDeliveryOrder_Value " & _
        "WHERE OrderInstID=" & iOrderInstID.ToString, MSSQLConn)
    Dim dsEagle As New DataSet

    Try
      MSSQLadpt.Fill(dsEagle, "dtDeliveryID")
      ' Each call uses the default ePOP.ALL, so a failing row shows its own message and the loop
      ' continues. pbSuccess and sPopTitle end up reflecting only the last row.
      For Each drEagle As DataRow In dsEagle.Tables("dtDeliveryID").Rows
        改產品交貨_已發票(drEagle.Item("DeliveryID"), bInvoiceDone)
      Next
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Mark Delivery Item Invoiced by Order"))
    Finally
      MSSQLConn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Runs 驗產品交貨指示_已發票 with ePOP.ALL once for each distinct delivery instruction that carries lines
  ''' of the given customer order instruction. An exception escaping a call ends the loop at the
  ''' catch below.
  ''' </summary>
  Public Sub 驗產品交貨指示_已發票_依客戶訂單指示(ByVal iOrderInstID As Integer)
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim MSSQLadpt As New SqlClient.SqlDataAdapter( _
        "SELECT DISTINCT DeliveryInstID " & _
        "FROM vDeliveryOrder_Value " & _
        "WHERE OrderInstID=" & iOrderInstID.ToString, MSSQLConn)
    Dim dsEagle As New DataSet

    Try
      MSSQLadpt.Fill(dsEagle, "dtDeliveryInstID")
      For Each drEagle As DataRow In dsEagle.Tables("dtDeliveryInstID").Rows
        驗產品交貨指示_已發票(drEagle.Item("DeliveryInstID"), ePOP.ALL)
      Next
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Verify Delivery Order Invoiced by Order"))
    Finally
      MSSQLConn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Same loop as above, but it selects delivery instructions by customer invoice instruction
  ''' instead of order instruction.
  ''' </summary>
  Public Sub 驗產品交貨指示_已發票_依客戶發票指示(ByVal iInvoiceInstID As Integer)
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim MSSQLadpt As New SqlClient.SqlDataAdapter( _
        "SELECT DISTINCT DeliveryInstID " & _
        "FROM vDeliveryOrder_Value " & _
        "WHERE InvoiceInstID=" & iInvoiceInstID.ToString, MSSQLConn)
    Dim dsEagle As New DataSet

    Try
      MSSQLadpt.Fill(dsEagle, "dtDeliveryInstID")
      For Each drEagle As DataRow In dsEagle.Tables("dtDeliveryInstID").Rows
        驗產品交貨指示_已發票(drEagle.Item("DeliveryInstID"), ePOP.ALL)
      Next
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Verify Delivery Order Invoiced by Invoice"))
    Finally
      MSSQLConn.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Returns the not-yet-invoiced delivery rows of an instruction in a table named
  ''' "dtDeliveryOrder_Value", which callers address by name. No match gives an empty table and an
  ''' error gives Nothing, so callers must test for Nothing first.
  ''' </summary>
  Public Function 選產品交貨_未發票(ByVal iDeliveryInstID As Integer) As DataSet
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim MSSQLadpt As New SqlClient.SqlDataAdapter( _
        "SELECT DISTINCT DeliveryID, OrderInstID, OrderID, ProductID, DeliveryQuantity, ProductTolerance, ShipFromStock " & _
        "FROM vDeliveryOrder_Value " & _
        "WHERE DeliveryID >0 AND InvoiceDone=0 AND DeliveryInstID=" & iDeliveryInstID.ToString, MSSQLConn)
    Dim dsEagle As New DataSet

    Try
      MSSQLadpt.Fill(dsEagle, "dtDeliveryOrder_Value")
      Return dsEagle
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Select Delivery Ordre not yet Invoice"))
      Return Nothing
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' True when at least one uninvoiced delivery row exists for the invoicing customer within the
  ''' order instruction; TOP 1 stops at the first match. A query error also returns False, after a
  ''' message.
  ''' </summary>
  Public Function 查產品交貨_含未發票_客戶訂單指示(ByVal iInvoiceCusID As Integer, ByVal iOrderInstID As Integer) As Boolean
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLreader As SqlClient.SqlDataReader
    Dim SQLcomm As New SqlClient.SqlCommand( _
                "SELECT TOP 1 DeliveryID " & _
                "FROM vDeliveryOrder_Value " & _
                "WHERE InvoiceDone=0 AND InvoiceCusID=" & iInvoiceCusID.ToString & _
                " AND OrderInstID=" & iOrderInstID.ToString, MSSQLConn)
    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()

      If SQLreader.Read Then
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check uninvoice Delivery Item by Order"))
      Return False
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Same check, scoped to one delivery instruction instead of an order instruction.
  ''' </summary>
  Public Function 查產品交貨_含未發票_產品交貨指示(ByVal iInvoiceCusID As Integer, ByVal iDeliveryInstID As Integer) As Boolean
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLreader As SqlClient.SqlDataReader
    Dim SQLcomm As New SqlClient.SqlCommand( _
                "SELECT TOP 1 DeliveryID " & _
                "FROM vDeliveryOrder_Value " & _
                "WHERE InvoiceDone=0 AND InvoiceCusID=" & iInvoiceCusID.ToString & _
                " AND DeliveryInstID=" & iDeliveryInstID.ToString, MSSQLConn)
    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()

      If SQLreader.Read Then
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check uninvoice Delivery Item by DO"))
      Return False
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' True when the delivery instruction and the order instruction share at least one row in
  ''' vDeliveryOrder_CustomerOrder; errors return False.
  ''' </summary>
  Public Function 查產品交貨指示_有客戶訂單指示(ByVal iDeliveryInstID As Integer, ByVal iOrderInstID As Integer) As Boolean
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLreader As SqlClient.SqlDataReader
    Dim SQLcomm As New SqlClient.SqlCommand( _
                "SELECT TOP 1 OrderID " & _
                "FROM vDeliveryOrder_CustomerOrder " & _
                "WHERE DeliveryInstID=" & iDeliveryInstID.ToString & _
                " AND OrderInstID=" & iOrderInstID.ToString, MSSQLConn)
    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()

      If SQLreader.Read Then
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check Delivery Order with Customer Invoice"))
      Return False
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' True when any delivery row of the instruction has a VarianceInstID above zero. COUNT returns
  ''' one row even with no matches, so an instruction without variances reads 0 and gives False.
  ''' </summary>
  Public Function 查產品交貨指示_含交貨不符(ByVal iDeliveryInstID As Integer) As Boolean
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLcomm As New SqlClient.SqlCommand _
                   ("SELECT count(DeliveryID) FROM DeliveryOrder " & _
                   "WHERE VarianceInstID >0 AND DeliveryInstID=" & iDeliveryInstID.ToString, MSSQLConn)
    Dim SQLreader As SqlClient.SqlDataReader

    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()
      If SQLreader.Read Then
        If SQLreader.GetInt32(0) > 0 Then
          Return True
        Else
          Return False
        End If
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check Delivery Order contain Variance"))
      Return False
    Finally
      MSSQLConn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Same variance count, narrowed to a single OrderID within the instruction.
  ''' </summary>
  Public Function 查產品交貨_含交貨不符(ByVal iDeliveryInstID As Integer, ByVal iOrderID As Integer) As Boolean
    Dim MSSQLConn As New SqlClient.SqlConnection(fxGetEagleString)
    Dim SQLcomm As New SqlClient.SqlCommand _
                   ("SELECT count(DeliveryID) FROM DeliveryOrder " & _
                   "WHERE VarianceInstID >0 AND DeliveryInstID=" & iDeliveryInstID.ToString & _
                   " AND OrderID=" & iOrderID.ToString, MSSQLConn)
    Dim SQLreader As SqlClient.SqlDataReader

    Try
      MSSQLConn.Open()
      SQLreader = SQLcomm.ExecuteReader()
      If SQLreader.Read Then
        If SQLreader.GetInt32(0) > 0 Then
          Return True
        Else
          Return False
        End If
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check Delivery Item contain Variance"))
      Return False
    Finally
      MSSQLConn.Close()
    End Try
  End Function
#End Region
End Class
