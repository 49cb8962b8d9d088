' Creates supplier bills from material receipts and removes unpaid ones, keeping
' MaterialReceive.BillDone in step. The single-receipt add writes the SupplierBill row and marks
' the receipt billed in one command. The add-by-instruction methods query vMaterialReceive_Value
' for receipts still open for billing and call that add once per row. The remove-by-instruction
' methods select BillIDs whose instruction has nothing paid and call 刪供應商帳單_標材料接收_已帳單及處理 for each;
' two of them then run 驗材料接收指示_已帳單 on the affected receipt instructions. State passes through the
' class members pbSuccess, piBillID and selEagle, which each call overwrites.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    ''' <summary>
    ''' Bills one receipt against one instruction. The checks run in order and each failure stops
    ''' with its own message: both IDs positive, no existing bill for the receipt (取證 returns a
    ''' negative value), instruction not yet payment-done, and receipt billable per 查材料接收_可帳單.
    ''' piBillID ends as the new bill's ID on success and negative otherwise, except in the
    ''' duplicate case, where it keeps the existing bill's ID.
    ''' </summary>
    Public Sub 增供應商帳單_標材料接收_已帳單及處理(ByVal iBillInstID As Integer, ByVal iReceiveID As Integer, ByVal mBillDiscountSum As Decimal, ByVal tBillNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Add SupplierBill")
        pbSuccess = False

        piBillID = -1
        pbSuccess = False
        ' The message below is also shown for a non-positive iReceiveID, although it names only
        ' BillInstID.
        If iBillInstID > 0 And iReceiveID > 0 Then
            piBillID = 取證(eTable.SUPPLIERBILL, "", "", iReceiveID, 0, 0, 0, #1/1/2000#)
            If piBillID < 0 Then
                If Not 查是否_依證(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID, 0, eGetBoolean.PAYMENT_DONE) Then
                    If 查材料接收_可帳單(iReceiveID) Then

                        ' The new ID is fetched only after every check passes, so a rejected
                        ' request fetches none.
                        piBillID = 取下證(eTable.SUPPLIERBILL, 0, eGetInteger.LEAD_ID)

                        Dim objsqlCommand As SqlCommand
                        Dim sqlConnect As SqlClient.SqlConnection

                        Dim sCommand As New StringBuilder
                        ' The INSERT and the UPDATE below are sent as one batch through a single
                        ' ExecuteNonQuery, with no explicit transaction around them.
                        sCommand.Append("INSERT INTO SupplierBill (BillID, BillInstID, ReceiveID, BillDiscountSum, BillNote) VALUES ")
                        sCommand.Append("('" & piBillID.ToString & "', ")
                        sCommand.Append("'" & iBillInstID.ToString & "', ")
                        sCommand.Append("'" & iReceiveID.ToString & "', ")
                        sCommand.Append("@BillDiscountSum, ")
                        sCommand.Append("@BillNote) ")

                        sCommand.Append("UPDATE MaterialReceive SET ")
                        ' A receipt for which the TO_DEBIT check is True also gets
                        ' DiscrepancyClear='1' in the same UPDATE; other receipts keep their
                        ' current DiscrepancyClear value.
                        If 查是否_依證(eTable.MATERIALRECEIVE, iReceiveID, 0, eGetBoolean.TO_DEBIT) Then
                            sCommand.Append("DiscrepancyClear='1', ")
                        End If
                        sCommand.Append("BillDone='1' ")
                        sCommand.Append("WHERE ReceiveID=" & iReceiveID.ToString)

                        sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)
                        objsqlCommand = New SqlClient.SqlCommand(sCommand.ToString, sqlConnect)
                        objsqlCommand.Parameters.AddWithValue("@BillDiscountSum", mBillDiscountSum)
                        ' tBillNote must not be Nothing, because Trim runs here, before the Try,
                        ' and its error would not reach the Catch below; leading and trailing
                        ' spaces are not stored.
                        objsqlCommand.Parameters.AddWithValue("@BillNote", tBillNote.Trim)

                        Try
                            sqlConnect.Open()
                            objsqlCommand.ExecuteNonQuery()
                            pbSuccess = True

                        Catch ex As Exception
                            ' Resetting piBillID stops a caller from using the ID fetched for a
                            ' row that may not have been written.
                            piBillID = -1
                            Select Case ePopMessage
                                Case ePOP.ALL, ePOP.SYSTEM
                                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                                Case ePOP.THROW_EX
                                    Throw ex
                            End Select
                            加程式錯誤至文件檔("增供應商帳單_標材料接收_已帳單及處理", ex.Message, False)
                        Finally
                            sqlConnect.Close()
                        End Try
                    Else
                        MessageBox.Show(譯整段句子("Purchase Order") & 譯句子(" required Bill After all Item Receive. ") & 譯整段句子("Add") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show(譯整段句子("Bill Item") & " had paid. " & 譯整段句子("Add") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Bill Item") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BillInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub


    ''' <summary>
    ''' Bills every open receipt under one purchase instruction. The query keeps receipts with
    ''' BillDone=0 and ToDebit=0 that either need no clearing first (BillAfterInstClear=0) or have
    ''' both clearing flags set. For example, a receipt with BillAfterInstClear=1 and
    ''' PurchaseInstClear=0 is skipped until PurchaseInstClear becomes 1.
    ''' </summary>
    Public Sub 增加供應商帳單_依採購訂單指示_標材料接收_已帳單及處理(ByVal iBillInstID As Integer, ByVal iPurchaseInstID As Integer, ByVal tBillNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim sqlConnect As SqlClient.SqlConnection
        Dim sqlAdapter As SqlClient.SqlDataAdapter
        sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)

        selEagle = "SELECT ReceiveID, ReceiveDiscountSum FROM vMaterialReceive_Value WHERE ((BillAfterInstClear=1 AND PurchaseInstClear=1) OR BillAfterInstClear=0) AND BillDone=0 AND ToDebit=0 AND PurchaseInstID=" & iPurchaseInstID.ToString
        sqlAdapter = New SqlClient.SqlDataAdapter(selEagle, sqlConnect)

        Dim dsReceiveValue As DataSet
        dsReceiveValue = New DataSet
        Dim drReceiveValue As DataRow

        Try
            pbSuccess = False
            ' pbSuccess is cleared before Fill, so a query error leaves it False. Fill opens the
            ' closed connection itself and closes it again afterwards.
            sqlAdapter.Fill(dsReceiveValue, "dtReceiveValue")

            ' Each add runs with ePOP.SYSTEM, so a failed receipt shows a popup and the loop goes
            ' on. pbSuccess ends True when at least one receipt is billed, so the caller refreshes
            ' the bill after any change. A DBNull value stops the loop at that row, and earlier bills stay.
            Dim bAnyBilled As Boolean = False
            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                增供應商帳單_標材料接收_已帳單及處理(iBillInstID, CInt(drReceiveValue("ReceiveID")), CDec(drReceiveValue("ReceiveDiscountSum")), tBillNote, ePOP.SYSTEM)
                ' pbSuccess is read straight after each inner call, because the next call
                ' overwrites it.
                bAnyBilled = bAnyBilled OrElse pbSuccess
            Next
            pbSuccess = bAnyBilled

        Catch ex As Exception
            ' Errors from the query or the casts land here. ALL and SYSTEM show the same popup,
            ' THROW_EX rethrows, and unlike the single-receipt add, nothing is logged.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Bill Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Bill Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            sqlConnect.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the purchase-instruction version above, but the receipts are selected by
    ''' ReceiveInstID instead of PurchaseInstID.
    ''' </summary>
    Public Sub 增加供應商帳單_依材料接收指示_標材料接收_已帳單及處理(ByVal iBillInstID As Integer, ByVal iReceiveInstID As Integer, ByVal tBillNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim sqlConnect As SqlClient.SqlConnection
        Dim sqlAdapter As SqlClient.SqlDataAdapter
        sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)

        selEagle = "SELECT  ReceiveID, ReceiveDiscountSum FROM vMaterialReceive_Value WHERE ((BillAfterInstClear=1 AND PurchaseInstClear=1) OR BillAfterInstClear=0) AND BillDone=0 AND ToDebit=0 AND ReceiveInstID=" & iReceiveInstID.ToString
        sqlAdapter = New SqlClient.SqlDataAdapter(selEagle, sqlConnect)

        Dim dsReceiveValue As DataSet
        dsReceiveValue = New DataSet
        Dim drReceiveValue As DataRow

        Try
            pbSuccess = False
            sqlAdapter.Fill(dsReceiveValue, "dtReceiveValue")

            Dim bAnyBilled As Boolean = False
            ' The per-row handling, including the ePOP.SYSTEM popups and the stop on a DBNull
            ' value, matches the purchase-instruction loop.
            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                增供應商帳單_標材料接收_已帳單及處理(iBillInstID, CInt(drReceiveValue("ReceiveID")), CDec(drReceiveValue("ReceiveDiscountSum")), tBillNote, ePOP.SYSTEM)
                bAnyBilled = bAnyBilled OrElse pbSuccess
            Next
            pbSuccess = bAnyBilled

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Bill Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Add Bill Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            sqlConnect.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Removes each bill under iBillInstID whose receipt belongs to iReceiveInstID, choosing only
    ''' rows with BillInstPaid=0; with a paid amount of 100, nothing is selected. DISTINCT keeps one
    ''' call per BillID. Each removal uses ePOP.ALL whatever the caller passed, so the caller's
    ''' ePopMessage governs only errors from the query itself. No 驗材料接收指示_已帳單 pass follows here,
    ''' unlike the two methods below.
    ''' </summary>
    Public Sub 刪去供應商帳單_依材料接收指示_標材料接收_已帳單及處理(ByVal iBillInstID As Integer, ByVal iReceiveInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' pbSuccess is cleared here, and this method never sets it itself.
        pbSuccess = False

        Dim sqlConnect As SqlClient.SqlConnection
        Dim sqlAdapter As SqlClient.SqlDataAdapter
        sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)

        selEagle = "SELECT DISTINCT BillID FROM vMaterialReceive_Value WHERE BillInstPaid=0 AND BillDone=1 AND BillInstID=" & iBillInstID.ToString & " AND ReceiveInstID=" & iReceiveInstID.ToString
        sqlAdapter = New SqlClient.SqlDataAdapter(selEagle, sqlConnect)

        Dim dsReceiveValue As DataSet
        dsReceiveValue = New DataSet
        Dim drReceiveValue As DataRow

        Try
            sqlAdapter.Fill(dsReceiveValue, "dtReceiveValue")

            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                刪供應商帳單_標材料接收_已帳單及處理(CInt(drReceiveValue("BillID")), ePOP.ALL)
            Next

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Bill Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Bill Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            sqlConnect.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Removes the unpaid bills under one purchase instruction, then re-checks each affected
    ''' receipt instruction with 驗材料接收指示_已帳單.
    ''' </summary>
    Public Sub 刪去供應商帳單_依採購訂單指示_標材料接收_已帳單及處理_驗材料接收指示_已帳單(ByVal iBillInstID As Integer, ByVal iPurchaseInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False

        Dim sqlConnect As SqlClient.SqlConnection
        Dim sqlAdapter As SqlClient.SqlDataAdapter
        sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)

        selEagle = "SELECT DISTINCT BillID, ReceiveInstID FROM vMaterialReceive_Value WHERE BillInstPaid=0 AND BillDone=1 AND BillInstID=" & iBillInstID.ToString & " AND PurchaseInstID=" & iPurchaseInstID.ToString
        sqlAdapter = New SqlClient.SqlDataAdapter(selEagle, sqlConnect)

        Dim dsReceiveValue As DataSet
        dsReceiveValue = New DataSet
        Dim drReceiveValue As DataRow

        Try
            sqlAdapter.Fill(dsReceiveValue, "dtReceiveValue")

            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                刪供應商帳單_標材料接收_已帳單及處理(CInt(drReceiveValue("BillID")), ePOP.ALL)
            Next
            ' The checks run in a second pass, so every removal is done before any check starts.
            ' Rows are distinct (BillID, ReceiveInstID) pairs, so a receipt instruction shared by
            ' several bills is checked once per row.
            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                驗材料接收指示_已帳單(CInt(drReceiveValue("ReceiveInstID")), ePOP.ALL)
            Next

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Bill Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Bill Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            sqlConnect.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same two-pass removal as the purchase-instruction version, over every unpaid bill of the
    ''' instruction whatever its purchase or receipt instruction.
    ''' </summary>
    Public Sub 刪去供應商帳單_依供應商帳單指示_標材料接收_已帳單及處理_驗材料接收指示_已帳單(ByVal iBillInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        pbSuccess = False

        Dim sqlConnect As SqlClient.SqlConnection
        Dim sqlAdapter As SqlClient.SqlDataAdapter
        sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)

        selEagle = "SELECT DISTINCT BillID, ReceiveInstID FROM vMaterialReceive_Value WHERE BillInstPaid=0 AND BillDone=1 AND BillInstID=" & iBillInstID.ToString
        sqlAdapter = New SqlClient.SqlDataAdapter(selEagle, sqlConnect)

        Dim dsReceiveValue As DataSet
        dsReceiveValue = New DataSet
        Dim drReceiveValue As DataRow

        Try
            sqlAdapter.Fill(dsReceiveValue, "dtReceiveValue")

            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                刪供應商帳單_標材料接收_已帳單及處理(CInt(drReceiveValue("BillID")), ePOP.ALL)
            Next
            For Each drReceiveValue In dsReceiveValue.Tables("dtReceiveValue").Rows
                驗材料接收指示_已帳單(CInt(drReceiveValue("ReceiveInstID")), ePOP.ALL)
            Next

        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Bill Item"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Delete Bill Item"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            sqlConnect.Close()
        End Try

    End Sub

End Class
