' Records stock movements in the ProductStore table and maintains customer invoice instructions in
' CustomerInvoiceInstruction. Each routine opens its own SqlConnection from fxGetEagleString and
' closes it in Finally. Routines report through shared class fields rather than return values:
' pbSuccess is reset to False and set True only after ExecuteNonQuery completes, the insert
' routines leave their key in piProductStoreID or piInvoiceInstID, and sPopTitle carries the
' dialog caption. Database errors are routed by the ePOP argument, while validation failures
' always show a MessageBox. Stock balance is the sum of ProductIn minus ProductOut, and invoice
' edits are gated by the printed and collected flags.
Option Strict On
Imports System.Data.SqlClient
Imports System.Windows.Forms


Partial Public Class EagleClass

#Region "ProductStore"

  ''' <summary>
  ''' Adds a manual stock movement. On success piProductStoreID holds the new key and pbSuccess is
  ''' True; on a validation or database failure piProductStoreID ends as -1.
  ''' </summary>
  Public Sub 增產品貨倉(iProductID As Integer, EMPLOYEE_ID As Integer, ORGANIZATION_ID As Integer, yProductStoreDate As Date, dProductIn As Decimal, dProductOut As Decimal, sProductStoreReference As String, tProductStoreNote As String, Optional ePopMessage As ePOP = ePOP.ALL)

    ' sPopTitle is a shared field, so after any call it holds the caption of the last routine run.
    sPopTitle = 譯句子("Add ProductStore")
    piProductStoreID = -1

    pbSuccess = False

    ' Requires a positive ProductID and at least one positive quantity; And and Or evaluate both
    ' sides here. E.g. In 0, Out 3 passes, In 0, Out 0 fails, and In -5, Out 3 also passes because
    ' only one side must be positive.
    If iProductID > 0 And (dProductIn > 0 Or dProductOut > 0) Then

      ' The key is taken before the insert, so it is set even if the INSERT later fails; the Catch
      ' then resets it to -1.
      piProductStoreID = 取下證(eTable.PRODUCTSTORE, 0, eGetInteger.LEAD_ID)

      Dim E_strBuilder As New System.Text.StringBuilder

      E_strBuilder.Append("INSERT INTO ProductStore (ProductStoreID, ProductID, DeliveryID, SaleID, EmployeeID, OrganizationID, ProductStoreDate, ProductIn, ProductOut, ProductStoreReference, ProductStoreNote) VALUES ")
      E_strBuilder.Append("('" & piProductStoreID.ToString & "', ")
      E_strBuilder.Append("'" & iProductID.ToString & "', ")
      ' Manual rows store DeliveryID and SaleID as 0, keeping them apart from the rows that
      ' 維產品貨倉_依直接出倉 locates by those columns.
      E_strBuilder.Append("'0', '0', ")
      E_strBuilder.Append("'" & EMPLOYEE_ID.ToString & "', ")
      E_strBuilder.Append("'" & ORGANIZATION_ID.ToString & "', ")
      E_strBuilder.Append("'" & yProductStoreDate.Date.ToString("yyy-MM-dd") & "', ")
      E_strBuilder.Append("'" & dProductIn.ToString & "', ")
      E_strBuilder.Append("'" & dProductOut.ToString & "', ")
      ' Only the two free-text fields go through parameters; the numbers and the date are written
      ' into the SQL text.
      E_strBuilder.Append("@ProductStoreReference, ")
      E_strBuilder.Append("@ProductStoreNote) ")

      Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
      Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
      ' Both strings must be non-Nothing: Trim is called on them before the Try, so an exception
      ' there escapes whatever ePopMessage says.
      E_SqlCommand.Parameters.AddWithValue("@ProductStoreReference", sProductStoreReference.Trim)
      E_SqlCommand.Parameters.AddWithValue("@ProductStoreNote", tProductStoreNote.Trim)
      Try
        E_SqlConnection.Open()
        E_SqlCommand.ExecuteNonQuery()

        pbSuccess = True

      Catch ex As Exception

        piProductStoreID = -1

        ' ALL and SYSTEM show the message and then fall through to logging; THROW_EX rethrows, so
        ' the log call below is skipped; any other value only logs.
        Select Case ePopMessage
          Case ePOP.ALL, ePOP.SYSTEM
            MsgBox(ex.Message, , sPopTitle)
          Case ePOP.THROW_EX
            Throw ex
        End Select

        加程式錯誤至文件檔("增產品貨倉", ex.Message, False)

      Finally
        ' Finally runs on the rethrow path too, so the connection is closed even when the
        ' exception leaves the routine.
        E_SqlConnection.Close()
      End Try

    Else

      ' This message is shown whatever ePopMessage is, including ePOP.NONE and THROW_EX, and
      ' pbSuccess stays False.
      MessageBox.Show(譯整段句子("Product In") & " and " & 譯整段句子("Product Out") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Corrects an existing movement in place. ProductID, OrganizationID, DeliveryID and SaleID are
  ''' not in the SET list, so they keep their stored values.
  ''' </summary>
  Public Sub 改產品貨倉(iProductStoreID As Integer, EMPLOYEE_ID As Integer, yProductStoreDate As Date, dProductIn As Decimal, dProductOut As Decimal, sProductStoreReference As String, tProductStoreNote As String, Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("Correct ProductStore")

    pbSuccess = False

    If iProductStoreID > 0 And (dProductIn > 0 Or dProductOut > 0) Then

      ' The key is checked first so a missing row gets its own message instead of an UPDATE that
      ' matches nothing.
      If 查存在(eTable.PRODUCTSTORE, iProductStoreID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

        Dim E_strBuilder As New System.Text.StringBuilder

        E_strBuilder.Append("UPDATE ProductStore SET ")
        E_strBuilder.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
        E_strBuilder.Append("ProductStoreDate='" & yProductStoreDate.Date.ToString("yyy-MM-dd") & "', ")
        E_strBuilder.Append("ProductIn='" & dProductIn.ToString & "', ")
        E_strBuilder.Append("ProductOut='" & dProductOut.ToString & "', ")
        E_strBuilder.Append("ProductStoreReference= @ProductStoreReference, ")
        E_strBuilder.Append("ProductStoreNote= @ProductStoreNote ")
        E_strBuilder.Append("WHERE ProductStoreID=" & iProductStoreID.ToString)

        Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
        Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
        E_SqlCommand.Parameters.AddWithValue("@ProductStoreReference", sProductStoreReference.Trim)
        E_SqlCommand.Parameters.AddWithValue("@ProductStoreNote", tProductStoreNote.Trim)
        Try
          E_SqlConnection.Open()
          E_SqlCommand.ExecuteNonQuery()

          pbSuccess = True

        Catch ex As Exception

          ' There is no key to reset here; a failure leaves pbSuccess False as set at the start.
          Select Case ePopMessage
            Case ePOP.ALL, ePOP.SYSTEM
              MsgBox(ex.Message, , sPopTitle)
            Case ePOP.THROW_EX
              Throw ex
          End Select

          加程式錯誤至文件檔("改產品貨倉", ex.Message, False)

        Finally
          E_SqlConnection.Close()
        End Try

      Else

        MessageBox.Show("ProductStoreID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

      End If

    Else

      MessageBox.Show(譯整段句子("Product In") & " and " & 譯整段句子("Product Out") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Keeps the ProductStore row tied to a delivery and/or sale in step with that process: inserts
  ''' it when absent, updates it while a quantity is positive, and deletes it when both quantities
  ''' are zero or less.
  ''' </summary>
  Public Sub 維產品貨倉_依直接出倉(iDeliveryID As Integer, iSaleID As Integer, yProductStoreDate As DateTime, Optional EMPLOYEE_ID As Integer = 0, Optional iProductID As Integer = 0, Optional ORGANIZATION_ID As Integer = 0, Optional dProductIn As Decimal = 0, Optional dProductOut As Decimal = 0, Optional sProductStoreReference As String = "", Optional tProductStoreNote As String = "", Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("Maintain ProductStore By Process ID")

    pbSuccess = False

    ' Passes when a delivery or sale ID is positive together with a positive quantity, or whenever
    ' iProductID is 0. The second arm is what lets the delete path run: delivery 12, product 0, In
    ' 0, Out 0 passes, finds the existing row and removes it, while the same call with product 7
    ' is rejected below.
    If ((iDeliveryID > 0 Or iSaleID > 0) And (dProductIn > 0 Or dProductOut > 0)) Or iProductID = 0 Then

      Dim E_strBuilder As New System.Text.StringBuilder

      ' Looks the row up by DeliveryID and SaleID; the statement built next depends on the answer.
      If Not 查存在(eTable.PRODUCTSTORE, 0, "", "", iDeliveryID, iSaleID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

        E_strBuilder.Append("INSERT INTO ProductStore (ProductStoreID, ProductID, DeliveryID, SaleID, EmployeeID, OrganizationID, ProductStoreDate, ProductIn, ProductOut,  ProductStoreReference, ProductStoreNote) VALUES ")
        ' Here the key is fetched inline and not stored in piProductStoreID, so a caller cannot
        ' read the new ID after this routine.
        E_strBuilder.Append("('" & 取下證(eTable.PRODUCTSTORE, 0, eGetInteger.LEAD_ID).ToString & "', ")
        E_strBuilder.Append("'" & iProductID.ToString & "', ")
        E_strBuilder.Append("'" & iDeliveryID.ToString & "', ")
        E_strBuilder.Append("'" & iSaleID.ToString & "', ")
        E_strBuilder.Append("'" & EMPLOYEE_ID.ToString & "', ")
        E_strBuilder.Append("'" & ORGANIZATION_ID.ToString & "', ")
        E_strBuilder.Append("'" & yProductStoreDate.Date.ToString("yyy-MM-dd") & "', ")
        E_strBuilder.Append("'" & dProductIn.ToString & "', ")
        E_strBuilder.Append("'" & dProductOut.ToString & "', ")
        E_strBuilder.Append("@ProductStoreReference, ")
        E_strBuilder.Append("@ProductStoreNote) ")

      Else

        ' An existing row is rewritten only while a quantity is positive; with both at zero or
        ' below it is removed.
        If dProductIn > 0 Or dProductOut > 0 Then
          E_strBuilder.Append("UPDATE ProductStore SET ")
          E_strBuilder.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
          E_strBuilder.Append("ProductStoreDate='" & yProductStoreDate.Date.ToString("yyy-MM-dd") & "', ")
          E_strBuilder.Append("ProductIn='" & dProductIn.ToString & "', ")
          E_strBuilder.Append("ProductOut='" & dProductOut.ToString & "', ")
          E_strBuilder.Append("ProductStoreReference= @ProductStoreReference, ")
          E_strBuilder.Append("ProductStoreNote= @ProductStoreNote ")
        Else
          E_strBuilder.Append("DELETE FROM ProductStore ")
        End If

        ' The WHERE clause uses whichever IDs are positive. Delivery 12 with sale 30 yields "WHERE
        ' DeliveryID=12 AND SaleID=30"; sale 30 alone yields "WHERE SaleID=30".
        If iDeliveryID > 0 Then
          E_strBuilder.Append("WHERE DeliveryID=" & iDeliveryID.ToString)
        End If

        If iSaleID > 0 Then
          E_strBuilder.Append(If(iDeliveryID > 0, " AND ", "WHERE ") & "SaleID=" & iSaleID.ToString)
        End If

      End If

      Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
      Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
      ' Parameters are attached on every path; the DELETE text simply does not reference them.
      E_SqlCommand.Parameters.AddWithValue("@ProductStoreReference", sProductStoreReference.Trim)
      E_SqlCommand.Parameters.AddWithValue("@ProductStoreNote", tProductStoreNote.Trim)
      Try
        E_SqlConnection.Open()
        E_SqlCommand.ExecuteNonQuery()

        pbSuccess = True

      Catch ex As Exception

        Select Case ePopMessage
          Case ePOP.ALL, ePOP.SYSTEM
            MsgBox(ex.Message, , sPopTitle)
          Case ePOP.THROW_EX
            Throw ex
        End Select

        加程式錯誤至文件檔("維產品貨倉_依直接入倉", ex.Message, False)

      Finally
        E_SqlConnection.Close()
      End Try

    Else

      MessageBox.Show(譯整段句子("Product In") & " and " & 譯整段句子("Product Out") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Deletes one movement by key. Only zero is rejected; any other value, negative included,
  ''' reaches the DELETE, which affects no rows when nothing matches, and pbSuccess still becomes
  ''' True then.
  ''' </summary>
  Public Sub 刪產品貨倉(iProductStoreID As Integer, Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("Delete ProductStore")

    pbSuccess = False

    If iProductStoreID <> 0 Then

      ' The statement text is kept in the shared selEagle field, where it remains after the call.
      selEagle = "DELETE FROM ProductStore WHERE ProductStoreID=" & iProductStoreID.ToString
      Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
      Dim E_SqlCommand As New SqlCommand(selEagle, E_SqlConnection)
      Try
        E_SqlConnection.Open()
        E_SqlCommand.ExecuteNonQuery()

        pbSuccess = True

      Catch ex As Exception

        Select Case ePopMessage
          Case ePOP.ALL, ePOP.SYSTEM
            MsgBox(ex.Message, , sPopTitle)
          Case ePOP.THROW_EX
            Throw ex
        End Select

        加程式錯誤至文件檔("刪產品貨倉", ex.Message, False)

      Finally
        E_SqlConnection.Close()
      End Try

    Else

      MessageBox.Show("ProductStoreID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Returns stock on hand as the total of ProductIn minus ProductOut over all rows of the product.
  ''' E.g. rows (In 10, Out 0), (In 0, Out 3) and (In 5, Out 0) give 10 + (-3) + 5 = 12.
  ''' </summary>
  Public Function 算產品存貨(iProductID As Integer) As Decimal

    Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
    Dim E_SqlReader As SqlDataReader

    Dim sSelect As String = "SELECT sum(ProductIn - ProductOut) FROM ProductStore WHERE ProductID=" & iProductID.ToString
    Dim E_SqlCommand As New SqlCommand(sSelect, E_SqlConnection)
    Try
      E_SqlConnection.Open()
      E_SqlReader = E_SqlCommand.ExecuteReader

      If E_SqlReader.Read Then
        ' SUM over no rows returns one NULL row, reported as 0, so a product with no movements and
        ' one with a zero balance look the same.
        If E_SqlReader.IsDBNull(0) Then
          Return 0
        Else
          Return E_SqlReader.GetDecimal(0)
        End If
      Else
        Return 0
      End If

    Catch ex As Exception
      ' A failed query shows a message and also returns 0, the same value as an empty balance.
      MsgBox(ex.Message, , 譯句子("Calculate Product Store Stock"))
      Return 0
    Finally
      E_SqlConnection.Close()
    End Try

  End Function

  ''' <summary>
  ''' Answers whether any movement exists for the product; TOP 1 stops at the first match.
  ''' </summary>
  Public Function 查產品貨倉有紀錄(iProductID As Integer) As Boolean

    Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
    Dim E_SqlReader As SqlDataReader

    Dim sSelect As String = "SELECT TOP 1 ProductID FROM ProductStore WHERE ProductID=" & iProductID.ToString
    Dim E_SqlCommand As New SqlCommand(sSelect, E_SqlConnection)
    Try
      E_SqlConnection.Open()
      E_SqlReader = E_SqlCommand.ExecuteReader

      If E_SqlReader.Read Then
        Return True
      Else
        Return False
      End If

    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check Product in Product Store"))
      ' On error the result is True, so a failure is reported exactly like a found row.
      Return True
    Finally
      E_SqlConnection.Close()
    End Try

  End Function

#End Region

#Region "CustomerInvoiceInstruction"

  ''' <summary>
  ''' Creates an invoice instruction for a customer under a new InvoiceInstID, refusing an invoice
  ''' number that already resolves to an ID. Results are left in piInvoiceInstID, pbSuccess and
  ''' pbExist.
  ''' </summary>
  Public Sub 新客戶發票指示(iCustomerID As Integer, iPaymentID As Integer, EMPLOYEE_ID As Integer, ORGANIZATION_ID As Integer, sInvoiceNo As String, yInvoiceDate As Date, yCollectionDate As Date, iInvoicePerID As Integer, sInvoiceAttention As String, sInvoiceTo As String, tInvoiceAddress As String, tInvoiceRemark As String, Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("New CustomerInvoiceInstruction")

    piInvoiceInstID = -1

    ' pbExist is cleared first so it reflects only this call; it becomes True solely on the silent
    ' duplicate path below.
    pbExist = False
    pbSuccess = False

    ' Requires a positive customer ID and an invoice number that is not blank after trimming; both
    ' failures show the same message.
    If iCustomerID > 0 And sInvoiceNo.Trim() <> "" Then

      ' The lookup by invoice number doubles as the duplicate check: a negative result means no
      ' match, while any other value is the existing ID and stays in piInvoiceInstID.
      piInvoiceInstID = 取證(eTable.CUSTOMERINVOICEINSTRUCTION, sInvoiceNo, "", 0, 0, 0, 0, #1/1/2000#)

      If piInvoiceInstID < 0 Then

        piInvoiceInstID = 取下證(eTable.CUSTOMERINVOICEINSTRUCTION, 0, eGetInteger.LEAD_ID)

        Dim E_strBuilder As New System.Text.StringBuilder
        E_strBuilder.Append("INSERT INTO CustomerInvoiceInstruction (InvoiceInstID, CustomerID, PaymentID, EmployeeID, OrganizationID, InvoiceNo, InvoiceDate, CollectionDate, InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, InvoiceRemark) VALUES ")
        E_strBuilder.Append("('" & piInvoiceInstID.ToString & "', ")
        E_strBuilder.Append("'" & iCustomerID.ToString & "', ")
        E_strBuilder.Append("'" & iPaymentID.ToString & "', ")
        E_strBuilder.Append("'" & EMPLOYEE_ID.ToString & "', ")
        E_strBuilder.Append("'" & ORGANIZATION_ID.ToString & "', ")
        E_strBuilder.Append("@InvoiceNo, ")
        E_strBuilder.Append("'" & yInvoiceDate.Date.ToString("yyy-MM-dd") & "', ")
        E_strBuilder.Append("'" & yCollectionDate.Date.ToString("yyy-MM-dd") & "', ")
        E_strBuilder.Append("'" & iInvoicePerID.ToString & "', ")
        E_strBuilder.Append("@InvoiceAttention, ")
        E_strBuilder.Append("@InvoiceTo, ")
        E_strBuilder.Append("@InvoiceAddress, ")
        E_strBuilder.Append("@InvoiceRemark) ")

        Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
        Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
        E_SqlCommand.Parameters.AddWithValue("@InvoiceNo", sInvoiceNo.Trim)
        E_SqlCommand.Parameters.AddWithValue("@InvoiceAttention", sInvoiceAttention.Trim)
        E_SqlCommand.Parameters.AddWithValue("@InvoiceTo", sInvoiceTo.Trim)
        E_SqlCommand.Parameters.AddWithValue("@InvoiceAddress", tInvoiceAddress.Trim)
        E_SqlCommand.Parameters.AddWithValue("@InvoiceRemark", tInvoiceRemark.Trim)
        Try
          E_SqlConnection.Open()
          E_SqlCommand.ExecuteNonQuery()

          pbSuccess = True

        Catch ex As Exception

          ' The key fetched above is discarded on failure, so -1 marks an insert that did not
          ' happen.
          piInvoiceInstID = -1

          Select Case ePopMessage
            Case ePOP.ALL, ePOP.SYSTEM
              MsgBox(ex.Message, , sPopTitle)
            Case ePOP.THROW_EX
              Throw ex
          End Select

          加程式錯誤至文件檔("新客戶發票指示", ex.Message, False)

        Finally
          E_SqlConnection.Close()
        End Try

      Else

        ' With ePOP.NONE a duplicate is signalled only through pbExist; every other mode reports
        ' it in a dialog and leaves pbExist False.
        If ePopMessage = ePOP.NONE Then

          pbExist = True

        Else

          MessageBox.Show(譯整段句子("Invoice No") & " '" & sInvoiceNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

      End If

    Else

      MessageBox.Show(譯整段句子("Invoice No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Rewrites the editable fields of an instruction. CustomerID, OrganizationID and InvoiceNo are
  ''' not in the SET list and cannot change here.
  ''' </summary>
  Public Sub 更客戶發票指示(iInvoiceInstID As Integer, iPaymentID As Integer, EMPLOYEE_ID As Integer, yInvoiceDate As Date, yCollectionDate As Date, iInvoicePerID As Integer, sInvoiceAttention As String, sInvoiceTo As String, tInvoiceAddress As String, tInvoiceRemark As String, Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("Update CustomerInvoiceInstruction")

    pbSuccess = False

    If iInvoiceInstID > 0 Then

      If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

        讀客戶發票指示(iInvoiceInstID)

        ' Edits are allowed only while the instruction is neither printed nor collected. Both
        ' flags are shared fields read after 讀客戶發票指示 runs for this ID, so that call must stay
        ' ahead of this test.
        If Not pbInvoiceInstPrint And Not pbCollectionDone Then

          Dim E_strBuilder As New System.Text.StringBuilder
          E_strBuilder.Append("UPDATE CustomerInvoiceInstruction SET ")
          E_strBuilder.Append("PaymentID='" & iPaymentID.ToString & "', ")
          E_strBuilder.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
          E_strBuilder.Append("InvoiceDate='" & yInvoiceDate.Date.ToString("yyy-MM-dd") & "', ")
          E_strBuilder.Append("CollectionDate='" & yCollectionDate.Date.ToString("yyy-MM-dd") & "', ")
          E_strBuilder.Append("InvoicePerID='" & iInvoicePerID.ToString & "', ")
          E_strBuilder.Append("InvoiceAttention= @InvoiceAttention, ")
          E_strBuilder.Append("InvoiceTo= @InvoiceTo, ")
          E_strBuilder.Append("InvoiceAddress= @InvoiceAddress, ")
          E_strBuilder.Append("InvoiceRemark= @InvoiceRemark ")
          E_strBuilder.Append("WHERE InvoiceInstID=" & iInvoiceInstID.ToString)

          Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
          Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
          E_SqlCommand.Parameters.AddWithValue("@InvoiceAttention", sInvoiceAttention.Trim)
          E_SqlCommand.Parameters.AddWithValue("@InvoiceTo", sInvoiceTo.Trim)
          E_SqlCommand.Parameters.AddWithValue("@InvoiceAddress", tInvoiceAddress.Trim)
          E_SqlCommand.Parameters.AddWithValue("@InvoiceRemark", tInvoiceRemark.Trim)
          Try
            E_SqlConnection.Open()
            E_SqlCommand.ExecuteNonQuery()

            pbSuccess = True

          Catch ex As Exception

            Select Case ePopMessage
              Case ePOP.ALL, ePOP.SYSTEM
                MsgBox(ex.Message, , sPopTitle)
              Case ePOP.THROW_EX
                Throw ex
            End Select

            加程式錯誤至文件檔("更客戶發票指示", ex.Message, False)

          Finally
            E_SqlConnection.Close()
          End Try

        Else

          MessageBox.Show(譯整段句子("Customer Invoice") & " had issued or collected. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

      Else

        MessageBox.Show("InvoiceInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

      End If

    Else

      MessageBox.Show("InvoiceInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Changes only the attention line. The lock here checks only the printed flag, so an instruction
  ''' that is collected but not printed can still have its attention changed.
  ''' </summary>
  Public Sub 更客戶發票指示_收件人(iInvoiceInstID As Integer, sInvoiceAttention As String, Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("Update CustomerInvoiceInstruction Attention")

    pbSuccess = False

    If iInvoiceInstID > 0 Then

      If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

        讀客戶發票指示(iInvoiceInstID)

        ' As above, pbInvoiceInstPrint is read after 讀客戶發票指示 for this ID; the order of the two
        ' steps matters.
        If Not pbInvoiceInstPrint Then

          Dim E_strBuilder As New System.Text.StringBuilder
          E_strBuilder.Append("UPDATE CustomerInvoiceInstruction SET ")
          E_strBuilder.Append("InvoiceAttention= @InvoiceAttention ")
          E_strBuilder.Append("WHERE InvoiceInstID=" & iInvoiceInstID.ToString)

          Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
          Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
          E_SqlCommand.Parameters.AddWithValue("@InvoiceAttention", sInvoiceAttention.Trim)
          Try
            E_SqlConnection.Open()
            E_SqlCommand.ExecuteNonQuery()

            pbSuccess = True

          Catch ex As Exception

            Select Case ePopMessage
              Case ePOP.ALL, ePOP.SYSTEM
                MsgBox(ex.Message, , sPopTitle)
              Case ePOP.THROW_EX
                Throw ex
            End Select

            加程式錯誤至文件檔("更客戶發票指示_收件人", ex.Message, False)

          Finally
            E_SqlConnection.Close()
          End Try

        Else

          MessageBox.Show(譯整段句子("Customer Invoice") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

      Else

        MessageBox.Show("InvoiceInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

      End If

    Else

      MessageBox.Show("InvoiceInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

  ''' <summary>
  ''' Sets or clears the printed flag. No lock is checked, so clearing the flag through this routine
  ''' makes the instruction editable again by the two update routines above.
  ''' </summary>
  Public Sub 更客戶發票指示_已列印(iInvoiceInstID As Integer, bInvoiceInstPrint As Boolean, Optional ePopMessage As ePOP = ePOP.ALL)

    sPopTitle = 譯句子("Update CustomerInvoiceInstruction Printed")

    pbSuccess = False

    If iInvoiceInstID > 0 Then

      If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then

        Dim E_strBuilder As New System.Text.StringBuilder
        ' fxBoolToBit supplies the value written to the InvoiceInstPrint column for the Boolean
        ' argument.
        E_strBuilder.Append("UPDATE CustomerInvoiceInstruction SET InvoiceInstPrint='" & fxBoolToBit(bInvoiceInstPrint) & "' ")
        E_strBuilder.Append("WHERE InvoiceInstID=" & iInvoiceInstID.ToString)

        Dim E_SqlConnection As New SqlConnection(fxGetEagleString)
        Dim E_SqlCommand As New SqlCommand(E_strBuilder.ToString, E_SqlConnection)
        Try
          E_SqlConnection.Open()
          E_SqlCommand.ExecuteNonQuery()

          pbSuccess = True

        Catch ex As Exception

          Select Case ePopMessage
            Case ePOP.ALL, ePOP.SYSTEM
              MsgBox(ex.Message, , sPopTitle)
            Case ePOP.THROW_EX
              Throw ex
          End Select

          加程式錯誤至文件檔("更客戶發票指示_已列印", ex.Message, False)

        Finally
          E_SqlConnection.Close()
        End Try

      Else

        MessageBox.Show("InvoiceInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

      End If

    Else

      MessageBox.Show("InvoiceInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End If

  End Sub

#End Region

End Class
