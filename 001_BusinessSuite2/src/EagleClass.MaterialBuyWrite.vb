' Saves material purchase instruction headers (MaterialBuyInstruction) and their item lines
' (MaterialBuy) to SQL Server, and reads one header back into class fields. No method returns a
' value. Results come back through shared fields: pbSuccess is cleared at the start of every write
' and set only after ExecuteNonQuery returns, and piBuyInstID, piBuyID and pbExist carry keys and
' duplicate status. Both "verify payment" updates call 讀材料購買指示 before comparing against
' pmBuyInstAmount or pmBuyInstPaid. Every write follows the same error pattern: the ePopMessage
' argument chooses whether a database error is shown, rethrown or kept silent.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Text
Imports System.Net.Mail
Imports NebulaClassLibrary.EmailClass
Imports NebulaClassLibrary.SpreadsheetClass

Partial Public Class EagleClass
#Region "ModuleVariable"

#End Region


#Region "Material Buy DB"
    ''' <summary>
    ''' Creates a header row with a key from 取下證, but only when sBuyNo is not blank and 取證 finds no
    ''' row for that number and supplier. On return, piBuyInstID holds the new key after a
    ''' successful insert. It is -1 after a failed insert or a blank number. After a duplicate it
    ''' keeps the existing row's key, so a caller checking only piBuyInstID &gt;= 0 cannot tell a
    ''' duplicate from a new row without pbSuccess or pbExist.
    ''' </summary>
    Public Sub 新材料購買指示(ByVal iSupplierID As Integer, ByVal iCurrencyID As Integer, ByVal iShipID As Integer, _
                          ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, _
                          ByVal sBuyFrom As String, ByVal sBuyNo As String, ByVal yBuyDate As Date, _
                          ByVal cBuyTax As Decimal, ByVal cBuyGST As Decimal, ByVal mBuySurcharge As Decimal, _
                          ByVal cBuyDiscount As Decimal, ByVal iReceptionOrgID As Integer, _
                          ByVal iReceptionPerID As Integer, ByVal sReceptionAttention As String, _
                          ByVal sReceptionOrganization As String, ByVal tReceptionAddress As String, _
                          ByVal sPaymentNo As String, ByVal tBuyRemark As String, ByVal bUseQuoteCost As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New MaterialBuyInstruction")
        ' Resetting every output first stops a value left over from an earlier call being read as
        ' this call's result.
        piBuyInstID = -1
        pbExist = False
        pbSuccess = False
        If sBuyNo.Trim <> "" Then
            ' The lookup keys on the trimmed-or-not sBuyNo and iSupplierID. The remaining
            ' arguments are fixed filler values, so the same number under another supplier is not
            ' treated as a duplicate.
            piBuyInstID = 取證(eTable.MATERIALBUYINSTRUCTION, sBuyNo, "", iSupplierID, 0, 0, 0, #1/1/2000#)
            ' A negative result means no match, which is the only path that inserts.
            If piBuyInstID < 0 Then
                ' The key is taken before the insert runs, so if the insert fails the key is
                ' discarded by setting piBuyInstID back to -1 below.
                piBuyInstID = 取下證(eTable.MATERIALBUYINSTRUCTION, 0, eGetInteger.LEAD_ID)

                Dim sqlCmd As SqlCommand
                Dim sqlConn As SqlConnection
                Dim selEagle As New StringBuilder

                ' This column list and the VALUES appended below must stay in the same order. Both
                ' have 22 entries, so adding a column means adding a value at the matching
                ' position.
                selEagle.Append("INSERT INTO MaterialBuyInstruction (BuyInstID, SupplierID, CurrencyID, ShipID, PaymentID, EmployeeID, OrganizationID, BuyFrom, BuyNo, BuyDate, " & _
                                "BuyTax, BuyGST, BuySurcharge, BuyDiscount, ReceptionOrgID, ReceptionPerID, ReceptionAttention, ReceptionOrganization, ReceptionAddress, PaymentNo, BuyRemark, UseQuoteCost) VALUES ")
                ' Numeric values are written as quoted literals, and SQL Server converts them to
                ' the column types on insert. Only the text fields go through parameters.
                selEagle.Append("('" & piBuyInstID.ToString & "', ")
                selEagle.Append("'" & iSupplierID.ToString & "', ")
                selEagle.Append("'" & iCurrencyID.ToString & "', ")
                selEagle.Append("'" & iShipID.ToString & "', ")
                selEagle.Append("'" & iPaymentID.ToString & "', ")
                selEagle.Append("'" & EMPLOYEE_ID.ToString & "', ")
                selEagle.Append("'" & ORGANIZATION_ID.ToString & "', ")
                selEagle.Append("@BuyFrom, ")
                selEagle.Append("@BuyNo, ")
                ' The "yyy" pattern prints a four-digit year in full, so a four-digit year still
                ' gives a year-month-day string such as 2024-03-05 that SQL Server parses for the
                ' date column.
                selEagle.Append("'" & yBuyDate.Date.ToString("yyy-MM-dd") & "', ")
                selEagle.Append("'" & cBuyTax.ToString & "', ")
                selEagle.Append("'" & cBuyGST.ToString & "', ")
                selEagle.Append("'" & mBuySurcharge.ToString & "', ")
                selEagle.Append("'" & cBuyDiscount.ToString & "', ")
                selEagle.Append("'" & iReceptionOrgID.ToString & "', ")
                selEagle.Append("'" & iReceptionPerID.ToString & "', ")
                selEagle.Append("@ReceptionAttention, ")
                selEagle.Append("@ReceptionOrganization, ")
                selEagle.Append("@ReceptionAddress, ")
                selEagle.Append("@PaymentNo, ")
                selEagle.Append("@BuyRemark, ")
                ' UseQuoteCost is written as whatever fxBoolToBit returns for the flag, placed
                ' inside quotes like the other values.
                selEagle.Append("'" & fxBoolToBit(bUseQuoteCost) & "') ")

                ' Every method opens its own connection from fxGetEagleString and closes it in
                ' Finally, so no connection is held between calls.
                sqlConn = New SqlConnection(fxGetEagleString)
                sqlCmd = New SqlCommand(selEagle.ToString, sqlConn)
                ' Each parameter name must match a placeholder in the text above. Values are
                ' trimmed, so leading or trailing spaces are never stored.
                sqlCmd.Parameters.AddWithValue("@BuyFrom", sBuyFrom.Trim)
                sqlCmd.Parameters.AddWithValue("@BuyNo", sBuyNo.Trim)
                sqlCmd.Parameters.AddWithValue("@ReceptionAttention", sReceptionAttention.Trim)
                sqlCmd.Parameters.AddWithValue("@ReceptionOrganization", sReceptionOrganization.Trim)
                sqlCmd.Parameters.AddWithValue("@ReceptionAddress", tReceptionAddress.Trim)
                sqlCmd.Parameters.AddWithValue("@PaymentNo", sPaymentNo.Trim)
                sqlCmd.Parameters.AddWithValue("@BuyRemark", tBuyRemark.Trim)

                Try
                    sqlConn.Open()
                    sqlCmd.ExecuteNonQuery()
                    ' This line is reached only when ExecuteNonQuery returned without an
                    ' exception.
                    pbSuccess = True
                Catch ex As System.Exception
                    ' The reserved key is dropped so callers do not treat it as a saved row.
                    piBuyInstID = -1
                    ' ALL and SYSTEM show the error. THROW_EX rethrows before the log call, so
                    ' rethrown errors are not logged here. Any other value, such as NONE, skips
                    ' the message but still logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新材料購買指示", ex.Message, False)
                Finally
                    ' Finally also runs when the exception is rethrown, so the connection is
                    ' closed on every path.
                    sqlConn.Close()
                End Try
            Else
                ' With NONE the duplicate is reported only through pbExist. With any other value
                ' the user gets a message box and pbExist stays False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Supplier Sale No") & " '" & sBuyNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            ' This message appears whatever ePopMessage is, and piBuyInstID stays -1 from the
            ' reset above.
            MessageBox.Show(譯整段句子("Supplier Sale No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites an existing header. CurrencyID and OrganizationID are not parameters and keep their
    ''' stored values. BuyInstAmount, BuyInstPaid and BuyPaymentDone are also left alone, because
    ''' the two methods below maintain them.
    ''' </summary>
    Public Sub 更材料購買指示(ByVal iBuyInstID As Integer, ByVal iSupplierID As Integer, ByVal iShipID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal sBuyFrom As String, ByVal sBuyNo As String, ByVal yBuyDate As Date, ByVal cBuyTax As Decimal, ByVal cBuyGST As Decimal, ByVal mBuySurcharge As Decimal, ByVal cBuyDiscount As Decimal, ByVal iReceptionOrgID As Integer, ByVal iReceptionPerID As Integer, ByVal sReceptionAttention As String, ByVal sReceptionOrganization As String, ByVal tReceptionAddress As String, ByVal sPaymentNo As String, ByVal tBuyRemark As String, ByVal bUseQuoteCost As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update MaterialBuyInstruction")
        pbSuccess = False
        ' And evaluates both operands, so sBuyNo.Trim runs even when iBuyInstID is not positive.
        If (iBuyInstID > 0) And (sBuyNo.Trim <> "") Then
            ' The first check requires that the key itself exists.
            If 查存在(eTable.MATERIALBUYINSTRUCTION, iBuyInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The second check is given the key together with the number and supplier. The
                ' update proceeds only when it returns False, and True is reported to the user as
                ' the number already existing.
                If 查存在(eTable.MATERIALBUYINSTRUCTION, iBuyInstID, sBuyNo, "", iSupplierID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then
                    Dim sqlCmd As SqlCommand
                    Dim sqlConn As SqlConnection
                    Dim selEagle As New StringBuilder

                    selEagle.Append("UPDATE MaterialBuyInstruction SET ")
                    selEagle.Append("SupplierID='" & iSupplierID.ToString & "', ")
                    selEagle.Append("ShipID='" & iShipID.ToString & "', ")
                    selEagle.Append("PaymentID='" & iPaymentID.ToString & "', ")
                    selEagle.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                    selEagle.Append("BuyFrom= @BuyFrom, ")
                    selEagle.Append("BuyNo= @BuyNo, ")
                    selEagle.Append("BuyDate='" & yBuyDate.Date.ToString("yyy-MM-dd") + "', ")
                    selEagle.Append("BuyTax='" & cBuyTax.ToString + "', ")
                    selEagle.Append("BuyGST='" & cBuyGST.ToString + "', ")
                    selEagle.Append("BuySurcharge='" & mBuySurcharge.ToString + "', ")
                    selEagle.Append("BuyDiscount='" & cBuyDiscount.ToString + "', ")
                    selEagle.Append("ReceptionOrgID='" & iReceptionOrgID.ToString & "', ")
                    selEagle.Append("ReceptionPerID='" & iReceptionPerID.ToString & "', ")
                    selEagle.Append("ReceptionAttention= @ReceptionAttention, ")
                    selEagle.Append("ReceptionOrganization= @ReceptionOrganization, ")
                    selEagle.Append("ReceptionAddress= @ReceptionAddress, ")
                    selEagle.Append("PaymentNo= @PaymentNo, ")
                    selEagle.Append("BuyRemark= @BuyRemark, ")
                    selEagle.Append("UseQuoteCost='" & fxBoolToBit(bUseQuoteCost) & "' ")
                    ' Only the row with this key is changed.
                    selEagle.Append("WHERE BuyInstID=" + iBuyInstID.ToString)
                    sqlConn = New SqlConnection(fxGetEagleString)
                    sqlCmd = New SqlCommand(selEagle.ToString, sqlConn)
                    sqlCmd.Parameters.AddWithValue("@BuyFrom", sBuyFrom.Trim)
                    sqlCmd.Parameters.AddWithValue("@BuyNo", sBuyNo.Trim)
                    sqlCmd.Parameters.AddWithValue("@ReceptionAttention", sReceptionAttention.Trim)
                    sqlCmd.Parameters.AddWithValue("@ReceptionOrganization", sReceptionOrganization.Trim)
                    sqlCmd.Parameters.AddWithValue("@ReceptionAddress", tReceptionAddress.Trim)
                    sqlCmd.Parameters.AddWithValue("@PaymentNo", sPaymentNo.Trim)
                    sqlCmd.Parameters.AddWithValue("@BuyRemark", tBuyRemark.Trim)

                    Try
                        sqlConn.Open()
                        sqlCmd.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As System.Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更材料購買指示", ex.Message, False)
                    Finally
                        sqlConn.Close()
                    End Try
                Else
                    ' As with the validation messages below, this box appears whatever ePopMessage
                    ' is.
                    MessageBox.Show(譯整段句子("Supplier Sale No") & " '" & sBuyNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("BuyInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' This is reached when the key is not positive or sBuyNo is blank, even though the
            ' text mentions only zero.
            MessageBox.Show("BuyInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Stores a new instruction total and recomputes BuyPaymentDone against the paid amount already
    ''' stored. For example, with a stored paid amount of 150.00, a new total of 150.00 writes '1'
    ''' and a total of 160.00 writes '0'. A total of zero is accepted because the check is &gt;= 0.
    ''' </summary>
    Public Sub 更材料購買指示總額_驗已付錢(ByVal iBuyInstID As Integer, ByVal mBuyInstAmount As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update MaterialBuyInstruction verify PaymentDone")
        pbSuccess = False
        If (iBuyInstID > 0) And (mBuyInstAmount >= 0) Then
            If 查存在(eTable.MATERIALBUYINSTRUCTION, iBuyInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀材料購買指示(iBuyInstID)

                Dim sqlCmd As SqlCommand
                Dim sqlConn As SqlConnection
                Dim selEagle As New StringBuilder

                selEagle.Append("UPDATE MaterialBuyInstruction SET ")
                selEagle.Append("BuyInstAmount='" & mBuyInstAmount.ToString & "', ")
                ' Decimal equality compares value, not scale, so 150.0 equals 150.00. Both
                ' conditions must hold. When 查有內容 returns False, the flag is written as '0' even
                ' if the amounts match.
                If 查有內容(eTable.MATERIALBUYINSTRUCTION, iBuyInstID) And mBuyInstAmount = pmBuyInstPaid Then
                    selEagle.Append("BuyPaymentDone='1' ")
                Else
                    selEagle.Append("BuyPaymentDone='0' ")
                End If
                ' The flag and the amount are written in one statement, so they cannot get out of
                ' step with each other.
                selEagle.Append("WHERE BuyInstID=" + iBuyInstID.ToString)
                sqlConn = New SqlConnection(fxGetEagleString)
                sqlCmd = New SqlCommand(selEagle.ToString, sqlConn)

                Try
                    sqlConn.Open()
                    sqlCmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As System.Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更材料購買指示總額_驗已付錢", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show("BuyInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BuyInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the method above: it stores the paid amount and payment number, then compares the
    ''' paid amount with the stored total. For example, with a total of 200.00, paying 120.00 writes
    ''' '0' and a later call with 200.00 writes '1'.
    ''' </summary>
    Public Sub 更材料購買指示付錢_驗已付錢(ByVal iBuyInstID As Integer, ByVal sPaymentNo As String, ByVal mBuyInstPaid As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update MaterialBuyInstruction verify PaymentDone")
        pbSuccess = False
        If (iBuyInstID > 0) And (mBuyInstPaid >= 0) Then
            If 查存在(eTable.MATERIALBUYINSTRUCTION, iBuyInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀材料購買指示(iBuyInstID)

                Dim sqlCmd As SqlCommand
                Dim sqlConn As SqlConnection
                Dim selEagle As New StringBuilder

                selEagle.Append("UPDATE MaterialBuyInstruction SET ")
                selEagle.Append("BuyInstPaid='" & mBuyInstPaid.ToString & "', ")
                ' PaymentNo is overwritten here as well as in 更材料購買指示, and whichever runs last
                ' wins.
                selEagle.Append("PaymentNo= @PaymentNo, ")
                ' Both 查有內容 and an exact amount match are needed to mark payment done.
                If 查有內容(eTable.MATERIALBUYINSTRUCTION, iBuyInstID) And pmBuyInstAmount = mBuyInstPaid Then
                    selEagle.Append("BuyPaymentDone='1' ")
                Else
                    selEagle.Append("BuyPaymentDone='0' ")
                End If
                selEagle.Append("WHERE BuyInstID=" + iBuyInstID.ToString)
                sqlConn = New SqlConnection(fxGetEagleString)
                sqlCmd = New SqlCommand(selEagle.ToString, sqlConn)
                ' A trimmed PaymentNo is bound, matching how the other writes store it.
                sqlCmd.Parameters.AddWithValue("@PaymentNo", sPaymentNo.Trim)

                Try
                    sqlConn.Open()
                    sqlCmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As System.Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更材料購買指示付錢_驗已付錢", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show("BuyInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BuyInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a header only when 查有內容 returns False for it. Otherwise a translated "has content"
    ''' message blocks the removal.
    ''' </summary>
    Public Sub 除材料購買指示(ByVal iBuyInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove MaterialBuyInstruction")
        pbSuccess = False
        ' The check is <> 0, so negative keys pass, unlike the > 0 checks in the update methods.
        If iBuyInstID <> 0 Then
            If 查有內容(eTable.MATERIALBUYINSTRUCTION, iBuyInstID) = False Then
                ' This assigns the class-level selEagle string rather than a local, so the shared
                ' field is overwritten with this statement.
                selEagle = "DELETE FROM MaterialBuyInstruction WHERE BuyInstID=" + iBuyInstID.ToString
                Dim sqlConn As New SqlConnection(fxGetEagleString)
                Dim sqlCmd As New SqlCommand(selEagle, sqlConn)

                Try
                    sqlConn.Open()
                    sqlCmd.ExecuteNonQuery()
                    ' Success means the statement ran. A key with no matching row still sets
                    ' pbSuccess to True.
                    pbSuccess = True
                Catch ex As System.Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("除材料購買指示", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Material Buying") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BuyInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Adds quantity to a header's lines. 取材料購買證_依材料成本詳情 looks for an existing line with the same
    ''' instruction, material, cost, fee, charge and ship flag. If one is found, its quantity is
    ''' increased; otherwise a new line is inserted. For example, if BuyID 7 holds 10 and 5 is
    ''' added, the update sets 5 + 10 = 15. piBuyID reports the new or merged line, or -1 on
    ''' failure.
    ''' </summary>
    Public Sub 積材料購買(ByVal iBuyInstID As Integer, ByVal iMaterialID As Integer, ByVal dBuyQuantity As Decimal, ByVal mBuyCost As Decimal, ByVal mBuyFee As Decimal, ByVal cBuyCharge As Decimal, ByVal tBuyNote As String, ByVal bShipToStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Buy Item")
        piBuyID = -1
        pbSuccess = False
        ' The key, material and a positive quantity are all required. A zero or negative quantity
        ' never reaches the database.
        If (iBuyInstID > 0) And (iMaterialID > 0) And (dBuyQuantity > 0) Then
            Dim sqlCmd As SqlCommand
            Dim sqlConn As SqlConnection
            Dim selEagle As New StringBuilder
            Dim bInsert As Boolean = False

            piBuyID = 取材料購買證_依材料成本詳情(iBuyInstID, iMaterialID, mBuyCost, mBuyFee, cBuyCharge, bShipToStock)
            If piBuyID < 0 Then
                ' A new key is taken only on the insert path. bInsert records which statement text
                ' was built.
                piBuyID = 取下證(eTable.MATERIALBUY, 0, eGetInteger.LEAD_ID)
                bInsert = True

                selEagle.Append("INSERT INTO MaterialBuy (BuyID, BuyInstID, MaterialID, BuyQuantity, BuyCost, BuyFee, BuyCharge, BuyNote, ShipToStock) VALUES ")
                selEagle.Append("('" & piBuyID.ToString & "', ")
                selEagle.Append("'" & iBuyInstID.ToString & "', ")
                selEagle.Append("'" & iMaterialID.ToString & "', ")
                selEagle.Append("'" & dBuyQuantity.ToString & "', ")
                selEagle.Append("'" & mBuyCost.ToString & "', ")
                selEagle.Append("'" & mBuyFee.ToString & "', ")
                selEagle.Append("'" & cBuyCharge.ToString & "', ")
                selEagle.Append("@BuyNote, ")
                selEagle.Append("'" & fxBoolToBit(bShipToStock) & "') ")
            Else
                selEagle.Append("UPDATE MaterialBuy SET ")
                ' The quoted quantity is converted to a number by SQL Server and added to the
                ' current total for this line, so repeated calls accumulate. On this path tBuyNote
                ' is ignored and the existing note is kept.
                selEagle.Append("BuyQuantity='" & dBuyQuantity.ToString & "' + (SELECT sum(BuyQuantity) FROM MaterialBuy WHERE BuyID=" & piBuyID.ToString & ") ")
                selEagle.Append("WHERE BuyID=" + piBuyID.ToString)
            End If
            sqlConn = New SqlConnection(fxGetEagleString)
            sqlCmd = New SqlCommand(selEagle.ToString, sqlConn)
            ' @BuyNote appears only in the INSERT text, so the parameter is bound only when
            ' inserting.
            If bInsert Then
                sqlCmd.Parameters.AddWithValue("@BuyNote", tBuyNote.Trim)
            End If

            Try
                sqlConn.Open()
                sqlCmd.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As System.Exception
                ' On failure piBuyID is reset even on the merge path, where the existing line is
                ' untouched.
                piBuyID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("積材料購買", ex.Message, False)
            Finally
                sqlConn.Close()
            End Try
        Else
            ' The text mentions quantity, but it is also shown when either key is not positive.
            MessageBox.Show(譯整段句子("Buy Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every stored field of one line. Unlike 積材料購買, BuyQuantity is replaced rather than
    ''' added to. The line must exist and the new quantity must be positive.
    ''' </summary>
    Public Sub 改材料購買(ByVal iBuyID As Integer, ByVal dBuyQuantity As Decimal, ByVal mBuyCost As Decimal, ByVal mBuyFee As Decimal, ByVal cBuyCharge As Decimal, ByVal tBuyNote As String, ByVal bShipToStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct MaterialBuy")
        pbSuccess = False
        If (iBuyID > 0) And (dBuyQuantity > 0) Then
            If 查存在(eTable.MATERIALBUY, iBuyID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim sqlCmd As SqlCommand
                Dim sqlConn As SqlConnection
                Dim selEagle As New StringBuilder

                selEagle.Append("UPDATE MaterialBuy SET ")
                selEagle.Append("BuyQuantity='" & dBuyQuantity.ToString & "', ")
                selEagle.Append("BuyCost='" & mBuyCost.ToString & "', ")
                selEagle.Append("BuyFee='" & mBuyFee.ToString & "', ")
                selEagle.Append("BuyCharge='" & cBuyCharge.ToString & "', ")
                selEagle.Append("BuyNote= @BuyNote, ")
                selEagle.Append("ShipToStock='" & fxBoolToBit(bShipToStock) & "' ")
                ' No lookup for a matching line is done here, so an edit can leave two lines with
                ' identical cost details on the same instruction.
                selEagle.Append("WHERE BuyID=" + iBuyID.ToString)
                sqlConn = New SqlConnection(fxGetEagleString)
                sqlCmd = New SqlCommand(selEagle.ToString, sqlConn)
                sqlCmd.Parameters.AddWithValue("@BuyNote", tBuyNote.Trim)

                Try
                    sqlConn.Open()
                    sqlCmd.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As System.Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改材料購買", ex.Message, False)
                Finally
                    sqlConn.Close()
                End Try
            Else
                MessageBox.Show("BuyID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Buy Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes one line by key without checking that it exists or whether its header allows it. A
    ''' missing key still ends with pbSuccess set to True.
    ''' </summary>
    Public Sub 刪材料購買(ByVal iBuyID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete MaterialBuy")
        pbSuccess = False
        If iBuyID <> 0 Then
            selEagle = "DELETE FROM MaterialBuy WHERE BuyID=" + iBuyID.ToString
            Dim sqlConn As New SqlConnection(fxGetEagleString)
            Dim sqlCmd As New SqlCommand(selEagle, sqlConn)

            Try
                sqlConn.Open()
                sqlCmd.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As System.Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪材料購買", ex.Message, False)
            Finally
                sqlConn.Close()
            End Try
        Else
            MessageBox.Show("BuyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Loads one header into the p-prefixed fields that the payment checks above compare against.
    ''' Defaults are set first, so callers always see known values when no row matches: supplier 0,
    ''' currency, payment and ship -1, and today's date. pbDataRead tells whether real data was
    ''' loaded.
    ''' </summary>
    Public Sub 讀材料購買指示(ByVal iBuyInstID As Integer)
        piSupplierID = 0
        piCurrencyID = -1
        piPaymentID = -1
        piShipID = -1
        pyBuyDate = Today()
        pcBuyTax = 0
        pcBuyGST = 0
        pmBuySurcharge = 0
        pcBuyDiscount = 0
        pmBuyInstAmount = 0
        pmBuyInstPaid = 0
        psBuyFrom = ""
        piReceptionOrgID = 0
        piReceptionPerID = 0
        psReceptionAttention = ""
        psReceptionOrganization = ""
        ptReceptionAddress = ""
        psPaymentNo = ""
        ptBuyRemark = ""
        pbBuyPaymentDone = False
        pbUseQuoteCost = False
        ' pbDataRead is set to True only after every column has been copied.
        pbDataRead = False

        Dim sqlConn As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT SupplierID, CurrencyID, PaymentID, ShipID, BuyDate, " & _
                "BuyTax, BuyGST, BuySurcharge, BuyDiscount, BuyInstAmount, BuyInstPaid, " & _
                "BuyFrom, ReceptionOrgID, ReceptionPerID, ReceptionAttention, ReceptionOrganization, ReceptionAddress, PaymentNo, BuyRemark, BuyPaymentDone, UseQuoteCost " & _
                "FROM MaterialBuyInstruction " & _
                "WHERE BuyInstID >0 AND BuyInstID=" + iBuyInstID.ToString
        Dim sqlCmd As New SqlCommand(selEagle, sqlConn)
        Dim sqlReader As SqlDataReader

        Try
            sqlConn.Open()
            sqlReader = sqlCmd.ExecuteReader
            ' Only the first row is read. The Get calls below use ordinal positions, so they must
            ' stay in step with the column order of the SELECT.
            If sqlReader.Read Then
                With sqlReader
                    ' A NULL in any of these columns makes its Get call throw. Fields assigned
                    ' before that column keep their read values, later ones keep their defaults,
                    ' and pbDataRead stays False.
                    piSupplierID = .GetInt32(0)
                    piCurrencyID = .GetInt32(1)
                    piPaymentID = .GetInt32(2)
                    piShipID = .GetInt32(3)
                    pyBuyDate = .GetDateTime(4)
                    pcBuyTax = .GetDecimal(5)
                    pcBuyGST = .GetDecimal(6)
                    pmBuySurcharge = .GetDecimal(7)
                    pcBuyDiscount = .GetDecimal(8)
                    pmBuyInstAmount = .GetDecimal(9)
                    pmBuyInstPaid = .GetDecimal(10)
                    psBuyFrom = .GetString(11)
                    piReceptionOrgID = .GetInt32(12)
                    piReceptionPerID = .GetInt32(13)
                    psReceptionAttention = .GetString(14)
                    psReceptionOrganization = .GetString(15)
                    ptReceptionAddress = .GetString(16)
                    psPaymentNo = .GetString(17)
                    ptBuyRemark = .GetString(18)
                    pbBuyPaymentDone = .GetBoolean(19)
                    pbUseQuoteCost = .GetBoolean(20)
                End With
                pbDataRead = True
            End If
        Catch ex As System.Exception
            ' This method has no ePopMessage parameter, so a read error is always shown and never
            ' rethrown or logged.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Material Buy"))
        Finally
            ' The connection is closed on every path, including after a read error.
            sqlConn.Close()
        End Try
    End Sub
#End Region


End Class
