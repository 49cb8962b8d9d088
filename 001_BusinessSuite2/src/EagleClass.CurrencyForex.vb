' Maintains units, currencies and dated exchange-rate rows in a SQL Server database for
' EagleClass. Each public Sub builds its SQL text, runs it on a new connection and reports through
' class fields instead of return values. Writers clear pbSuccess first and set it only after
' ExecuteNonQuery succeeds, while readers clear their output fields and pbDataRead first. Failed
' checks show a message box and exit before any SQL runs. The forex methods call 讀兌換 to find a
' currency's neighbouring rows around a start date and copy piRateID and pyRateWEFrom after each
' call, then adjust the neighbours' end dates and OldRate flags in the same batch as their own
' statement.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Declaration"
    'SQL + DB Related

    'Country
    'Property for Country and Currency

#End Region

#Region "Unit"
    Public Sub 刪單位(ByVal iUnitID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Unit")
        ' pbSuccess is cleared before any check, so every early exit leaves it False; only an ID
        ' of zero is rejected here.
        pbSuccess = False : If iUnitID = 0 Then MessageBox.Show("UnitID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        ' A True from 查已使用 means the unit is still used in another table, and the delete is
        ' refused before any SQL runs.
        If 查已使用(eTable.UNIT, iUnitID) = True Then MessageBox.Show(譯整段句子("Unit") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        selEagle = "DELETE FROM Unit WHERE UnitID=" & iUnitID.ToString
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' ALL and SYSTEM show the message and go on to logging. THROW_EX rethrows, which
            ' leaves the method before 加程式錯誤至文件檔 runs, while Finally still closes the connection.
            ' Any other ePOP value only logs. The writers below follow the same pattern.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪單位", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    Public Sub 讀單位(ByVal iUnitID As Integer)
        ' Outputs are reset before the query, so a missing UnitID or a failed read leaves empty
        ' strings and pbDataRead False instead of the previous unit's values.
        psUnitSign = "" : psUnitName = "" : pbDataRead = False
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim srEagle As SqlDataReader
        Dim selEagle As String
        selEagle = "SELECT UnitSign, UnitName FROM Unit " &
            "WHERE UnitID= " & iUnitID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            srEagle = cmEagle.ExecuteReader
            ' Only the first matching row is read. pbDataRead turns True only after both columns
            ' are read, so a NULL column, which makes GetString throw, still reports no data.
            If srEagle.Read Then
                psUnitSign = srEagle.GetString(0)
                psUnitName = srEagle.GetString(1)
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Unit"))
        Finally
            cnEagle.Close()
        End Try
    End Sub
#End Region

#Region "Currency"
    Public Sub 新貨幣(ByVal iCountryID As Integer, ByVal sSymbol As String, ByVal sCurrencyName As String, ByVal sSmallerUnit As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New Currency")
        ' piCurrencyID starts at -1 so that an exit on blank input reports no ID.
        piCurrencyID = -1 : pbSuccess = False

        If sSymbol.Trim = "" Or sCurrencyName.Trim = "" Then MessageBox.Show(譯整段句子("Symbol") & " and " & 譯整段句子("Currency Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        ' 取證 is asked for a currency with this symbol and name. Any result of zero or more counts
        ' as a duplicate, and piCurrencyID then keeps that ID while pbSuccess stays False.
        piCurrencyID = 取證(eTable.CURRENCY, sSymbol, sCurrencyName, 0, 0, 0, 0, #1/1/2000#)
        If piCurrencyID >= 0 Then MessageBox.Show(譯整段句子("Currency") & " '" & sSymbol & " / " & sCurrencyName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        ' The new key comes from 取下證, so the INSERT supplies CurrencyID explicitly instead of
        ' leaving it to the database.
        piCurrencyID = 取下證(eTable.CURRENCY, 0, eGetInteger.LEAD_ID)
        Dim slSQL As New StringBuilder
        slSQL.Append("INSERT INTO Currency (CurrencyID, CountryID, Symbol, CurrencyName, SmallerUnit) VALUES ")
        slSQL.Append("('" & piCurrencyID.ToString & "', ")
        slSQL.Append("'" & iCountryID.ToString & "', ")
        ' Apostrophes are doubled so the text stays inside its quotes, e.g. a'b becomes a''b. The
        ' N prefix keeps the literal Unicode, and Trim runs after Replace.
        slSQL.Append("N'" & sSymbol.Replace("'", "''").Trim & "', ")
        slSQL.Append("N'" & sCurrencyName.Replace("'", "''").Trim & "', ")
        slSQL.Append("N'" & sSmallerUnit.Replace("'", "''").Trim & "')")

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(slSQL.ToString, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Reset to -1 so a caller cannot mistake the ID handed out by 取下證 for a stored row.
            piCurrencyID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("新貨幣", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    Public Sub 更貨幣(ByVal iCurrencyID As Integer, ByVal iCountryID As Integer, ByVal sSymbol As String, ByVal sCurrencyName As String,
        ByVal sSmallerUnit As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update Currency")
        pbSuccess = False
        ' A negative ID gets the same blank-field message as an empty symbol or name.
        If iCurrencyID < 0 Or sSymbol.Trim = "" Or sCurrencyName.Trim = "" Then MessageBox.Show(譯整段句子("Symbol") & " and " & 譯整段句子("Currency Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        ' The first 查存在 call, given only the ID, must find the row. The second, given the new
        ' symbol and name as well, must not; a True there is treated as a clash and refused.
        If 查存在(eTable.CURRENCY, iCurrencyID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then MessageBox.Show("CurrencyID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If 查存在(eTable.CURRENCY, iCurrencyID, sSymbol, sCurrencyName, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then MessageBox.Show(譯整段句子("Symbol") & " and " & 譯整段句子("Currency Name") & " '" & sSymbol & "' / '" & sCurrencyName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        Dim slSQL As New StringBuilder
        slSQL.Append("UPDATE Currency SET ")
        slSQL.Append("CountryID='" & iCountryID.ToString & "', ")
        slSQL.Append("Symbol= N'" & sSymbol.Replace("'", "''").Trim & "', ")
        slSQL.Append("CurrencyName= N'" & sCurrencyName.Replace("'", "''").Trim & "', ")
        slSQL.Append("SmallerUnit= N'" & sSmallerUnit.Replace("'", "''").Trim & "' ")
        ' Every column except the key is overwritten, so callers pass the current CountryID and
        ' SmallerUnit even when only the name changes.
        slSQL.Append("WHERE CurrencyID=" & iCurrencyID.ToString)

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(slSQL.ToString, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("更貨幣", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    Public Sub 除貨幣(ByVal iCurrencyID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Currency")
        ' Only zero is refused here; the 查已使用 check below then blocks removal of a currency that
        ' another table still uses.
        pbSuccess = False : If iCurrencyID = 0 Then MessageBox.Show("CurrencyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If 查已使用(eTable.CURRENCY, iCurrencyID) = True Then MessageBox.Show(譯整段句子("Currency") & " is used in other table. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        ' This statement deletes from Currency only; 除兌換_依貨幣 is the method that deletes a
        ' currency's Forex rows.
        selEagle = "DELETE FROM Currency WHERE CurrencyID=" & iCurrencyID.ToString

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("除貨幣", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub
#End Region

#Region "Forex"
    Public Sub 增兌換(ByVal iCurrencyID As Integer, ByVal dExchangeRate As Decimal, ByVal yRateWEFrom As Date, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Rate")
        ' piRateID is also written by 讀兌換 below, so it is reset here and reassigned by 取下證 before
        ' the insert.
        piRateID = -1 : pbSuccess = False
        ' Rejects a negative currency ID or a rate of zero or less.
        If iCurrencyID < 0 Or dExchangeRate <= 0 Then MessageBox.Show(譯整段句子("Exchange Rate") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        ' A currency may have one rate per start date, so an existing row at yRateWEFrom stops the
        ' add.
        If 查存在(eTable.FOREX, 0, "", "", iCurrencyID, 0, 0, 0, yRateWEFrom, eExist.LEAD_ID) = True Then MessageBox.Show(譯整段句子("Exchange Rate") & " '" & yRateWEFrom.Date.ToString("yyy-MM-dd") & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        ' These are the defaults for a row with no later neighbour: the fixed end date written to
        ' the latest row, and OldRate 0.
        Dim sEndDate As String = "2078-12-31"
        Dim sOld As String = "0"
        讀兌換(eRow.Previous, iCurrencyID, yRateWEFrom)
        ' 讀兌換 reports through piRateID, so the previous row's ID is copied before the second call
        ' overwrites it. yNextRate likewise copies pyRateWEFrom from the Next lookup.
        Dim iPreRateID As Integer = piRateID
        讀兌換(eRow.Next, iCurrencyID, yRateWEFrom)
        Dim iNextRateID As Integer = piRateID
        Dim yNextRate As Date = pyRateWEFrom
        Dim slSQL As New StringBuilder
        ' With no neighbours the new row stands alone and open-ended, and no other row is updated.
        If iPreRateID = 0 And iNextRateID = 0 Then
        ElseIf iPreRateID > 0 And iNextRateID > 0 Then
            ' The new row lands between two rows. With previous row P, new start D and next start
            ' N, P now ends on D-1 and the new row ends on N-1, flagged OldRate 1 because a later
            ' rate exists.
            slSQL.Append("UPDATE Forex SET RateWETill='" & DateAdd(DateInterval.Day, -1, yRateWEFrom).Date.ToString("yyy-MM-dd") & "' ")
            slSQL.Append("WHERE RateID=" & iPreRateID.ToString & " ")
            sEndDate = DateAdd(DateInterval.Day, -1, yNextRate).Date.ToString("yyy-MM-dd")
            sOld = "1"
        ElseIf iNextRateID > 0 Then
            sEndDate = DateAdd(DateInterval.Day, -1, yNextRate).Date.ToString("yyy-MM-dd")
            sOld = "1"
        Else
            ' The remaining case covers an earlier row with no later one. The previous latest row
            ' is closed on the day before the new start and set to OldRate 1, and the new row
            ' takes the open end with OldRate 0.
            slSQL.Append("UPDATE Forex SET ")
            slSQL.Append("RateWETill='" & DateAdd(DateInterval.Day, -1, yRateWEFrom).Date.ToString("yyy-MM-dd") & "', ")
            slSQL.Append("OldRate='1' ")
            slSQL.Append("WHERE RateID=" & iPreRateID.ToString & " ")
        End If

        ' Any UPDATE above and this INSERT are joined into one batch sent by a single
        ' ExecuteNonQuery. The trailing space after each UPDATE keeps the statements apart.
        piRateID = 取下證(eTable.FOREX, 0, eGetInteger.LEAD_ID)
        slSQL.Append("INSERT INTO Forex (RateID, CurrencyID, ExchangeRate, RateWEFrom, RateWETill, OldRate) VALUES ")
        slSQL.Append("('" & piRateID.ToString & "', ")
        slSQL.Append("'" & iCurrencyID.ToString & "', ")
        ' InvariantCulture writes the decimal separator as a period whatever the user's culture,
        ' e.g. one and a quarter goes out as 1.25 and never as 1,25.
        slSQL.Append("'" & dExchangeRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', ")
        ' For four-digit years "yyy" prints the full year, so dates are written as year-month-day
        ' text.
        slSQL.Append("'" & yRateWEFrom.Date.ToString("yyy-MM-dd") & "', ")
        slSQL.Append("'" & sEndDate & "', ")
        slSQL.Append("'" & sOld & "')")

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(slSQL.ToString, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Reset so piRateID never keeps an ID whose insert failed.
            piRateID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("增兌換", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    Public Sub 改兌換(ByVal iRateID As Integer, ByVal iCurrencyID As Integer, ByVal dExchangeRate As Decimal,
        ByVal yRateWEFrom As Date, ByVal yOldRateWEFrom As Date,
        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Forex")
        pbSuccess = False
        If iRateID <= 0 Or dExchangeRate <= 0 Then MessageBox.Show(譯整段句子("Exchange Rate") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If 查存在(eTable.FOREX, iRateID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then MessageBox.Show("RateID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        讀兌換(eRow.Previous, iCurrencyID, yOldRateWEFrom)
        ' Neighbours are looked up around the old start date, which the row still holds.
        ' iCurrencyID is used only for this lookup.
        Dim iPreRateID As Integer = piRateID
        Dim slSQL As New StringBuilder
        ' If an earlier row exists, its end moves to the day before the new start, e.g. moving the
        ' start from D to D+3 makes the earlier row end on D+2. The edited row's own RateWETill
        ' and the later row are left as stored.
        If iPreRateID > 0 Then slSQL.Append("UPDATE Forex SET RateWETill='" & DateAdd(DateInterval.Day, -1, yRateWEFrom).Date.ToString("yyy-MM-dd") & "' ") : slSQL.Append("WHERE RateID=" & iPreRateID.ToString & " ")
        slSQL.Append("UPDATE Forex SET ")
        slSQL.Append("ExchangeRate='" & dExchangeRate.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', ")
        slSQL.Append("RateWEFrom='" & yRateWEFrom.Date.ToString("yyy-MM-dd") & "' ")
        slSQL.Append("WHERE RateID=" & iRateID.ToString)

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(slSQL.ToString, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改兌換", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub

    Public Sub 刪兌換(ByVal iRateID As Integer, ByVal iCurrencyID As Integer, ByVal yOldRateWEFrom As Date, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Forex")
        pbSuccess = False
        If iRateID = 0 Then MessageBox.Show("RateID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        If 查存在(eTable.FOREX, iRateID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then MessageBox.Show("RateID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        Dim slSQL As New StringBuilder
        讀兌換(eRow.Previous, iCurrencyID, yOldRateWEFrom)
        ' Neighbours are found around the row's current start so that the gap it leaves can be
        ' closed.
        Dim iPreviousRateID As Integer = piRateID
        讀兌換(eRow.Next, iCurrencyID, yOldRateWEFrom)
        Dim iNextRateID As Integer = piRateID
        Dim yNextRate As Date = pyRateWEFrom
        ' With neither neighbour the row is the currency's only rate, and the Else branch refuses
        ' the delete.
        If iPreviousRateID > 0 Or iNextRateID > 0 Then
            If iPreviousRateID > 0 And iNextRateID > 0 Then
                ' Between two rows, the earlier row is stretched to end the day before the later
                ' one starts. For rows starting D, E and F, deleting E makes the first row end on
                ' F-1.
                slSQL.Append("UPDATE Forex SET RateWETill='" & DateAdd(DateInterval.Day, -1, yNextRate).Date.ToString("yyy-MM-dd") & "' ")
                slSQL.Append("WHERE RateID=" & iPreviousRateID.ToString & " ")
            ElseIf iNextRateID <= 0 AndAlso iPreviousRateID > 0 Then
                ' When the latest row is deleted, the earlier row becomes the latest again and
                ' takes the open end date and OldRate 0.
                slSQL.Append("UPDATE Forex SET ")
                slSQL.Append("RateWETill='2078-12-31', ")
                slSQL.Append("OldRate='0' ")
                slSQL.Append("WHERE RateID=" & iPreviousRateID.ToString & " ")
            End If
            ' With only a later row, nothing is updated; the DELETE runs in the same batch as any
            ' UPDATE above.
            slSQL.Append("DELETE FROM Forex WHERE RateID=" & iRateID.ToString)

            Dim cnEagle As New SqlConnection(fxGetEagleString)
            Dim cmEagle As New SqlCommand(slSQL.ToString, cnEagle)
            Try
                cnEagle.Open()
                cmEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪兌換", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else : MessageBox.Show("Required at least 1 record!", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 除兌換_依貨幣(ByVal iCurrencyID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Forex by Currency")
        pbSuccess = False
        If iCurrencyID = 0 Then MessageBox.Show("CurrencyID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
        ' The currency must exist. Every Forex row for it then goes in one DELETE, and no
        ' neighbours are adjusted because none remain.
        If 查存在(eTable.CURRENCY, iCurrencyID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then MessageBox.Show("CurrencyID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

        selEagle = "DELETE FROM Forex WHERE CurrencyID=" & iCurrencyID.ToString
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("除兌換_依貨幣", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub
#End Region

#Region "Currency by ID"
    Public Sub 讀貨幣(ByVal iCurrencyID As Integer)
        ' Outputs are reset first, as in 讀單位, so an absent CurrencyID leaves zero, empty strings
        ' and pbDataRead False.
        piCountryID = 0 : psSymbol = "" : psCurrencyName = "" : psSmallerUnit = "" : pbDataRead = False
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim srEagle As SqlDataReader
        Dim selEagle As String
        selEagle = "SELECT CountryID, Symbol, CurrencyName, SmallerUnit FROM Currency " &
            "WHERE CurrencyID= " & iCurrencyID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            srEagle = cmEagle.ExecuteReader
            If srEagle.Read Then
                ' GetInt32 and GetString throw on a NULL column, which lands in the Catch with
                ' pbDataRead still False.
                piCountryID = srEagle.GetInt32(0)
                psSymbol = srEagle.GetString(1)
                psCurrencyName = srEagle.GetString(2)
                psSmallerUnit = srEagle.GetString(3)
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Currency"))
        Finally
            cnEagle.Close()
        End Try
    End Sub
#End Region


End Class
