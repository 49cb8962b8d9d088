' Creates, finds, deletes and totals Instalment rows, each of which links six instruction IDs
' (purchase, bill, buy, order, invoice, sale) to a from-transaction and a to-transaction. 增攤付
' first calls 取攤付證 to look for a row with the same eight values, and inserts a new row under an ID
' from 取下證 only when none is found. The create and delete methods report through shared fields
' (sPopTitle, piInstalmentID, pbExist, pbSuccess, and selEagle for delete), so a caller reads
' those after the call returns. The 算… functions sum transaction amounts from database views into
' one instruction currency, calling 算日期之貨幣兌換 for rows in another currency. Every method opens its
' own SqlConnection from fxGetEagleString and closes it in Finally.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Instalment"

    ''' <summary>
    ''' Adds one Instalment row unless an identical one exists. ePopMessage decides whether errors
    ''' are shown, rethrown or only logged, and whether an existing row raises a message or sets
    ''' pbExist.
    ''' </summary>
    Public Sub 增攤付(ByVal iPurchaseInstID As Integer, ByVal iBillInstID As Integer, ByVal iBuyInstID As Integer, ByVal iOrderInstID As Integer, ByVal iInvoiceInstID As Integer, ByVal iSaleInstID As Integer, ByVal iFromTransactID As Integer, ByVal iToTransactID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' Resets the result fields first so a caller never reads a stale ID or flag left by an
        ' earlier call on the same object.
        sPopTitle = 譯句子("Add Instalment") : piInstalmentID = -1 : pbExist = False : pbSuccess = False

        ' Needs at least one positive transaction ID and at least one positive instruction ID. For
        ' example, iFromTransactID=5, iToTransactID=0, iOrderInstID=3 passes. All transaction IDs
        ' at 0, or a negative one such as -1, falls through to the error message.
        If (iFromTransactID > 0 Or iToTransactID > 0) And (iPurchaseInstID > 0 Or iBillInstID > 0 Or iBuyInstID > 0 Or iOrderInstID > 0 Or iInvoiceInstID > 0 Or iSaleInstID > 0) Then
            ' Returns the matching ID, -1 when nothing matches, or -2 when the lookup failed. Both
            ' negative results lead on to the insert.
            piInstalmentID = 取攤付證(iPurchaseInstID, iBillInstID, iBuyInstID, iOrderInstID, iInvoiceInstID, iSaleInstID, iFromTransactID, iToTransactID)

            If piInstalmentID < 0 Then
                ' The new key is taken from 取下證 and written into the INSERT, so the database does
                ' not assign InstalmentID. It is also the value the caller reads from
                ' piInstalmentID on success.
                piInstalmentID = 取下證(eTable.INSTALMENT, 0, eGetInteger.LEAD_ID)

                Dim sbEagle As New StringBuilder
                sbEagle.Append("INSERT INTO Instalment (InstalmentID, PurchaseInstID, BillInstID, BuyInstID, OrderInstID, InvoiceInstID, ")
                sbEagle.Append("SaleInstID, FromTransactID, ToTransactID) VALUES ")
                ' Each integer is written as a quoted literal. The order of the values must match
                ' the column list above.
                sbEagle.Append("('" & piInstalmentID.ToString & "', ")
                sbEagle.Append("'" & iPurchaseInstID.ToString & "', ")
                sbEagle.Append("'" & iBillInstID.ToString & "', ")
                sbEagle.Append("'" & iBuyInstID.ToString & "', ")
                sbEagle.Append("'" & iOrderInstID.ToString & "', ")
                sbEagle.Append("'" & iInvoiceInstID.ToString & "', ")
                sbEagle.Append("'" & iSaleInstID.ToString & "', ")
                sbEagle.Append("'" & iFromTransactID.ToString & "', ")
                sbEagle.Append("'" & iToTransactID.ToString & "')")

                Dim conEagle As New SqlConnection(fxGetEagleString)
                Dim commEagle As New SqlCommand(sbEagle.ToString, conEagle)

                Try
                    conEagle.Open()
                    commEagle.ExecuteNonQuery()
                    ' Set only when ExecuteNonQuery returns without an exception.
                    pbSuccess = True
                Catch ex As Exception
                    ' Cleared so that a failed insert does not leave behind an ID that was never
                    ' stored.
                    piInstalmentID = -1
                    ' ALL and SYSTEM show the message and then log it. THROW_EX rethrows, so the
                    ' logging line below is not reached. NONE and any other value log silently.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增攤付", ex.Message, False)
                Finally
                    ' Runs even when the exception is rethrown, so the connection is not left
                    ' open.
                    conEagle.Close()
                End Try
            Else
                ' piInstalmentID still holds the ID that was found. Only NONE sets pbExist, and it
                ' does so without a message. Other modes show an error box and leave pbExist
                ' False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Instalment") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            ' Shown whatever ePopMessage is. The caller still sees piInstalmentID = -1 and
            ' pbSuccess = False.
            MessageBox.Show("Mandatory Data MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the Instalment row with the given ID. Success and failure are reported through
    ''' pbSuccess and the same ePopMessage handling as 增攤付.
    ''' </summary>
    Public Sub 刪攤付(ByVal iInstalmentID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Instalment") : pbSuccess = False

        ' Any nonzero ID, negative values included, goes on to the DELETE.
        If iInstalmentID <> 0 Then
            ' The SQL is kept in the shared selEagle field, which overwrites whatever an earlier
            ' call left there.
            Me.selEagle = "DELETE FROM Instalment WHERE InstalmentID=" & iInstalmentID.ToString

            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim commEagle As New SqlCommand(Me.selEagle, conEagle)

            Try
                conEagle.Open()
                commEagle.ExecuteNonQuery()
                ' The affected-row count is not checked, so deleting an ID that does not exist
                ' still sets pbSuccess to True.
                pbSuccess = True
            Catch ex As Exception
                ' THROW_EX rethrows before logging. ALL and SYSTEM show a box and then log. Other
                ' values only log.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪攤付", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show("InstalmentID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Finds an Instalment row by exact equality on all eight columns, zeros included. For example,
    ''' a row with OrderInstID=3, FromTransactID=5 and zeros elsewhere is found only when the caller
    ''' passes those same eight values. If several rows match, the first one read is returned.
    ''' </summary>
    Public Function 取攤付證(ByVal iPurchaseInstID As Integer, ByVal iBillInstID As Integer, ByVal iBuyInstID As Integer, ByVal iOrderInstID As Integer, ByVal iInvoiceInstID As Integer, ByVal iSaleInstID As Integer, ByVal iFromTransactID As Integer, ByVal iToTransactID As Integer) As Integer
        Dim SB As New StringBuilder
        SB.Append("SELECT InstalmentID FROM Instalment WHERE ")
        SB.Append("PurchaseInstID=" & iPurchaseInstID.ToString & " AND ")
        SB.Append("BillInstID=" & iBillInstID.ToString & " AND ")
        SB.Append("BuyInstID=" & iBuyInstID.ToString & " AND ")
        SB.Append("OrderInstID=" & iOrderInstID.ToString & " AND ")
        SB.Append("InvoiceInstID=" & iInvoiceInstID.ToString & " AND ")
        SB.Append("SaleInstID=" & iSaleInstID.ToString & " AND ")
        SB.Append("FromTransactID=" & iFromTransactID.ToString & " AND ")
        SB.Append("ToTransactID=" & iToTransactID.ToString)

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim commEagle As New SqlCommand(SB.ToString, conEagle)
        Dim drEagle As SqlDataReader

        Try
            conEagle.Open()
            drEagle = commEagle.ExecuteReader
            ' No row gives -1, and a NULL InstalmentID gives -1 as well.
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    Return -1
                Else
                    Return drEagle.GetInt32(0)
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            ' The box is shown whatever the caller's mode. sPopTitle serves as both the title and
            ' the log entry name, so it carries whatever the last method set.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
            加程式錯誤至文件檔(sPopTitle, ex.Message, False)
            ' -2 tells a failed query apart from "not found". 增攤付 treats both the same, because it
            ' only tests for a value below zero.
            Return -2
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Total paid out from one account for a purchase instruction, in the instruction's currency.
    ''' </summary>
    Public Function 算採購訂單指示_戶口_指示貨幣_總攤付(ByVal iPurchaseInstID As Integer, ByVal iAccountID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' TransactCredit=0 keeps only rows with no credit. FromAccID limits the sum to the given
        ' account.
        Dim strSQL As String = "SELECT FromTransactDate, FromCurID, SystemDebit, TransactDebit FROM vInstalment_Transact " & _
            "WHERE TransactCredit=0 AND PurchaseInstID=" & iPurchaseInstID.ToString & " AND FromAccID=" & iAccountID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            ' Fill opens and closes the connection itself when it starts closed, so the Close in
            ' Finally has nothing left to do on success.
            dacEagle.Fill(dscEagle, "dtInstalment_Transact")
            For Each drEagle As DataRow In dscEagle.Tables("dtInstalment_Transact").Rows
                ' For example, with iInstCurrencyID=2, a row with FromCurID=2 and
                ' TransactDebit=100 adds 100 as it is. A row with FromCurID=1 adds the result of
                ' 算日期之貨幣兌換(1, SystemDebit, 2, FromTransactDate).
                If iInstCurrencyID = CInt(drEagle!FromCurID) Then
                    decRet += CDec(drEagle!TransactDebit)
                Else
                    ' The mismatch branch converts SystemDebit, not TransactDebit, using the row's
                    ' currency and date.
                    decRet += 算日期之貨幣兌換(CInt(drEagle!FromCurID), CDec(drEagle!SystemDebit), iInstCurrencyID, CDate(drEagle!FromTransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            加程式錯誤至文件檔("算採購訂單指示_戶口_指示貨幣_總攤付", ex.Message, False)
            ' A failure returns 0, the same as having no rows. A NULL in any column that is read
            ' makes CInt, CDec or CDate throw, which discards the whole sum.
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Amount already used for a purchase instruction. There is no TransactCredit or account
    ''' filter, and the sum is taken over the credit columns of every linked row.
    ''' </summary>
    Public Function 算採購訂單指示_指示貨幣_已使用攤付(ByVal iPurchaseInstID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit FROM vInstalment_Transact " & _
            "WHERE PurchaseInstID=" & iPurchaseInstID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtInstalment_Transact")
            For Each drEagle As DataRow In dscEagle.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CInt(drEagle!FromCurID) Then
                    decRet += CDec(drEagle!TransactCredit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!FromCurID), CDec(drEagle!SystemCredit), iInstCurrencyID, CDate(drEagle!FromTransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            加程式錯誤至文件檔("算採購訂單指示_指示貨幣_已使用攤付", ex.Message, False)
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same as 算採購訂單指示_指示貨幣_已使用攤付 but limited to one FromAccID. A failure returns 0 without
    ''' logging.
    ''' </summary>
    Public Function 算採購訂單指示_戶口_指示貨幣_已使用攤付(ByVal iPurchaseInstID As Integer, ByVal iAccountID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT FromTransactDate, FromCurID, SystemCredit, TransactCredit FROM vInstalment_Transact " & _
            "WHERE PurchaseInstID=" & iPurchaseInstID.ToString & " AND FromAccID=" & iAccountID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtInstalment_Transact")
            For Each drEagle As DataRow In dscEagle.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CInt(drEagle!FromCurID) Then
                    decRet += CDec(drEagle!TransactCredit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!FromCurID), CDec(drEagle!SystemCredit), iInstCurrencyID, CDate(drEagle!FromTransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            ' The exception is swallowed unlogged, so a query or conversion failure looks the same
            ' as a zero balance.
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Total for a bill instruction, read from vPurchaseOrder_Instalment, whose single TransactDate
    ''' and CurrencyID take the place of the From/To columns.
    ''' </summary>
    Public Function 算供應商帳單指示_指示貨幣_總攤付(ByVal iBillInstID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT TransactDate, CurrencyID, SystemDebit, TransactDebit FROM vPurchaseOrder_Instalment " & _
            "WHERE TransactCredit =0 AND BillInstID=" & iBillInstID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtPurchaseOrder_Instalment")
            For Each drEagle As DataRow In dscEagle.Tables("dtPurchaseOrder_Instalment").Rows
                If iInstCurrencyID = CInt(drEagle!CurrencyID) Then
                    decRet += CDec(drEagle!TransactDebit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!CurrencyID), CDec(drEagle!SystemDebit), iInstCurrencyID, CDate(drEagle!TransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            加程式錯誤至文件檔("算供應商帳單指示_指示貨幣_總攤付", ex.Message, False)
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Order-side counterpart of the purchase total. It uses the To columns, keeps credit-only rows
    ''' (TransactDebit=0) for one ToAccID, and sums the credit amounts.
    ''' </summary>
    Public Function 算客戶訂單指示_戶口_指示貨幣_總攤付(ByVal iOrderInstID As Integer, ByVal iAccountID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT ToTransactDate, ToCurID, SystemCredit, TransactCredit FROM vInstalment_Transact " & _
            "WHERE TransactDebit=0 AND OrderInstID=" & iOrderInstID.ToString & " AND ToAccID=" & iAccountID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtInstalment_Transact")
            For Each drEagle As DataRow In dscEagle.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CInt(drEagle!ToCurID) Then
                    decRet += CDec(drEagle!TransactCredit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!ToCurID), CDec(drEagle!SystemCredit), iInstCurrencyID, CDate(drEagle!ToTransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            ' Returns 0 on failure without logging.
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Amount used for a customer order. It sums the debit side of every row linked to the order,
    ''' converting rows whose ToCurID differs at their ToTransactDate.
    ''' </summary>
    Public Function 算客戶訂單指示_指示貨幣_攤付已使用(ByVal iOrderInstID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit FROM vInstalment_Transact " & _
            "WHERE OrderInstID=" & iOrderInstID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtInstalment_Transact")
            For Each drEagle As DataRow In dscEagle.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CInt(drEagle!ToCurID) Then
                    decRet += CDec(drEagle!TransactDebit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!ToCurID), CDec(drEagle!SystemDebit), iInstCurrencyID, CDate(drEagle!ToTransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            ' Failure is not logged and reads as a zero balance.
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same as 算客戶訂單指示_指示貨幣_攤付已使用 but limited to one ToAccID. Errors are swallowed and 0 is
    ''' returned.
    ''' </summary>
    Public Function 算客戶訂單指示_戶口_指示貨幣_攤付已使用(ByVal iOrderInstID As Integer, ByVal iAccountID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT ToTransactDate, ToCurID, SystemDebit, TransactDebit FROM vInstalment_Transact " & _
            "WHERE OrderInstID=" & iOrderInstID.ToString & " AND ToAccID=" & iAccountID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtInstalment_Transact")
            For Each drEagle As DataRow In dscEagle.Tables("dtInstalment_Transact").Rows
                If iInstCurrencyID = CInt(drEagle!ToCurID) Then
                    decRet += CDec(drEagle!TransactDebit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!ToCurID), CDec(drEagle!SystemDebit), iInstCurrencyID, CDate(drEagle!ToTransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            ' Returns 0 on failure without logging, like the other order-side sums.
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Total for an invoice instruction from vCustomerOrder_Instalment. It keeps credit-only rows
    ''' and sums TransactCredit, or the converted SystemCredit.
    ''' </summary>
    Public Function 算客戶發票指示_指示貨幣_總攤付(ByVal iInvoiceInstID As Integer, ByVal iInstCurrencyID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim strSQL As String = "SELECT TransactDate, CurrencyID, SystemCredit, TransactCredit FROM vCustomerOrder_Instalment " & _
            "WHERE TransactDebit =0 AND InvoiceInstID=" & iInvoiceInstID.ToString
        Dim dacEagle As New SqlDataAdapter(strSQL, conEagle)
        Dim dscEagle As New DataSet
        Dim decRet As Decimal = 0

        Try
            dacEagle.Fill(dscEagle, "dtCustomerOrder_Instalment")
            For Each drEagle As DataRow In dscEagle.Tables("dtCustomerOrder_Instalment").Rows
                If iInstCurrencyID = CInt(drEagle!CurrencyID) Then
                    decRet += CDec(drEagle!TransactCredit)
                Else
                    decRet += 算日期之貨幣兌換(CInt(drEagle!CurrencyID), CDec(drEagle!SystemCredit), iInstCurrencyID, CDate(drEagle!TransactDate))
                End If
            Next
            Return decRet
        Catch ex As Exception
            加程式錯誤至文件檔("算客戶發票指示_指示貨幣_總攤付", ex.Message, False)
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Uses the same eight-column exact match as 取攤付證 but answers yes or no. The query itself
    ''' returns a bit, which GetBoolean reads.
    ''' </summary>
    Public Function 查攤付_存在(ByVal iPurchaseInstID As Integer, ByVal iBillInstID As Integer, ByVal iBuyInstID As Integer, ByVal iOrderInstID As Integer, ByVal iInvoiceInstID As Integer, ByVal iSaleInstID As Integer, ByVal iFromTransactID As Integer, ByVal iToTransactID As Integer) As Boolean
        Dim SB As New StringBuilder
        SB.Append("IF EXISTS (SELECT * FROM Instalment WHERE ")
        SB.Append("PurchaseInstID=" & iPurchaseInstID.ToString & " AND ")
        SB.Append("BillInstID=" & iBillInstID.ToString & " AND ")
        SB.Append("BuyInstID=" & iBuyInstID.ToString & " AND ")
        SB.Append("OrderInstID=" & iOrderInstID.ToString & " AND ")
        SB.Append("InvoiceInstID=" & iInvoiceInstID.ToString & " AND ")
        SB.Append("SaleInstID=" & iSaleInstID.ToString & " AND ")
        SB.Append("FromTransactID=" & iFromTransactID.ToString & " AND ")
        SB.Append("ToTransactID=" & iToTransactID.ToString & ") ")
        ' The IF EXISTS branch always yields exactly one bit row, so the Else below is reached
        ' only if the read itself returns nothing.
        SB.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim commEagle As New SqlCommand(SB.ToString, conEagle)
        Dim drEagle As SqlDataReader

        Try
            conEagle.Open()
            drEagle = commEagle.ExecuteReader
            If drEagle.Read Then
                Return drEagle.GetBoolean(0)
            Else
                Return False
            End If
        Catch ex As Exception
            ' A failure shows a message and returns False, which is the same answer as "not
            ' found".
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Check Instalment existed"))
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reports whether any row linked to these six instruction IDs has a transaction side in a
    ''' currency other than iInstCurrencyID. All six IDs are matched exactly, zeros included.
    ''' </summary>
    Public Function 查攤付_用多種貨幣(ByVal iInstCurrencyID As Integer, ByVal iPurchaseInstID As Integer, ByVal iBillInstID As Integer, ByVal iBuyInstID As Integer, ByVal iOrderInstID As Integer, ByVal iInvoiceInstID As Integer, ByVal iSaleInstID As Integer) As Boolean
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim commEagle As New SqlCommand("SELECT TOP 1 InstalmentID FROM vInstalment_Transact " & _
                                        "WHERE PurchaseInstID=" & iPurchaseInstID.ToString & _
                                        " AND BillInstID=" & iBillInstID.ToString & " AND BuyInstID=" & iBuyInstID.ToString & _
                                        " AND OrderInstID=" & iOrderInstID.ToString & " AND InvoiceInstID=" & iInvoiceInstID.ToString & _
                                        " AND SaleInstID=" & iSaleInstID.ToString & _
                                        " AND ((FromTransactID <>0 AND FromCurID <>" & iInstCurrencyID.ToString & ") OR " & _
                                        "(ToTransactID <>0 AND ToCurID <>" & iInstCurrencyID.ToString & "))", conEagle)
        Dim drEagle As SqlDataReader

        Try
            conEagle.Open()
            drEagle = commEagle.ExecuteReader
            ' TOP 1 is enough, because finding one row answers the question.
            If drEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Check Instalment use multi Currency"))
            ' On error it returns False, the same as "single currency".
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function

#End Region

End Class
