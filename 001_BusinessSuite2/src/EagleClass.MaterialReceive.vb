' Maintains material receive instructions and their receive lines through plain ADO.NET calls,
' each opening its own SqlConnection and closing it in a Finally block. Public methods report
' through shared class fields rather than return values: sPopTitle holds the dialog title,
' pbSuccess the write outcome, piReceiveID the new line id, and the p-prefixed fields hold
' whatever the last read loaded. Writes depend on reads: the correction method calls 讀材料接收 first
' and then checks pbBillDone and pdReceiveQuantity. The two bulk verifiers collect instruction ids
' from vMaterialReceive_Value and call 驗材料接收指示_已帳單 once per id. The query helpers answer yes/no or
' date questions and return False, Nothing or a fixed fallback date on failure.
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region "Eagle - MaterialReceiveInstruction"
    ''' <summary>
    ''' Recomputes the InstBillDone flag from 查已完成 and writes it back, so the flag can be cleared as
    ''' well as set.
    ''' </summary>
    Public Sub 驗材料接收指示_已帳單(ByVal iReceiveInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' pbSuccess is reset first and set True only after the UPDATE runs, so callers can read it
        ' whichever branch ends the call.
        sPopTitle = 譯句子("Update MaterialReceiveInstruction Billed")
        pbSuccess = False
        ' Ids of zero or below are rejected here, before any database work, and the error dialog
        ' is shown whatever ePopMessage says.
        If iReceiveInstID > 0 Then
            If 查存在(eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' This local StringBuilder hides the class-level selEagle that the delete methods
                ' assign, so the shared field is not changed by this method.
                Dim selEagle As New Text.StringBuilder
                selEagle.Append("UPDATE MaterialReceiveInstruction SET ")
                ' The stored bit is whatever 查已完成 returns at this moment, converted by
                ' fxBoolToBit, rather than a constant True.
                selEagle.Append("InstBillDone='" + fxBoolToBit(查已完成(eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID, eDone.INST_BILL)) + "' ")
                selEagle.Append("WHERE ReceiveInstID=" + iReceiveInstID.ToString)
                Dim conEagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    ' ExecuteNonQuery does not report the affected row count here, so success
                    ' means only that the statement ran without an exception.
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                        ' With THROW_EX the exception leaves at once, so the log call below is
                        ' skipped, although Finally still closes the connection; any ePOP value
                        ' other than ALL, SYSTEM or THROW_EX shows nothing and only logs.
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("驗材料接收指示_已帳單", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("ReceiveInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("ReceiveInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes an instruction row, but only after 查有內容 reports that it has no content.
    ''' </summary>
    Public Sub 除材料接收指示(ByVal iReceiveInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove MaterialReceiveInstruction")
        pbSuccess = False
        ' Only zero is refused here; a negative id passes this test and goes on to the content
        ' check.
        If iReceiveInstID <> 0 Then
            If Not 查有內容(eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID) Then
                ' Assigns the class-level selEagle field, so the SQL text stays visible in shared
                ' state after the call.
                selEagle = "DELETE FROM MaterialReceiveInstruction WHERE ReceiveInstID=" + iReceiveInstID.ToString
                Dim conEagle As New SqlConnection(fxGetEagleString)
                Dim cmdEagle As New SqlCommand(selEagle, conEagle)
                Try
                    conEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("除材料接收指示", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                ' The refusal is shown with MessageBox regardless of ePopMessage, and pbSuccess
                ' stays False.
                MessageBox.Show(譯整段句子("Supplier Delivery Order") + " has content. " + 譯整段句子("Remove") + " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("ReceiveInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "Eagle - MaterialReceive"

    ''' <summary>
    ''' Adds one receive line for a purchase item under an instruction, after checking quantity and
    ''' balance and guarding against a duplicate pair.
    ''' </summary>
    Public Sub 增材料接收(ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReceiveNote As String, ByVal bShipToStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Receive Item")
        ' piReceiveID starts at -1 so that a rejected call never leaves an earlier id behind; it
        ' is overwritten below only when the call gets past the quantity and balance checks.
        piReceiveID = -1
        pbSuccess = False
        ' All three values must be positive; a zero or negative quantity, or either id at zero,
        ' lands in the final error dialog.
        If iReceiveInstID > 0 And iPurchaseID > 0 And dReceiveQuantity > 0 Then
            ' The quantity may equal the balance but not exceed it: if 算採購訂單_餘數 returns 40, a
            ' quantity of 40 passes and 40.5 is refused.
            If dReceiveQuantity <= 算採購訂單_餘數(iPurchaseID) Then
                Dim selEagle As New Text.StringBuilder
                ' A negative result from 取證 for this instruction and purchase pair leads to an
                ' insert; any other value counts as an existing line and stays in piReceiveID even
                ' though nothing is written.
                piReceiveID = 取證(eTable.MATERIALRECEIVE, "", "", iReceiveInstID, iPurchaseID, 0, 0, #1/1/2000#)
                If piReceiveID < 0 Then
                    ' The new id comes from 取下證 and is sent explicitly in the INSERT.
                    piReceiveID = 取下證(eTable.MATERIALRECEIVE, 0, eGetInteger.LEAD_ID)
                    ' Numeric and bit values go in as quoted literals and rely on SQL Server
                    ' converting them; DiscrepancyClear is always inserted as 1.
                    selEagle.Append("INSERT INTO MaterialReceive (ReceiveID, ReceiveInstID,  PurchaseID,  ReceiveQuantity,  ReceiveNote,  ShipToStock, DiscrepancyClear) VALUES ")
                    selEagle.Append("('" + piReceiveID.ToString + "', ")
                    selEagle.Append("'" + iReceiveInstID.ToString + "', ")
                    selEagle.Append("'" + iPurchaseID.ToString + "', ")
                    selEagle.Append("'" + dReceiveQuantity.ToString + "', ")
                    selEagle.Append("@ReceiveNote, ")
                    selEagle.Append("'" + fxBoolToBit(bShipToStock) + "', ")
                    selEagle.Append("'1') ")
                    Dim conEagle As New SqlConnection(fxGetEagleString)
                    Dim cmdEagle As New SqlCommand(selEagle.ToString, conEagle)
                    ' Only the free-text note is a parameter; Trim means a note of spaces is
                    ' stored as an empty string, and a Nothing note raises an exception before the
                    ' Try.
                    cmdEagle.Parameters.AddWithValue("@ReceiveNote", tReceiveNote.Trim)
                    Try
                        conEagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' On failure the id is set back to -1 before any rethrow, so callers never
                        ' see an id that was not stored.
                        piReceiveID = -1
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("增材料接收", ex.Message, False)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    ' This duplicate message appears regardless of ePopMessage.
                    MessageBox.Show(譯整段句子("Receive Item") + " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Receive Quantity") + " more than " + 譯整段句子("Purchase Order") + " Balance.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Receive Quantity") + " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Changes quantity, note and ship-to-stock flag of an existing unbilled line; PurchaseID
    ''' itself is never updated, and iPurchaseID is used only for the balance check.
    ''' </summary>
    Public Sub 改材料接收(ByVal iReceiveID As Integer, ByVal iPurchaseID As Integer, ByVal dReceiveQuantity As Decimal, ByVal tReceiveNote As String, ByVal bShipToStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct MaterialReceive")
        pbSuccess = False
        ' iPurchaseID is not validated, so zero reaches 算採購訂單_餘數 unchanged.
        If iReceiveID > 0 And dReceiveQuantity > 0 Then
            If 查存在(eTable.MATERIALRECEIVE, iReceiveID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀材料接收(iReceiveID)
                ' 讀材料接收 has just loaded pbBillDone and pdReceiveQuantity for this id; a billed
                ' line is locked against correction.
                If Not pbBillDone Then
                    ' Only the change in quantity is checked: stored 30 and new 50 gives 20, which
                    ' must not exceed the balance; lowering to 10 gives -20 and passes whenever
                    ' the balance is at least -20.
                    Dim dQuantityIncrement As Decimal = dReceiveQuantity - pdReceiveQuantity
                    If dQuantityIncrement <= 算採購訂單_餘數(iPurchaseID) Then
                        Dim selEagle As New Text.StringBuilder
                        selEagle.Append("UPDATE MaterialReceive SET ")
                        ' The new quantity replaces the stored one outright; it is not added to
                        ' it.
                        selEagle.Append("ReceiveQuantity='" + dReceiveQuantity.ToString + "', ")
                        selEagle.Append("ReceiveNote= @ReceiveNote, ")
                        selEagle.Append("ShipToStock='" + fxBoolToBit(bShipToStock) + "' ")
                        selEagle.Append("WHERE ReceiveID=" + iReceiveID.ToString)
                        Dim conEagle As New SqlConnection(fxGetEagleString)
                        Dim cmdEagle As New SqlCommand(selEagle.ToString, conEagle)
                        cmdEagle.Parameters.AddWithValue("@ReceiveNote", tReceiveNote.Trim)
                        Try
                            conEagle.Open()
                            cmdEagle.ExecuteNonQuery()
                            pbSuccess = True
                        Catch ex As Exception
                            Select Case ePopMessage
                                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                                Case ePOP.THROW_EX : Throw ex
                            End Select
                            加程式錯誤至文件檔("改材料接收", ex.Message, False)
                        Finally
                            conEagle.Close()
                        End Try
                    Else
                        MessageBox.Show(譯整段句子("Receive Quantity") + " increment more than " + 譯整段句子("Purchase Order") + " Balance.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' Billed-line refusals, like the other validation messages here, ignore
                    ' ePopMessage.
                    MessageBox.Show(譯整段句子("Receive Item") + " had billed. " + 譯整段句子("Correct") + " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("ReceiveID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Receive Quantity") + " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a receive line with no existence, billing or discrepancy check; only a zero id is
    ''' refused.
    ''' </summary>
    Public Sub 刪材料接收(ByVal iReceiveID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete MaterialReceive")
        pbSuccess = False
        If iReceiveID <> 0 Then
            ' Uses the class-level selEagle field, as 除材料接收指示 does.
            selEagle = "DELETE FROM MaterialReceive WHERE ReceiveID=" + iReceiveID.ToString
            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim cmdEagle As New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                ' A DELETE that matches no row still counts as success because the row count is
                ' not checked.
                cmdEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX : Throw ex
                End Select
                加程式錯誤至文件檔("刪材料接收", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show("ReceiveID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Loads one instruction header into the shared fields; callers should test pbDataRead before
    ''' trusting them.
    ''' </summary>
    Public Sub 讀材料接收指示(ByVal iReceiveInstID As Integer)
        ' Fields are reset first so a missing row cannot leave values from an earlier read;
        ' Nothing gives 0 for the id and False for the flags.
        piSupplierID = Nothing
        psReceiveNo = ""
        pyReceiveDate = Today
        ptReceiveRemark = ""
        pbInstBillDone = Nothing
        pbDataRead = Nothing
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' The extra ReceiveInstID > 0 condition means zero or negative ids never return a row.
        Dim selEagle As String = "SELECT SupplierID, ReceiveNo, ReceiveDate, ReceiveRemark, InstBillDone " + _
                                 "FROM MaterialReceiveInstruction " + _
                                 "WHERE ReceiveInstID >0 AND ReceiveInstID=" + iReceiveInstID.ToString()
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            ' Only the first row is used; a NULL in any column makes the typed getter throw,
            ' leaving fields set up to that column and pbDataRead False.
            If rdrEagle.Read Then
                With rdrEagle
                    piSupplierID = .GetInt32(0)
                    psReceiveNo = .GetString(1)
                    pyReceiveDate = .GetDateTime(2)
                    ptReceiveRemark = .GetString(3)
                    pbInstBillDone = .GetBoolean(4)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Supplier DO"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads one receive line into shared fields; 改材料接收 depends on pdReceiveQuantity and pbBillDone
    ''' from this call.
    ''' </summary>
    Public Sub 讀材料接收(ByVal iReceiveID As Integer)
        ' Resetting to Nothing makes pbBillDone False when no row is found, so a missing line
        ' reads as unbilled.
        piPurchaseID = Nothing
        pdReceiveQuantity = Nothing
        pbShipToStock = Nothing
        pbDiscrepancyClear = Nothing
        pbBillDone = Nothing
        pbDataRead = Nothing
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT PurchaseID, ReceiveQuantity, ShipToStock, DiscrepancyClear, BillDone " + _
                                 "FROM MaterialReceive " + _
                                 "WHERE ReceiveID=" + iReceiveID.ToString()
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            ' pbDataRead becomes True only after all five columns are read without error.
            If rdrEagle.Read Then
                With rdrEagle
                    piPurchaseID = .GetInt32(0)
                    pdReceiveQuantity = .GetDecimal(1)
                    pbShipToStock = .GetBoolean(2)
                    pbDiscrepancyClear = .GetBoolean(3)
                    pbBillDone = .GetBoolean(4)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Receive item"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the earliest warehouse date among ship-to-stock lines of the instruction that have
    ''' warehouse records, with the time part removed.
    ''' </summary>
    Public Function 取材料接收指示_最早直接入庫日(ByVal iReceiveInstID As Integer) As Date
        ' MIN always returns one row, so an instruction with no matching rows gives a NULL,
        ' handled below, rather than an empty result.
        selEagle = "SELECT min(WarehouseDate) FROM MaterialReceive INNER JOIN Warehouse ON MaterialReceive.ReceiveID = Warehouse.ReceiveID WHERE ShipToStock=1 AND ReceiveInstID=" + iReceiveInstID.ToString
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            If rdrEagle.Read Then
                ' The NULL case, the no-row case and the error case all return the same fixed
                ' fallback date, so callers cannot tell them apart.
                If rdrEagle.IsDBNull(0) Then
                    取材料接收指示_最早直接入庫日 = #12/31/2078#
                Else
                    取材料接收指示_最早直接入庫日 = rdrEagle.GetDateTime(0).Date
                End If
            Else
                取材料接收指示_最早直接入庫日 = #12/31/2078#
            End If
        Catch ex As Exception
            ' The error is shown in a dialog with no ePopMessage option, then the fallback date is
            ' returned.
            MsgBox(ex.Message, , 譯句子("Get Earliest Ship-To-Stock Date"))
            取材料接收指示_最早直接入庫日 = #12/31/2078#
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the earliest BillDate reached through the lines' supplier bills and their bill
    ''' instructions, with the time part removed.
    ''' </summary>
    Public Function 取材料接收指示_最早帳單日(ByVal iReceiveInstID As Integer) As Date
        ' Inner joins drop lines without a supplier bill, so an unbilled instruction yields a NULL
        ' minimum and the fallback date.
        selEagle = "SELECT min(BillDate) " + _
                   "FROM MaterialReceive INNER JOIN " + _
                   "SupplierBill ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID INNER JOIN " + _
                   "SupplierBillInstruction ON SupplierBill.BillInstID = SupplierBillInstruction.BillInstID " + _
                   "WHERE ReceiveInstID=" + iReceiveInstID.ToString
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            ' The fallback date is used for NULL, no row and error alike, matching
            ' 取材料接收指示_最早直接入庫日.
            If rdrEagle.Read Then
                If rdrEagle.IsDBNull(0) Then
                    取材料接收指示_最早帳單日 = #12/31/2078#
                Else
                    取材料接收指示_最早帳單日 = rdrEagle.GetDateTime(0).Date
                End If
            Else
                取材料接收指示_最早帳單日 = #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Billing Date"))
            取材料接收指示_最早帳單日 = #12/31/2078#
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Re-verifies the billed flag of every instruction linked to one purchase order instruction.
    ''' </summary>
    Public Sub 驗材料接收指示_已帳單_依採購訂單指示(ByVal iPurchaseInstID As Integer)
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' DISTINCT ensures each instruction is verified once even when several of its lines share
        ' the purchase order instruction.
        Dim selEagle As String = "SELECT DISTINCT ReceiveInstID " + _
                                 "FROM vMaterialReceive_Value " + _
                                 "WHERE PurchaseInstID=" + iPurchaseInstID.ToString
        Dim adp As New SqlDataAdapter(selEagle, conEagle)
        Dim dst As New DataSet
        Dim drw As DataRow
        Try
            ' Fill opens and closes the connection itself, so the Close in Finally only covers the
            ' error path.
            adp.Fill(dst, "dtReceiveInstID")
            ' Each call overwrites sPopTitle and pbSuccess, so after the loop pbSuccess reflects
            ' only the last instruction; ePOP.ALL means each failure shows its own dialog and the
            ' loop carries on.
            For Each drw In dst.Tables("dtReceiveInstID").Rows
                驗材料接收指示_已帳單(drw.Item("ReceiveInstID"), ePOP.ALL)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Verify Supplier DO had Billed"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same loop as 驗材料接收指示_已帳單_依採購訂單指示, but it selects instructions by supplier bill instruction.
    ''' </summary>
    Public Sub 驗材料接收指示_已帳單_依供應商帳單指示(ByVal iBillInstID As Integer)
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT DISTINCT ReceiveInstID " + _
                                 "FROM vMaterialReceive_Value " + _
                                 "WHERE BillInstID=" + iBillInstID.ToString
        Dim adp As New SqlDataAdapter(selEagle, conEagle)
        Dim dst As New DataSet
        Dim drw As DataRow
        Try
            adp.Fill(dst, "dtReceiveInstID")
            For Each drw In dst.Tables("dtReceiveInstID").Rows
                驗材料接收指示_已帳單(drw.Item("ReceiveInstID"), ePOP.ALL)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Verify Supplier DO had Billed"))
        Finally
            conEagle.Close()
        End Try
    End Sub
#End Region

#Region "SingleFacility_vMaterialReceive_Value"
    '讀供應商帳單用
    Public Function 選材料接收_非差異未帳單(ByVal iReceiveInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet
        ' Returns lines of one instruction that are unbilled and have no discrepancy instruction,
        ' in a table named dtMaterialReceive_Value; ePopMessage is accepted but not used.
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' DISTINCT collapses duplicate rows that the view may produce for the same line.
        Dim selEagle As String = "SELECT DISTINCT ReceiveID, PurchaseInstID, PurchaseID, MaterialID, ReceiveQuantity, MaterialTolerance, ShipToStock " + _
                                 "FROM vMaterialReceive_Value " + _
                                 "WHERE ReceiveID >0 AND BillDone=0 AND DiscrepancyInstID=0 AND ReceiveInstID=" + iReceiveInstID.ToString
        Dim adp As New SqlDataAdapter(selEagle, conEagle)
        Dim dst As New DataSet
        Try
            adp.Fill(dst, "dtMaterialReceive_Value")
            ' Finally still closes the connection after this Return.
            Return dst
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Supplier DO not Billed"))
            ' On error callers get Nothing instead of an empty DataSet, so they must test for it
            ' before reading tables.
            Return Nothing
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reports whether the instruction already has a line for this purchase item.
    ''' </summary>
    Public Function 查採購訂單在材料接收(ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer) As Boolean
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT TOP 1 ReceiveID " + _
                                 "FROM MaterialReceive " + _
                                 "WHERE ReceiveInstID=" + iReceiveInstID.ToString() + " AND PurchaseID=" + iPurchaseID.ToString()
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            ' Reading any row proves a match; TOP 1 keeps the result to a single row.
            If rdrEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Purchase Item in Supplier DO"))
            ' Nothing converts to False for a Boolean, so an error looks the same as no match.
            Return Nothing
        Finally
            conEagle.Close()
        End Try
    End Function

    Public Function 查材料接收指示_有採購訂單指示(ByVal iReceiveInstID As Integer, ByVal iPurchaseInstID As Integer) As Boolean
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT TOP 1 PurchaseID " + _
                                 "FROM vMaterialReceive_PurchaseOrder " + _
                                 "WHERE ReceiveInstID=" + iReceiveInstID.ToString() + " AND PurchaseInstID=" + iPurchaseInstID.ToString()
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            If rdrEagle.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Purchase Order in Supplier DO"))
            Return Nothing
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Answers True when no tangible item of the instruction has less stock than its received
    ''' quantity at the given organization.
    ''' </summary>
    Public Function 查材料接收指示_全有庫存(ByVal iReceiveInstID As Integer, ByVal iWarehouseOrgID As Integer) As Boolean
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' The query looks for a shortfall, so the result is inverted: received 10 with stock 8
        ' finds a row and returns False.
        selEagle = "SELECT TOP 1 ReceiveInstID " + _
                   "FROM vMaterialReceive_Warehouse " + _
                   "WHERE IntangibleItem=0 AND MaterialStock < ReceiveQuantity AND ReceiveInstID=" + iReceiveInstID.ToString() + " AND OrganizationID=" + iWarehouseOrgID.ToString
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            ' An unknown instruction, or one with only intangible items, finds no row and returns
            ' True.
            If rdrEagle.Read Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Supplier DO all have stock"))
            ' Errors return False, so a failed check reads as not all in stock.
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function

    '讀供應商帳單用
    Public Function 查材料接收指示_含接收差異(ByVal iReceiveInstID As Integer) As Boolean
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' COUNT always returns one row, so the else branch below is only a guard; any line with a
        ' positive DiscrepancyInstID makes the result True.
        Dim selEagle As String = "SELECT count(ReceiveID) FROM MaterialReceive WHERE DiscrepancyInstID >0 AND ReceiveInstID=" + iReceiveInstID.ToString()
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        Dim rdrEagle As SqlDataReader
        Try
            conEagle.Open()
            rdrEagle = cmdEagle.ExecuteReader
            If rdrEagle.Read Then
                ' GetInt32 matches the int type that COUNT returns.
                If rdrEagle.GetInt32(0) > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Supplier DO contain Discrepancy"))
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function
#End Region

End Class
