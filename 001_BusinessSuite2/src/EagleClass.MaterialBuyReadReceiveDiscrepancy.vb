' Data-access routines for material purchase lines and receive-discrepancy instructions, each
' opening its own SQL Server connection and closing it in a Finally block. The purchase readers
' either load one row into shared instance fields (for example piBuyInstID, pdBuyQuantity,
' pbDataRead) or return a scalar, DataSet or Boolean directly, falling back to a fixed value when
' nothing is found or an error occurs. The discrepancy routines call stored procedures, read the
' integer return value and report the outcome through pbSuccess and pbExist. Callers must read
' those flags right after the call, because every routine that uses them clears pbSuccess first
' and the next call will overwrite it.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region " Buy Material "

    'Public ptBuyNote As String

    Public Sub 讀材料購買(ByVal iBuyID As Integer)
        ' Every field is reset before the query, so when no row matches the caller sees zeros, an
        ' empty note and pbDataRead False rather than values left from an earlier read.
        piBuyInstID = 0
        piMaterialID = 0
        pdBuyQuantity = 0
        pmBuyCost = 0
        pmBuyFee = 0
        pcBuyCharge = 0
        ptBuyNote = ""
        pbShipToStock = False
        pbDataRead = False

        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' This assigns the shared selEagle field rather than a local variable. The BuyID >0 test
        ' means an ID of zero or below never matches, which leaves the reset defaults in place.
        selEagle = "SELECT BuyInstID, MaterialID, BuyQuantity, BuyCost, BuyFee, BuyCharge, BuyNote, ShipToStock " & _
            "FROM MaterialBuy " & _
            "WHERE BuyID >0 AND BuyID=@BuyID"
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyID", SqlDbType.Int)).Value = iBuyID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader()
            ' Only the first row is read. BuyID is expected to identify one row.
            If datEagle.Read Then
                With datEagle
                    piBuyInstID = .GetInt32(0)
                    piMaterialID = .GetInt32(1)
                    pdBuyQuantity = .GetDecimal(2)
                    pmBuyCost = .GetDecimal(3)
                    pmBuyFee = .GetDecimal(4)
                    pcBuyCharge = .GetDecimal(5)
                    ' GetString throws on a NULL note. The Catch then shows the message while
                    ' pbDataRead stays False, and the fields assigned before that column keep
                    ' their new values.
                    ptBuyNote = .GetString(6)
                    pbShipToStock = .GetBoolean(7)
                End With
                ' pbDataRead is the only signal that the fields describe a real row, so callers
                ' should test it before using them.
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Buy Item"))
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Finds an existing purchase line under one instruction that has the same material, cost, fee,
    ''' charge and ship-to-stock flag. Quantity is not part of the match. It returns the BuyID, -1
    ''' when nothing matches and -2 when the query fails, so callers can tell "not found" from
    ''' "error".
    ''' </summary>
    Public Function 取材料購買證_依材料成本詳情(ByVal iBuyInstID As Integer, ByVal iMaterialID As Integer, ByVal mBuyCost As Decimal, ByVal mBuyFee As Decimal, ByVal cBuyCharge As Decimal, ByVal bShipToStock As Boolean) As Integer

        Dim sbEagle As New StringBuilder
        sbEagle.Append("SELECT BuyID FROM MaterialBuy WHERE BuyInstID=@BuyInstID ")
        sbEagle.Append("AND MaterialID=@MaterialID ")
        sbEagle.Append("AND BuyCost=@BuyCost ")
        sbEagle.Append("AND BuyFee=@BuyFee ")
        sbEagle.Append("AND BuyCharge=@BuyCharge ")
        sbEagle.Append("AND ShipToStock=@ShipToStock ")

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand(sbEagle.ToString, conEagle)
        With cmdEagle.Parameters
            .Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
            .Add(New SqlParameter("@MaterialID", SqlDbType.Int)).Value = iMaterialID
            ' AddWithValue takes the SQL type from the Decimal argument. The comparison is
            ' therefore an exact decimal equality, and a cost of 10.50 does not match a stored
            ' 10.499.
            .AddWithValue("@BuyCost", mBuyCost)
            .AddWithValue("@BuyFee", mBuyFee)
            .AddWithValue("@BuyCharge", cBuyCharge)
            ' The flag goes through fxBoolToBit before it is compared with the ShipToStock column.
            .AddWithValue("@ShipToStock", fxBoolToBit(bShipToStock))
        End With
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader()
            ' With no ORDER BY, if several lines match, the database chooses which BuyID comes
            ' back first.
            If datEagle.Read Then
                If datEagle.IsDBNull(0) Then
                    Return -1
                Else
                    Return datEagle.GetInt32(0)
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Buy Item ID"))
            Return -2
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the earliest warehouse date among ship-to-stock lines of an instruction, with the
    ''' time part removed.
    ''' </summary>
    Public Function 取材料購買指示_最早直接入庫日(ByVal iBuyInstID As Integer) As Date
        ' MIN over an empty join still yields one row holding NULL, so an instruction with no
        ' ship-to-stock warehouse rows takes the IsDBNull branch.
        selEagle = "SELECT min(WarehouseDate) FROM MaterialBuy INNER JOIN Warehouse ON MaterialBuy.BuyID = Warehouse.BuyID WHERE ShipToStock=1 AND BuyInstID=@BuyInstID"
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader()
            If datEagle.Read Then
                If datEagle.IsDBNull(0) Then
                    ' The same fixed fallback date is returned for no rows, NULL and errors, so
                    ' callers comparing dates treat "none found" as later than any real date.
                    Return #12/31/2078#
                Else
                    Return datEagle.GetDateTime(0).Date
                End If
            Else
                Return #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Ship-To-Stock Date"))
            Return #12/31/2078#
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the ship-to-stock date, but it takes the earliest FromTransactDate from
    ''' vInstalment_Transact. An instruction with no instalment transactions gets the fixed fallback
    ''' date.
    ''' </summary>
    Public Function 取材料購買指示_最早付錢日(ByVal iBuyInstID As Integer) As Date
        selEagle = "SELECT min(FromTransactDate) FROM vInstalment_Transact WHERE BuyInstID=@BuyInstID"
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader()
            If datEagle.Read Then
                If datEagle.IsDBNull(0) Then
                    Return #12/31/2078#
                Else
                    Return datEagle.GetDateTime(0).Date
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
    ''' Reads the warehouse date of a single purchase line. Unlike the instruction-level lookups, it
    ''' falls back to the current date when there is no row, a NULL or an error, so a missing record
    ''' looks like it was received today.
    ''' </summary>
    Public Function 取材料購買_直接入庫日(ByVal iBuyID As Integer) As Date
        selEagle = "SELECT WarehouseDate FROM Warehouse WHERE BuyID=@BuyID"
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyID", SqlDbType.Int)).Value = iBuyID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader()
            ' Only the first Warehouse row for the BuyID is used. Without an ORDER BY, which row
            ' that is when several exist is up to the database.
            If datEagle.Read Then
                If datEagle.IsDBNull(0) Then
                    Return Today
                Else
                    Return datEagle.GetDateTime(0).Date
                End If
            Else
                Return Today
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Ship-To-Stock Date"))
            Return Today
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Pre-tax subtotal is the plain sum of BuyExtended over every line of the instruction in
    ''' vMaterialBuy. For example, lines of 100 and 50 give 150.
    ''' </summary>
    Public Function 算材料購買指示_稅前小計(ByVal iBuyInstID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        selEagle = "SELECT sum(BuyExtended) AS TotalBuyExtendedSum FROM vMaterialBuy WHERE BuyInstID=@BuyInstID"
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader
            If datEagle.Read Then
                ' SUM over no rows returns NULL, so an instruction without lines yields 0. Errors
                ' also yield 0, which a caller cannot tell apart from a real zero.
                If datEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return (datEagle.GetDecimal(0))
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Material Buying Extended Total"))
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Each line is grossed up by its own two rates before summing. A line with BuyExtended 100,
    ''' BuyTax 0.05 and BuyGST 0.07 gives 100 × 1.12 = 112, and a second line of 50 at the same
    ''' rates adds 56, for 168 in total.
    ''' </summary>
    Public Function 算材料購買指示稅後小計(ByVal iBuyInstID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' The local selEagle hides the shared field, so this method leaves the value stored by the
        ' earlier readers untouched.
        Dim selEagle As String = "SELECT sum(BuyExtended * (1 + BuyTax + BuyGST)) AS TotalBuyTaxedSum FROM vMaterialBuy WHERE BuyInstID=@BuyInstID"
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader
            If datEagle.Read Then
                If datEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return (datEagle.GetDecimal(0))
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Material Buying taxed Total"))
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Grand total adds the summed BuyDiscountSum of all lines to the average BuySurcharge, not its
    ''' sum. Two lines with discount sums 80 and 20 that each carry surcharge 10 give 100 + 10 =
    ''' 110, so a surcharge repeated on every line is counted once.
    ''' </summary>
    Public Function 算材料購買指示_稅後總額(ByVal iBuyInstID As Integer) As Decimal
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT sum(BuyDiscountSum) + avg(BuySurcharge) AS BuyInstAmount FROM vMaterialBuy WHERE BuyInstID=@BuyInstID"
        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader
            If datEagle.Read Then
                ' If either aggregate is NULL, for example because there are no lines, the
                ' addition is NULL and the result is 0.
                If datEagle.IsDBNull(0) Then
                    Return 0
                Else
                    Return (datEagle.GetDecimal(0))
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Material Buying Grand Total"))
            Return 0
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the instruction's lines in a table named dtBuyDetail, or Nothing on error, so
    ''' callers must check for Nothing before reading Tables.
    ''' </summary>
    Public Function 選材料購買(ByVal iBuyInstID As Integer) As DataSet
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String = "SELECT BuyID, MaterialID, BuyQuantity, ShipToStock " & _
                            "FROM MaterialBuy WHERE BuyInstID >0 AND BuyInstID=@BuyInstID"

        ' The adapter opens and closes the connection itself during Fill. An instruction ID of
        ' zero or below gives an empty table because of the BuyInstID >0 filter.
        Dim daEagle As New SqlDataAdapter(selEagle, conEagle)
        daEagle.SelectCommand.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        Dim dsEagle As New DataSet

        Try
            daEagle.Fill(dsEagle, "dtBuyDetail")
            Return dsEagle
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Buy Item"))
            Return Nothing
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the given warehouse organisation holds enough stock for every tangible line
    ''' of the instruction. It looks for any line where MaterialStock is below BuyQuantity, and
    ''' finding one means "not enough".
    ''' </summary>
    Public Function 查材料購買指示_全有庫存(ByVal iBuyInstID As Integer, ByVal iWarehouseOrgID As Integer) As Boolean
        Dim conEagle As New SqlConnection(fxGetEagleString)
        ' IntangibleItem=0 leaves intangible items out of the check. TOP 1 is enough because one
        ' short line decides the answer.
        Dim selEagle As String = "SELECT TOP 1 BuyInstID FROM vMaterialBuy_Warehouse WHERE IntangibleItem=0 AND MaterialStock < BuyQuantity AND BuyInstID=@BuyInstID AND OrganizationID=@OrganizationID"

        Dim cmdEagle As New SqlCommand(selEagle, conEagle)
        cmdEagle.Parameters.Add(New SqlParameter("@BuyInstID", SqlDbType.Int)).Value = iBuyInstID
        cmdEagle.Parameters.Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = iWarehouseOrgID

        Try
            conEagle.Open()
            Dim datEagle As SqlDataReader = cmdEagle.ExecuteReader
            ' Finding a row means a shortfall, so the result is False. No rows, including an
            ' instruction with no tangible lines for that organisation, gives True. A query error
            ' also gives False.
            If datEagle.Read Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Material Buying have enough stock"))
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates a receive-discrepancy instruction through a stored procedure and reports the result
    ''' in pbSuccess, pbExist and piDiscrepancyInstID. ePopMessage decides whether an exception is
    ''' shown in a message box or rethrown. bInstDiscrepancy is accepted but not sent to the
    ''' procedure.
    ''' </summary>
    Public Sub 新接收差異指示(ByVal iSupplierID As Integer, _
                         ByVal iDiscrepancyPerID As Integer, _
                         ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, _
                         ByVal sDiscrepancyNo As String, ByVal yDiscrepancyDate As Date, _
                         ByVal sDiscrepancyAttention As String, ByVal sDiscrepancyTo As String, _
                         ByVal tDiscrepancyRemark As String, _
                         ByVal bInstDiscrepancy As Boolean, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' All three result fields are cleared first, so a failed call never leaves an ID or an
        ' exist flag from a previous call.
        pbSuccess = False

        piDiscrepancyInstID = 0
        pbExist = False
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand
        With cmdEagle
            .Connection = conEagle
            .CommandText = "ReceiveDiscrepancyInstruction_New"
            .CommandType = CommandType.StoredProcedure
        End With
        Try
            With cmdEagle.Parameters
                .Clear()
                .Add(New SqlParameter("@SupplierID", SqlDbType.Int)).Value = iSupplierID
                .Add(New SqlParameter("@DiscrepancyPerID", SqlDbType.Int)).Value = iDiscrepancyPerID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                .Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = ORGANIZATION_ID
                ' Number, attention and recipient are trimmed before sending, while the remark is
                ' passed exactly as given.
                .Add(New SqlParameter("@DiscrepancyNo", SqlDbType.NVarChar)).Value = Trim(sDiscrepancyNo)
                ' Only the date part is sent, matching the SmallDateTime parameter.
                .Add(New SqlParameter("@DiscrepancyDate", SqlDbType.SmallDateTime)).Value = yDiscrepancyDate.Date
                .Add(New SqlParameter("@DiscrepancyAttention", SqlDbType.NVarChar)).Value = Trim(sDiscrepancyAttention)
                .Add(New SqlParameter("@DiscrepancyTo", SqlDbType.NVarChar)).Value = Trim(sDiscrepancyTo)
                .Add(New SqlParameter("@DiscrepancyRemark", SqlDbType.NVarChar)).Value = tDiscrepancyRemark
                ' The new or existing instruction ID comes back through this output parameter. The
                ' ReturnValue parameter holds the procedure's status code.
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Direction = ParameterDirection.Output
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With
            conEagle.Open()
            cmdEagle.ExecuteNonQuery()

            ' A status of -100 is handled as a success that found an existing instruction: pbExist
            ' is set and the returned ID is still taken. A status of 0 is a plain success. Any
            ' other status goes to 資料庫回覆 together with the discrepancy number.
            If CInt(cmdEagle.Parameters.Item("RETURN").Value) = -100 Then
                pbExist = True
                piDiscrepancyInstID = CInt(cmdEagle.Parameters.Item("@DiscrepancyInstID").Value)
                pbSuccess = True
            ElseIf CInt(cmdEagle.Parameters.Item("RETURN").Value) = 0 Then
                piDiscrepancyInstID = CInt(cmdEagle.Parameters.Item("@DiscrepancyInstID").Value)
                pbSuccess = True
            Else
                資料庫回覆(CInt(cmdEagle.Parameters.Item("RETURN").Value), 譯整段句子("Discrepancy No") & " " & sDiscrepancyNo, "New Receive Discrepancy", ePopMessage)
            End If
        Catch ex As Exception
            ' ALL and SYSTEM both show the message, and THROW_EX rethrows it to the caller. For
            ' any other value the exception stops here and pbSuccess stays False. The Finally
            ' block closes the connection in every case, including the rethrow.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("New Receive Discrepancy"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("New Receive Discrepancy"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing discrepancy instruction, using the same trimming and date handling as
    ''' the create routine. The number, supplier and organisation are not sent. The status code goes
    ''' straight to 資料庫回覆 for every value.
    ''' </summary>
    Public Sub 更接收差異指示(ByVal iDiscrepancyInstID As Integer, _
                         ByVal iDiscrepancyPerID As Integer, _
                         ByVal EMPLOYEE_ID As Integer, _
                         ByVal yDiscrepancyDate As Date, _
                         ByVal sDiscrepancyAttention As String, ByVal sDiscrepancyTo As String, _
                         ByVal tDiscrepancyRemark As String, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' pbSuccess and pbExist are cleared here and not set again within this method, so any
        ' later change to them comes from 資料庫回覆.
        pbSuccess = False
        pbExist = False
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand
        With cmdEagle
            .Connection = conEagle
            .CommandText = "ReceiveDiscrepancyInstruction_Update"
            .CommandType = CommandType.StoredProcedure
        End With
        Try
            With cmdEagle.Parameters
                .Clear()
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("@DiscrepancyPerID", SqlDbType.Int)).Value = iDiscrepancyPerID
                .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
                .Add(New SqlParameter("@DiscrepancyDate", SqlDbType.SmallDateTime)).Value = yDiscrepancyDate.Date
                .Add(New SqlParameter("@DiscrepancyAttention", SqlDbType.NVarChar)).Value = Trim(sDiscrepancyAttention)
                .Add(New SqlParameter("@DiscrepancyTo", SqlDbType.NVarChar)).Value = Trim(sDiscrepancyTo)
                .Add(New SqlParameter("@DiscrepancyRemark", SqlDbType.NVarChar)).Value = tDiscrepancyRemark
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With
            conEagle.Open()
            cmdEagle.ExecuteNonQuery()
            資料庫回覆(CInt(cmdEagle.Parameters.Item("RETURN").Value), 譯整段句子("Receive Discrepancy"), "Update Receive Discrepancy", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Update Receive Discrepancy"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Update Receive Discrepancy"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the attention text of an instruction. Unlike the other discrepancy routines it
    ''' clears pbSuccess but leaves pbExist as it was, so a caller may still see the exist flag from
    ''' an earlier call.
    ''' </summary>
    Public Sub 更接收差異指示接收人(ByVal iDiscrepancyInstID As Integer, _
                         ByVal sDiscrepancyAttention As String, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand
        With cmdEagle
            .Connection = conEagle
            .CommandText = "ReceiveDiscrepancyInstruction_UpdateAttention"
            .CommandType = CommandType.StoredProcedure
        End With
        Try
            With cmdEagle.Parameters
                .Clear()
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                ' The attention value is trimmed before sending, the same way as in the create and
                ' full update routines.
                .Add(New SqlParameter("@DiscrepancyAttention", SqlDbType.NVarChar)).Value = Trim(sDiscrepancyAttention)
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With
            conEagle.Open()
            cmdEagle.ExecuteNonQuery()
            資料庫回覆(CInt(cmdEagle.Parameters.Item("RETURN").Value), 譯整段句子("Receive Discrepancy"), "Update Receive Discrepancy", ePopMessage)
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Update Receive Discrepancy"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Update Receive Discrepancy"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes a discrepancy instruction by ID through a stored procedure. It clears both flags
    ''' first and passes the status code to 資料庫回覆.
    ''' </summary>
    Public Sub 除接收差異指示(ByVal iDiscrepancyInstID As Integer, _
                                Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        pbSuccess = False
        pbExist = False
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim cmdEagle As New SqlCommand
        With cmdEagle
            .Connection = conEagle
            .CommandText = "ReceiveDiscrepancyInstruction_Remove"
            .CommandType = CommandType.StoredProcedure
        End With
        Try
            With cmdEagle.Parameters
                .Clear()
                .Add(New SqlParameter("@DiscrepancyInstID", SqlDbType.Int)).Value = iDiscrepancyInstID
                .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
            End With
            conEagle.Open()
            cmdEagle.ExecuteNonQuery()
            資料庫回覆(CInt(cmdEagle.Parameters.Item("RETURN").Value), 譯整段句子("Receive Discrepancy"), "Remove Receive Discrepancy", ePopMessage)
        Catch ex As Exception
            ' Exceptions follow the same ePopMessage rules as the other discrepancy routines: a
            ' message for ALL and SYSTEM, a rethrow for THROW_EX, and nothing for other values.
            Select Case ePopMessage
                Case ePOP.ALL
                    MsgBox(ex.Message, , 譯句子("Remove Receive Discrepancy"))
                Case ePOP.SYSTEM
                    MsgBox(ex.Message, , 譯句子("Remove Receive Discrepancy"))
                Case ePOP.THROW_EX
                    Throw ex
            End Select
        Finally
            conEagle.Close()
        End Try
    End Sub

#End Region

End Class
