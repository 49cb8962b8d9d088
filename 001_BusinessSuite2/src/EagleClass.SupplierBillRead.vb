' Reads, totals and deletes supplier bills and their bill instructions in SQL Server for the
' partial EagleClass. The two read methods copy a row's columns into class-level p-prefixed fields
' and set pbDataRead, so callers read those fields after the call; the delete method calls the
' bill reader itself to learn which material receipt to reopen. Each query method builds its SQL
' text per call, opens its own connection, and falls back to Decimal.Zero, an empty string, False
' or a fixed late date when no value comes back or an error is caught. Several totals share one
' filter: supplier, organization, payment date on or before a given day and a done flag, plus an
' optional instruction where 0 means every instruction.
Imports System.Data.SqlClient

Partial Public Class EagleClass

    ''' <summary>
    ''' Deletes one supplier bill and marks its material receipt as not billed. Both statements go
    ''' to the server as a single batch, so they succeed or fail as one command call. pbSuccess
    ''' reports the outcome. ePopMessage decides whether a database error is shown, rethrown or only
    ''' logged.
    ''' </summary>
    Public Sub 刪供應商帳單_標材料接收_已帳單及處理(ByVal iBillID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim cmdEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim strBuilder As New System.Text.StringBuilder

        ' sPopTitle is a class field, so every message box raised below, including the early
        ' rejections, uses this title.
        sPopTitle = 譯句子("Correct SupplierBill")
        pbSuccess = False
        If iBillID > 0 Then
            ' Guard chain: the id must be positive, the bill row must exist, and nothing may be
            ' paid yet on the instruction the bill belongs to. Each failing guard shows its own
            ' error and leaves pbSuccess False.
            If 查存在(eTable.SUPPLIERBILL, iBillID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' Any nonzero paid amount blocks the delete, including a partial payment, because
                ' the instruction total would no longer match its bills.
                If 取數值_依證(eTable.SUPPLIERBILLINSTRUCTION, eGetDecimal.INST_PAID, eByInteger.BILL_ID, iBillID) = 0 Then
                    讀供應商帳單(iBillID)

                    ' piReceiveID was filled by 讀供應商帳單 on the line above; the bill must be read
                    ' before its row is deleted, or the receipt id would be lost.
                    strBuilder.Append("UPDATE MaterialReceive SET ")
                    ' DiscrepancyClear is reset only for receipts flagged TO_DEBIT; other receipts
                    ' keep their current discrepancy state and only lose BillDone.
                    If 查是否_依證(eTable.MATERIALRECEIVE, piReceiveID, 0, eGetBoolean.TO_DEBIT) Then
                        strBuilder.Append("DiscrepancyClear='0', ")
                    End If
                    strBuilder.Append("BillDone='0' ")
                    strBuilder.Append("WHERE ReceiveID=" & piReceiveID.ToString & " ")
                    ' The DELETE is appended to the same command text after the UPDATE; the
                    ' trailing space on the previous fragment keeps the two statements apart.
                    strBuilder.Append("DELETE FROM SupplierBill ")
                    strBuilder.Append("WHERE BillID=" & iBillID.ToString)

                    conEagle = New SqlConnection(fxGetEagleString())
                    cmdEagle = New SqlCommand(strBuilder.ToString, conEagle)
                    Try
                        conEagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        ' Set only after ExecuteNonQuery returns, so any exception leaves
                        ' pbSuccess False.
                        pbSuccess = True
                    Catch ex As Exception
                        ' ALL and SYSTEM show the error; THROW_EX rethrows before the log line
                        ' below runs; any other ePOP value logs the error without showing it.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("刪供應商帳單_標材料接收_已帳單及處理", ex.Message, False)
                    Finally
                        ' Runs on success, on a caught error and on a rethrow, so the connection
                        ' is released on every path.
                        conEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Supplier Bill") & " payment had started. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("BillID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BillID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Loads one bill instruction into the shared p-prefixed fields. Callers check pbDataRead to
    ''' tell a loaded row from the defaults.
    ''' </summary>
    Public Sub 讀供應商帳單指示(ByVal iBillInstID As Integer)
        Dim cmdEagle As SqlCommand
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader
        Dim selBill As String

        ' Every field is reset first, so when no row matches, callers see these defaults rather
        ' than values left from an earlier read. piPaymentID defaults to -1, not 0.
        piSupplierID = 0
        piPaymentID = -1
        psBillNo = ""
        psDebitNo = ""
        pyBillDate = Today
        pyPaymentDate = Today
        piDebitPerID = 0
        psDebitAttention = ""
        psDebitTo = ""
        ptDebitAddress = ""
        pmBillInstAmount = Decimal.Zero
        pmBillInstPaid = Decimal.Zero
        ptBillRemark = ""
        pbBillPaymentDone = False
        pbDebitInstPrint = False
        pbDataRead = False
        ' BillInstID >0 makes an id of 0 or below return no row, which leaves the defaults and
        ' pbDataRead False.
        selBill = "SELECT SupplierID, PaymentID, BillNo, DebitNo, BillDate, PaymentDate, DebitPerID, DebitAttention, DebitTo, DebitAddress, BillInstAmount, BillInstPaid, BillRemark, BillPaymentDone, DebitInstPrint " _
                & "FROM SupplierBillInstruction " _
                & "WHERE BillInstID >0 AND BillInstID=" & iBillInstID.ToString
        cmdEagle = New SqlCommand(selBill, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                With drEagle
                    ' Ordinals follow the SELECT column order; adding or reordering a column in
                    ' the query means renumbering these reads.
                    piSupplierID = .GetInt32(0)
                    piPaymentID = .GetInt32(1)
                    psBillNo = .GetString(2)
                    psDebitNo = .GetString(3)
                    pyBillDate = .GetDateTime(4)
                    pyPaymentDate = .GetDateTime(5)
                    piDebitPerID = .GetInt32(6)
                    psDebitAttention = .GetString(7)
                    psDebitTo = .GetString(8)
                    ptDebitAddress = .GetString(9)
                    pmBillInstAmount = .GetDecimal(10)
                    pmBillInstPaid = .GetDecimal(11)
                    ptBillRemark = .GetString(12)
                    pbBillPaymentDone = .GetBoolean(13)
                    pbDebitInstPrint = .GetBoolean(14)
                End With
                ' Set only after all fifteen fields are assigned. If a read throws partway
                ' through, the earlier fields keep their new values while pbDataRead stays False.
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Supplier Bill"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads a bill's instruction id, receipt id and discounted sum into shared fields; the delete
    ''' method depends on piReceiveID from here.
    ''' </summary>
    Public Sub 讀供應商帳單(ByVal iBillID As Integer)
        Dim cmdEagle As SqlCommand
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader
        Dim selBill As String

        piBillInstID = 0
        piReceiveID = 0
        pmBillDiscountSum = Decimal.Zero
        pbDataRead = False
        selBill = "SELECT BillInstID, ReceiveID, BillDiscountSum " _
                & "FROM SupplierBill " _
                & "WHERE BillID=" & iBillID.ToString
        cmdEagle = New SqlCommand(selBill, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                With drEagle
                    piBillInstID = .GetInt32(0)
                    piReceiveID = .GetInt32(1)
                    pmBillDiscountSum = .GetDecimal(2)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Supplier Bill"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    '付費日之內較早付了款項，就可以付費，減少未拆分貨款之情況
    Public Function 取供應商帳單指示_最早付款日(ByVal iBillInstID As Integer) As Date
        ' selEagle is not declared locally; it is a class-level field that other methods in this
        ' class also overwrite.
        selEagle = "SELECT min(FromTransactDate) " _
                 & "FROM vInstalment_Transact " _
                 & "WHERE BillInstID=" & iBillInstID.ToString
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim drEagle As SqlDataReader
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                ' MIN over no matching rows still returns one row holding NULL, which is the usual
                ' way to reach the fixed late date. .Date drops the time part of a real value.
                If drEagle.IsDBNull(0) Then
                    Return #12/31/2078#
                Else
                    Return drEagle.GetDateTime(0).Date
                End If
            Else
                Return #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Payment Date"))
            Return #12/31/2078#
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Joins the distinct bill numbers that match the filter into one space-separated string. For
    ''' example, rows A1 and B2 give "A1 B2 ", which Trim turns into "A1 B2"; no rows give "".
    ''' </summary>
    Public Function 取供應商帳單號碼(ByVal iSupplierID As Integer, ByVal iBillInstID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yPaymentDate As Date, ByVal bBillPaymentDone As Boolean) As String
        Dim selBill, strBillNo, sBillInstID As String
        Dim dtaEagle As SqlDataAdapter
        Dim dtsBillNo As DataSet
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim drBillNo As DataRow

        strBillNo = ""
        ' An instruction id of 0 drops the instruction filter, so the list covers every
        ' instruction of the supplier up to the payment date.
        If iBillInstID = 0 Then
            sBillInstID = ""
        Else
            sBillInstID = " AND BillInstID =" & iBillInstID.ToString
        End If
        ' This filter writes the done flag as an unquoted 1 or 0, while the totals below pass
        ' fxBoolToBit's value inside quotes.
        selBill = "SELECT DISTINCT BillNo FROM vSupplierBill_MaterialReceive " _
                & "WHERE BillPaymentDone=" & If(bBillPaymentDone, "1", "0") & " AND SupplierID=" & iSupplierID.ToString _
                & " AND PaymentDate<='" & yPaymentDate.Date.ToString("yyy-MM-dd") & "' " _
                & " AND OrganizationID=" & ORGANIZATION_ID.ToString & sBillInstID
        dtaEagle = New SqlDataAdapter(selBill, conEagle)
        dtsBillNo = New DataSet
        Try
            ' Fill opens and closes the connection itself; the Close in Finally is an extra
            ' release.
            dtaEagle.Fill(dtsBillNo, "dtBillNo")
            For Each drBillNo In dtsBillNo.Tables("dtBillNo").Rows
                strBillNo &= CStr(drBillNo.Item("BillNo")) & " "
            Next drBillNo
            Return Trim(strBillNo)
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Gat Supplier Bill No"))
            Return ""
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums BillDiscountSum over every bill of one instruction. No bills gives a NULL sum, which is
    ''' returned as zero.
    ''' </summary>
    Public Function 算供應商帳單指示_稅後小總額(ByVal iBillInstID As Integer) As Decimal
        Dim selBill As String
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim cmdEagle As SqlCommand
        Dim drEagle As SqlDataReader

        selBill = "SELECT sum(BillDiscountSum) AS BillInstDiscountSum " _
                & "FROM SupplierBill " _
                & "WHERE BillInstID=" & iBillInstID.ToString
        cmdEagle = New SqlCommand(selBill, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    Return Decimal.Zero
                Else
                    Return drEagle.GetDecimal(0)
                End If
            Else
                Return Decimal.Zero
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Supplier Bill Gross Amount"))
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Totals what has been paid on an instruction, in the instruction's currency. For each
    ''' transaction row, a matching FromCurID adds TransactDebit as it is; any other currency
    ''' converts SystemDebit from FromCurID on FromTransactDate. For example, with instruction
    ''' currency 1, a currency-1 row with TransactDebit 100 adds 100.
    ''' </summary>
    Public Function 算供應商帳單指示_指示貨幣_已付款額(ByVal iBillInstID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim selBill As String
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim dteEagle As SqlDataAdapter
        Dim dtsInstalment_Transact As DataSet
        Dim drInstalment_Transact As DataRow
        Dim BillInstallmentPaid As Decimal

        selBill = "SELECT FromTransactDate, FromCurID, SystemDebit, TransactDebit " _
                & "FROM vInstalment_Transact " _
                & "WHERE BillInstID=" & iBillInstID.ToString
        dteEagle = New SqlDataAdapter(selBill, conEagle)
        dtsInstalment_Transact = New DataSet
        BillInstallmentPaid = Decimal.Zero
        Try
            dteEagle.Fill(dtsInstalment_Transact, "dtInstalment_Transact")
            For Each drInstalment_Transact In dtsInstalment_Transact.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CType(drInstalment_Transact("FromCurID"), Integer) Then
                    BillInstallmentPaid += CDec(drInstalment_Transact("TransactDebit"))
                Else
                    BillInstallmentPaid += 算日期之貨幣兌換(CInt(drInstalment_Transact("FromCurID")), CDec(drInstalment_Transact("SystemDebit")), iInstCurrencyID, CDate(drInstalment_Transact("FromTransactDate")))
                End If
            Next drInstalment_Transact
            Return BillInstallmentPaid
        Catch ex As Exception
            ' Errors are swallowed without a message, so a failed query and an unpaid instruction
            ' both return zero.
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums BillDiscountSum over the same filter the bill-number list uses, so for the same
    ''' arguments this total covers the bills that list names. iBillInstID 0 means all instructions.
    ''' </summary>
    Public Function 算供應商帳單_付費日_稅後總額(ByVal iSupplierID As Integer, ByVal iBillInstID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yPaymentDate As Date, ByVal bBillPaymentDone As Boolean) As Decimal
        Dim selBill As String
        Dim cmdEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim drEagle As SqlDataReader
        Dim sBillInstID As String

        If iBillInstID = 0 Then
            sBillInstID = ""
        Else
            sBillInstID = " AND BillInstID =" & iBillInstID.ToString
        End If
        conEagle = New SqlConnection(fxGetEagleString())
        selBill = "SELECT sum(BillDiscountSum) AS BillSubGrandTotal FROM vSupplierBill_MaterialReceive " _
                & "WHERE BillPaymentDone='" & fxBoolToBit(bBillPaymentDone) & "' AND SupplierID=" & iSupplierID.ToString _
                & " AND PaymentDate<='" & yPaymentDate.Date.ToString("yyy-MM-dd") & "' " _
                & " AND OrganizationID=" & ORGANIZATION_ID & sBillInstID
        cmdEagle = New SqlCommand(selBill, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    Return Decimal.Zero
                Else
                    Return drEagle.GetDecimal(0)
                End If
            Else
                Return Decimal.Zero
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Supplier Bill Grand Total"))
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums the unpaid part, BillInstAmount minus BillInstPaid, over matching instructions. For
    ''' example, instructions of 500 with 200 paid and 300 with 0 paid give 600.
    ''' </summary>
    Public Function 算供應商帳單指示_付費日_總餘額(ByVal iSupplierID As Integer, ByVal iBillInstID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yPaymentDate As Date, ByVal bBillPaymentDone As Boolean) As Decimal
        Dim selBill As String
        Dim cmdEagle As SqlCommand
        Dim conEagle As SqlConnection
        Dim drEagle As SqlDataReader
        Dim sBillInstID As String

        If iBillInstID = 0 Then
            sBillInstID = ""
        Else
            sBillInstID = " AND BillInstID =" & iBillInstID.ToString
        End If
        conEagle = New SqlConnection(fxGetEagleString())
        selBill = "SELECT sum(BillInstAmount - BillInstPaid) AS BillInstBalance " _
                & "FROM SupplierBillInstruction " _
                & "WHERE BillPaymentDone='" & fxBoolToBit(bBillPaymentDone) & "' AND SupplierID=" & iSupplierID.ToString _
                & " AND PaymentDate<='" & yPaymentDate.Date.ToString("yyy-MM-dd") & "' " _
                & " AND OrganizationID=" & ORGANIZATION_ID & sBillInstID
        cmdEagle = New SqlCommand(selBill, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    Return Decimal.Zero
                Else
                    Return drEagle.GetDecimal(0)
                End If
            Else
                Return Decimal.Zero
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Supplier Bill Balance"))
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Totals the instalment credits used against bills, in the instruction's currency, using the
    ''' same match-or-convert rule as the paid total but with the credit columns. PurchaseInstID
    ''' &gt;0 keeps only rows tied to a purchase instalment.
    ''' </summary>
    Public Function 算供應商帳單指示_指示貨幣_付費日_已使用攤付(ByVal iSupplierID As Integer, ByVal iBillInstID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yPaymentDate As Date, ByVal bBillPaymentDone As Boolean, ByVal iInstCurrencyID As Integer) As Decimal
        Dim selBill As String
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim dteEagle As SqlDataAdapter
        Dim dtsInstalment_Transact As DataSet
        Dim drInstalment_Transact As DataRow
        Dim BillInstallmentUsed As Decimal

        ' With iBillInstID 0, supplier, payment date and organization filter the rows, and
        ' BillInstID = 0 is also required. With a nonzero id, only the instruction and the done
        ' flag filter, and supplier, date and organization are ignored.
        If iBillInstID = 0 Then
            selBill = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit " _
                    & "FROM vInstalment_Transact " _
                    & "WHERE PurchaseInstID >0 AND BillPaymentDone='" & fxBoolToBit(bBillPaymentDone) & "' AND SupplierID=" & iSupplierID.ToString _
                    & " AND PaymentDate<='" & yPaymentDate.Date.ToString("yyy-MM-dd") & "' " _
                    & " AND BillOrgID=" & ORGANIZATION_ID & " AND BillInstID =" & iBillInstID.ToString
        Else
            selBill = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit " _
                    & "FROM vInstalment_Transact " _
                    & "WHERE PurchaseInstID >0 AND BillPaymentDone='" & fxBoolToBit(bBillPaymentDone) & "' AND BillInstID =" & iBillInstID.ToString
        End If
        dteEagle = New SqlDataAdapter(selBill, conEagle)
        dtsInstalment_Transact = New DataSet
        BillInstallmentUsed = Decimal.Zero
        Try
            dteEagle.Fill(dtsInstalment_Transact, "dtInstalment_Transact")
            For Each drInstalment_Transact In dtsInstalment_Transact.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CType(drInstalment_Transact("FromCurID"), Integer) Then
                    BillInstallmentUsed += CDec(drInstalment_Transact("TransactCredit"))
                Else
                    BillInstallmentUsed += 算日期之貨幣兌換(CInt(drInstalment_Transact("FromCurID")), CDec(drInstalment_Transact("SystemCredit")), iInstCurrencyID, CDate(drInstalment_Transact("FromTransactDate")))
                End If
            Next drInstalment_Transact
            Return BillInstallmentUsed
        Catch ex As Exception
            ' As with the paid total, an error returns zero without a message.
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums debit amounts with no credit for the instruction across all currencies, without
    ''' conversion. With no matching rows the sum is NULL, GetDecimal throws, and the catch returns
    ''' zero.
    ''' </summary>
    Public Function 算供應商帳單指示_總押金_不分貨幣(ByVal iBillInstID As Integer) As Decimal
        Dim cmdEagle As SqlCommand
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader

        selEagle = "SELECT sum(TransactDebit) " _
                 & "FROM vPurchaseOrder_Instalment " _
                 & "WHERE TransactCredit =0 AND BillInstID=" & iBillInstID.ToString
        cmdEagle = New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                Return drEagle.GetDecimal(0)
            Else
                Return Decimal.Zero
            End If
        Catch ex As Exception
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Sums the credit amounts used for one instruction and done flag across all currencies,
    ''' without conversion. An empty set follows the same NULL-to-zero path through the catch.
    ''' </summary>
    Public Function 算供應商帳單指示_使用押金_不分貨幣(ByVal iBillInstID As Integer, ByVal bBillPaymentDone As Boolean) As Decimal
        Dim cmdEagle As SqlCommand
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader

        selEagle = "SELECT sum(TransactCredit) " _
                 & "FROM vInstalment_Transact " _
                 & "WHERE PurchaseInstID >0 AND BillPaymentDone='" & fxBoolToBit(bBillPaymentDone) & "' AND BillInstID =" & iBillInstID.ToString
        cmdEagle = New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                Return drEagle.GetDecimal(0)
            Else
                Return Decimal.Zero
            End If
        Catch ex As Exception
            Return Decimal.Zero
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reports whether a receipt may be billed: either BillAfterInstClear is 0, or both
    ''' BillAfterInstClear and PurchaseInstClear are 1. TOP 1 is enough, because only the existence
    ''' of a row matters.
    ''' </summary>
    Public Function 查材料接收_可帳單(ByVal iReceiveID As Integer) As Boolean
        Dim cmdEagle As SqlCommand
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader

        pbDataRead = False
        selEagle = "SELECT TOP 1 ReceiveID FROM vMaterialReceive_Value " _
                 & "WHERE ((BillAfterInstClear=1 AND PurchaseInstClear=1) OR BillAfterInstClear=0) AND ReceiveID=" & iReceiveID.ToString
        cmdEagle = New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            drEagle = cmdEagle.ExecuteReader
            If drEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Material Receive can Add to Supplier Bill"))
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reports True when the total deposit exceeds the deposit used. For example, 1000 deposited
    ''' and 400 used leaves 600, which gives True; 1000 used leaves 0, which gives False. Because
    ''' both helpers return zero on no rows or on error, an instruction without deposits gives
    ''' False.
    ''' </summary>
    Public Function 查供應商帳單指示_有押金餘額(ByVal iBillInstID As Integer, ByVal bBillPaymentDone As Boolean) As Boolean
        Dim decBillInstDeposit As Decimal

        pbDataRead = False
        decBillInstDeposit = 算供應商帳單指示_總押金_不分貨幣(iBillInstID) - 算供應商帳單指示_使用押金_不分貨幣(iBillInstID, bBillPaymentDone)
        If decBillInstDeposit > Decimal.Zero Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
