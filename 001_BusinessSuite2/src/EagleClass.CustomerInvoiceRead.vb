' Reads and removes customer invoice data in SQL Server through ADO.NET, keeping results in the
' class's shared fields or returning totals. Each method opens its own connection, builds its SQL
' by concatenating the arguments, and closes the connection in Finally. The delete routine depends
' on the two readers, called in order: 讀客戶發票 fills piInvoiceInstID and piDeliveryID, and 讀客戶發票指示
' then uses piInvoiceInstID to fill pbInvoiceInstPrint. The sum and lookup functions return 0,
' False, an empty string or a fixed date on no rows, NULL or failure, so callers cannot tell a
' failed query from a genuine empty result.
Imports System.Data.SqlClient
Imports System.Text
Partial Public Class EagleClass

    ''' <summary>
    ''' Deletes one CustomerInvoice row and sets its delivery order back to not invoiced. pbSuccess
    ''' becomes True only after the batch executes. ePopMessage decides whether a database error is
    ''' shown, rethrown or only logged.
    ''' </summary>
    Public Sub 刪客戶發票_標產品交貨_已發票及解決(ByVal iInvoiceID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection
        Dim sbInvoice As StringBuilder

        sPopTitle = 譯句子("Correct CustomerInvoice")
        ' Cleared first so that every early Exit Sub leaves pbSuccess False.
        pbSuccess = False
        ' Negative IDs are rejected here too, even though the message mentions only zero.
        If iInvoiceID <= 0 Then
            MessageBox.Show("InvoiceID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Only an invoice that 查存在 confirms is read further; a missing ID stops with an error box.
        If Not 查存在(eTable.CUSTOMERINVOICE, iInvoiceID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            MessageBox.Show("InvoiceID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        讀客戶發票(iInvoiceID)
        讀客戶發票指示(piInvoiceInstID)
        ' pbInvoiceInstPrint comes from the instruction read just above, so an invoice whose
        ' instruction is marked printed cannot be deleted.
        If pbInvoiceInstPrint Then
            MessageBox.Show(譯整段句子("Customer Invoice") & " had issued. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The UPDATE and the DELETE are sent together as one command text, so both run in a single
        ' ExecuteNonQuery round trip.
        sbInvoice = New StringBuilder
        sbInvoice.Append("UPDATE DeliveryOrder SET ")

        '已發票時之變數
        If 查是否_依證(eTable.DELIVERYORDER, piDeliveryID, 0, eGetBoolean.TO_CREDIT) Then
            ' VarianceClear is reset only when 查是否_依證 returns True for this delivery with
            ' TO_CREDIT; otherwise only InvoiceDone is changed.
            sbInvoice.Append("VarianceClear='0', ")
        End If
        sbInvoice.Append("InvoiceDone='0' ")
        ' piDeliveryID was set by 讀客戶發票 above. The trailing space keeps the following DELETE apart
        ' from this WHERE clause.
        sbInvoice.Append("WHERE DeliveryID=" & piDeliveryID.ToString & " ")

        sbInvoice.Append("DELETE FROM CustomerInvoice ")
        sbInvoice.Append("WHERE InvoiceID=" & iInvoiceID.ToString)

        sqlConnection = New SqlConnection(fxGetEagleString)
        sqlCommand = New SqlCommand(sbInvoice.ToString, sqlConnection)
        Try
            sqlConnection.Open()
            sqlCommand.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' ALL and SYSTEM show the error, and THROW_EX rethrows before the log line, so that
            ' case is not logged. Any other value stays silent but is logged. In every case
            ' pbSuccess stays False.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪客戶發票_標產品交貨_已發票及解決", ex.Message, False)
        Finally
            sqlConnection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Loads one CustomerInvoiceInstruction row into the shared invoice fields and sets pbDataRead
    ''' only when the row is found.
    ''' </summary>
    Public Sub 讀客戶發票指示(ByVal iInvoiceInstID As Integer)
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim rInvoiceInst As SqlDataReader
        Dim eagle As String

        ' Defaults are assigned first, so a missing row leaves PaymentID at -1, both dates at
        ' Today, the amounts at 0 and the strings empty. A failed read can also leave these
        ' defaults in place.
        piCustomerID = 0 : piPaymentID = -1
        psInvoiceNo = "" : pyInvoiceDate = Today : pyCollectionDate = Today
        pmInvoiceInstAmount = 0 : pmInvoiceInstReceived = 0
        piInvoicePerID = 0
        psInvoiceAttention = "" : psInvoiceTo = "" : ptInvoiceAddress = "" : ptInvoiceRemark = ""
        pbInvoiceInstPrint = False : pbCollectionDone = False
        pbDataRead = False
        eagle = "SELECT CustomerID, PaymentID, InvoiceNo, " _
                     & "InvoiceDate, CollectionDate, " _
                     & "InvoiceInstAmount, InvoiceInstReceived, " _
                     & "InvoicePerID, InvoiceAttention, InvoiceTo, InvoiceAddress, InvoiceRemark, " _
                     & "InvoiceInstPrint, CollectionDone " _
                     & "FROM CustomerInvoiceInstruction " _
                     & "WHERE InvoiceInstID >0 AND InvoiceInstID=" & iInvoiceInstID.ToString
        sqlCommand = New SqlCommand(eagle, sqlConnection)
        Try
            sqlConnection.Open()
            rInvoiceInst = sqlCommand.ExecuteReader()
            ' Columns are read by position, so the order must match the SELECT list. A NULL in any
            ' column makes its Get call throw, which is caught below; fields assigned before that
            ' column keep their new values and pbDataRead stays False.
            If rInvoiceInst.Read Then
                With rInvoiceInst
                    piCustomerID = .GetInt32(0)
                    piPaymentID = .GetInt32(1)
                    psInvoiceNo = .GetString(2)
                    pyInvoiceDate = .GetDateTime(3)
                    pyCollectionDate = .GetDateTime(4)
                    pmInvoiceInstAmount = .GetDecimal(5)
                    pmInvoiceInstReceived = .GetDecimal(6)
                    piInvoicePerID = .GetInt32(7)
                    psInvoiceAttention = .GetString(8)
                    psInvoiceTo = .GetString(9)
                    ptInvoiceAddress = .GetString(10)
                    ptInvoiceRemark = .GetString(11)
                    pbInvoiceInstPrint = .GetBoolean(12)
                    pbCollectionDone = .GetBoolean(13)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Read Customer Invoice"))
        Finally
            sqlConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the instruction ID, delivery ID and discount sum of one customer invoice into shared
    ''' fields. The delete routine relies on these fields.
    ''' </summary>
    Public Sub 讀客戶發票(ByVal iInvoiceID As Integer)
        Dim sqlCommand As SqlCommand
        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim rCustomerInvoice As SqlDataReader
        Dim eagle As String

        ' Reset before the query so that a missing invoice gives 0 IDs. pbDataRead is the same
        ' flag that 讀客戶發票指示 sets, so a later call overwrites it.
        piInvoiceInstID = 0 : piDeliveryID = 0
        pmInvoiceDiscountSum = 0
        pbDataRead = False
        eagle = "SELECT InvoiceInstID, DeliveryID, InvoiceDiscountSum " _
                     & "FROM CustomerInvoice " _
                     & "WHERE InvoiceID >0 AND InvoiceID=" & iInvoiceID.ToString
        sqlCommand = New SqlCommand(eagle, sqlConnection)
        Try
            sqlConnection.Open()
            rCustomerInvoice = sqlCommand.ExecuteReader()
            If rCustomerInvoice.Read Then
                With rCustomerInvoice
                    piInvoiceInstID = .GetInt32(0)
                    piDeliveryID = .GetInt32(1)
                    pmInvoiceDiscountSum = .GetDecimal(2)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Read Invoice Item"))
        Finally
            sqlConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the earliest ToTransactDate in vInstalment_Transact for the instruction, with the
    ''' time part dropped. It also stores the query in the shared selEagle field.
    ''' </summary>
    Public Function 取客戶發票指示_最早收款日(ByVal iInvoiceInstID As Integer) As Date

        selEagle = "SELECT min(ToTransactDate) FROM vInstalment_Transact WHERE InvoiceInstID=" & iInvoiceInstID.ToString
        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim sqlCommand As New SqlCommand(selEagle, sqlConnection)
        Dim rEagle As SqlDataReader
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                ' MIN over no rows still returns one row holding NULL, so this branch and the
                ' no-row and error branches all return the same fixed date, 2078-12-31.
                If rEagle.IsDBNull(0) Then
                    Return New Date(2078, 12, 31)
                Else
                    Return rEagle.GetDateTime(0).Date
                End If
            Else
                Return New Date(2078, 12, 31)
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Get Earliest Collection Date"))
            Return New Date(2078, 12, 31)
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct invoice numbers that match the customer, organization and collection-done
    ''' flag, with CollectionDate on or before the given date, joined by single spaces.
    ''' </summary>
    Public Function 取客戶發票號碼(ByVal iCustomerID As Integer, ByVal iInvoiceInstID As Integer, _
        ByVal ORGANIZATION_ID As Integer, ByVal yCollectionDate As Date, ByVal bCollectionDone As Boolean) As String
        Dim eagle As String
        Dim adapterEagle As SqlDataAdapter
        Dim dsEagle As DataSet
        Dim row As DataRow
        Dim invoiceList As String = ""
        Dim strInstallmentID As String

        ' 0 means no instruction filter. For example, 7 adds " AND InvoiceInstID =7" and narrows
        ' the match to that instruction.
        If iInvoiceInstID = 0 Then
            strInstallmentID = ""
        Else
            strInstallmentID = " AND InvoiceInstID =" & iInvoiceInstID.ToString
        End If
        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        eagle = "SELECT DISTINCT InvoiceNo FROM CustomerInvoiceInstruction " _
                    & "WHERE CollectionDone='" & fxBoolToBit(bCollectionDone) _
                    & "' AND CustomerID=" & iCustomerID.ToString _
                    & " AND CollectionDate<='" & yCollectionDate.Date.ToString("yyy-MM-dd") _
                    & "'  AND OrganizationID=" & ORGANIZATION_ID.ToString _
                    & strInstallmentID

        adapterEagle = New SqlDataAdapter(eagle, sqlConnection)
        dsEagle = New DataSet
        Try
            adapterEagle.Fill(dsEagle, "dtInvoiceNo")
            For Each row In dsEagle.Tables("dtInvoiceNo").Rows
                ' Each number is followed by a space and Trim removes the last one. For example,
                ' rows A1 and B2 give "A1 B2"; no rows give "".
                invoiceList = invoiceList & CStr(row("InvoiceNo")) & " "
            Next
            Return Trim(invoiceList)
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Get Invoice No"))
            Return ""
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Adds up InvoiceDiscountSum over every CustomerInvoice under the instruction. No invoices
    ''' give a NULL sum, which is returned as 0.
    ''' </summary>
    Public Function 算客戶發票指示_稅後小總額(ByVal iInvoiceInstID As Integer) As Decimal

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim eagle As String = _
            "SELECT sum(InvoiceDiscountSum) AS InvoiceInstDiscountSum " _
                & "FROM CustomerInvoice " _
                & "WHERE InvoiceInstID=" & iInvoiceInstID.ToString
        Dim sqlCommand As New SqlCommand(eagle, sqlConnection)
        Dim rInvoiceInst As SqlDataReader
        Try
            sqlConnection.Open()
            rInvoiceInst = sqlCommand.ExecuteReader()
            If rInvoiceInst.Read Then
                If rInvoiceInst.IsDBNull(0) Then
                    Return 0
                Else
                    Return rInvoiceInst.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Calculate Customer Invoice Grand Total"))
            Return 0
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Totals the amounts received for an instruction in the currency given by iInstCurrencyID,
    ''' working row by row over vInstalment_Transact.
    ''' </summary>
    Public Function 算客戶發票指示_指示貨幣_已收款額(ByVal iInvoiceInstID As Integer, _
                ByVal iInstCurrencyID As Integer) As Decimal
        Dim eagle As String
        Dim adapterEagle As SqlDataAdapter
        Dim dsEagle As DataSet
        Dim rowEagle As DataRow
        Dim received As Decimal

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        eagle = "SELECT ToTransactDate, ToCurID, SystemCredit, TransactCredit " _
                    & "FROM vInstalment_Transact " _
                    & "WHERE InvoiceInstID=" & iInvoiceInstID.ToString
        adapterEagle = New SqlDataAdapter(eagle, sqlConnection)
        dsEagle = New DataSet
        received = 0
        Try
            adapterEagle.Fill(dsEagle, "dtInstalment_Transact")
            For Each rowEagle In dsEagle.Tables("dtInstalment_Transact").Rows
                ' A row already in the target currency adds its TransactCredit directly. Any other
                ' row adds what 算日期之貨幣兌換 returns for its currency, SystemCredit, the target
                ' currency and its ToTransactDate.
                If iInstCurrencyID = CInt(rowEagle("ToCurID")) Then
                    received = received + CDec(rowEagle("TransactCredit"))
                Else
                    received = received + 算日期之貨幣兌換(CInt(rowEagle("ToCurID")), _
                        CDec(rowEagle("SystemCredit")), iInstCurrencyID, CDate(rowEagle("ToTransactDate")))
                End If
            Next
            Return received
        Catch ex As Exception
            ' Errors show no message, and a failure partway through the loop returns 0 instead of
            ' a partial total.
            Return 0
        Finally
            sqlConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sums InvoiceInstAmount over the matching instructions, using the same filters as 取客戶發票號碼:
    ''' collection-done flag, customer, organization, CollectionDate on or before the date, and an
    ''' optional instruction.
    ''' </summary>
    Public Function 算客戶發票指示_收款日_稅後總額(ByVal iCustomerID As Integer, _
        ByVal iInvoiceInstID As Integer, _
        ByVal ORGANIZATION_ID As Integer, ByVal yCollectionDate As Date, ByVal bCollectionDone As Boolean) As Decimal
        Dim eagle As String
        Dim strInstallmentID As String

        If iInvoiceInstID = 0 Then
            strInstallmentID = ""
        Else
            strInstallmentID = " AND InvoiceInstID =" & iInvoiceInstID.ToString
        End If
        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        eagle = "SELECT sum(InvoiceInstAmount) AS TotalInvoiceAmount FROM CustomerInvoiceInstruction " _
                    & "WHERE CollectionDone='" & fxBoolToBit(bCollectionDone) _
                    & "' AND CustomerID=" & iCustomerID.ToString _
                    & " AND CollectionDate<='" & yCollectionDate.Date.ToString("yyy-MM-dd") _
                    & "'  AND OrganizationID=" & ORGANIZATION_ID _
                    & strInstallmentID

        Dim sqlCommand As New SqlCommand(eagle, sqlConnection)
        Dim rEagle As SqlDataReader
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                ' SUM over no matching rows returns NULL, so that case reports 0 just as a query
                ' error does.
                If rEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return rEagle.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Calculate Grand Total by Collection Date"))
            Return 0
        Finally
            sqlConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sums the unpaid part of each matching instruction, using the same filters as the two methods
    ''' above.
    ''' </summary>
    Public Function 算客戶發票指示_收款日_總餘額(ByVal iCustomerID As Integer, _
       ByVal iInvoiceInstID As Integer, _
       ByVal ORGANIZATION_ID As Integer, ByVal yCollectionDate As Date, ByVal bCollectionDone As Boolean) As Decimal

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim sqlCommand As SqlCommand
        Dim rEagle As SqlDataReader
        Dim eagle As String
        Dim strInstallmentID As String

        If iInvoiceInstID = 0 Then
            strInstallmentID = ""
        Else
            strInstallmentID = " AND InvoiceInstID =" & iInvoiceInstID.ToString
        End If

        ' The difference is taken per row before summing. For example, rows of 1000 with 400
        ' received and 500 with 0 received give 600 + 500 = 1100.
        eagle = "SELECT sum(InvoiceInstAmount - InvoiceInstReceived)" _
                    & " AS InvoiceInstBalance" _
                    & " FROM CustomerInvoiceInstruction" _
                    & " WHERE CollectionDone='" & fxBoolToBit(bCollectionDone) _
                    & "' AND CustomerID=" & iCustomerID.ToString _
                    & " AND CollectionDate<='" & yCollectionDate.Date.ToString("yyy-MM-dd") _
                    & "'  AND OrganizationID=" & ORGANIZATION_ID _
                    & strInstallmentID

        sqlCommand = New SqlCommand(eagle, sqlConnection)
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                If rEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return rEagle.GetDecimal(0)
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Calculate Invoice Balance by Collection Date"))
            Return 0
        Finally
            sqlConnection.Close()
        End Try

    End Function

    ''' <summary>
    ''' Totals the debits for instructions with the given printed and collection-done flags,
    ''' expressed in the currency given by iInstCurrencyID.
    ''' </summary>
    Public Function 算客戶發票指示_指示貨幣_收款日_攤付已使用(ByVal iCustomerID As Integer, _
        ByVal iInvoiceInstID As Integer, _
        ByVal ORGANIZATION_ID As Integer, ByVal yCollectionDate As Date, ByVal bInvoiceInstPrint As Boolean, _
        ByVal bCollectionDone As Boolean, _
        ByVal iInstCurrencyID As Integer) As Decimal
        Dim eagle As String
        Dim adapterEagle As SqlDataAdapter
        Dim dsEagle As DataSet
        Dim rowEagle As DataRow
        Dim usage As Decimal

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        ' With no instruction ID, it matches by customer, InvoiceOrgID and CollectionDate on or
        ' before the date, over any instruction. With an ID, it ignores the customer, organization
        ' and date arguments. Both forms require OrderInstID >0.
        If iInvoiceInstID = 0 Then
            eagle = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit " _
                        & "FROM vInstalment_Transact " _
                        & "WHERE OrderInstID >0 AND InvoiceInstPrint='" & fxBoolToBit(bInvoiceInstPrint) _
                        & "' AND CollectionDone='" & fxBoolToBit(bCollectionDone) _
                        & "' AND CustomerID=" & iCustomerID.ToString _
                               & " AND CollectionDate<='" & yCollectionDate.Date.ToString("yyy-MM-dd") _
                               & "'  AND InvoiceOrgID=" & ORGANIZATION_ID _
                               & " AND InvoiceInstID >0"
        Else
            eagle = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit " _
                        & "FROM vInstalment_Transact " _
                        & "WHERE OrderInstID >0 AND InvoiceInstPrint='" & fxBoolToBit(bInvoiceInstPrint) _
                        & "' AND CollectionDone='" & fxBoolToBit(bCollectionDone) _
                        & "' AND InvoiceInstID =" & iInvoiceInstID.ToString
        End If

        adapterEagle = New SqlDataAdapter(eagle, sqlConnection)
        dsEagle = New DataSet
        usage = 0
        Try
            adapterEagle.Fill(dsEagle, "dtInstalment_Transact")
            For Each rowEagle In dsEagle.Tables("dtInstalment_Transact").Rows
                ' Works as in the received-amount method, but on the debit columns: TransactDebit
                ' for the same currency, otherwise the converted SystemDebit.
                If iInstCurrencyID = CInt(rowEagle("ToCurID")) Then
                    usage = usage + CDec(rowEagle("TransactDebit"))
                Else
                    usage = usage + 算日期之貨幣兌換(CInt(rowEagle("ToCurID")), _
                        CDec(rowEagle("SystemDebit")), iInstCurrencyID, CDate(rowEagle("ToTransactDate")))
                End If
            Next
            Return usage
        Catch ex As Exception
            Return 0
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums TransactCredit on rows with no debit for the instruction, in whatever currency each row
    ''' holds. When no rows match, the NULL sum makes GetDecimal throw and the Catch returns 0
    ''' without a message.
    ''' </summary>
    Public Function 算客戶發票指示_總押金_不分貨幣(ByVal iInvoiceInstID As Integer) As Decimal

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        selEagle = "SELECT sum(TransactCredit) FROM vCustomerOrder_Instalment " _
                    & "WHERE TransactDebit =0 AND InvoiceInstID=" & iInvoiceInstID.ToString
        Dim sqlCommand As New SqlCommand(selEagle, sqlConnection)
        Dim rEagle As SqlDataReader
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                Return rEagle.GetDecimal(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums TransactDebit for the instruction, filtered by the printed and collection-done flags,
    ''' with no currency handling. A NULL sum ends in the silent Catch and returns 0.
    ''' </summary>
    Public Function 算客戶發票指示_使用押金_不分貨幣(ByVal iInvoiceInstID As Integer _
                , ByVal bInvoiceInstPrint As Boolean, ByVal bCollectionDone As Boolean) As Decimal

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim sqlCommand As SqlCommand
        Dim rEagle As SqlDataReader
        With Me
            .selEagle = "SELECT sum(TransactDebit) FROM vInstalment_Transact" _
               & " WHERE OrderInstID >0 AND InvoiceInstPrint='" & fxBoolToBit(bInvoiceInstPrint) _
               & "' AND CollectionDone='" & fxBoolToBit(bCollectionDone) _
               & "' AND InvoiceInstID =" & iInvoiceInstID.ToString
        End With
        sqlCommand = New SqlCommand(selEagle, sqlConnection)
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                Return rEagle.GetDecimal(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' True when any delivery under this invoicing customer and order instruction already has
    ''' InvoiceDone=1. TOP 1 is enough because only existence matters, and an error returns False.
    ''' </summary>
    Public Function 查客戶發票_含已發票_客戶訂單指示(ByVal iInvoiceCusID As Integer, ByVal iOrderInstID As Integer) As Boolean

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim eagle As String = "SELECT TOP 1 DeliveryID" _
                                & " FROM vDeliveryOrder_Value" _
                                & " WHERE InvoiceDone=1" _
                                & " AND InvoiceCusID=" & iInvoiceCusID.ToString _
                                & " AND OrderInstID=" & iOrderInstID.ToString
        Dim sqlCommand As New SqlCommand(eagle, sqlConnection)
        Dim rEagle As SqlDataReader
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Check Customer Invoice contain Customer Order"))
            Return False
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same existence test as above, keyed by delivery instruction instead of order instruction.
    ''' </summary>
    Public Function 查客戶發票_含已發票_產品交貨指示(ByVal iInvoiceCusID As Integer, ByVal iDeliveryInstID As Integer) As Boolean

        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        Dim eagle As String = "SELECT TOP 1 DeliveryID" _
                                & " FROM vDeliveryOrder_Value" _
                                & " WHERE InvoiceDone=1" _
                                & " AND InvoiceCusID=" & iInvoiceCusID.ToString _
                                & " AND DeliveryInstID=" & iDeliveryInstID.ToString
        Dim sqlCommand As New SqlCommand(eagle, sqlConnection)
        Dim rEagle As SqlDataReader
        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Check Customer Invoice contain Delivery Order"))
            Return False
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <returns>True: 交貨單資料</returns>
    Public Function 查客戶發票_可發票(ByVal iDeliveryID As Integer) As Boolean
        ' Only reset here; this method does not set pbDataRead to True.
        pbDataRead = False
        Dim sqlConnection As SqlConnection = New SqlConnection(fxGetEagleString)
        ' A delivery passes when it does not require the order instruction to be cleared first, or
        ' when it requires it and OrderInstClear is 1. A missing DeliveryID also returns False.
        selEagle = "SELECT TOP 1 DeliveryID" _
                                & " FROM vDeliveryOrder_Value" _
                                & " WHERE ((InvoiceAfterInstClear=1 AND OrderInstClear=1) " _
                                & "OR InvoiceAfterInstClear=0)" _
                                & " AND DeliveryID=" & iDeliveryID.ToString
        Dim sqlCommand As New SqlCommand(selEagle, sqlConnection)
        Dim rEagle As SqlDataReader


        Try
            sqlConnection.Open()
            rEagle = sqlCommand.ExecuteReader()
            If rEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message,, 譯句子("Check Delivery Order can Invoice"))
            Return False
        Finally
            sqlConnection.Close()
        End Try
    End Function

    ''' <returns>False:沒有資料   True:有資料</returns>
    Public Function 查客戶發票指示_有押金餘額(ByVal iInvoiceInstID As Integer _
                , ByVal bInvoiceInstPrint As Boolean, ByVal bCollectionDone As Boolean) As Boolean
        Dim deposit, balance As Decimal

        ' The deposit is taken without the flag filters, while the usage is filtered by both
        ' flags. For example, a deposit of 500 with 200 used gives 300 and True; with 500 used it
        ' gives 0 and False.
        deposit = 算客戶發票指示_總押金_不分貨幣(iInvoiceInstID)
        balance = deposit - 算客戶發票指示_使用押金_不分貨幣(iInvoiceInstID, bInvoiceInstPrint, bCollectionDone)
        If balance > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
