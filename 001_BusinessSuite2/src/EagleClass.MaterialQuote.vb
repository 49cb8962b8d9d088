Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Material Quotation"

    ''' <summary>
    ''' Creates a quotation only when the supplier is set and the quote number is not already found
    ''' for that supplier; on success piQuoteID holds the new id, otherwise it is -1. A taken number
    ''' is reported through pbExist with ePOP.NONE, with a message otherwise.
    ''' </summary>
    Public Sub 新材料報價(ByVal iSupplierID As Integer, ByVal iPaymentID As Integer, ByVal iShipID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sQuoteNo As String, ByVal yQuoteDate As Date, ByVal iQuoteValid As Integer, ByVal cQuoteTax As Decimal, ByVal cQuoteGST As Decimal, ByVal tQuoteRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' sPopTitle is a field shared by the methods in this region. Each method sets it first, so
        ' every message box this call shows, success or failure, carries this title.
        sPopTitle = 譯句子("New Quotation")
        ' These resets come before any test, so a blank number, a taken number or a failed insert
        ' all leave piQuoteID at -1 and pbSuccess False.
        piQuoteID = -1
        pbExist = False
        pbSuccess = False
        ' And does not short-circuit, so sQuoteNo.Trim() runs even when iSupplierID is 0 or below.
        ' A supplier of 0 gets the same "MUST NOT Blank" message as an empty number.
        If iSupplierID > 0 And sQuoteNo.Trim() <> "" Then
            ' The lookup passes the quote number and the supplier with zeros and a fixed date for
            ' the other keys. A negative result is taken to mean no quotation with that number
            ' exists for the supplier.
            piQuoteID = 取證(eTable.QUOTATION, sQuoteNo, "", iSupplierID, 0, 0, 0, #1/1/2000#)
            If piQuoteID < 0 Then
                ' The new QuoteID comes from 取下證 before the insert and is written explicitly. The
                ' database does not assign it.
                piQuoteID = 取下證(eTable.QUOTATION, 0, eGetInteger.LEAD_ID)
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New StringBuilder()
                sbEagle.Append("INSERT INTO Quotation (QuoteID, SupplierID, PaymentID, ShipID, EmployeeID, OrganizationID, QuoteNo, QuoteDate, QuoteWETill, QuoteValid, QuoteTax, QuoteGST, QuoteRemark) VALUES ")
                sbEagle.Append("(@QuoteID, @SupplierID, @PaymentID, @ShipID, @EmployeeID, @OrganizationID, @QuoteNo, @QuoteDate, @QuoteWETill, @QuoteValid, @QuoteTax, @QuoteGST, @QuoteRemark) ")
                cnEagle = New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                With cmdEagle.Parameters
                    .AddWithValue("@QuoteID", piQuoteID)
                    .AddWithValue("@SupplierID", iSupplierID)
                    .AddWithValue("@PaymentID", iPaymentID)
                    .AddWithValue("@ShipID", iShipID)
                    .AddWithValue("@EmployeeID", EMPLOYEE_ID)
                    .AddWithValue("@OrganizationID", ORGANIZATION_ID)
                    ' The stored number and remark are trimmed. The quote date is cut to its date
                    ' part, and the expiry is derived from the same date and valid-day count.
                    .AddWithValue("@QuoteNo", sQuoteNo.Trim())
                    .AddWithValue("@QuoteDate", yQuoteDate.Date)
                    ' Zero valid days means the quote never lapses; otherwise the days include the
                    ' quote date itself.
                    .AddWithValue("@QuoteWETill", fxQuoteWETill(yQuoteDate, iQuoteValid))
                    .AddWithValue("@QuoteValid", iQuoteValid)
                    .AddWithValue("@QuoteTax", cQuoteTax)
                    .AddWithValue("@QuoteGST", cQuoteGST)
                    .AddWithValue("@QuoteRemark", tQuoteRemark.Trim())
                End With
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    ' pbSuccess is set only after ExecuteNonQuery returns. Any database error
                    ' skips it, and the Catch puts the id back to -1.
                    pbSuccess = True
                Catch ex As Exception
                    ' Resetting here means a caller never sees an id for a row that was not
                    ' written.
                    piQuoteID = -1
                    ' ALL and SYSTEM show the message and then log it. THROW_EX rethrows before
                    ' the log call, though Finally still closes the connection. NONE and SQL log
                    ' the error without a message.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新材料報價", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' NONE is the only mode that reports a taken number through pbExist. Every other
                ' mode shows a box and leaves pbExist False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Quotation No") & " '" & sQuoteNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
            End If
        Else
            ' This message appears whatever ePopMessage is, even NONE or THROW_EX, so a silent
            ' caller can only detect the refusal through pbSuccess being False.
            MessageBox.Show(譯整段句子("Quotation No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Quote id 0 holds the standard costs: only its payment, shipping and remark change. Tax and
    ''' GST stay unchanged once the quotation is used by a purchase order.
    ''' </summary>
    Public Sub 更材料報價(ByVal iQuoteID As Integer, ByVal iSupplierID As Integer, ByVal iPaymentID As Integer, ByVal iShipID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal sQuoteNo As String, ByVal yQuoteDate As Date, ByVal iQuoteValid As Integer, ByVal cQuoteTax As Decimal, ByVal cQuoteGST As Decimal, ByVal tQuoteRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' pbExist is not touched by updates, so it keeps whatever an earlier call left.
        sPopTitle = 譯句子("Update Quotation")
        pbSuccess = False
        If sQuoteNo.Trim() <> "" Then
            ' The first check, with only the id, confirms the row exists. The second adds the new
            ' number and supplier, and a match there refuses the update as a duplicate number.
            If 查存在(eTable.QUOTATION, iQuoteID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.QUOTATION, iQuoteID, sQuoteNo, "", iSupplierID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim cmdEagle As SqlCommand
                    Dim cnEagle As SqlConnection
                    Dim sbEagle As New StringBuilder()
                    ' bTaxGST records whether the tax clauses were appended, so the parameters
                    ' added below match the SET text built here.
                    Dim bTaxGST As Boolean = False
                    sbEagle.Append("UPDATE Quotation SET ")
                    sbEagle.Append("PaymentID= @PaymentID, ")
                    sbEagle.Append("ShipID= @ShipID, ")
                    ' The same iQuoteID <> 0 test guards the parameters further down. Change both
                    ' together, or the SQL will name a parameter that was never added.
                    If iQuoteID <> 0 Then
                        sbEagle.Append("EmployeeID= @EmployeeID, ")
                        sbEagle.Append("QuoteNo= @QuoteNo, ")
                        sbEagle.Append("QuoteDate= @QuoteDate, ")
                        sbEagle.Append("QuoteWETill= @QuoteWETill, ")
                        sbEagle.Append("QuoteValid= @QuoteValid, ")
                        ' Tax and GST are written only for a positive id. A negative id updates
                        ' number, dates and validity, but never tax, and 查已使用 is still called for
                        ' it because And evaluates both sides.
                        If iQuoteID > 0 And Not 查已使用(eTable.QUOTATION, iQuoteID) Then
                            bTaxGST = True
                            sbEagle.Append("QuoteTax= @QuoteTax, ")
                            sbEagle.Append("QuoteGST= @QuoteGST, ")
                        End If
                    End If
                    ' Every optional clause ends in ", ", so the remark must stay the last SET
                    ' item to keep the SQL valid.
                    sbEagle.Append("QuoteRemark= @QuoteRemark ")
                    ' iSupplierID only feeds the duplicate check. SupplierID, OrganizationID and
                    ' QuoteID are not in the SET list, so an update never changes them.
                    sbEagle.Append("WHERE QuoteID= @QuoteID")
                    cnEagle = New SqlConnection(fxGetEagleString())
                    cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                    With cmdEagle.Parameters
                        .AddWithValue("@PaymentID", iPaymentID)
                        .AddWithValue("@ShipID", iShipID)
                        .AddWithValue("@QuoteRemark", tQuoteRemark.Trim())
                        .AddWithValue("@QuoteID", iQuoteID)
                        If iQuoteID <> 0 Then
                            .AddWithValue("@EmployeeID", EMPLOYEE_ID)
                            .AddWithValue("@QuoteNo", sQuoteNo.Trim())
                            .AddWithValue("@QuoteDate", yQuoteDate.Date)
                            ' The expiry is recomputed from the new date and valid-day count by
                            ' the same rule as an insert.
                            .AddWithValue("@QuoteWETill", fxQuoteWETill(yQuoteDate, iQuoteValid))
                            .AddWithValue("@QuoteValid", iQuoteValid)
                        End If
                        If bTaxGST Then
                            .AddWithValue("@QuoteTax", cQuoteTax)
                            .AddWithValue("@QuoteGST", cQuoteGST)
                        End If
                    End With
                    Try
                        cnEagle.Open()
                        cmdEagle.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更材料報價", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    ' This and the two messages below ignore ePopMessage, and none of them sets
                    ' pbExist.
                    MessageBox.Show(譯整段句子("Quotation No") & " '" & sQuoteNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
            Else
                MessageBox.Show("QuoteID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            MessageBox.Show(譯整段句子("Quotation No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' A quotation that still has unit costs cannot be removed.
    ''' </summary>
    Public Sub 除材料報價(ByVal iQuoteID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Quotation")
        pbSuccess = False
        ' Only id 0 is refused here. Negative ids go on to the content check and the delete.
        If iQuoteID <> 0 Then
            If Not 查有內容(eTable.QUOTATION, iQuoteID) Then
                Dim cmdEagle As SqlCommand
                Dim cnEagle As New SqlConnection(fxGetEagleString())
                ' The delete does not confirm the row exists, so pbSuccess becomes True even when
                ' no row matched.
                cmdEagle = New SqlCommand("DELETE FROM Quotation WHERE QuoteID= @QuoteID", cnEagle)
                cmdEagle.Parameters.AddWithValue("@QuoteID", iQuoteID)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("除材料報價", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Quotation") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            MessageBox.Show("QuoteID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Loads one quotation into the public fields. Defaults are set first, so when no row is found
    ''' they remain and pbDataRead stays False.
    ''' </summary>
    Public Sub 讀材料報價(ByVal iQuoteID As Integer)
        ' The defaults are set before the query. #12/31/2078# is the same no-expiry value
        ' fxQuoteWETill returns, and payment and shipping default to -1 rather than 0.
        piQuoteID = 0
        piSupplierID = 0
        pyQuoteDate = Today
        pyQuoteWETill = #12/31/2078#
        piQuoteValid = 0
        piPaymentID = -1
        piShipID = -1
        pcQuoteTax = 0
        pcQuoteGST = 0
        ptQuoteRemark = ""

        pbDataRead = False

        Dim selEagle As String = "SELECT " _
                 & "QuoteID, SupplierID, QuoteDate, QuoteWETill, QuoteValid, " _
                 & "PaymentID, ShipID, QuoteTax, QuoteGST, QuoteRemark " _
                 & "FROM Quotation " _
                 & "WHERE QuoteID= @QuoteID"

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        comSource.Parameters.AddWithValue("@QuoteID", iQuoteID)

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            With drSource
                If drSource.Read Then
                    ' Fields are assigned one at a time. A NULL column throws partway, leaving
                    ' earlier fields with read values, later ones at their defaults, and
                    ' pbDataRead False.
                    piQuoteID = .GetInt32(0)
                    piSupplierID = .GetInt32(1)
                    pyQuoteDate = .GetValue(2)
                    pyQuoteWETill = .GetValue(3)
                    piQuoteValid = .GetInt32(4)
                    piPaymentID = .GetInt32(5)
                    piShipID = .GetInt32(6)
                    pcQuoteTax = .GetDecimal(7)
                    pcQuoteGST = .GetDecimal(8)
                    ptQuoteRemark = .GetString(9)
                    pbDataRead = True
                End If
            End With

        Catch ex As Exception
            ' The Catch resets nothing, so after an error the fields hold a mix of defaults and
            ' whatever was read before the failure.
            MsgBox(ex.Message, , 譯句子("Read Quotation"))
        Finally
            conSource.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Finds the earliest and latest purchase dates of purchase orders that use any cost of this
    ''' quotation.
    ''' </summary>
    Public Sub 讀採購訂單日_依材料報價(ByVal iQuoteID As Integer)
        ' The start values are the reverse of a real range and remain when no order exists.
        pyMinPurchaseDate = #12/31/2078#
        pyMaxPurchaseDate = #1/1/2000#

        pbDataRead = False

        ' The min and max aggregate returns one row even when no order joins to the quotation.
        ' Both columns are then NULL, which the IsDBNull test detects.
        Dim selEagle As String = "SELECT min(PurchaseDate), max(PurchaseDate) " _
                 & "FROM UnitCost " _
                 & "INNER JOIN PurchaseOrder ON UnitCost.CostID = PurchaseOrder.CostID " _
                 & "INNER JOIN PurchaseOrderInstruction ON PurchaseOrder.PurchaseInstID = PurchaseOrderInstruction.PurchaseInstID " _
                 & "WHERE QuoteID= @QuoteID"

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        comSource.Parameters.AddWithValue("@QuoteID", iQuoteID)

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            If drSource.Read Then
                With drSource
                    ' Only the first column is tested, because min and max are NULL together or
                    ' not at all.
                    If Not .IsDBNull(0) Then
                        pyMinPurchaseDate = .GetDateTime(0)
                        pyMaxPurchaseDate = .GetDateTime(1)
                        pbDataRead = True
                    End If
                End With
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Related Purchase Order Date Range"))
        Finally
            conSource.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Example: iQuoteValid 30 adds 29 days, so the quote runs from its own day through day 30. A
    ''' negative count gives a date before the quote date.
    ''' </summary>
    Private Function fxQuoteWETill(ByVal yQuoteDate As Date, ByVal iQuoteValid As Integer) As Date
        If iQuoteValid = 0 Then
            Return #12/31/2078#
        End If
        ' .Date drops the time of day, so expiry compares cleanly against date-only values such as
        ' the @CostAsAt in 取成本範圍.
        Return DateAdd(DateInterval.Day, iQuoteValid - 1, yQuoteDate).Date
    End Function

#End Region

#Region "Material Cost"

    ''' <summary>
    ''' Adds one unit cost row under iQuoteID, which is not checked here. On success piCostID holds
    ''' the new id, otherwise it is -1.
    ''' </summary>
    Public Sub 增材料成本(ByVal iQuoteID As Integer, ByVal iMaterialID As Integer, ByVal iCurrencyID As Integer, ByVal mCost As Decimal, ByVal mMaterialFee As Decimal, ByVal cMaterialCharge As Decimal, ByVal dMaterialMOQ As Decimal, ByVal cMaterialTolerance As Decimal, ByVal iShipIn As Integer, ByVal tCostNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Unit Cost")
        ' The reset comes before validation, so a rejected material id or a failed insert both
        ' leave piCostID at -1.
        piCostID = -1
        pbSuccess = False
        ' Only the material id is validated. Currency, quote and numeric values are sent as given.
        If iMaterialID > 0 Then
            ' As with quotations, the CostID is chosen by 取下證 before the insert rather than by the
            ' database.
            piCostID = 取下證(eTable.UNITCOST, 0, eGetInteger.LEAD_ID)
            Dim cmdEagle As SqlCommand
            Dim cnEagle As SqlConnection
            Dim sbEagle As New StringBuilder()
            sbEagle.Append("INSERT INTO UnitCost (CostID, MaterialID, QuoteID, CurrencyID, Cost, MaterialFee, MaterialCharge, MaterialMOQ, MaterialTolerance, ShipIn, CostNote) VALUES ")
            sbEagle.Append("(@CostID, @MaterialID, @QuoteID, @CurrencyID, @Cost, @MaterialFee, @MaterialCharge, @MaterialMOQ, @MaterialTolerance, @ShipIn, @CostNote) ")
            cnEagle = New SqlConnection(fxGetEagleString())
            cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
            With cmdEagle.Parameters
                .AddWithValue("@CostID", piCostID)
                .AddWithValue("@MaterialID", iMaterialID)
                .AddWithValue("@QuoteID", iQuoteID)
                .AddWithValue("@CurrencyID", iCurrencyID)
                .AddWithValue("@Cost", mCost)
                .AddWithValue("@MaterialFee", mMaterialFee)
                .AddWithValue("@MaterialCharge", cMaterialCharge)
                .AddWithValue("@MaterialMOQ", dMaterialMOQ)
                .AddWithValue("@MaterialTolerance", cMaterialTolerance)
                .AddWithValue("@ShipIn", iShipIn)
                .AddWithValue("@CostNote", tCostNote.Trim())
            End With
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' Clearing piCostID matters to 入材料成本, which calls this method once per copied row.
                piCostID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("增材料成本", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            ' This message ignores ePopMessage, even NONE or THROW_EX.
            MessageBox.Show("MaterialID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites every cost field of an existing row; the id must be positive and present.
    ''' </summary>
    Public Sub 改材料成本(ByVal iCostID As Integer, ByVal mCost As Decimal, ByVal mMaterialFee As Decimal, ByVal cMaterialCharge As Decimal, ByVal dMaterialMOQ As Decimal, ByVal cMaterialTolerance As Decimal, ByVal iShipIn As Integer, ByVal tCostNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Unit Cost")
        pbSuccess = False
        If iCostID > 0 Then
            ' The existence check runs before the update. Material, quote and currency are not in
            ' the SET list, so they stay as added.
            If 查存在(eTable.UNITCOST, iCostID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New StringBuilder()
                sbEagle.Append("UPDATE UnitCost SET ")
                sbEagle.Append("Cost= @Cost, ")
                sbEagle.Append("MaterialFee= @MaterialFee, ")
                sbEagle.Append("MaterialCharge= @MaterialCharge, ")
                sbEagle.Append("MaterialMOQ= @MaterialMOQ, ")
                sbEagle.Append("MaterialTolerance= @MaterialTolerance, ")
                sbEagle.Append("ShipIn= @ShipIn, ")
                sbEagle.Append("CostNote= @CostNote ")
                sbEagle.Append("WHERE CostID= @CostID")
                cnEagle = New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                With cmdEagle.Parameters
                    .AddWithValue("@Cost", mCost)
                    .AddWithValue("@MaterialFee", mMaterialFee)
                    .AddWithValue("@MaterialCharge", cMaterialCharge)
                    .AddWithValue("@MaterialMOQ", dMaterialMOQ)
                    .AddWithValue("@MaterialTolerance", cMaterialTolerance)
                    .AddWithValue("@ShipIn", iShipIn)
                    .AddWithValue("@CostNote", tCostNote.Trim())
                    .AddWithValue("@CostID", iCostID)
                End With
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改材料成本", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("CostID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            MessageBox.Show("CostID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Deletes without checking that the row exists; pbSuccess is True even if no row matched.
    ''' </summary>
    Public Sub 刪材料成本(ByVal iCostID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Unit Cost")
        pbSuccess = False
        ' Unlike the correction, which needs a positive id, any non-zero id, including a negative
        ' one, goes to the delete.
        If iCostID <> 0 Then
            Dim cmdEagle As SqlCommand
            Dim cnEagle As New SqlConnection(fxGetEagleString())
            cmdEagle = New SqlCommand("DELETE FROM UnitCost WHERE CostID= @CostID", cnEagle)
            cmdEagle.Parameters.AddWithValue("@CostID", iCostID)
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪材料成本", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            MessageBox.Show("CostID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Copies every active unit cost of the source quotation into the target quotation. Cost and
    ''' MaterialFee are multiplied by mExchangeRate; charge, MOQ, tolerance, ship days and note are
    ''' copied unchanged. A cost of another organization is mapped through its ItemID to a
    ''' material of ORGANIZATION_ID, and skipped when there is none.
    ''' </summary>
    Public Sub 入材料成本(ByVal iFrQuoteID As Integer, ByVal iToQuoteID As Integer,
                            ByVal iToSupplierID As Integer, ByVal iToCurrencyID As Integer,
                            ByVal ORGANIZATION_ID As Integer, ByVal yQuoteDate As Date,
                            ByVal yQuoteWETill As Date, ByVal mExchangeRate As Decimal)

        ' This method never sets pbSuccess True itself. After the loop, pbSuccess and piCostID
        ' hold only what the last 增材料成本 call left, and they stay False and untouched when no row
        ' qualifies.
        pbSuccess = False

        Dim conSource As New SqlConnection(fxGetEagleString)

        ' The view row carries the source OrganizationID and ItemID, so a cost from another
        ' organization can be mapped to a local material.
        Dim selEagle As String = "SELECT " _
                 & " MaterialID, ItemID, OrganizationID, CurrencyID, Cost, MaterialFee, MaterialCharge, " _
                 & " MaterialMOQ, MaterialTolerance, ShipIn, CostNote " _
                 & "FROM vQuotation_Cost " _
                 & "WHERE MaterialID >0" _
                 & " AND DisconMaterial =0" _
                 & " AND QuoteID= @QuoteID"

        ' Fill opens and closes the connection itself when it is closed, so the Close in Finally
        ' only covers the error path.
        Dim dataSource As New SqlDataAdapter(selEagle, conSource)
        Dim dS As New DataSet
        Dim drCopy As DataRow
        Dim iMaterialID As Integer
        dataSource.SelectCommand.Parameters.AddWithValue("@QuoteID", iFrQuoteID)

        Try
            dataSource.Fill(dS, "dtQuoteCost")
            For Each drCopy In dS.Tables("dtQuoteCost").Rows
                ' CInt throws on a NULL column. That jumps to the Catch and ends the copy, and
                ' rows already added stay in the target quotation.
                If CInt(drCopy("OrganizationID")) = ORGANIZATION_ID Then
                    iMaterialID = CInt(drCopy("MaterialID"))
                Else
                    ' A result of 0 or below from 取證_依證 means no material for that ItemID in
                    ' ORGANIZATION_ID, so the row is skipped below without any message.
                    iMaterialID = 取證_依證(eTable.MATERIAL, CInt(drCopy("ItemID")), ORGANIZATION_ID, eGetInteger.MATERIAL_ID)
                End If
                ' Every copy gets iToCurrencyID whatever its source CurrencyID. Example: cost 10,
                ' fee 2, rate 1.5 gives cost 15 and fee 3. With ePOP.ALL a failed row shows its
                ' own box and the loop continues.
                If iMaterialID > 0 Then
                    增材料成本(iToQuoteID, iMaterialID, iToCurrencyID,
                               CDec(drCopy("Cost")) * mExchangeRate,
                               CDec(drCopy("MaterialFee")) * mExchangeRate,
                               CDec(drCopy("MaterialCharge")), CDec(drCopy("MaterialMOQ")),
                               CDec(drCopy("MaterialTolerance")), CInt(drCopy("ShipIn")),
                               CStr(drCopy("CostNote")), ePOP.ALL)
                End If
            Next

        Catch ex As Exception
            ' An error here stops the loop partway. Nothing is rolled back, so the target
            ' quotation keeps the rows copied before it.
            MsgBox(ex.Message, , 譯句子("Import Unit Cost"))
        Finally
            conSource.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the lowest and highest cost valid on yCostAsAt, meaning QuoteDate &lt;= date &lt;=
    ''' QuoteWETill, formatted with sFormat; equal ends show as one value and no cost as "No Cost".
    ''' </summary>
    Public Function 取成本範圍(ByVal iMaterialID As Integer, ByVal iCurrencyID As Integer,
                                ByVal sFormat As String, ByVal yCostAsAt As Date) As String

        ' The aggregate returns one row even when no cost matches. LowCost is then NULL, which the
        ' read test below treats as no cost.
        Dim selEagle As String = "SELECT min(Cost) AS LowCost, max(Cost) AS HighCost " _
                 & "FROM vQuotation_Cost " _
                 & "WHERE CurrencyID= @CurrencyID" _
                 & " AND MaterialID= @MaterialID" _
                 & " AND QuoteDate <= @CostAsAt" _
                 & " AND QuoteWETill >= @CostAsAt "

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        Dim sCost As String
        comSource.Parameters.AddWithValue("@CurrencyID", iCurrencyID)
        comSource.Parameters.AddWithValue("@MaterialID", iMaterialID)
        ' Cutting the time off matters. QuoteWETill is stored date-only, so a moment late on its
        ' last day would otherwise fail the QuoteWETill >= test.
        comSource.Parameters.AddWithValue("@CostAsAt", yCostAsAt.Date)

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            ' AndAlso makes IsDBNull run only after a successful Read. Testing the low column
            ' alone is enough, since both are NULL together.
            If drSource.Read AndAlso Not drSource.IsDBNull(0) Then
                With drSource
                    ' Example: with low 2.5, high 4 and sFormat "0.00", the result is "2.50 ~
                    ' 4.00". Equal values show once as "2.50".
                    If .GetDecimal(0) < .GetDecimal(1) Then
                        sCost = Format(.GetDecimal(0), sFormat) & " ~ " & Format(.GetDecimal(1), sFormat)
                    Else
                        sCost = Format(.GetDecimal(0), sFormat)
                    End If
                End With
            Else
                sCost = "No Cost"
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Unit Cost Range"))
            ' An error gives the same "No Cost" text as an empty result, so callers cannot tell
            ' the two apart from the return value.
            sCost = "No Cost"
        Finally
            conSource.Close()
        End Try

        Return sCost

    End Function

#End Region

End Class
