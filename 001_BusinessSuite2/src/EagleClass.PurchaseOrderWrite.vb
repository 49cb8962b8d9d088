' Writes purchase-order instruction headers and their line items to SQL Server, and reads one
' header back into the class's fields. Each write method sets the shared pbSuccess flag to False
' and then validates its IDs and business preconditions through helper checks. It builds one SQL
' statement, runs it on a new SqlConnection, and sets pbSuccess to True only after ExecuteNonQuery
' returns. Failures are reported according to the ePOP argument, and the two insert methods also
' publish the written or merged row key in piPurchaseID. Callers read pbSuccess, piPurchaseID or
' the p-prefixed fields right after a call, so those values always belong to the most recent call.
Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert
Imports System.Globalization.CultureInfo
Imports System.Security.Cryptography

Partial Public Class EagleClass

#Region "PurchaseOrderInstruction Declaration 購令指示宣告"
#End Region

#Region "PurchaseOrderInstruction Update & Delete 購令指示更新與刪除"
    ''' <summary>
    ''' Rewrites the three attention names of one instruction. It does this only when the ID is
    ''' positive, 查存在 returns True and the PRINTED flag is False. Each failing guard shows its own
    ''' error box, whatever ePopMessage is, and leaves pbSuccess False.
    ''' </summary>
    Public Sub 更採購訂單指示_接收人(ByVal iPurchaseInstID As Integer, ByVal sPurchaseAttention As String,
                                    ByVal sShipAttention As String, ByVal sBillAttention As String,
                                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PurchaseOrderInstruction Attention")
        ' Reset first so that a caller sees False after any guard rejection or database error;
        ' only a completed ExecuteNonQuery sets it to True.
        pbSuccess = False
        If iPurchaseInstID > 0 Then
            If 查存在(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查是否_依證(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, 0, eGetBoolean.PRINTED) Then
                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE PurchaseOrderInstruction SET ")
                    ' Single quotes are doubled before Trim, so a value such as Stores' Desk
                    ' becomes Stores'' Desk inside the N'' Unicode literal; Trim then removes
                    ' leading and trailing spaces from the stored text.
                    selEagle.Append("PurchaseAttention= N'" & sPurchaseAttention.Replace("'", "''").Trim & "', ")
                    selEagle.Append("ShipAttention= N'" & sShipAttention.Replace("'", "''").Trim & "', ")
                    selEagle.Append("BillAttention= N'" & sBillAttention.Replace("'", "''").Trim & "' ")
                    selEagle.Append("WHERE PurchaseInstID=" & iPurchaseInstID.ToString)
                    Dim sqlConn As New SqlConnection(fxGetEagleString)
                    Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
                    Try
                        sqlConn.Open()
                        sqlComm.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' ALL and SYSTEM show the error text, and THROW_EX rethrows. A rethrow
                        ' skips the log call below, but Finally still closes the connection. Any
                        ' other ePOP value only logs.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更採購訂單指示_接收人", ex.Message, False)
                    Finally
                        ' Runs after success, failure and rethrow alike, so the connection opened
                        ' for this call is closed on every path through the Try.
                        sqlConn.Close()
                    End Try
                Else
                    ' A True PRINTED flag is reported as already issued, so attention names cannot
                    ' be edited from then on.
                    MessageBox.Show(譯整段句子("Purchase Order") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("PurchaseInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Sets or clears the printed flag and has no printed check of its own. It is therefore also
    ''' the way to set an instruction back to unprinted, which lifts the PRINTED guard in the
    ''' attention edit and removal methods.
    ''' </summary>
    Public Sub 更採購訂單指示_已列印(ByVal iPurchaseInstID As Integer, ByVal bPurchaseInstPrint As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PurchaseOrderInstruction Printed")
        pbSuccess = False
        If iPurchaseInstID > 0 Then
            If 查存在(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                ' fxBoolToBit's result is written inside quotes, so SQL Server converts that text
                ' to the bit column.
                selEagle.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstPrint='" & fxBoolToBit(bPurchaseInstPrint) & "' ")
                selEagle.Append("WHERE PurchaseInstID=" & iPurchaseInstID.ToString)
                Dim sqlConn As New SqlConnection(fxGetEagleString)
                Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
                Try
                    sqlConn.Open()
                    sqlComm.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更採購訂單指示_已列印", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show("PurchaseInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Takes no flag from the caller. The stored PurchaseInstClear is whatever 查已完成 reports for
    ''' eDone.INST_CLEAR at the moment of the call, so it is a snapshot of that check.
    ''' </summary>
    Public Sub 驗採購訂單指示_已收清(ByVal iPurchaseInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PurchaseOrderInstruction Clear")
        pbSuccess = False
        If iPurchaseInstID > 0 Then
            If 查存在(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                ' 查已完成 runs while the SQL text is built, before the Try, so an exception from it
                ' is neither caught nor logged by this method.
                selEagle.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstClear='" & fxBoolToBit(查已完成(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, eDone.INST_CLEAR)) & "' ")
                selEagle.Append("WHERE PurchaseInstID=" & iPurchaseInstID.ToString)
                Dim sqlConn As New SqlConnection(fxGetEagleString)
                Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
                Try
                    sqlConn.Open()
                    sqlComm.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("驗採購訂單指示_已收清", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show("PurchaseInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Removes an instruction only when 查有內容 returns False and the PRINTED flag is False; the two
    ''' refusals show separate messages.
    ''' </summary>
    Public Sub 除採購訂單指示(ByVal iPurchaseInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove PurchaseOrderInstruction")
        pbSuccess = False
        ' This guard is <> 0, unlike the > 0 test in the update methods, so a negative ID goes on
        ' to the checks and the DELETE.
        If iPurchaseInstID <> 0 Then
            If Not 查有內容(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID) Then
                If Not 查是否_依證(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, 0, eGetBoolean.PRINTED) Then
                    ' Assigns the class-level selEagle string rather than a local builder, so the
                    ' statement text stays on the instance after the call.
                    selEagle = "DELETE FROM PurchaseOrderInstruction WHERE PurchaseInstID=" & iPurchaseInstID.ToString
                    Dim sqlConn As New SqlConnection(fxGetEagleString)
                    Dim sqlComm As New SqlCommand(selEagle, sqlConn)
                    Try
                        sqlConn.Open()
                        sqlComm.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("除採購訂單指示", ex.Message, False)
                    Finally
                        sqlConn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Purchase Order") & " had issued. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Purchase Order") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region
#Region "PurchaseOrder Insert & Update & Delete 購令項增加更新與刪除"
    ''' <summary>
    ''' Always inserts a new line item, even when an identical item already exists on the
    ''' instruction; 積採購訂單 is the variant that merges quantities.
    ''' </summary>
    Public Sub 增採購訂單(ByVal iPurchaseInstID As Integer, ByVal iCostID As Integer, ByVal dPurchaseQuantity As Decimal,
                            ByVal mPurchaseCost As Decimal, ByVal mPurchaseFee As Decimal, ByVal cPurchaseCharge As Decimal,
                            ByVal yPurchaseETA As Date, ByVal tPurchaseNote As String,
                            Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Purchase Item")
        ' piPurchaseID carries the new key back to the caller. A value of -1 means nothing was
        ' inserted, whether a guard failed or the INSERT threw.
        piPurchaseID = -1
        pbSuccess = False
        ' All three values must be positive. Whichever check fails, the same quantity message
        ' below is shown.
        If iPurchaseInstID > 0 And iCostID > 0 And dPurchaseQuantity > 0 Then
            Dim selEagle As New StringBuilder
            ' The key comes from 取下證 and is written explicitly in the INSERT, rather than being
            ' assigned by the database.
            piPurchaseID = 取下證(eTable.PURCHASEORDER, 0, eGetInteger.LEAD_ID)
            selEagle.Append("INSERT INTO PurchaseOrder (PurchaseID, PurchaseInstID, CostID, PurchaseQuantity, PurchaseCost, PurchaseFee, PurchaseCharge, PurchaseETA, PurchaseNote) VALUES ")
            selEagle.Append("('" & piPurchaseID.ToString & "', ")
            selEagle.Append("'" & iPurchaseInstID.ToString & "', ")
            selEagle.Append("'" & iCostID.ToString & "', ")
            ' Numbers are embedded as quoted ToString text, and SQL Server converts them to the
            ' column types.
            selEagle.Append("'" & dPurchaseQuantity.ToString & "', ")
            selEagle.Append("'" & mPurchaseCost.ToString & "', ")
            selEagle.Append("'" & mPurchaseFee.ToString & "', ")
            selEagle.Append("'" & cPurchaseCharge.ToString & "', ")
            ' Only the date part of the ETA is stored; .Date drops any time of day.
            selEagle.Append("'" & yPurchaseETA.Date.ToString("yyy-MM-dd") & "', ")
            selEagle.Append("N'" & tPurchaseNote.Replace("'", "''").Trim & "') ")
            Dim sqlConn As New SqlConnection(fxGetEagleString)
            Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
            Try
                sqlConn.Open()
                sqlComm.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' Reset on failure so that the key fetched above is not reported for a row that
                ' was never written.
                piPurchaseID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("增採購訂單", ex.Message, False)
            Finally
                sqlConn.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Purchase Quantity") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Adds quantity to an existing line when one matches, and otherwise inserts a new line exactly
    ''' as 增採購訂單 does. The match uses the instruction, cost ID, cost, fee, charge and ETA, so a
    ''' change in any of them produces a separate row.
    ''' </summary>
    Public Sub 積採購訂單(ByVal iPurchaseInstID As Integer, ByVal iCostID As Integer, ByVal dPurchaseQuantity As Decimal,
                            ByVal mPurchaseCost As Decimal, ByVal mPurchaseFee As Decimal, ByVal cPurchaseCharge As Decimal,
                            ByVal yPurchaseETA As Date, ByVal tPurchaseNote As String,
                            Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Purchase Item")
        piPurchaseID = -1
        pbSuccess = False
        If iPurchaseInstID > 0 And iCostID > 0 And dPurchaseQuantity > 0 Then
            Dim selEagle As New StringBuilder
            ' A negative result means there is no matching line. Otherwise the result is the key
            ' of the line to increase, and piPurchaseID reports that existing key.
            piPurchaseID = 取採購訂單證_依材料成本詳情(iPurchaseInstID, iCostID, mPurchaseCost, mPurchaseFee, cPurchaseCharge, yPurchaseETA)
            If piPurchaseID < 0 Then
                piPurchaseID = 取下證(eTable.PURCHASEORDER, 0, eGetInteger.LEAD_ID)
                selEagle.Append("INSERT INTO PurchaseOrder (PurchaseID, PurchaseInstID, CostID, PurchaseQuantity, PurchaseCost, PurchaseFee, PurchaseCharge, PurchaseETA, PurchaseNote) VALUES ")
                selEagle.Append("('" & piPurchaseID.ToString & "', ")
                selEagle.Append("'" & iPurchaseInstID.ToString & "', ")
                selEagle.Append("'" & iCostID.ToString & "', ")
                selEagle.Append("'" & dPurchaseQuantity.ToString & "', ")
                selEagle.Append("'" & mPurchaseCost.ToString & "', ")
                selEagle.Append("'" & mPurchaseFee.ToString & "', ")
                selEagle.Append("'" & cPurchaseCharge.ToString & "', ")
                selEagle.Append("'" & yPurchaseETA.Date.ToString("yyy-MM-dd") & "', ")
                selEagle.Append("N'" & tPurchaseNote.Replace("'", "''").Trim & "') ")
            Else
                selEagle.Append("UPDATE PurchaseOrder SET ")
                ' Adds the new quantity to the stored one. For example, a stored 40 plus
                ' dPurchaseQuantity 10 gives '10' + 40 = 50. The note passed in is not written on
                ' this branch, so the existing note is kept.
                selEagle.Append("PurchaseQuantity='" & dPurchaseQuantity.ToString & "' + (SELECT sum(PurchaseQuantity) FROM PurchaseOrder WHERE PurchaseID=" & piPurchaseID.ToString & ") ")
                selEagle.Append("WHERE PurchaseID=" & piPurchaseID.ToString)
            End If
            Dim sqlConn As New SqlConnection(fxGetEagleString)
            Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
            Try
                sqlConn.Open()
                sqlComm.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                piPurchaseID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("積採購訂單", ex.Message, False)
            Finally
                sqlConn.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Purchase Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every editable field of one line. The quantity must be positive and not below
    ''' what has already been received: with 30 received, 25 is refused and 30 or more is accepted.
    ''' </summary>
    Public Sub 改採購訂單(ByVal iPurchaseID As Integer, ByVal dPurchaseQuantity As Decimal, ByVal mPurchaseCost As Decimal, ByVal mPurchaseFee As Decimal, ByVal cPurchaseCharge As Decimal, ByVal yPurchaseETA As Date, ByVal tPurchaseNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct PurchaseOrder")
        pbSuccess = False
        If iPurchaseID > 0 And dPurchaseQuantity > 0 Then
            If 查存在(eTable.PURCHASEORDER, iPurchaseID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' 算採購訂單_總接收 supplies the received total compared here. Equality passes, so a line
                ' can be reduced to exactly what arrived.
                If dPurchaseQuantity >= 算採購訂單_總接收(iPurchaseID) Then
                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE PurchaseOrder SET ")
                    selEagle.Append("PurchaseQuantity='" & dPurchaseQuantity.ToString & "', ")
                    selEagle.Append("PurchaseCost='" & mPurchaseCost.ToString & "', ")
                    selEagle.Append("PurchaseFee='" & mPurchaseFee.ToString & "', ")
                    selEagle.Append("PurchaseCharge='" & cPurchaseCharge.ToString & "', ")
                    selEagle.Append("PurchaseETA='" & yPurchaseETA.Date.ToString("yyy-MM-dd") & "', ")
                    selEagle.Append("PurchaseNote= N'" & tPurchaseNote.Replace("'", "''").Trim & "' ")
                    selEagle.Append("WHERE PurchaseID=" & iPurchaseID.ToString)
                    Dim sqlConn As New SqlConnection(fxGetEagleString)
                    Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
                    Try
                        sqlConn.Open()
                        sqlComm.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改採購訂單", ex.Message, False)
                    Finally
                        sqlConn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Purchase Quantity") & " less than Total " & 譯整段句子("Receive Quantity") & ".", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("PurchaseID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Purchase Quantity") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the clear state of one line. ClearQuantity becomes the received total, and
    ''' PurchaseClear becomes '1' when the shortfall is within the tolerance fraction of the ordered
    ''' quantity.
    ''' </summary>
    Public Sub 驗採購訂單_已收清(ByVal iPurchaseID As Integer, ByVal cMaterialTolerance As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct PurchaseOrder Clear")
        pbSuccess = False
        If iPurchaseID > 0 Then
            If 查存在(eTable.PURCHASEORDER, iPurchaseID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' Both quantities are read from the database on each call, so the result is
                ' computed from the stored line as it is at that moment.
                Dim dPurchaseQuantity As Decimal = 取採購訂單_採購數(iPurchaseID)
                Dim dReceiveQuantity As Decimal = 算採購訂單_總接收(iPurchaseID)
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE PurchaseOrder SET ")
                selEagle.Append("ClearQuantity='" & dReceiveQuantity.ToString & "', ")
                ' When the line's BILL_AFTER_INST_CLEAR flag is True, 查已完成 for DISCREPANCY_CLEAR
                ' must also pass before the tolerance test. If it fails, PurchaseClear is '0'
                ' regardless of how much was received.
                If 查是否_依證(eTable.PURCHASEORDER, iPurchaseID, 0, eGetBoolean.BILL_AFTER_INST_CLEAR) Then
                    If 查已完成(eTable.PURCHASEORDER, iPurchaseID, eDone.DISCREPANCY_CLEAR) Then
                        ' The shortfall is compared with the allowance. With 100 ordered and a
                        ' tolerance of 0.05, the allowance is 5: receiving 96 leaves 4, giving
                        ' '1', while receiving 94 leaves 6, giving '0'. Over-receipt makes the
                        ' shortfall negative and clears the line. A tolerance of 0 requires the
                        ' full quantity.
                        If dPurchaseQuantity - dReceiveQuantity <= dPurchaseQuantity * cMaterialTolerance Then
                            selEagle.Append("PurchaseClear='1' ")
                        Else
                            selEagle.Append("PurchaseClear='0' ")
                        End If
                    Else
                        selEagle.Append("PurchaseClear='0' ")
                    End If
                Else
                    ' Applies the same test when no discrepancy check is required.
                    ' cMaterialTolerance is multiplied by the ordered quantity, so it acts as a
                    ' fraction rather than an absolute quantity.
                    If dPurchaseQuantity - dReceiveQuantity <= dPurchaseQuantity * cMaterialTolerance Then
                        selEagle.Append("PurchaseClear='1' ")
                    Else
                        selEagle.Append("PurchaseClear='0' ")
                    End If
                End If
                selEagle.Append("WHERE PurchaseID=" & iPurchaseID.ToString)
                Dim sqlConn As New SqlConnection(fxGetEagleString)
                Dim sqlComm As New SqlCommand(selEagle.ToString, sqlConn)
                Try
                    sqlConn.Open()
                    sqlComm.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("驗採購訂單_已收清", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show("PurchaseID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PurchaseID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a line by key with no existence, receipt or printed check. A key with no matching
    ''' row still ends with pbSuccess True, because a DELETE that matches nothing raises no error.
    ''' </summary>
    Public Sub 刪採購訂單(ByVal iPurchaseID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete PurchaseOrder")
        pbSuccess = False
        If iPurchaseID <> 0 Then
            selEagle = "DELETE FROM PurchaseOrder WHERE PurchaseID=" & iPurchaseID.ToString
            Dim sqlConn As New SqlConnection(fxGetEagleString)
            Dim sqlComm As New SqlCommand(selEagle, sqlConn)
            Try
                sqlConn.Open()
                sqlComm.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪採購訂單", ex.Message, False)
            Finally
                sqlConn.Close()
            End Try
        Else
            MessageBox.Show("PurchaseID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region
#Region "PurchaseOrderInstruction Read 購令指示讀出"
    ''' <summary>
    ''' Loads one instruction header into the p-prefixed fields; pbDataRead tells the caller whether
    ''' a row was found.
    ''' </summary>
    Public Sub 讀採購訂單指示(ByVal iPurchaseInstID As Integer)
        ' Every field is reset first so that values from an earlier read do not survive a missing
        ' row. Ship and payment IDs default to -1 and the date defaults to Today, rather than 0.
        piSupplierID = 0
        piPurchasePerID = 0
        piShipID = -1
        piPaymentID = -1
        pyPurchaseDate = Today
        pmPurchaseSurcharge = 0
        pcPurchaseDiscount = 0
        pmPurchaseInstAmount = 0
        pmPurchaseInstDeposit = 0
        psPurchaseAttention = ""
        piShipOrgID = 0
        piShipPerID = 0
        psShipAttention = ""
        psShipTo = ""
        ptShipAddress = ""
        piBillOrgID = 0
        piBillPerID = 0
        psBillAttention = ""
        psBillTo = ""
        ptBillAddress = ""
        ptPurchaseRemark = ""
        pbBillAfterInstClear = False
        pbPurchaseInstPrint = False
        pbPurchaseInstClear = False
        pbDataRead = False
        Dim sqlConn As New SqlConnection(fxGetEagleString)
        ' The PurchaseInstID >0 condition makes a zero or negative ID return no row, which leaves
        ' the defaults in place and pbDataRead False.
        Dim selEagle As String = "SELECT SupplierID, PurchasePerID, ShipID, PaymentID, PurchaseDate, PurchaseSurcharge, PurchaseDiscount, PurchaseInstAmount, PurchaseInstDeposit, PurchaseAttention, " &
            "ShipOrgID, ShipPerID, ShipAttention, ShipTo, ShipAddress, " &
            "BillOrgID, BillPerID, BillAttention, BillTo, BillAddress, " &
            "PurchaseRemark, BillAfterInstClear, PurchaseInstPrint, PurchaseInstClear " &
            "FROM PurchaseOrderInstruction WHERE PurchaseInstID >0 AND PurchaseInstID=" & iPurchaseInstID.ToString
        Dim sqlComm As New SqlCommand(selEagle, sqlConn)
        Dim sdrPurchaseInst As SqlDataReader
        Try
            sqlConn.Open()
            sdrPurchaseInst = sqlComm.ExecuteReader
            ' Columns are read by ordinal, so each Get index must match the SELECT list order;
            ' inserting a column in the middle shifts every later index.
            If sdrPurchaseInst.Read Then
                With sdrPurchaseInst
                    ' Typed getters throw on a NULL column. The Catch then shows the error, fields
                    ' already copied keep their new values, and pbDataRead stays False.
                    piSupplierID = .GetInt32(0)
                    piPurchasePerID = .GetInt32(1)
                    piShipID = .GetInt32(2)
                    piPaymentID = .GetInt32(3)
                    pyPurchaseDate = .GetDateTime(4)
                    pmPurchaseSurcharge = .GetDecimal(5)
                    pcPurchaseDiscount = .GetDecimal(6)
                    pmPurchaseInstAmount = .GetDecimal(7)
                    pmPurchaseInstDeposit = .GetDecimal(8)
                    psPurchaseAttention = .GetString(9)
                    piShipOrgID = .GetInt32(10)
                    piShipPerID = .GetInt32(11)
                    psShipAttention = .GetString(12)
                    psShipTo = .GetString(13)
                    ptShipAddress = .GetString(14)
                    piBillOrgID = .GetInt32(15)
                    piBillPerID = .GetInt32(16)
                    psBillAttention = .GetString(17)
                    psBillTo = .GetString(18)
                    ptBillAddress = .GetString(19)
                    ptPurchaseRemark = .GetString(20)
                    pbBillAfterInstClear = .GetBoolean(21)
                    pbPurchaseInstPrint = .GetBoolean(22)
                    pbPurchaseInstClear = .GetBoolean(23)
                End With
                ' Set only after all 24 columns have been copied.
                pbDataRead = True
            End If
        Catch ex As Exception
            ' Read errors are always shown in a message box and are not logged; this method takes
            ' no ePOP option.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Purchase Order"))
        Finally
            sqlConn.Close()
        End Try
    End Sub
#End Region
End Class
