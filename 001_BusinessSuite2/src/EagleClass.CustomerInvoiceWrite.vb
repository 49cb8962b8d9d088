' Writes customer invoice instructions and customer invoices to SQL Server, and records the
' outcome in the shared pbSuccess field. The two instruction updates first load the stored row
' through 讀客戶發票指示 into the pm fields. They then recompute CollectionDone by comparing the amount
' with the received value. Adding one invoice inserts the CustomerInvoice row and flags its
' DeliveryOrder in a single transaction. The batch methods read eligible rows from the
' vDeliveryOrder_Value view and call the single-row add or delete method once per row. Each write
' opens its own connection, and ePOP decides whether a failure is shown, rethrown or only logged.
Imports System.Data.SqlClient
Partial Public Class EagleClass

#Region "CustomerInvoiceInstruction"

    ''' <summary>
    ''' Sets InvoiceInstAmount and recomputes CollectionDone. It writes 1 only when 查有內容 holds and
    ''' the new amount equals pmInvoiceInstReceived, and 0 otherwise. Example: received 500 with a
    ''' new amount of 500 writes 1, while a new amount of 600 writes 0. pbSuccess becomes True only
    ''' after the UPDATE runs without an exception.
    ''' </summary>
    Public Sub 更客戶發票指示總額_驗已收款(ByVal iInvoiceInstID As Integer, ByVal mInvoiceInstAmount As Decimal, _
                                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Update CustomerInvoiceInstruction InvoiceAmount verify InvoicePaymentDone")
        pbSuccess = False
        ' An amount of zero is accepted. A non-positive ID or a negative amount both reach the
        ' same "MUST NOT Zero" message.
        If iInvoiceInstID > 0 And mInvoiceInstAmount >= 0 Then
            If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' This must run before the SQL is built, because the CollectionDone test below
                ' compares against pmInvoiceInstReceived, which this call fills.
                Call 讀客戶發票指示(iInvoiceInstID)
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New System.Text.StringBuilder
                sbEagle.Append("UPDATE CustomerInvoiceInstruction SET ")
                sbEagle.Append("InvoiceInstAmount='" & mInvoiceInstAmount.ToString & "', ")
                If 查有內容(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID) And mInvoiceInstAmount = pmInvoiceInstReceived Then
                    sbEagle.Append("CollectionDone='1' ")
                Else
                    sbEagle.Append("CollectionDone='0' ")
                End If
                sbEagle.Append("WHERE InvoiceInstID=" & iInvoiceInstID.ToString)
                cnEagle = New SqlConnection(fxGetEagleString)
                cmdEagle = New SqlCommand(sbEagle.ToString, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' ALL and SYSTEM show the error and then log it. THROW_EX rethrows, so the log
                    ' call is skipped. Any other value only logs. The Finally block still closes
                    ' the connection in every case.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更客戶發票指示總額_驗已收款", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' Validation failures always show a message box, whatever ePopMessage is, and
                ' leave pbSuccess False.
                MessageBox.Show("InvoiceInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("InvoiceInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Works in two modes. With a positive iInvoiceInstID it sets one instruction's received amount
    ''' and recomputes CollectionDone. Otherwise, with a positive iCustomerID, it settles every
    ''' instruction of that customer whose CollectionDate is on or before yTillCollectionDate.
    ''' </summary>
    Public Sub 更客戶發票指示收款_驗已收款(ByVal iCustomerID As Integer, ByVal iInvoiceInstID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yTillCollectionDate As Date, ByVal mInvoiceInstReceived As Decimal, _
                                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Update CustomerInvoiceInstruction InvoicePaid verify InvoicePaymentDone")
        pbSuccess = False
        If iInvoiceInstID > 0 Then
            ' In single-instruction mode, iCustomerID and yTillCollectionDate play no part. A
            ' negative received value is rejected with the Grand Total message.
            If mInvoiceInstReceived >= 0 Then
                If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    ' This fills pmInvoiceInstAmount for the comparison below, so it has to come
                    ' before that comparison.
                    Call 讀客戶發票指示(iInvoiceInstID)
                    Dim cmdEagle As SqlCommand
                    Dim cnEagle As SqlConnection
                    Dim sbEagle As New System.Text.StringBuilder
                    sbEagle.Append("UPDATE CustomerInvoiceInstruction SET ")
                    sbEagle.Append("InvoiceInstReceived='" & mInvoiceInstReceived.ToString & "', ")
                    ' This mirrors the amount update. Example: an amount of 1000 with 1000
                    ' received writes CollectionDone 1, and 400 received writes 0.
                    If 查有內容(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID) And pmInvoiceInstAmount = mInvoiceInstReceived Then
                        sbEagle.Append("CollectionDone='1' ")
                    Else
                        sbEagle.Append("CollectionDone='0' ")
                    End If
                    sbEagle.Append("WHERE InvoiceInstID=" & iInvoiceInstID.ToString)
                    cnEagle = New SqlConnection(fxGetEagleString)
                    cmdEagle = New SqlCommand(sbEagle.ToString, cnEagle)
                    Try
                        cnEagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更客戶發票指示收款_驗已收款", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    MessageBox.Show("InvoiceInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Grand Total") & " MUST NOT less than Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf iCustomerID > 0 Then
            ' The existence check passes 0 as the ID, so the match relies on the customer and the
            ' cutoff date.
            If 查存在(eTable.CUSTOMERINVOICEINSTRUCTION, 0, "", "", iCustomerID, 0, 0, 0, yTillCollectionDate, eExist.LEAD_ID) Then
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New System.Text.StringBuilder
                sbEagle.Append("UPDATE CustomerInvoiceInstruction SET ")
                ' Copying each row's own InvoiceInstAmount into InvoiceInstReceived inside SQL
                ' settles every matching row in one statement without reading them first.
                ' CollectionDone is forced to 1 here with no 查有內容 test.
                sbEagle.Append("InvoiceInstReceived = InvoiceInstAmount, ")
                sbEagle.Append("CollectionDone='1' ")
                ' Only the date part of yTillCollectionDate is used, through .Date. The comparison
                ' is inclusive of the cutoff day.
                sbEagle.Append("WHERE CustomerID=" & iCustomerID.ToString & " AND " &
                               "CollectionDate <='" & yTillCollectionDate.Date.ToString("yyy-MM-dd") & "' ")
                cnEagle = New SqlConnection(fxGetEagleString)
                cmdEagle = New SqlCommand(sbEagle.ToString, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更客戶發票指示收款_驗已收款", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("Collection Date '" & Format(yTillCollectionDate, mdiBusinessSuite2.FORMAT_DATE) & "' NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("CustomerID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes an instruction only when three things hold: the ID is nonzero, 查有內容 reports no
    ''' content, and the loaded row is neither printed nor collection done.
    ''' </summary>
    Public Sub 除客戶發票指示(ByVal iInvoiceInstID As Integer, _
                              Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Remove CustomerInvoiceInstruction")
        pbSuccess = False
        ' An Integer used as a condition is True for any nonzero value, so negative IDs pass this
        ' test and only zero is rejected.
        If iInvoiceInstID Then
            If Not 查有內容(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID) Then

                ' This fills pbInvoiceInstPrint and pbCollectionDone for the check that follows.
                Call 讀客戶發票指示(iInvoiceInstID)
                If Not pbInvoiceInstPrint And Not pbCollectionDone Then
                    selEagle = "DELETE FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" & iInvoiceInstID.ToString
                    Dim cmdEagle As SqlCommand
                    Dim cnEagle As New SqlConnection(fxGetEagleString)
                    cmdEagle = New SqlCommand(selEagle, cnEagle)
                    Try
                        cnEagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("除客戶發票指示", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Customer Invoice") & " had issued or collected. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Customer Invoice") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("InvoiceInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

#Region "CustomerInvoice"

    ''' <summary>
    ''' Adds one invoice that links an instruction to a delivery. The guards are: both IDs positive,
    ''' no invoice yet for the delivery, the instruction not collection done, and 查客戶發票_可發票 allowing
    ''' the delivery. piInvoiceID returns -1 on bad IDs or a failed write. When an invoice already
    ''' exists, it keeps the ID that lookup found.
    ''' </summary>
    Public Sub 增客戶發票_標產品交貨_已發票及解決(ByVal iInvoiceInstID As Integer, ByVal iDeliveryID As Integer, ByVal mInvoiceDiscountSum As Decimal, ByVal tInvoiceNote As String, _
                                               Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add CustomerInvoice")
        pbSuccess = False
        piInvoiceID = -1
        pbSuccess = False
        If iInvoiceInstID > 0 And iDeliveryID > 0 Then
            ' The lookup is by delivery. Only a negative result, meaning no invoice for this
            ' delivery, lets the add continue.
            piInvoiceID = 取證(eTable.CUSTOMERINVOICE, "", "", iDeliveryID, 0, 0, 0, #1/1/2000#)
            If piInvoiceID < 0 Then
                If Not 查是否_依證(eTable.CUSTOMERINVOICEINSTRUCTION, iInvoiceInstID, 0, eGetBoolean.COLLECTION_DONE) Then
                    If 查客戶發票_可發票(iDeliveryID) Then
                        ' The new ID is taken here before any transaction begins, and it is
                        ' written explicitly in the INSERT.
                        piInvoiceID = 取下證(eTable.CUSTOMERINVOICE, 0, eGetInteger.LEAD_ID)
                        Dim cmdEagle As SqlCommand
                        Dim cnEagle As SqlConnection
                        Dim sbEagle As New System.Text.StringBuilder
                        sbEagle.Append("INSERT INTO CustomerInvoice (InvoiceID, InvoiceInstID, DeliveryID, InvoiceDiscountSum, InvoiceNote) VALUES ")
                        sbEagle.Append("('" & piInvoiceID.ToString & "', ")
                        sbEagle.Append("'" & iInvoiceInstID.ToString & "', ")
                        sbEagle.Append("'" & iDeliveryID.ToString & "', ")
                        sbEagle.Append("'" & mInvoiceDiscountSum.ToString & "', ")
                        ' The note alone goes in as a parameter. The numeric values are embedded
                        ' in the SQL text.
                        sbEagle.Append("@InvoiceNote) ")
                        Dim sInvoiceNote As String = tInvoiceNote.Trim
                        ' This second statement is appended to the same command text. Both run as
                        ' one batch under the transaction below, so the invoice row and the
                        ' DeliveryOrder flags are committed or rolled back together.
                        sbEagle.Append("UPDATE DeliveryOrder SET ")
                        ' VarianceClear is set only for deliveries whose TO_CREDIT flag is true.
                        ' InvoiceDone is set in either case.
                        If 查是否_依證(eTable.DELIVERYORDER, iDeliveryID, 0, eGetBoolean.TO_CREDIT) Then
                            sbEagle.Append("VarianceClear='1', ")
                        End If
                        sbEagle.Append("InvoiceDone='1' ")
                        sbEagle.Append("WHERE DeliveryID=" & iDeliveryID.ToString)

                        cnEagle = New SqlConnection(fxGetEagleString)
                        cmdEagle = New SqlCommand(sbEagle.ToString, cnEagle)
                        cmdEagle.Parameters.Add("@InvoiceNote", SqlDbType.NVarChar).Value = sInvoiceNote
                        Dim trnEagle As SqlTransaction = Nothing
                        Try
                            cnEagle.Open()
                            trnEagle = cnEagle.BeginTransaction()
                            cmdEagle.Transaction = trnEagle
                            cmdEagle.ExecuteNonQuery()
                            trnEagle.Commit()
                            pbSuccess = True
                        Catch ex As Exception
                            ' Rollback is attempted only when the transaction was started and
                            ' still holds a connection. For example, if Open fails, trnEagle stays
                            ' Nothing and no rollback is tried. Resetting piInvoiceID keeps
                            ' callers from seeing an ID that was never stored.
                            If trnEagle IsNot Nothing AndAlso trnEagle.Connection IsNot Nothing Then trnEagle.Rollback()
                            piInvoiceID = -1
                            Select Case ePopMessage
                                Case ePOP.ALL, ePOP.SYSTEM
                                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                                Case ePOP.THROW_EX
                                    Throw ex
                            End Select
                            加程式錯誤至文件檔("增客戶發票_標產品交貨_已發票及解決", ex.Message, False)
                        Finally
                            cnEagle.Close()
                        End Try
                    Else
                        MessageBox.Show(譯句子("Customer Order required Invoice After all Item Delivered, Add is not allowed."), sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show(譯句子("Invoice Item had collected. Add is not allowed."), sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Invoice Item") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("InvoiceInstID and DeliveryID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Invoices every qualifying delivery under a delivery instruction by calling the single add
    ''' once per row. SYSTEM is passed, so a per-row SQL error is shown and logged rather than
    ''' thrown, and the loop goes on. Afterwards pbSuccess reflects only the last row's call, and
    ''' stays False when no row matched.
    ''' </summary>
    Public Sub 增加客戶發票_依產品交貨指示_標產品交貨_已發票及解決(ByVal iInvoiceInstID As Integer, ByVal iDeliveryInstID As Integer, ByVal tInvoiceNote As String, _
                                                                Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        Dim Conn As New SqlConnection(fxGetEagleString)
        ' A delivery qualifies when it is not invoiced and not ToCredit. It must also either not
        ' need InvoiceAfterInstClear, or already have OrderInstClear. Example:
        ' InvoiceAfterInstClear=1 with OrderInstClear=0 is skipped, while InvoiceAfterInstClear=0
        ' is taken whatever OrderInstClear is.
        Dim sSQL As String = "SELECT DISTINCT DeliveryID, DeliveryDiscountSum FROM vDeliveryOrder_Value WHERE ((InvoiceAfterInstClear=1 AND OrderInstClear=1) OR " _
                           & "InvoiceAfterInstClear=0) AND InvoiceDone=0 AND ToCredit=0 AND DeliveryInstID=" & iDeliveryInstID.ToString
        Dim sdaFill As New SqlDataAdapter(sSQL, Conn)
        Dim dtsFill As New DataSet
        Dim drFill As DataRow
        Try
            ' Fill opens and closes the closed connection by itself, so Conn needs no explicit
            ' Open.
            sdaFill.Fill(dtsFill, "dtDeliveryValue")
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, drFill.Item("DeliveryID"), drFill.Item("DeliveryDiscountSum"), tInvoiceNote, ePOP.SYSTEM)
            Next
        Catch ex As Exception
            ' ALL and SYSTEM show the same box. Unlike the single-row methods, nothing is written
            ' to the error log here.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Invoice Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Invoice Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This is the same selection and per-row add as the delivery-instruction version, but
    ''' deliveries are grouped by OrderInstID instead.
    ''' </summary>
    Public Sub 增加客戶發票_依客戶訂單指示_標產品交貨_已發票及解決(ByVal iInvoiceInstID As Integer, ByVal iOrderInstID As Integer, ByVal tInvoiceNote As String, _
                                                                Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        Dim Conn As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT DISTINCT DeliveryID, DeliveryDiscountSum FROM vDeliveryOrder_Value WHERE ((InvoiceAfterInstClear=1 AND OrderInstClear=1) OR " _
                           & "InvoiceAfterInstClear=0) AND InvoiceDone=0 AND ToCredit=0 AND OrderInstID=" & iOrderInstID.ToString
        Dim sdaFill As New SqlDataAdapter(sSQL, Conn)
        Dim dtsFill As New DataSet
        Dim drFill As DataRow
        Try
            sdaFill.Fill(dtsFill, "dtDeliveryValue")
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, drFill.Item("DeliveryID"), drFill.Item("DeliveryDiscountSum"), tInvoiceNote, ePOP.SYSTEM)
            Next
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Invoice Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Invoice Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each invoice under this instruction and delivery instruction whose row shows
    ''' InvoiceInstPrint=0 and InvoiceDone=1. Each row is passed with ePOP.ALL, so per-row failures
    ''' appear as message boxes whatever the caller's ePopMessage is.
    ''' </summary>
    Public Sub 刪去客戶發票_依產品交貨指示_標產品交貨_已發票及解決(ByVal iInvoiceInstID As Integer, ByVal iDeliveryInstID As Integer, _
                                                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        Dim Conn As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT DISTINCT InvoiceID FROM vDeliveryOrder_Value WHERE InvoiceInstPrint=0 AND InvoiceDone=1 AND InvoiceInstID=" _
                           & iInvoiceInstID.ToString & " AND DeliveryInstID=" & iDeliveryInstID.ToString
        Dim sdaFill As New SqlDataAdapter(sSQL, Conn)
        Dim dtsFill As New DataSet
        Dim drFill As DataRow
        Try
            sdaFill.Fill(dtsFill, "dtDeliveryValue")
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                刪客戶發票_標產品交貨_已發票及解決(drFill.Item("InvoiceID"), ePOP.ALL)
            Next
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Invoice Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Invoice Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the unprinted, invoiced rows found by instruction and OrderInstID. It then calls
    ''' 驗產品交貨指示_已發票 for each row's DeliveryInstID.
    ''' </summary>
    Public Sub 刪去客戶發票_依客戶訂單指示_標產品交貨_已發票及解決_驗產品交貨指示_已發票(ByVal iInvoiceInstID As Integer, ByVal iOrderInstID As Integer, _
                                                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        Dim Conn As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT DISTINCT InvoiceID, DeliveryInstID FROM vDeliveryOrder_Value WHERE InvoiceInstPrint=0 AND InvoiceDone=1 AND InvoiceInstID=" _
                           & iInvoiceInstID.ToString & " AND OrderInstID=" & iOrderInstID.ToString
        Dim sdaFill As New SqlDataAdapter(sSQL, Conn)
        Dim dtsFill As New DataSet
        Dim drFill As DataRow
        Try
            sdaFill.Fill(dtsFill, "dtDeliveryValue")
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                刪客戶發票_標產品交貨_已發票及解決(drFill.Item("InvoiceID"), ePOP.ALL)
            Next
            ' The checks run in a second loop, after every deletion, so each DeliveryInstID is
            ' examined against the post-deletion state. Because DISTINCT covers the InvoiceID and
            ' DeliveryInstID pair, one DeliveryInstID can appear on several rows and be checked
            ' more than once.
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                驗產品交貨指示_已發票(drFill.Item("DeliveryInstID"), ePOP.ALL)
            Next
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Invoice Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Invoice Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' This is the same two-pass delete-then-check sequence, covering every unprinted, invoiced row
    ''' of the instruction with no order or delivery filter.
    ''' </summary>
    Public Sub 刪去客戶發票_依客戶發票指示_標產品交貨_已發票_驗產品交貨指示_已發票及解決(ByVal iInvoiceInstID As Integer, _
                                                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False
        Dim Conn As New SqlConnection(fxGetEagleString)
        Dim sSQL As String = "SELECT DISTINCT InvoiceID, DeliveryInstID FROM vDeliveryOrder_Value WHERE InvoiceInstPrint=0 AND InvoiceDone=1 AND InvoiceInstID=" _
                           & iInvoiceInstID.ToString
        Dim sdaFill As New SqlDataAdapter(sSQL, Conn)
        Dim dtsFill As New DataSet
        Dim drFill As DataRow
        Try
            sdaFill.Fill(dtsFill, "dtDeliveryValue")
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                刪客戶發票_標產品交貨_已發票及解決(drFill.Item("InvoiceID"), ePOP.ALL)
            Next
            ' This check pass must follow the full delete pass, for the same reason as in the
            ' order-based method.
            For Each drFill In dtsFill.Tables("dtDeliveryValue").Rows
                驗產品交貨指示_已發票(drFill.Item("DeliveryInstID"), ePOP.ALL)
            Next
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Invoice Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Invoice Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            Conn.Close()
        End Try
    End Sub

#End Region

End Class
