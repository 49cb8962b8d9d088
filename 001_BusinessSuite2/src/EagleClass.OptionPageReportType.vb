' Adds database helpers for per-organization settings: option and page key/value pairs,
' auto-number checks, and report type names. The write routines look up an existing row ID with
' 取證, allocate one with 取下證 when none exists, build an INSERT or UPDATE, and leave the outcome in
' the shared fields pbSuccess and piOptionID, piPageID or piReportTypeID for the caller to read.
' The read routines open a fresh connection per call and fall back to a default when no row
' matches. The ePOP argument decides whether a database error is shown, rethrown or only logged,
' and sPopTitle and selEagle are overwritten by each call that uses them.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    ''' <summary>
    ''' Returns True when at least one AutoNumber row exists for the trimmed name and organization;
    ''' the FirstNo value itself is never examined. A database error shows a message box and also
    ''' returns False, so callers see the same result for "not set" and "query failed".
    ''' </summary>
    Public Function 查自動號碼已設(ByVal sNumberName As String, ByVal ORGANIZATION_ID As Integer) As Boolean
        pbDataRead = False
        Dim selConnection As New SqlConnection(fxGetEagleString)
        ' The name goes in as a parameter, while the organization ID is an Integer and is appended
        ' as its decimal text.
        selEagle = "SELECT TOP 1 FirstNo FROM AutoNumber WHERE NumberName= @NumberName AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim selCommand As New SqlCommand(selEagle, selConnection)
        selCommand.Parameters.AddWithValue("@NumberName", sNumberName.Trim)
        Dim selReader As SqlDataReader

        Try
            selConnection.Open()
            selReader = selCommand.ExecuteReader()

            If selReader.Read Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Auto Number"))
            Return False
        Finally
            ' Runs on every exit path, including the Returns inside Try, so the connection is
            ' closed whether or not a row was read.
            selConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Inserts or updates one option value for an organization, keyed by option key. pbSuccess is
    ''' True only when the statement ran, and piOptionID holds the row ID used.
    ''' </summary>
    Public Sub 維選擇(ByVal ORGANIZATION_ID As Integer, ByVal sOptionKey As String, ByVal sOptionValue As String, _
                      Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim sbInstr As New StringBuilder

        sPopTitle = 譯句子("Maintain Optional")
        pbSuccess = False
        ' A blank or whitespace-only key stops here with pbSuccess still False, and no ID lookup
        ' or statement is run.
        If sOptionKey.Trim = "" Then
            MessageBox.Show(譯整段句子("Option Key") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' A negative result is taken to mean the key has no row yet for this organization, so the
        ' INSERT branch is chosen.
        piOptionID = 取證(eTable.OPTIONAL, sOptionKey, , ORGANIZATION_ID)
        If piOptionID < 0 Then  'add
            ' The new row ID comes from 取下證 before the INSERT is built, so piOptionID is already
            ' set even if the INSERT later fails.
            piOptionID = 取下證(eTable.OPTIONAL)
            sbInstr.Append("INSERT INTO Optional (OptionID, OrganizationID, OptionKey, OptionValue) VALUES ")
            sbInstr.Append("('" & piOptionID.ToString & "', ")
            sbInstr.Append("'" & ORGANIZATION_ID.ToString & "', ")
            ' Single quotes are doubled before trimming and the literal is N-prefixed to keep
            ' Unicode text; for example " O'Neil " becomes N'O''Neil'.
            sbInstr.Append("N'" & sOptionKey.Replace("'", "''").Trim & "', ")
            sbInstr.Append("N'" & sOptionValue.Replace("'", "''").Trim & "')")
        Else    'upd
            ' The update targets the row by ID and rewrites only OptionValue; the stored key and
            ' organization stay as they were.
            sbInstr.Append("UPDATE Optional SET OptionValue= N'" & sOptionValue.Replace("'", "''").Trim & "' WHERE OptionID=" & piOptionID.ToString)
        End If

        Dim selConnection As New SqlConnection(fxGetEagleString)
        Dim selCommand As New SqlCommand(sbInstr.ToString, selConnection)
        Try
            selConnection.Open()
            selCommand.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' With ALL or SYSTEM the error is shown and then logged; with THROW_EX the exception
            ' propagates before the log line runs; any other ePOP value logs silently. Finally
            ' still closes the connection when the exception is rethrown.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("維選擇", ex.Message)
        Finally
            selConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads an option value, and when the organization has no row for the key it returns a
    ''' built-in default for known keys. Unknown keys fall through to the date-pattern string at the
    ''' end.
    ''' </summary>
    Public Function 取選擇值(ByVal sOptionKey As String, ByVal ORGANIZATION_ID As Integer) As String
        Dim selConnection As New SqlConnection(fxGetEagleString)
        selEagle = "SELECT OptionValue FROM Optional WHERE OptionKey= @OptionKey AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim selCommand As New SqlCommand(selEagle, selConnection)
        selCommand.Parameters.AddWithValue("@OptionKey", Trim(sOptionKey))

        Dim selReader As SqlDataReader

        Try
            selConnection.Open()
            selReader = selCommand.ExecuteReader()

            If selReader.Read Then
                ' A non-string or NULL column makes GetString throw, which lands in the Catch and
                ' returns an empty string.
                Return selReader.GetString(0)
            Else
                ' The lookup used the trimmed key but this match uses the key exactly as passed,
                ' so a key with surrounding spaces and no row gets the final fallback rather than
                ' its listed default.
                Select Case sOptionKey
                    Case "chkProductFee" : Return "False"
                    Case "numFee" : Return "0"
                    Case "chkLockFee" : Return "True"
                    Case "chkProductCharge" : Return "False"
                    Case "nudCharge" : Return "0"
                    Case "nudChargeStep" : Return "0"
                    Case "chkLockCharge" : Return "True"
                    Case "chkOfferTax" : Return "False"
                    Case "nudTax" : Return "0"
                    Case "nudTaxStep" : Return "0"
                    Case "chkLockTax" : Return "True"
                    Case "chkOfferGST" : Return "False"
                    Case "nudGST" : Return "0"
                    Case "nudGSTStep" : Return "0"
                    Case "chkLockGST" : Return "True"
                    Case "chkSurcharge" : Return "False"
                    Case "numSurcharge" : Return "0"
                    Case "chkLockSurcharge" : Return "True"
                    Case "chkOrderDiscount" : Return "False"
                    Case "nudDiscount" : Return "0"
                    Case "nudDiscountStep" : Return "0"
                    Case "chkLockDiscount" : Return "True"
                    ' These three lock flags share one default of "False", unlike the other
                    ' chkLock keys, which default to "True".
                    Case "chkLockPrice", "chkLockPayment", "chkLockShip" : Return "False"
                    Case "radPrefixCurrency" : Return "True"
                    Case "radSuffixCurrency" : Return "False"
                    Case "radPrefixSmallerUnit" : Return "True"
                    Case "radSuffixSmallerUnit" : Return "False"
                    Case "numAmountExample" : Return "1234567.89"
                    Case "txtJoin" : Return "And"
                    Case "txtEnding" : Return "Only"
                    Case "dfbDateFormat" : Return ""
                    Case "dfbDateFormat|Index" : Return "0"
                    Case "rfbReportDateFormat" : Return ""
                    Case "rfbReportDateFormat|Index" : Return "0"
                    Case "afbAddressFormat" : Return ""
                    Case "afbAddressFormat|Index" : Return "1"
                    Case "txtComma" : Return ""
                    Case "radmm" : Return "False"
                    Case "radInch" : Return "True"
                    Case "chkShowToolTip" : Return "True"
                    Case "chkInventoryDateMustSequent" : Return "False"
                    Case "chkShowNebulaURL" : Return "True"
                    Case "chkLetterHeadImage" : Return "False"
                    Case "nudQuantityDecimal" : Return "0"
                    Case "nudMaterialQuantityDecimal" : Return "0"
                    Case "nudProductQuantityDecimal" : Return "0"
                    ' These decimal defaults match the ones in 取選擇值_小數點, so both routes give the
                    ' same precision when nothing is stored.
                    Case "nudCurrencyDecimal" : Return "2"
                    Case "nudSmallerUnitDecimal" : Return "0"
                    Case "nudUnitPriceDecimal" : Return "2"
                    Case "nudUnitCostDecimal" : Return "2"
                    Case "nudPercentDecimal" : Return "1"
                    Case "nudExchangeRateDecimal" : Return "6"
                    Case "chkShipToStock" : Return "False"
                    Case "chkLockShipToStock" : Return "False"
                    Case "chkAllowNegativeMaterialStock" : Return "True"
                    Case "chkShipFromStock" : Return "False"
                    Case "chkLockShipFromStock" : Return "False"
                    Case "chkAllowNegativeProductStock" : Return "True"
                    Case "pcbPeriod" : Return "From Past 6 Months"
                    Case "txtReportFontName" : Return ""
                    ' These two keys also show a message box every time they are read without a
                    ' stored row, before returning "True".
                    Case "chkPaySameHQ"
                        MsgBox("Payment all use HQ")
                        Return "True"
                    Case "chkShipSameHQ"
                        MsgBox("Shipment all use HQ")
                        Return "True"
                End Select
                ' Reached only by keys not listed above, whatever the option actually is.
                Return "dMyy ddd"
            End If
        Catch ex As Exception
            ' On a database error this overload returns an empty string, not the built-in default
            ' for the key.
            MsgBox(ex.Message, , 譯整段句子("Option"))
            Return ""
        Finally
            selConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Overload taking the organization first and a caller-supplied default, which is returned both
    ''' when no row exists and after a database error.
    ''' </summary>
    Public Function 取選擇值(ByVal ORGANIZATION_ID As Integer, ByVal sOptionKey As String, ByVal sDefaultValue As String) As String
        Dim selConnection As New SqlConnection(fxGetEagleString)
        selEagle = "SELECT OptionValue FROM Optional WHERE OptionKey= @OptionKey AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim selCommand As New SqlCommand(selEagle, selConnection)
        selCommand.Parameters.AddWithValue("@OptionKey", Trim(sOptionKey))

        Dim selReader As SqlDataReader

        Try
            selConnection.Open()
            selReader = selCommand.ExecuteReader()

            If selReader.Read Then
                Return selReader.GetString(0)
            Else
                Return sDefaultValue
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Option"))
            Return sDefaultValue
        Finally
            selConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the number of decimal places for a kind of value, reading the stored option and
    ''' falling back to the hard-coded count. An enum value not listed below keeps iDecimals at 0.
    ''' </summary>
    Public Function 取選擇值_小數點(ByVal ORGANIZATION_ID As Integer, ByVal eOptionKey As eDecimal) As Integer
        Dim sOptionKey As String = ""
        Dim iDecimals As Integer
        Dim sSelect As String

        Select Case eOptionKey
            Case eDecimal.QUANTITY : sOptionKey = "nudQuantityDecimal" : iDecimals = 0
            Case eDecimal.MATERIAL_QUANTITY : sOptionKey = "nudMaterialQuantityDecimal" : iDecimals = 0
            Case eDecimal.PRODUCT_QUANTITY : sOptionKey = "nudProductQuantityDecimal" : iDecimals = 0
            Case eDecimal.CURRENCY : sOptionKey = "nudCurrencyDecimal" : iDecimals = 2
            Case eDecimal.SMALLER_UNIT : sOptionKey = "nudSmallerUnitDecimal" : iDecimals = 0
            Case eDecimal.UNIT_PRICE : sOptionKey = "nudUnitPriceDecimal" : iDecimals = 2
            Case eDecimal.UNIT_COST : sOptionKey = "nudUnitCostDecimal" : iDecimals = 2
            Case eDecimal.PERCENT : sOptionKey = "nudPercentDecimal" : iDecimals = 1
            Case eDecimal.EXCHANGE_RATE : sOptionKey = "nudExchangeRateDecimal" : iDecimals = 6
        End Select
        Dim selConnection As New SqlConnection(fxGetEagleString)
        ' The key comes only from the fixed names chosen above, so it is embedded directly instead
        ' of being passed as a parameter.
        sSelect = "SELECT OptionValue FROM Optional WHERE OptionKey= N'" & sOptionKey & "' AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim selCommand As New SqlCommand(sSelect, selConnection)

        Dim selReader As SqlDataReader

        Try
            selConnection.Open()
            selReader = selCommand.ExecuteReader()

            If selReader.Read Then
                ' Only numeric text replaces the default; for example a stored "3" gives 3, "abc"
                ' keeps the default, and "2.5" passes IsNumeric and CInt rounds it to 2.
                If IsNumeric(selReader.GetString(0)) Then
                    iDecimals = CInt(selReader.GetString(0))
                End If
                Return iDecimals
            Else
                Return iDecimals
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Option"))
            Return iDecimals
        Finally
            selConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same insert-or-update flow as 維選擇, applied to the Page table and leaving the row ID in
    ''' piPageID.
    ''' </summary>
    Public Sub 維網頁(ByVal ORGANIZATION_ID As Integer, ByVal sPageKey As String, ByVal sPageValue As String, _
                      Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim sbInstr As New StringBuilder

        sPopTitle = 譯句子("Maintain Page")
        pbSuccess = False
        If sPageKey.Trim = "" Then
            MessageBox.Show(譯整段句子("Page Key") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        piPageID = 取證(eTable.PAGE, sPageKey, , ORGANIZATION_ID)
        If piPageID < 0 Then  'add
            piPageID = 取下證(eTable.PAGE)
            sbInstr.Append("INSERT INTO Page (PageID, OrganizationID, PageKey, PageValue) VALUES ")
            sbInstr.Append("('" & piPageID.ToString & "', ")
            sbInstr.Append("'" & ORGANIZATION_ID.ToString & "', ")
            sbInstr.Append("N'" & sPageKey.Replace("'", "''").Trim & "', ")
            sbInstr.Append("N'" & sPageValue.Replace("'", "''").Trim & "')")
        Else    'upd
            ' Only PageValue changes on update; the key and organization of the existing row are
            ' kept.
            sbInstr.Append("UPDATE Page SET PageValue= N'" & sPageValue.Replace("'", "''").Trim & "' WHERE PageID=" & piPageID.ToString)
        End If

        Dim selConnection As New SqlConnection(fxGetEagleString)
        Dim selCommand As New SqlCommand(sbInstr.ToString, selConnection)
        Try
            selConnection.Open()
            selCommand.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Same error policy as 維選擇: show then log, rethrow without logging, or log only.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("維網頁", ex.Message)
        Finally
            selConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads a page value for the trimmed key and organization, returning the caller's default when
    ''' no row exists or the query fails.
    ''' </summary>
    Public Function 取網頁值(ByVal ORGANIZATION_ID As Integer, ByVal sPageKey As String, ByVal sDefaultValue As String) As String
        Dim selConnection As New SqlConnection(fxGetEagleString)
        selEagle = "SELECT PageValue FROM Page WHERE PageKey= @PageKey AND OrganizationID=" & ORGANIZATION_ID.ToString
        Dim selCommand As New SqlCommand(selEagle, selConnection)
        selCommand.Parameters.AddWithValue("@PageKey", Trim(sPageKey))
        Dim selReader As SqlDataReader

        Try
            selConnection.Open()
            selReader = selCommand.ExecuteReader()

            If selReader.Read Then
                Return selReader.GetString(0)
            Else
                Return sDefaultValue
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯整段句子("Get Page Value"))
            Return sDefaultValue
        Finally
            selConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Find-or-create for a report type name. On return piReportTypeID is 0 for a blank name, the
    ''' existing ID when the name is already stored, the new ID after a successful insert, or -1
    ''' after a failed insert.
    ''' </summary>
    Public Sub 增報告類別(ByVal sReportTypeName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add ReportType")
        piReportTypeID = -1
        pbSuccess = False
        If sReportTypeName.Trim = "" Then
            piReportTypeID = 0
            ' The blank-name message appears only under ePOP.ALL, so SYSTEM and THROW_EX callers
            ' get just piReportTypeID = 0 and pbSuccess False.
            If ePopMessage = ePOP.ALL Then
                MessageBox.Show(譯整段句子("Report Type") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
            Exit Sub
        End If

        ' The lookup passes no organization, so report types are matched by name across the whole
        ' table.
        piReportTypeID = 取證(eTable.REPORTTYPE, sReportTypeName)
        ' A name already present counts as success and no row is inserted, so calling this twice
        ' with the same name gives the same ID.
        If piReportTypeID > -1 Then
            pbSuccess = True
            Exit Sub
        End If
        piReportTypeID = 取下證(eTable.REPORTTYPE)

        Dim sbInstr As New StringBuilder
        sbInstr.Append("INSERT INTO ReportType (ReportTypeID, ReportTypeName) VALUES ")
        sbInstr.Append("('" & piReportTypeID.ToString & "', ")
        sbInstr.Append("N'" & sReportTypeName.Replace("'", "''").Trim & "')")

        Dim selConnection As New SqlConnection(fxGetEagleString)
        Dim selCommand As New SqlCommand(sbInstr.ToString, selConnection)

        Try
            selConnection.Open()
            selCommand.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' The freshly allocated ID is discarded so callers do not use an ID whose row was
            ' never written.
            piReportTypeID = -1
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("增報告類別", ex.Message)
        Finally
            selConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Renames an existing report type after checking the ID, the name, that the row exists, and
    ''' that the new name is not already taken. These validation messages are shown whatever
    ''' ePopMessage is.
    ''' </summary>
    Public Sub 改報告類別(ByVal iReportTypeID As Integer, ByVal sReportTypeName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct ReportType")
        pbSuccess = False
        ' IDs of zero or below are rejected together with blank names under the same "MUST NOT
        ' Blank" message.
        If iReportTypeID <= 0 Or sReportTypeName.Trim = "" Then
            MessageBox.Show(譯整段句子("Report Type") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        If Not 查存在(eTable.REPORTTYPE, iReportTypeID) Then
            MessageBox.Show("ReportTypeID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        ' When the three-argument 查存在 returns True for this ID and name, the rename is refused and
        ' pbSuccess stays False.
        If 查存在(eTable.REPORTTYPE, iReportTypeID, sReportTypeName) Then
            MessageBox.Show(譯整段句子("Report Type") & " '" & sReportTypeName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' Quotes in the new name are doubled and the text is trimmed before it is embedded, as in
        ' the insert paths.
        selEagle = "UPDATE ReportType SET ReportTypeName= N'" & sReportTypeName.Replace("'", "''").Trim & "' WHERE ReportTypeID=" & iReportTypeID.ToString
        Dim selConnection As New SqlConnection(fxGetEagleString)
        Dim selCommand As New SqlCommand(selEagle, selConnection)
        Try
            selConnection.Open()
            selCommand.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            ' Same error policy as the other maintenance routines: show then log, rethrow without
            ' logging, or log only.
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改報告類別", ex.Message)
        Finally
            selConnection.Close()
        End Try
    End Sub

End Class
