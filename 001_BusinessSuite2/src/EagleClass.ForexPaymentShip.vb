' Keeps exchange rates per currency in the Forex table, and payment modes and ship methods in the
' Payment and Ship tables, as part of EagleClass. Read methods load one row into class fields and
' set pbDataRead, so callers must call them first and then read those fields. The rate lookups
' fall back to 1 when no row is found or on error, and the conversion methods divide one
' currency's rate by another's. The add, change and delete methods reset pbSuccess, check the row
' with 取證, 查存在 or 查已使用 before writing, and set pbSuccess only after the command has run. Each
' method that queries the database opens its own SqlConnection from fxGetEagleString and closes it
' in Finally.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass


#Region "DataList Variables"
    'Public ptPaymentNote As String

#End Region

#Region "FOREX"
    ''' <summary>
    ''' Loads one Forex row for the currency, chosen by eRateRow. Rows are ordered by RateWEFrom,
    ''' and yPresentWEFrom matters only for Previous and Next. Example: with rows starting in
    ''' January, April and July, Previous from April gives January, Next from April gives July,
    ''' SecondLast gives April, First gives January and Last gives July.
    ''' </summary>
    Public Sub 讀兌換(ByVal eRateRow As eRow, ByVal iCurrencyID As Integer, _
                        Optional ByVal yPresentWEFrom As Date = #1/1/2000#)

        ' These defaults stay in place when no row matches or the query fails, so callers should
        ' test pbDataRead rather than the rate itself.
        piRateID = 0
        pdExchangeRate = 1
        pyRateWEFrom = #1/1/2000#
        pyRateWETill = #12/31/2078#
        pbOldRate = False
        pbDataRead = False

        Dim SQLconn As New SqlConnection(fxGetEagleString)
        Dim SQLcomm As SqlCommand
        Dim SQLdr As SqlDataReader

        ' Each case matches RateWEFrom against a subquery. If two rows of the currency share that
        ' start date, the reader returns both and only the first one read is kept.
        Select Case eRateRow
            Case eRow.First
                selEagle = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom=(SELECT min(RateWEFrom) FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString & ") "
            ' The comparison is strict, so passing the current row's own RateWEFrom steps exactly
            ' one row back and never returns that row.
            Case eRow.Previous
                selEagle = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom=(SELECT max(RateWEFrom) FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom <'" & yPresentWEFrom.Date.ToString("yyy-MM-dd") & "')"
            ' Also strict, so the row starting on yPresentWEFrom is skipped. If it is already the
            ' latest row, nothing is read and the defaults remain.
            Case eRow.Next
                selEagle = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom=(SELECT min(RateWEFrom) FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom >'" & yPresentWEFrom.Date.ToString("yyy-MM-dd") & "')"
            ' The nested max finds the latest start date and the outer max finds the one below it.
            ' A currency with a single row yields nothing here.
            Case eRow.SecondLast
                selEagle = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom=(SELECT max(RateWEFrom) FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom <(SELECT max(RateWEFrom) FROM Forex WHERE CurrencyID=" & iCurrencyID.ToString & ")) "
            Case eRow.Last
                selEagle = "SELECT RateID, ExchangeRate, RateWEFrom, RateWETill, OldRate FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString _
                    & " AND RateWEFrom=(SELECT max(RateWEFrom) FROM Forex " _
                    & "WHERE CurrencyID=" & iCurrencyID.ToString & ") "
        End Select

        SQLcomm = New SqlCommand(selEagle, SQLconn)
        Try
            SQLconn.Open()
            SQLdr = SQLcomm.ExecuteReader()
            With SQLdr
                ' Only the first row is used. Columns are read by position, so their order must
                ' match the SELECT list above.
                If SQLdr.Read Then
                    piRateID = .GetInt32(0)
                    pdExchangeRate = .GetDecimal(1)
                    pyRateWEFrom = .GetDateTime(2)
                    pyRateWETill = .GetDateTime(3)
                    pbOldRate = .GetBoolean(4)
                    pbDataRead = True
                End If
            End With
        Catch ex As Exception
            ' The error is shown rather than rethrown, so the fields keep the defaults set at the
            ' top.
            MsgBox(ex.Message, , 譯句子("Exchange Rate"))
        Finally
            SQLconn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rate of the currency's row with OldRate=0, the same flag 讀兌換 loads into
    ''' pbOldRate. If there is no such row, or the query fails, it returns 1, so an amount
    ''' multiplied by it is left unchanged.
    ''' </summary>
    Public Function 取兌換率(ByVal iCurrencyID As Integer) As Decimal

        Dim SQLconn As New SqlConnection(fxGetEagleString)
        Dim SQLcomm As SqlCommand
        Dim SQLdr As SqlDataReader

        Dim sSelect As String = "SELECT ExchangeRate FROM Forex WHERE OldRate=0 AND " _
            & "CurrencyID=" & iCurrencyID.ToString
        SQLcomm = New SqlCommand(sSelect, SQLconn)
        Try
            SQLconn.Open()
            SQLdr = SQLcomm.ExecuteReader()
            With SQLdr
                If SQLdr.Read Then
                    取兌換率 = .GetDecimal(0)
                Else
                    取兌換率 = 1
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Exchange Rate"))
            Return 1
        Finally
            SQLconn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns the rate whose RateWEFrom..RateWETill range contains the date, with both ends
    ''' inclusive. Only the date part is compared, so the time of day is ignored. Example: a row
    ''' valid from the 1st to the 31st of a month is found for the 1st, the 15th and the 31st. Any
    ''' date outside every range gives 1.
    ''' </summary>
    Public Function 取日期之兌換率(ByVal iCurrencyID As Integer, ByVal yRateAsAt As Date) As Decimal

        Dim SQLconn As New SqlConnection(fxGetEagleString)
        Dim SQLcomm As SqlCommand
        Dim SQLdr As SqlDataReader

        Dim sSelect As String = "SELECT ExchangeRate FROM Forex WHERE " _
            & "CurrencyID=" & iCurrencyID.ToString _
            & " AND RateWEFrom <='" & yRateAsAt.Date.ToString("yyy-MM-dd") _
            & "' AND RateWETill >='" & yRateAsAt.Date.ToString("yyy-MM-dd") & "' "
        SQLcomm = New SqlCommand(sSelect, SQLconn)
        Try
            SQLconn.Open()
            SQLdr = SQLcomm.ExecuteReader()
            With SQLdr
                If SQLdr.Read Then
                    取日期之兌換率 = .GetDecimal(0)
                Else
                    取日期之兌換率 = 1
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Exchange Rate by date"))
            Return 1
        Finally
            SQLconn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Finds the OldRate=1 row with the highest RateID, so it picks by insertion key rather than by
    ''' date, and returns that row's RateWEFrom. With no old rows the max is NULL, the outer query
    ''' finds nothing and the result is #1/1/1920#. The same sentinel is returned on error.
    ''' </summary>
    Public Function 取最後舊兌換率生效日(ByVal iCurrencyID As Integer) As Date

        Dim SQLconn As New SqlConnection(fxGetEagleString)
        Dim SQLcomm As SqlCommand
        Dim SQLdr As SqlDataReader

        Dim sSelect As String = "SELECT RateWEFrom FROM Forex WHERE RateID=" _
            & "(SELECT max(RateID) FROM Forex WHERE OldRate=1 AND CurrencyID=" _
            & iCurrencyID.ToString & ")"
        SQLcomm = New SqlCommand(sSelect, SQLconn)
        Try
            SQLconn.Open()
            SQLdr = SQLcomm.ExecuteReader()
            With SQLdr
                If SQLdr.Read Then
                    取最後舊兌換率生效日 = .GetDateTime(0)
                Else
                    取最後舊兌換率生效日 = #1/1/1920#
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get last Exchange Rate Eff. Date"))
            Return #1/1/1920#
        Finally
            SQLconn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Computes the cross rate as the from-currency rate divided by the to-currency rate on the
    ''' given date. Example: rates of 1.5 and 0.75 give 2. A negative ID on either side returns 1
    ''' without querying. A currency with no covering row counts as rate 1.
    ''' </summary>
    Public Function 算日期之貨幣兌換率(ByVal iFromCurrencyID As Integer, ByVal iToCurrencyID As Integer, _
                                     ByVal yRateAsAt As Date) As Decimal
        If iFromCurrencyID >= 0 And iToCurrencyID >= 0 Then
            Return 取日期之兌換率(iFromCurrencyID, yRateAsAt) / 取日期之兌換率(iToCurrencyID, yRateAsAt)
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Converts an amount as amount × fromRate ÷ toRate. It multiplies before dividing so the
    ''' Decimal quotient is taken last. Example: 100 with rates 1.5 and 0.75 gives 200. A negative
    ''' ID returns 0, not the amount.
    ''' </summary>
    Public Function 算日期之貨幣兌換(ByVal iFromCurrencyID As Integer, ByVal mConvertAmount As Decimal, _
                                     ByVal iToCurrencyID As Integer, ByVal yRateAsAt As Date) As Decimal

        If IsNumeric(mConvertAmount) And iFromCurrencyID >= 0 And iToCurrencyID >= 0 Then
            Return ((取日期之兌換率(iFromCurrencyID, yRateAsAt) * mConvertAmount) / 取日期之兌換率(iToCurrencyID, yRateAsAt))
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Builds a tolerance of `allowance` smallest currency units scaled by the rate, rounded to the
    ''' currency's decimals, and never below one smallest unit. Example: decimals 2, allowance 5 and
    ''' rate 1.3 give 0.01 × 5 × 1.3 = 0.065. Decimal Math.Round rounds half to even, giving 0.06,
    ''' and Max(0.01, 0.06) = 0.06. Allowance 0 gives 0.01. A rate of zero or less returns 0.
    ''' </summary>
    Public Function 算兌換率調整值(ByVal mExchangeRate As Decimal, ByVal iCurrencyDecimal As Integer, _
                                      ByVal iAllowance As Integer) As Decimal

        If mExchangeRate > 0 Then
            Return Math.Max(CDec(10 ^ -iCurrencyDecimal), Math.Round((CDec(10 ^ -iCurrencyDecimal) * iAllowance) * mExchangeRate, iCurrencyDecimal))
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns True when the currency has at most one Forex row, including none, and False when it
    ''' has two or more.
    ''' </summary>
    Public Function 查唯一兌換(ByVal iCurrencyID As Integer) As Boolean

        Dim SQLconn As New SqlConnection(fxGetEagleString)
        Dim SQLcomm As SqlCommand
        Dim SQLdr As SqlDataReader

        Dim sSelect As String = "SELECT count(RateID) FROM Forex WHERE " _
            & "CurrencyID=" & iCurrencyID.ToString

        SQLcomm = New SqlCommand(sSelect, SQLconn)
        Try
            SQLconn.Open()
            SQLdr = SQLcomm.ExecuteReader()
            With SQLdr
                If SQLdr.Read Then
                    ' A count of 0 or 1 both count as unique.
                    If .GetInt32(0) <= 1 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check is only Exchange Rate"))
            ' A failed query also reports True, the same answer as for a lone rate.
            Return True
        Finally
            SQLconn.Close()
        End Try
    End Function
#End Region

#Region "PAYMENT"
    ' Payment
    Public Sub 增付款(ByVal sPaymentMode As String, _
                     ByVal iPaymentTerm As Integer, _
                     ByVal mPaymentFee As Decimal, _
                     ByVal cPaymentCharge As Decimal, _
                     ByVal tPaymentNote As String, _
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Adds a Payment row unless the trimmed mode is blank or 取證 already finds that mode.
        ' piPaymentID starts at -1 and pbSuccess at False, so on success callers read piPaymentID
        ' for the new key.
        sPopTitle = 譯句子("Add Payment")
        piPaymentID = -1
        pbSuccess = False

        If sPaymentMode.Trim <> "" Then
            ' A negative result from 取證 means the mode was not found. A non-negative result is
            ' left in piPaymentID even though nothing is inserted and pbSuccess stays False.
            piPaymentID = 取證(eTable.PAYMENT, sPaymentMode, "", 0, 0, 0, 0, #1/1/2000#)
            If piPaymentID < 0 Then
                piPaymentID = 取下證(eTable.PAYMENT, 0, eGetInteger.LEAD_ID)
                Dim sInsCommand As New StringBuilder
                ' Mode and note are passed as parameters. The numeric values are written as quoted
                ' literals, which SQL Server converts to the column types.
                sInsCommand.Append("INSERT INTO Payment (PaymentID, PaymentMode, PaymentTerm, PaymentFee, PaymentCharge, PaymentNote) VALUES ")
                sInsCommand.Append("('" & piPaymentID.ToString & "', ")
                sInsCommand.Append("@PaymentMode, ")
                sInsCommand.Append("'" & iPaymentTerm.ToString & "', ")
                sInsCommand.Append("'" & mPaymentFee.ToString & "', ")
                sInsCommand.Append("'" & cPaymentCharge.ToString & "', ")
                sInsCommand.Append("@PaymentNote)")

                Dim SQLconn As New SqlConnection(fxGetEagleString)
                Dim SQLcomm As New SqlCommand(sInsCommand.ToString, SQLconn)
                ' The values are trimmed, so the stored mode matches the trimmed blank check
                ' above.
                SQLcomm.Parameters.AddWithValue("@PaymentMode", sPaymentMode.Trim)
                SQLcomm.Parameters.AddWithValue("@PaymentNote", tPaymentNote.Trim)
                Try
                    SQLconn.Open()
                    SQLcomm.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The ID reserved by 取下證 is dropped, so a failed insert leaves no key that
                    ' looks valid.
                    piPaymentID = -1
                    ' ePOP.ALL and ePOP.SYSTEM show the error, and THROW_EX rethrows it, which
                    ' skips the logging call after the Select. Any other value only logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增付款", ex.Message, False)
                Finally
                    SQLconn.Close()
                End Try
            Else
                ' Validation messages are always shown. ePopMessage applies only to database
                ' errors.
                MessageBox.Show(譯整段句子("Payment Mode") & " '" & sPaymentMode & "' existed.", _
                                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Payment Mode") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改付款(ByVal iPaymentID As Integer, _
                     ByVal sPaymentMode As String, _
                     ByVal iPaymentTerm As Integer, _
                     ByVal mPaymentFee As Decimal, _
                     ByVal cPaymentCharge As Decimal, _
                     ByVal tPaymentNote As String, _
                     Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Rewrites every column of the Payment row with this ID. It passes when the first 查存在
        ' call, given only the ID, returns True and the second, given the new mode as well,
        ' returns False.
        sPopTitle = 譯句子("Correct Payment")
        pbSuccess = False

        ' ID 0 passes even with a blank mode. A positive ID needs a non-blank mode, and a negative
        ' ID is always rejected with the blank-mode message. Example: (0, "") passes, (5, "  ")
        ' fails, (-1, "Cash") fails.
        If iPaymentID = 0 Or (iPaymentID > 0 And sPaymentMode.Trim <> "") Then
            If 查存在(eTable.PAYMENT, iPaymentID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.PAYMENT, iPaymentID, sPaymentMode, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sInsCommand As New StringBuilder
                    sInsCommand.Append("UPDATE Payment SET ")
                    sInsCommand.Append("PaymentMode= @PaymentMode, ")
                    sInsCommand.Append("PaymentTerm='" & iPaymentTerm.ToString & "', ")
                    sInsCommand.Append("PaymentFee='" & mPaymentFee.ToString & "', ")
                    sInsCommand.Append("PaymentCharge='" & cPaymentCharge.ToString & "', ")
                    sInsCommand.Append("PaymentNote= @PaymentNote ")

                    sInsCommand.Append("WHERE PaymentID=" & iPaymentID.ToString)

                    Dim SQLconn As New SqlConnection(fxGetEagleString)
                    Dim SQLcomm As New SqlCommand(sInsCommand.ToString, SQLconn)
                    SQLcomm.Parameters.AddWithValue("@PaymentMode", sPaymentMode.Trim)
                    SQLcomm.Parameters.AddWithValue("@PaymentNote", tPaymentNote.Trim)
                    Try
                        SQLconn.Open()
                        SQLcomm.ExecuteNonQuery()
                        ' Success is set once the statement runs. The count of affected rows is
                        ' not checked.
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改付款", ex.Message, False)
                    Finally
                        SQLconn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Payment Mode") & " '" & sPaymentMode & "' existed.", _
                                    sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' Like the other validation messages, this one ignores ePopMessage.
                MessageBox.Show("PaymentID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Payment Mode") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Public Sub 刪付款(ByVal iPaymentID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Deletes the Payment row unless the ID is zero or 查已使用 reports it in use. The statement
        ' goes into the class-level selEagle field, overwriting any earlier text there.
        sPopTitle = 譯句子("Delete Payment")
        pbSuccess = False

        ' Only zero is rejected here, so a negative ID passes on to 查已使用.
        If iPaymentID <> 0 Then
            If Not 查已使用(eTable.PAYMENT, iPaymentID) Then
                selEagle = "DELETE FROM Payment WHERE PaymentID=" & iPaymentID.ToString
                Dim SQLconn As New SqlConnection(fxGetEagleString)
                Dim SQLcomm As New SqlCommand(selEagle, SQLconn)
                Try
                    SQLconn.Open()
                    SQLcomm.ExecuteNonQuery()
                    ' This is True even when no row had this ID, because ExecuteNonQuery's count
                    ' is ignored.
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪付款", ex.Message, False)
                Finally
                    SQLconn.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Payment Mode") & " is used in other table. " _
                                & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("PaymentID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 讀付款(ByVal iPaymentID As Integer)

        ' Clears every payment field first, so a missing ID leaves empty values and pbDataRead
        ' False.
        psPaymentMode = ""
        piPaymentTerm = 0
        pmPaymentFee = 0
        pcPaymentCharge = 0
        ptPaymentNote = ""
        pbDataRead = False

        Dim SQLconn As New SqlConnection(fxGetEagleString)
        Dim SQLcomm As SqlCommand
        Dim SQLdr As SqlDataReader

        Dim sSelect As String = "SELECT PaymentMode, PaymentTerm, PaymentFee, PaymentCharge, PaymentNote FROM Payment WHERE PaymentID= " & iPaymentID.ToString

        SQLcomm = New SqlCommand(sSelect, SQLconn)
        Try
            SQLconn.Open()
            SQLdr = SQLcomm.ExecuteReader()
            With SQLdr
                If SQLdr.Read Then
                    ' Columns are read by position. A NULL in a later column makes Get* throw
                    ' after the earlier fields are already set, leaving pbDataRead False while
                    ' those fields hold row values.
                    psPaymentMode = .GetString(0)
                    piPaymentTerm = .GetInt32(1)
                    pmPaymentFee = .GetDecimal(2)
                    pcPaymentCharge = .GetDecimal(3)
                    ptPaymentNote = .GetString(4)
                    pbDataRead = True
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Payment Mode"))
        Finally
            SQLconn.Close()
        End Try

    End Sub

#End Region

#Region "SHIP"
    ' Ship
    Public Sub 增運送(ByVal sShipMethod As String, _
                     ByVal mShipFee As Decimal, _
               ByVal cShipCharge As Decimal, _
               ByVal tShipNote As String, _
               Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Same flow as 增付款 but for the Ship table, which has no term column. piShipID ends at -1
        ' on blank input or a failed insert.
        sPopTitle = 譯句子("Add Ship")
        piShipID = -1
        pbSuccess = False

        If sShipMethod.Trim <> "" Then
            ' A non-negative ID means the method already exists. That ID stays in piShipID while
            ' pbSuccess stays False.
            piShipID = 取證(eTable.SHIP, sShipMethod, "", 0, 0, 0, 0, #1/1/2000#)
            If piShipID < 0 Then
                piShipID = 取下證(eTable.SHIP, 0, eGetInteger.LEAD_ID)
                Dim sInsCommand As New StringBuilder
                sInsCommand.Append("INSERT INTO Ship (ShipID, ShipMethod, ShipFee, ShipCharge, ShipNote) VALUES ")
                sInsCommand.Append("('" & piShipID.ToString & "', ")
                sInsCommand.Append("@ShipMethod, ")
                sInsCommand.Append("'" & mShipFee.ToString & "', ")
                sInsCommand.Append("'" & cShipCharge.ToString & "', ")
                sInsCommand.Append("@ShipNote)")

                Dim SQLconn As New SqlConnection(fxGetEagleString)
                Dim SQLcomm As New SqlCommand(sInsCommand.ToString, SQLconn)
                ' The values are trimmed to match the blank check. Fee and charge are spliced in
                ' as quoted literals.
                SQLcomm.Parameters.AddWithValue("@ShipMethod", sShipMethod.Trim)
                SQLcomm.Parameters.AddWithValue("@ShipNote", tShipNote.Trim)
                Try
                    SQLconn.Open()
                    SQLcomm.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The reserved ID is discarded so a failed insert reports -1.
                    piShipID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增運送", ex.Message, False)
                Finally
                    SQLconn.Close()
                End Try
            Else
                ' Validation messages are shown whatever ePopMessage is.
                MessageBox.Show(譯整段句子("Ship Method") & " '" & sShipMethod & "' existed.", _
                                sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Ship Method") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改運送(ByVal iShipID As Integer, _
                      ByVal sShipMethod As String, _
               ByVal mShipFee As Decimal, _
               ByVal cShipCharge As Decimal, _
               ByVal tShipNote As String, _
               Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Same checks as 改付款. ID 0 passes even with a blank method, a positive ID needs a
        ' non-blank method and a negative ID is rejected. The first 查存在 call, given only the ID,
        ' must return True and the second, given the new method as well, must return False.
        sPopTitle = 譯句子("Correct Ship")
        pbSuccess = False

        If iShipID = 0 Or (iShipID > 0 And sShipMethod.Trim <> "") Then
            If 查存在(eTable.SHIP, iShipID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.SHIP, iShipID, sShipMethod, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sInsCommand As New StringBuilder
                    sInsCommand.Append("UPDATE Ship SET ")
                    sInsCommand.Append("ShipMethod= @ShipMethod, ")
                    sInsCommand.Append("ShipFee='" & mShipFee.ToString & "', ")
                    sInsCommand.Append("ShipCharge='" & cShipCharge.ToString & "', ")
                    sInsCommand.Append("ShipNote= @ShipNote ")

                    sInsCommand.Append("WHERE ShipID=" & iShipID.ToString)

                    Dim SQLconn As New SqlConnection(fxGetEagleString)
                    Dim SQLcomm As New SqlCommand(sInsCommand.ToString, SQLconn)
                    SQLcomm.Parameters.AddWithValue("@ShipMethod", sShipMethod.Trim)
                    SQLcomm.Parameters.AddWithValue("@ShipNote", tShipNote.Trim)
                    Try
                        SQLconn.Open()
                        SQLcomm.ExecuteNonQuery()
                        ' Set after the UPDATE runs, even if it matched no row.
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改運送", ex.Message, False)
                    Finally
                        SQLconn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Ship Method") & " '" & sShipMethod & "' existed.", _
                                    sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("ShipID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Ship Method") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Public Sub 刪運送(ByVal iShipID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Deletes the Ship row unless the ID is zero or 查已使用 reports it in use. selEagle is the
        ' shared field also used by 讀兌換 and 刪付款.
        sPopTitle = 譯句子("Delete Ship")
        pbSuccess = False

        ' Only zero is refused here, so negative IDs reach 查已使用 and the DELETE.
        If iShipID <> 0 Then
            If Not 查已使用(eTable.SHIP, iShipID) Then

                selEagle = "DELETE FROM Ship WHERE ShipID=" & iShipID.ToString
                Dim SQLconn As New SqlConnection(fxGetEagleString)
                Dim SQLcomm As New SqlCommand(selEagle, SQLconn)
                Try
                    SQLconn.Open()
                    SQLcomm.ExecuteNonQuery()
                    ' The affected-row count is not checked, so a missing ID still reports
                    ' success.
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("刪運送", ex.Message, False)
                Finally
                    SQLconn.Close()
                End Try
            Else
                ' The in-use check blocks the delete whatever ePopMessage is, and always shows
                ' this box.
                MessageBox.Show(譯整段句子("Ship Method") & " is used in other table. " _
                                & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Else
            MessageBox.Show("ShipID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

End Class
