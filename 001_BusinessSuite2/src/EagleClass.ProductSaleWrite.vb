' Writes product sale instructions (rows of ProductSaleInstruction) and their item lines (rows of
' ProductSale) for the shared EagleClass state. Every method sets sPopTitle and clears pbSuccess.
' It then checks its inputs and the row's existence or lock state through shared lookup helpers,
' builds one SQL statement as text, and runs it on a new SqlConnection that is closed in Finally.
' The results come back through fields rather than return values: piSaleInstID, piSaleID, pbExist
' and pbSuccess. Several methods first call 讀產品銷售指示 so that pbSaleInstPrint, pmSaleInstReceived
' and pmSaleInstAmount hold the current row before those fields are compared.
Imports System.Text
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region "ProductSaleInstruction Function"


    ''' <summary>
    ''' Inserts a new instruction header. Afterwards piSaleInstID holds the new key, the existing
    ''' key when the sale number is already used, or -1 on a blank number or a failed insert.
    ''' pbExist is set only for a duplicate number when ePopMessage is NONE.
    ''' </summary>
    Public Sub 新產品銷售指示(ByVal iCustomerID As Integer, ByVal iCurrencyID As Integer, ByVal iShipID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sSaleNo As String, ByVal ySaleDate As Date, ByVal cSaleTax As Decimal, ByVal cSaleGST As Decimal, ByVal mSaleSurcharge As Decimal, ByVal cSaleDiscount As Decimal, ByVal iSalePerID As Integer, ByVal sSaleAttention As String, ByVal sSaleTo As String, ByVal tSaleAddress As String, ByVal iSendCusID As Integer, ByVal iSendPerID As Integer, ByVal sSendAttention As String, ByVal sSendTo As String, ByVal tSendAddress As String, ByVal sCollectionNo As String, ByVal tSaleRemark As String, ByVal bUseOfferPrice As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New Product Sale")
        ' Outputs are reset first, so a caller that reads them after any early exit sees -1 and
        ' False rather than values from an earlier call.
        piSaleInstID = -1
        pbExist = False
        pbSuccess = False

        ' A number made only of spaces counts as blank. The blank case shows its message box
        ' whatever ePopMessage is.
        If sSaleNo.Trim <> "" Then
            ' A negative result from the lookup by sale number is the only case that leads to an
            ' insert. A zero or positive result is the key of a row that already uses this number.
            piSaleInstID = 取證(eTable.PRODUCTSALEINSTRUCTION, sSaleNo, "", 0, 0, 0, 0, #1/1/2000#)
            If piSaleInstID < 0 Then
                ' The new key is chosen here, before the INSERT, rather than by the database. It
                ' is what the INSERT stores as SaleInstID.
                piSaleInstID = 取下證(eTable.PRODUCTSALEINSTRUCTION, 0, eGetInteger.LEAD_ID)
                Dim selEagle As New StringBuilder
                ' Every value is written into the statement as a literal. Numbers are quoted and
                ' left for SQL Server to convert. Text gets the N prefix for Unicode, has each
                ' single quote doubled and is trimmed. For example, O'Neil becomes N'O''Neil'.
                selEagle.Append("INSERT INTO ProductSaleInstruction (SaleInstID, CustomerID, CurrencyID, ShipID, PaymentID, EmployeeID, OrganizationID, SaleNo, SaleDate, SaleTax, SaleGST, SaleSurcharge, SaleDiscount, SalePerID, SaleAttention, SaleTo, SaleAddress, SendCusID, SendPerID, SendAttention, SendTo, SendAddress, CollectionNo, SaleRemark, UseOfferPrice) VALUES ")
                selEagle.Append("('" & piSaleInstID.ToString & "', ")
                selEagle.Append("'" & iCustomerID.ToString & "', ")
                selEagle.Append("'" & iCurrencyID.ToString & "', ")
                selEagle.Append("'" & iShipID.ToString & "', ")
                selEagle.Append("'" & iPaymentID.ToString & "', ")
                selEagle.Append("'" & EMPLOYEE_ID.ToString & "', ")
                selEagle.Append("'" & ORGANIZATION_ID.ToString & "', ")
                selEagle.Append("N'" & sSaleNo.Replace("'", "''").Trim & "', ")
                ' .Date drops the time of day. The "yyy" pattern pads the year to at least three
                ' digits, so a date in 2024 on 5 March is written as '2024-03-05'.
                selEagle.Append("'" & ySaleDate.Date.ToString("yyy-MM-dd") & "', ")
                selEagle.Append("'" & cSaleTax.ToString & "', ")
                selEagle.Append("'" & cSaleGST.ToString & "', ")
                selEagle.Append("'" & mSaleSurcharge.ToString & "', ")
                selEagle.Append("'" & cSaleDiscount.ToString & "', ")
                selEagle.Append("'" & iSalePerID.ToString & "', ")
                selEagle.Append("N'" & sSaleAttention.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sSaleTo.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & tSaleAddress.Replace("'", "''").Trim & "', ")
                selEagle.Append("'" & iSendCusID.ToString & "', ")
                selEagle.Append("'" & iSendPerID.ToString & "', ")
                selEagle.Append("N'" & sSendAttention.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sSendTo.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & tSendAddress.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sCollectionNo.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & tSaleRemark.Replace("'", "''").Trim & "', ")
                ' The boolean is turned into the bit column value through fxBoolToBit. The closing
                ' parenthesis ends the VALUES list.
                selEagle.Append("'" & fxBoolToBit(bUseOfferPrice) & "') ")

                ' Each call opens its own connection, and the Finally block closes it whether the
                ' statement succeeds or throws.
                Dim conEagle = New SqlConnection(fxGetEagleString())
                Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The key is cleared on failure so that a caller cannot use a key whose row
                    ' was never written.
                    piSaleInstID = -1
                    ' ALL and SYSTEM show the exception text. THROW_EX rethrows before the log
                    ' call below, so in that mode nothing is logged here. Every other mode, NONE
                    ' included, only reaches the log.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新產品銷售指示", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                ' Here piSaleInstID still holds the key of the row that already uses this number.
                ' A caller in NONE mode can therefore test pbExist and reuse that key.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Sale No") & " '" & sSaleNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            ' Only a blank sale number reaches this message, because the duplicate case is handled
            ' by the Else branch above.
            MessageBox.Show(譯整段句子("Sale No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every editable header column of an existing instruction. CurrencyID,
    ''' OrganizationID and SaleNo are not in the SET list, so they keep their inserted values. The
    ''' update needs a positive ID, an existing row and a row that is not yet marked printed.
    ''' </summary>
    Public Sub 更產品銷售指示(ByVal iSaleInstID As Integer, ByVal iCustomerID As Integer, ByVal iShipID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ySaleDate As Date, ByVal cSaleTax As Decimal, ByVal cSaleGST As Decimal, ByVal mSaleSurcharge As Decimal, ByVal cSaleDiscount As Decimal, ByVal iSalePerID As Integer, ByVal sSaleAttention As String, ByVal sSaleTo As String, ByVal tSaleAddress As String, ByVal iSendCusID As Integer, ByVal iSendPerID As Integer, ByVal sSendAttention As String, ByVal sSendTo As String, ByVal tSendAddress As String, ByVal sCollectionNo As String, ByVal tSaleRemark As String, ByVal bUseOfferPrice As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update ProductSaleInstruction")
        pbSuccess = False

        If iSaleInstID > 0 Then
            ' The existence check by LEAD_ID runs before the record is loaded, so 讀產品銷售指示 is never
            ' called for a missing key.
            If 查存在(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀產品銷售指示(iSaleInstID)
                ' pbSaleInstPrint comes from the record loaded just above. Once 更產品銷售指示_已列印 has
                ' set the flag, this branch refuses the update with the message in the Else part.
                If Not pbSaleInstPrint Then
                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE ProductSaleInstruction SET ")
                    selEagle.Append("CustomerID='" & iCustomerID.ToString & "', ")
                    selEagle.Append("ShipID='" & iShipID.ToString & "', ")
                    selEagle.Append("PaymentID='" & iPaymentID.ToString & "', ")
                    selEagle.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                    selEagle.Append("SaleDate='" & ySaleDate.Date.ToString("yyy-MM-dd") & "', ")
                    selEagle.Append("SaleTax='" & cSaleTax.ToString & "', ")
                    selEagle.Append("SaleGST='" & cSaleGST.ToString & "', ")
                    selEagle.Append("SaleSurcharge='" & mSaleSurcharge.ToString & "', ")
                    selEagle.Append("SaleDiscount='" & cSaleDiscount.ToString & "', ")
                    selEagle.Append("SalePerID='" & iSalePerID.ToString & "', ")
                    selEagle.Append("SaleAttention= N'" & sSaleAttention.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SaleTo= N'" & sSaleTo.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SaleAddress= N'" & tSaleAddress.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SendCusID='" & iSendCusID.ToString & "', ")
                    selEagle.Append("SendPerID='" & iSendPerID.ToString & "', ")
                    selEagle.Append("SendAttention= N'" & sSendAttention.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SendTo= N'" & sSendTo.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SendAddress= N'" & tSendAddress.Replace("'", "''").Trim & "', ")
                    selEagle.Append("CollectionNo= N'" & sCollectionNo.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SaleRemark= N'" & tSaleRemark.Replace("'", "''").Trim & "', ")
                    selEagle.Append("UseOfferPrice='" & fxBoolToBit(bUseOfferPrice) & "' ")
                    ' The key is appended unquoted as an integer, so the statement touches only
                    ' the one row with that SaleInstID.
                    selEagle.Append("WHERE SaleInstID=" & iSaleInstID.ToString)

                    Dim conEagle = New SqlConnection(fxGetEagleString())
                    Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                    Try
                        conEagle.Open()
                        comEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        ' Failure handling follows the same three-way choice as the insert.
                        ' pbSuccess stays False in every failing path.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更材料購買指示", ex.Message, False)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Product Sale") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' The messages for a missing row and for a non-positive ID appear even when
                ' ePopMessage is NONE.
                MessageBox.Show("SaleInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaleInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Stores a new total for the instruction and recomputes SaleCollectionDone against the
    ''' received amount already on record. A total of zero is accepted and a negative total is
    ''' refused.
    ''' </summary>
    Public Sub 更產品銷售指示總額_驗已收錢(ByVal iSaleInstID As Integer, ByVal mSaleInstAmount As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update ProductSaleInstruction verify CollectionDone")
        pbSuccess = False

        ' VB's And evaluates both sides. A negative amount with a valid ID lands in the same "MUST
        ' NOT Zero" message as a bad ID.
        If iSaleInstID > 0 And mSaleInstAmount >= 0 Then
            If 查存在(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀產品銷售指示(iSaleInstID)
                ' The statement is built after 讀產品銷售指示, so pmSaleInstReceived below is the stored
                ' received amount for this instruction, not a value from an earlier call.
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE ProductSaleInstruction SET ")
                selEagle.Append("SaleInstAmount='" & mSaleInstAmount.ToString & "', ")
                ' The collection is done only when the instruction has at least one item line and
                ' the new total exactly equals the stored received amount. For example, a total of
                ' 500 with 500 received gives 1, and with 300 received gives 0. An instruction
                ' with no lines gives 0 even if both amounts are 0.
                If 查有內容(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID) And mSaleInstAmount = pmSaleInstReceived Then
                    selEagle.Append("SaleCollectionDone='1' ")
                Else
                    selEagle.Append("SaleCollectionDone='0' ")
                End If
                selEagle.Append("WHERE SaleInstID=" & iSaleInstID.ToString)

                Dim conEagle = New SqlConnection(fxGetEagleString())
                Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更產品銷售指示總額_驗已收錢", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("SaleInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaleInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The counterpart of 更產品銷售指示總額_驗已收錢. It stores the received amount and the collection number,
    ''' then compares the received amount with the stored total to set SaleCollectionDone.
    ''' </summary>
    Public Sub 更產品銷售指示收錢_驗已收錢(ByVal iSaleInstID As Integer, ByVal sCollectionNo As String, ByVal mSaleInstReceived As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update ProductSaleInstruction verify CollectionDone")
        pbSuccess = False

        ' A received amount of zero is allowed, which lets a caller clear a collection back to
        ' nothing.
        If iSaleInstID > 0 And mSaleInstReceived >= 0 Then
            If 查存在(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀產品銷售指示(iSaleInstID)
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE ProductSaleInstruction SET ")
                selEagle.Append("SaleInstReceived='" & mSaleInstReceived.ToString & "', ")
                selEagle.Append("CollectionNo= N'" & sCollectionNo.Replace("'", "''").Trim & "', ")
                ' pmSaleInstAmount comes from the record loaded just above. For example, a stored
                ' total of 800 with a new received amount of 800, on an instruction that has
                ' lines, sets the flag to 1. A received amount of 799 sets it to 0.
                If 查有內容(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID) And pmSaleInstAmount = mSaleInstReceived Then
                    selEagle.Append("SaleCollectionDone='1' ")
                Else
                    selEagle.Append("SaleCollectionDone='0' ")
                End If
                selEagle.Append("WHERE SaleInstID=" & iSaleInstID.ToString)

                Dim conEagle = New SqlConnection(fxGetEagleString())
                Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更材料購買指示付錢_驗已付錢", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("SaleInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaleInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Changes only the two attention fields of an instruction. It uses the same print lock as the
    ''' full update but checks it with a single flag lookup instead of loading the whole record.
    ''' </summary>
    Public Sub 更產品銷售指示_收件人(ByVal iSaleInstID As Integer, ByVal sSaleAttention As String, ByVal sSendAttention As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update Product Sale Attention")
        pbSuccess = False

        If iSaleInstID > 0 Then
            If 查存在(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The PRINTED query reads the lock directly from the table for this key, so no
                ' fields from 讀產品銷售指示 are needed or changed here.
                If Not 查是否_依證(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, 0, eGetBoolean.PRINTED) Then
                    Dim selEagle As New StringBuilder
                    selEagle.Append("UPDATE ProductSaleInstruction SET ")
                    selEagle.Append("SaleAttention= N'" & sSaleAttention.Replace("'", "''").Trim & "', ")
                    selEagle.Append("SendAttention= N'" & sSendAttention.Replace("'", "''").Trim & "' ")
                    selEagle.Append("WHERE SaleInstID=" & iSaleInstID.ToString)

                    Dim conEagle = New SqlConnection(fxGetEagleString())
                    Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                    Try
                        conEagle.Open()
                        comEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更產品銷售指示_收件人", ex.Message, False)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Product Sale") & " had issued. " & 譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("SaleInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaleInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Sets or clears the print flag. There is no lock check, so passing False reopens the
    ''' instruction for 更產品銷售指示 and 更產品銷售指示_收件人. It also removes one of the two conditions that
    ''' block 除產品銷售指示.
    ''' </summary>
    Public Sub 更產品銷售指示_已列印(ByVal iSaleInstID As Integer, ByVal bSaleInstPrint As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update Product Sale Printed")
        pbSuccess = False

        If iSaleInstID > 0 Then
            If 查存在(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE ProductSaleInstruction SET ")
                ' Only SaleInstPrint is written. The collection flags and amounts are left as they
                ' are.
                selEagle.Append("SaleInstPrint='" & fxBoolToBit(bSaleInstPrint) & "' ")
                selEagle.Append("WHERE SaleInstID=" & iSaleInstID.ToString)

                Dim conEagle = New SqlConnection(fxGetEagleString())
                Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更產品銷售指示_已列印", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("SaleInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaleInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes an instruction header only when it has no item lines, is not printed and has nothing
    ''' received. Its first check accepts any non-zero ID, negative ones included, unlike the other
    ''' methods that require a positive ID.
    ''' </summary>
    Public Sub 除產品銷售指示(ByVal iSaleInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove ProductSaleInstruction")
        pbSuccess = False

        If iSaleInstID <> 0 Then
            ' An instruction that still has ProductSale lines cannot be removed. Its lines must be
            ' taken off first.
            If 查有內容(eTable.PRODUCTSALEINSTRUCTION, iSaleInstID) = False Then
                讀產品銷售指示(iSaleInstID)
                ' Both conditions come from the record loaded by 讀產品銷售指示. A received amount of any
                ' non-zero value, even a small one, blocks the delete.
                If Not pbSaleInstPrint And pmSaleInstReceived = 0 Then
                    ' selEagle here is not the local StringBuilder used elsewhere but a string
                    ' declared outside this method. No existence check runs before the DELETE. A
                    ' key with no row affects zero rows without an exception, so pbSuccess still
                    ' becomes True.
                    selEagle = "DELETE FROM ProductSaleInstruction WHERE SaleInstID=" & iSaleInstID.ToString
                    Dim conEagle = New SqlConnection(fxGetEagleString())
                    Dim comEagle = New SqlCommand(selEagle, conEagle)
                    Try
                        conEagle.Open()
                        comEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("除產品銷售指示", ex.Message, False)
                    Finally
                        conEagle.Close()
                    End Try
                Else
                    ' This message covers both refusal reasons, printed or collection started,
                    ' without saying which one applied.
                    MessageBox.Show(譯整段句子("Product Sale had issued or start collection. Remove is not allowed."), sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show(譯整段句子("Product Sale") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaleInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "ProductSale Function"

    ''' <summary>
    ''' Adds an item line to an instruction. If a line already exists with the same instruction,
    ''' product, price, fee, charge and stock flag, the new quantity is added to it instead of
    ''' creating a second line. piSaleID ends as the new or merged line's key, or -1.
    ''' </summary>
    Public Sub 積產品銷售(ByVal iSaleInstID As Integer, ByVal iProductID As Integer, ByVal dSaleQuantity As Decimal, ByVal mSalePrice As Decimal, ByVal mSaleFee As Decimal, ByVal cSaleCharge As Decimal, ByVal tSaleNote As String, ByVal bShipFromStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Sale Item")
        piSaleID = -1
        pbSuccess = False

        ' The instruction, product and quantity must all be positive. The refusal message mentions
        ' only the quantity, but any of the three failing reaches it.
        If iSaleInstID > 0 And iProductID > 0 And dSaleQuantity > 0 Then
            Dim selEagle As New StringBuilder
            ' The price details must match exactly for a merge. A line with the same product at a
            ' different price becomes a separate row.
            piSaleID = 取產品銷售證_依產品價格詳情(iSaleInstID, iProductID, mSalePrice, mSaleFee, cSaleCharge, bShipFromStock)
            If piSaleID < 0 Then
                ' A new line key is taken only when no matching line was found.
                piSaleID = 取下證(eTable.PRODUCTSALE, 0, eGetInteger.LEAD_ID)
                selEagle.Append("INSERT INTO ProductSale (SaleID, SaleInstID, ProductID, SaleQuantity, SalePrice, SaleFee, SaleCharge, SaleNote, ShipFromStock) VALUES ")
                selEagle.Append("('" & piSaleID.ToString & "', ")
                selEagle.Append("'" & iSaleInstID.ToString & "', ")
                selEagle.Append("'" & iProductID.ToString & "', ")
                selEagle.Append("'" & dSaleQuantity.ToString & "', ")
                selEagle.Append("'" & mSalePrice.ToString & "', ")
                selEagle.Append("'" & mSaleFee.ToString & "', ")
                selEagle.Append("'" & cSaleCharge.ToString & "', ")
                ' On the merge path below, tSaleNote is not written, so the note of the existing
                ' line is kept.
                selEagle.Append("N'" & tSaleNote.Replace("'", "''").Trim & "', ")
                selEagle.Append("'" & fxBoolToBit(bShipFromStock) & "') ")
            Else
                selEagle.Append("UPDATE ProductSale SET ")
                ' The subquery reads the current quantity of that one line, and the quoted new
                ' quantity is converted and added to it. For example, an existing line of 10 plus
                ' a new quantity of 5 is stored as 15.
                selEagle.Append("SaleQuantity='" & dSaleQuantity.ToString & "' + (SELECT sum(SaleQuantity) FROM ProductSale WHERE SaleID=" & piSaleID.ToString & ") ")
                selEagle.Append("WHERE SaleID=" & piSaleID.ToString)
            End If
            Dim conEagle = New SqlConnection(fxGetEagleString())
            Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' The key is cleared on failure for both the insert and the merge path, even
                ' though a merged line already existed before the call.
                piSaleID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("積產品銷售", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            ' The failure branch returns without touching the database, and piSaleID keeps the -1
            ' set at the start.
            MessageBox.Show(譯整段句子("Sale Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the quantity, price, fee, charge, note and stock flag of one existing line.
    ''' ProductID and SaleInstID cannot be changed here. Unlike 積產品銷售, a line with equal price
    ''' details is not merged, and the instruction's print flag is not checked.
    ''' </summary>
    Public Sub 改產品銷售(ByVal iSaleID As Integer, ByVal dSaleQuantity As Decimal, ByVal mSalePrice As Decimal, ByVal mSaleFee As Decimal, ByVal cSaleCharge As Decimal, ByVal tSaleNote As String, ByVal bShipFromStock As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct ProductSale")
        pbSuccess = False

        If iSaleID > 0 And dSaleQuantity > 0 Then
            ' Existence is checked by the line's own key in ProductSale. The instruction the line
            ' belongs to is not looked up.
            If 查存在(eTable.PRODUCTSALE, iSaleID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE ProductSale SET ")
                ' The quantity is replaced rather than added to, so passing 5 for a line of 15
                ' leaves it at 5.
                selEagle.Append("SaleQuantity='" & dSaleQuantity.ToString & "', ")
                selEagle.Append("SalePrice='" & mSalePrice.ToString & "', ")
                selEagle.Append("SaleFee='" & mSaleFee.ToString & "', ")
                selEagle.Append("SaleCharge='" & cSaleCharge.ToString & "', ")
                selEagle.Append("SaleNote= N'" & tSaleNote.Replace("'", "''").Trim & "', ")
                selEagle.Append("ShipFromStock='" & fxBoolToBit(bShipFromStock) & "' ")
                selEagle.Append("WHERE SaleID=" & iSaleID.ToString)

                Dim conEagle = New SqlConnection(fxGetEagleString())
                Dim comEagle = New SqlCommand(selEagle.ToString, conEagle)
                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改產品銷售", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                MessageBox.Show("SaleID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' A non-positive SaleID also falls into this quantity message, because both conditions
            ' share one check.
            MessageBox.Show(譯整段句子("Sale Quantity") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

End Class
