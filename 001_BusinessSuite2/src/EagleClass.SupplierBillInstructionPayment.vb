' Updates and deletes SupplierBillInstruction rows, with each method opening its own connection
' from fxGetEagleString, running one command and closing the connection in Finally. Every method
' sets sPopTitle and clears pbSuccess first, and sets pbSuccess to True only after the command
' runs, so callers must read pbSuccess right after the call. A failed check shows an error box and
' leaves pbSuccess False. On a database error the ePopMessage value decides what happens: ALL or
' SYSTEM show the message and then log it, THROW_EX rethrows before the log line, and any other
' value only logs.
Imports System.Data.SqlClient
Imports System.Text


Partial Public Class EagleClass

    ''' <summary>
    ''' Works in one of two modes, chosen by which ID is positive. A positive iBillInstID records a
    ''' paid amount on that one instruction. Otherwise a positive iSupplierID marks every
    ''' instruction of that supplier due on or before yTillPaymentDate as fully paid. When both are
    ''' positive the supplier path is never taken, and when neither is, only the SupplierID error is
    ''' shown.
    ''' </summary>
    Public Sub 更供應商帳單指示付款_驗已付款(ByVal iBillInstID As Integer, ByVal mBillInstPaid As Decimal, Optional ByVal iSupplierID As Integer = 0, Optional ByVal yTillPaymentDate As Date = #1/1/2000#, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Update SupplierBillInstruction BillPaid verify BillPaymentDone")
        pbSuccess = False

        If iBillInstID > 0 Then
            If mBillInstPaid >= 0 Then
                ' The existence check runs before any write, so an unknown ID gets a message
                ' instead of an UPDATE that matches nothing.
                If 查存在(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    讀供應商帳單指示(iBillInstID)

                    Dim objsqlCommand As SqlCommand
                    Dim sqlConnect As SqlClient.SqlConnection

                    Dim sCommand As New StringBuilder
                    sCommand.Append("UPDATE SupplierBillInstruction SET ")
                    sCommand.Append("BillInstPaid=@BillInstPaid, ")
                    ' pmBillInstAmount is compared after the 讀供應商帳單指示 call above. The flag is '1'
                    ' only when 查有內容 is True and the new paid amount equals that amount exactly.
                    ' With an amount of 500, paying 500 sets '1` and paying 300 sets '0', so a
                    ' smaller payment also clears a flag that was set earlier.
                    If 查有內容(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID) And pmBillInstAmount = mBillInstPaid Then

                        sCommand.Append("BillPaymentDone='1' ")
                    Else
                        sCommand.Append("BillPaymentDone='0' ")
                    End If
                    sCommand.Append("WHERE BillInstID=" & iBillInstID.ToString)

                    sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)
                    objsqlCommand = New SqlClient.SqlCommand(sCommand.ToString, sqlConnect)
                    ' Only the Decimal amount is passed as a parameter; BillInstID is appended to
                    ' the SQL text as an Integer.
                    objsqlCommand.Parameters.AddWithValue("@BillInstPaid", mBillInstPaid)

                    Try
                        sqlConnect.Open()
                        objsqlCommand.ExecuteNonQuery()
                        pbSuccess = True

                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更供應商帳單指示付款_驗已付款", ex.Message, False)
                    Finally
                        sqlConnect.Close()
                    End Try
                Else
                    MessageBox.Show("BillInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Grand Total") & " MUST NOT less than Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        ElseIf iSupplierID > 0 Then
            ' When this check returns False, the message below names the payment date rather than
            ' the supplier.
            If 查存在(eTable.SUPPLIERBILLINSTRUCTION, 0, "", "", iSupplierID, 0, 0, 0, yTillPaymentDate, eExist.LEAD_ID) Then

                Dim objsqlCommand As SqlCommand
                Dim sqlConnect As SqlClient.SqlConnection

                Dim sCommand As New StringBuilder
                sCommand.Append("UPDATE SupplierBillInstruction SET ")
                ' Copying BillInstAmount into BillInstPaid row by row settles each matching
                ' instruction in full, whatever partial amount was recorded before.
                sCommand.Append("BillInstPaid = BillInstAmount, ")
                sCommand.Append("BillPaymentDone='1' ")

                ' .Date drops the time of day, so the comparison covers whole days up to and
                ' including the given day; the date is written into the SQL as a quoted string.
                sCommand.Append("WHERE SupplierID=" & iSupplierID.ToString & " AND PaymentDate <='" & yTillPaymentDate.Date.ToString("yyy-MM-dd") & "' ")

                sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)
                objsqlCommand = New SqlClient.SqlCommand(sCommand.ToString, sqlConnect)

                Try
                    sqlConnect.Open()
                    objsqlCommand.ExecuteNonQuery()
                    pbSuccess = True

                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更供應商帳單指示付款_驗已付款", ex.Message, False)
                Finally
                    sqlConnect.Close()
                End Try
            Else
                MessageBox.Show("Payment Date '" & Format(yTillPaymentDate, mdiBusinessSuite2.FORMAT_DATE) & "' NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SupplierID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Recomputes only BillPaymentDone from stored values and leaves BillInstPaid unchanged. The
    ''' flag is '1' when 查有內容 is True and pmBillInstAmount equals pmBillInstPaid after 讀供應商帳單指示
    ''' runs, otherwise '0'.
    ''' </summary>
    Public Sub 更供應商帳單指示_驗已付款_NOT_USE_YET(ByVal iBillInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)


        sPopTitle = 譯句子("Update SupplierBillInstruction verify BillPaymentDone")
        pbSuccess = False

        If iBillInstID > 0 Then
            If 查存在(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀供應商帳單指示(iBillInstID)

                Dim objsqlCommand As SqlCommand
                Dim sqlConnect As SqlClient.SqlConnection

                Dim sCommand As New StringBuilder
                sCommand.Append("UPDATE SupplierBillInstruction SET ")
                If 查有內容(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID) And pmBillInstAmount = pmBillInstPaid Then
                    sCommand.Append("BillPaymentDone='1' ")
                Else
                    sCommand.Append("BillPaymentDone='0' ")
                End If
                sCommand.Append("WHERE BillInstID=" & iBillInstID.ToString)

                sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)
                objsqlCommand = New SqlClient.SqlCommand(sCommand.ToString, sqlConnect)

                Try
                    sqlConnect.Open()
                    objsqlCommand.ExecuteNonQuery()
                    pbSuccess = True

                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更供應商帳單指示付款_驗已付款", ex.Message, False)
                Finally
                    sqlConnect.Close()
                End Try
            Else
                MessageBox.Show("BillInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BillInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Deletes one instruction row only when 查有內容 returns False; a True result shows the 'has
    ''' content' error and nothing is deleted.
    ''' </summary>
    Public Sub 除供應商帳單指示(ByVal iBillInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Remove SupplierBillInstruction")
        pbSuccess = False

        ' Only zero is rejected here; a negative ID goes on to the content check and the DELETE.
        If iBillInstID = 0 Then
            MessageBox.Show("BillInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If 查有內容(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID) Then
                MessageBox.Show(譯整段句子("Supplier Bill") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' selEagle is not a local, so the SQL text stays in it after the call until the
                ' next method overwrites it.
                selEagle = "DELETE FROM SupplierBillInstruction WHERE BillInstID=" & iBillInstID.ToString
                Dim objsqlCommand As SqlCommand
                Dim sqlConnect As SqlClient.SqlConnection

                sqlConnect = New SqlClient.SqlConnection(fxGetEagleString)
                objsqlCommand = New SqlClient.SqlCommand(selEagle, sqlConnect)

                Try
                    sqlConnect.Open()
                    objsqlCommand.ExecuteNonQuery()
                    pbSuccess = True

                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("除供應商帳單指示", ex.Message, False)
                Finally
                    sqlConnect.Close()
                End Try
            End If
        End If

    End Sub

End Class
