' Reads and checks purchase-order lines and their instructions in the database reached through
' fxGetEagleString, and creates or updates material receive instructions. Each method opens its
' own SqlConnection, runs one SQL statement and closes the connection in Finally, so no connection
' is shared across calls. 讀採購訂單 loads a single line into the class's p-prefixed fields and sets
' pbDataRead, while the other readers return a value directly and fall back to 0, -1, -2, Nothing
' or a fixed date when nothing is found or an error occurs. The two receive-instruction writers
' report through pbSuccess, pbExist and piReceiveInstID, and their ePopMessage argument decides
' whether errors are shown, rethrown or only logged.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Purchase Order"

    'Purchase Order Detail Info
    'Public ptPurchaseNote As String

    Public Sub 讀採購訂單(ByVal iPurchaseID As Integer)
        ' Every output field is reset first, so a missing row or a failed read leaves defaults
        ' (zeros, today's date, an empty note) rather than the previous line's values; callers
        ' should test pbDataRead, not the fields, to know whether a row was loaded.
        piPurchaseInstID = 0 : piCostID = 0
        pdPurchaseQuantity = 0D
        pmPurchaseCost = 0D : pmPurchaseFee = 0D
        pcPurchaseCharge = 0D
        pyPurchaseETA = Today
        pdClearQuantity = 0D
        ptPurchaseNote = "" : pbPurchaseClear = False
        pbDataRead = False

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        ' This assigns the shared selEagle field, not a local. The PurchaseID >0 filter means
        ' asking for id 0 or a negative id always leaves pbDataRead False.
        selEagle = "SELECT PurchaseInstID, CostID, PurchaseQuantity, PurchaseCost, PurchaseFee, PurchaseCharge, PurchaseETA, ClearQuantity, PurchaseNote, PurchaseClear FROM PurchaseOrder WHERE PurchaseID >0 AND PurchaseID=" & iPurchaseID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            ' Only the first row is used. Columns are read by position, so the order here must
            ' match the SELECT list; a NULL in any column makes its Get call throw, the catch
            ' shows the message, and pbDataRead stays False although fields before the failing
            ' column already hold that row's values.
            If drEagle.Read Then
                With drEagle
                    piPurchaseInstID = .GetInt32(0)
                    piCostID = .GetInt32(1)
                    pdPurchaseQuantity = .GetDecimal(2)
                    pmPurchaseCost = .GetDecimal(3)
                    pmPurchaseFee = .GetDecimal(4)
                    pcPurchaseCharge = .GetDecimal(5)
                    pyPurchaseETA = .GetDateTime(6)
                    pdClearQuantity = .GetDecimal(7)
                    ptPurchaseNote = .GetString(8)
                    pbPurchaseClear = .GetBoolean(9)
                End With
                pbDataRead = True
            End If
        Catch ex As Exception
            ' The error is shown, not rethrown, so the caller only sees pbDataRead left False.
            MsgBox(ex.Message, , 譯句子("Read Purchase Item"))
        Finally
            cnEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the id of an existing line matching all six values and returns the first match; -1
    ''' means no row or a NULL id, -2 means the query failed. The numbers are embedded as quoted
    ''' text in the WHERE clause.
    ''' </summary>
    Public Function 取採購訂單證_依材料成本詳情(ByVal iPurchaseInstID As Integer, ByVal iCostID As Integer, ByVal mPurchaseCost As Decimal, ByVal mPurchaseFee As Decimal, ByVal cPurchaseCharge As Decimal, ByVal yPurchaseETA As Date) As Integer
        Dim mysql As New StringBuilder
        mysql.Append("SELECT PurchaseID FROM PurchaseOrder WHERE PurchaseInstID='" & iPurchaseInstID.ToString & "' ")
        mysql.Append("AND CostID='" & iCostID.ToString & "' ")
        mysql.Append("AND PurchaseCost='" & mPurchaseCost.ToString & "' ")
        mysql.Append("AND PurchaseFee='" & mPurchaseFee.ToString & "' ")
        mysql.Append("AND PurchaseCharge='" & cPurchaseCharge.ToString & "' ")
        ' .Date drops the time of day before formatting as year-month-day text, so the ETA
        ' comparison is by calendar day only.
        mysql.Append("AND PurchaseETA='" & yPurchaseETA.Date.ToString("yyy-MM-dd").ToString & "' ")

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(mysql.ToString, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    取採購訂單證_依材料成本詳情 = -1
                Else
                    取採購訂單證_依材料成本詳情 = drEagle.GetInt32(0)
                End If

            Else
                取採購訂單證_依材料成本詳情 = -1
            End If

        Catch ex As Exception
            ' -2 keeps a failed query distinguishable from the -1 "not found" result.
            MsgBox(ex.Message, , 譯句子("Get Purchase Item ID"))
            取採購訂單證_依材料成本詳情 = -2
        Finally
            cnEagle.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns the ordered quantity; a missing row, a NULL value (GetDecimal throws inside the Try)
    ''' and any other error all give 0, so callers cannot tell these apart from a line ordered at
    ''' zero.
    ''' </summary>
    Public Function 取採購訂單_採購數(ByVal iPurchaseID As Integer) As Decimal
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT PurchaseQuantity FROM PurchaseOrder WHERE PurchaseID=" & iPurchaseID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                取採購訂單_採購數 = drEagle.GetDecimal(0)
            Else
                取採購訂單_採購數 = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Purchase Quantity"))
            取採購訂單_採購數 = 0
        Finally
            cnEagle.Close()
        End Try

    End Function

    ''' <summary>
    ''' MIN always returns one row, holding NULL when the instruction has no matching transactions,
    ''' so the IsDBNull branch is the usual "no payments" path; that case, a missing row and an
    ''' error all return the same fixed far-future date, so "earliest date before X" tests come out
    ''' False for them.
    ''' </summary>
    Public Function 取採購訂單指示_最早付款日(ByVal iPurchaseInstID As Integer) As Date
        selEagle = "SELECT min(FromTransactDate) FROM vInstalment_Transact WHERE PurchaseInstID=" & iPurchaseInstID.ToString

        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    取採購訂單指示_最早付款日 = #12/31/2078#
                Else
                    取採購訂單指示_最早付款日 = drEagle.GetDateTime(0).Date
                End If
            Else
                取採購訂單指示_最早付款日 = #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Payment Date"))
            取採購訂單指示_最早付款日 = #12/31/2078#
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Joins the instruction's order lines to their receipts and receipt instructions, so the
    ''' result is the earliest ReceiveDate over every line of the instruction, with the same
    ''' fixed-date fallback as the payment-date lookup.
    ''' </summary>
    Public Function 取採購訂單指示_最早接收日(ByVal iPurchaseInstID As Integer) As Date
        selEagle = "SELECT min(ReceiveDate) FROM PurchaseOrder INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID INNER JOIN MaterialReceiveInstruction ON MaterialReceive.ReceiveInstID = MaterialReceiveInstruction.ReceiveInstID WHERE PurchaseInstID=" & iPurchaseInstID.ToString
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    取採購訂單指示_最早接收日 = #12/31/2078#
                Else
                    取採購訂單指示_最早接收日 = drEagle.GetDateTime(0).Date
                End If
            Else
                取採購訂單指示_最早接收日 = #12/31/2078#
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Earliest Receive Date"))
            取採購訂單指示_最早接收日 = #12/31/2078#
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' SUM over no matching rows yields a single NULL, which is mapped to 0; an error also gives 0.
    ''' </summary>
    Public Function 算採購訂單指示_稅後小計(ByVal iPurchaseInstID As Integer) As Decimal
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        selEagle = "SELECT sum(PurchaseTaxedSum) AS TotalPurchaseTaxedSum FROM vPurchaseOrder_Cost_Warehouse WHERE PurchaseInstID=" & iPurchaseInstID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Dim drEagle As SqlDataReader
        Try
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    算採購訂單指示_稅後小計 = 0D
                Else
                    算採購訂單指示_稅後小計 = drEagle.GetDecimal(0)
                End If
            Else
                算採購訂單指示_稅後小計 = 0D
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Purchase Order Taxed Total"))
            算採購訂單指示_稅後小計 = 0D
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Only receipts with DiscrepancyInstID=0 are counted: receipts of 40 and 25 with
    ''' DiscrepancyInstID 0 plus one of 10 with a nonzero DiscrepancyInstID give 65.
    ''' </summary>
    Public Function 算採購訂單_總接收(ByVal iPurchaseID As Integer) As Decimal
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT sum(ReceiveQuantity) FROM MaterialReceive WHERE DiscrepancyInstID=0 AND PurchaseID=" & iPurchaseID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    算採購訂單_總接收 = 0D
                Else
                    算採購訂單_總接收 = drEagle.GetDecimal(0)
                End If
            Else
                算採購訂單_總接收 = 0D
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Purchase Order's Total Receive Quantity"))
            算採購訂單_總接收 = 0D
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' The surcharge is averaged, not summed, over the instruction's rows: two rows with discount
    ''' sums 200 and 300, each carrying a surcharge of 50, give 500 + 50 = 550 rather than 600. No
    ''' rows, NULL or an error give 0.
    ''' </summary>
    Public Function 算採購訂單指示稅後總額(ByVal iPurchaseInstID As Integer) As Decimal
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT sum(PurchaseDiscountSum) + avg(PurchaseSurcharge) AS PurchaseGrandTotal FROM vPurchaseOrder_Cost_Warehouse WHERE PurchaseInstID=" & iPurchaseInstID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    算採購訂單指示稅後總額 = 0D
                Else
                    算採購訂單指示稅後總額 = drEagle.GetDecimal(0)
                End If
            Else
                算採購訂單指示稅後總額 = 0D
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Purchase Order Grand Total"))
            算採購訂單指示稅後總額 = 0D
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' The balance is computed in SQL: PurchaseQuantity 100 and ClearQuantity 30 give 70. A missing
    ''' line, a NULL in either column or an error returns 0.
    ''' </summary>
    Public Function 算採購訂單_餘數(ByVal iPurchaseID As Integer) As Decimal
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT PurchaseQuantity - ClearQuantity AS PurchaseBalance FROM PurchaseOrder WHERE PurchaseID=" & iPurchaseID.ToString
        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                If drEagle.IsDBNull(0) Then
                    算採購訂單_餘數 = 0D
                Else
                    算採購訂單_餘數 = drEagle.GetDecimal(0)
                End If
            Else
                算採購訂單_餘數 = 0D
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate Purchase Balance"))
            算採購訂單_餘數 = 0D
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing on error, so callers must check for Nothing before reading the
    ''' dtPurchaseDetail table. Fill opens and closes the connection itself when it starts closed,
    ''' so the Close in Finally is only a guarantee.
    ''' </summary>
    Public Function 選採購訂單() As DataSet
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT PurchaseID, PurchaseNo, MaterialTolerance FROM vPurchaseOrder_Cost_Warehouse ORDER BY PurchaseID"

        Dim daEagle As New SqlDataAdapter(selEagle, cnEagle)
        Dim dsEagle As New DataSet
        Try
            daEagle.Fill(dsEagle, "dtPurchaseDetail")
            Return dsEagle

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Purchase Item"))
            Return Nothing
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists every instruction id in ascending order in table dtPurchaseInstID, or returns Nothing
    ''' on error.
    ''' </summary>
    Public Function 選採購訂單指示證() As DataSet
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT PurchaseInstID FROM PurchaseOrderInstruction ORDER BY PurchaseInstID"

        Dim daEagle As New SqlDataAdapter(selEagle, cnEagle)
        Dim dsEagle As New DataSet
        Try
            daEagle.Fill(dsEagle, "dtPurchaseInstID")
            Return dsEagle

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Purchase Order ID"))
            Return Nothing
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lines whose ClearQuantity is still exactly 0 for the instruction, in table dtPurchaseID;
    ''' Nothing on error.
    ''' </summary>
    Public Function 選採購訂單_沒開始接收(ByVal iPurchaseInstID As Integer) As DataSet
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT PurchaseID FROM PurchaseOrder WHERE PurchaseID >0 AND ClearQuantity=0 AND PurchaseInstID=" & iPurchaseInstID.ToString

        Dim daEagle As New SqlDataAdapter(selEagle, cnEagle)
        Dim dsEagle As New DataSet
        Try
            daEagle.Fill(dsEagle, "dtPurchaseID")
            Return dsEagle

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Purchase Order not yet Receive"))
            Return Nothing
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lines whose PurchaseClear flag is not set, with their balance and tolerance from the view,
    ''' in table dtPurchaseMaterialIDBalance; Nothing on error.
    ''' </summary>
    Public Function 選採購訂單_沒收清(ByVal iPurchaseInstID As Integer) As DataSet
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT PurchaseID, MaterialID, MaterialNameNo, PurchaseBalance, MaterialTolerance, IntangibleItem FROM vPurchaseOrder_Cost_Warehouse WHERE PurchaseID >0 AND PurchaseClear=0 AND PurchaseInstID=" & iPurchaseInstID.ToString

        Dim daEagle As New SqlDataAdapter(selEagle, cnEagle)
        Dim dsEagle As New DataSet
        Try
            daEagle.Fill(dsEagle, "dtPurchaseMaterialIDBalance")
            Return dsEagle

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select unclear Purchase Item"))
            Return Nothing
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Only existence matters: TOP 1 stops at the first instruction in the organization with a
    ''' nonzero surcharge, and BETWEEN includes both end dates. An error returns False, the same as
    ''' finding none.
    ''' </summary>
    Public Function 查期間有採購附加費(ByVal ORGANIZATION_ID As Integer, ByVal yPurchaseDateFrom As Date, ByVal yPurchaseDateTill As Date) As Boolean
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim selEagle As String
        selEagle = "SELECT TOP 1 PurchaseSurcharge FROM PurchaseOrderInstruction WHERE PurchaseSurcharge <> 0 AND OrganizationID=" & ORGANIZATION_ID.ToString & " AND PurchaseDate BETWEEN '" & yPurchaseDateFrom.Date.ToString("yyy-MM-dd") & "' AND '" & yPurchaseDateTill.Date.ToString("yyy-MM-dd") & "'"

        Dim cmEagle As New SqlCommand(selEagle, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                查期間有採購附加費 = True
            Else
                查期間有採購附加費 = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Verify Purchase Surcharge by period"))
            查期間有採購附加費 = False
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reports whether a different line (PurchaseID&lt;&gt;) in the same instruction already has
    ''' the same cost id, cost, fee, charge and ETA day, so a line being edited never matches
    ''' itself. An error returns True, so a failed check blocks the save as if it were a duplicate.
    ''' Unlike the id lookup above, the numbers here are embedded unquoted.
    ''' </summary>
    Public Function 查採購訂單_重複(ByVal iPurchaseID As Integer, ByVal iPurchaseInstID As Integer, ByVal iCostID As Integer, ByVal mPurchaseCost As Decimal, ByVal mPurchaseFee As Decimal, ByVal cPurchaseCharge As Decimal, ByVal yPurchaseETA As Date) As Boolean
        Dim cnEagle As New SqlConnection(fxGetEagleString)
        Dim mysql As New StringBuilder
        mysql.Append("SELECT CostID FROM PurchaseOrder WHERE PurchaseID<>" & iPurchaseID.ToString)
        mysql.Append(" AND PurchaseInstID=" & iPurchaseInstID.ToString)
        mysql.Append(" AND CostID=" & iCostID.ToString)
        mysql.Append(" AND PurchaseCost=" & mPurchaseCost.ToString)
        mysql.Append(" AND PurchaseFee=" & mPurchaseFee.ToString)
        mysql.Append(" AND PurchaseCharge=" & cPurchaseCharge.ToString)
        mysql.Append(" AND PurchaseETA='" & yPurchaseETA.Date.ToString("yyy-MM-dd").ToString & "'")

        Dim cmEagle As New SqlCommand(mysql.ToString, cnEagle)
        Try
            Dim drEagle As SqlDataReader
            cnEagle.Open()
            drEagle = cmEagle.ExecuteReader
            If drEagle.Read Then
                查採購訂單_重複 = True
            Else
                查採購訂單_重複 = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Verify Purchase Item Duplicated"))
            查採購訂單_重複 = True
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates a receive instruction for a supplier and receive number. On success pbSuccess is
    ''' True and piReceiveInstID holds the new id; otherwise piReceiveInstID is -1, and pbExist is
    ''' True only when the number is already taken and ePopMessage is NONE.
    ''' </summary>
    Public Sub 新材料接收指示(ByVal iSupplierID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sReceiveNo As String, ByVal yReceiveDate As Date, ByVal tReceiveRemark As String, ByVal bInstDiscrepancy As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New MaterialReceiveInstruction")
        piReceiveInstID = -1
        pbExist = False : pbSuccess = False
        ' And evaluates both sides, so sReceiveNo must not be Nothing even when iSupplierID is not
        ' positive.
        If iSupplierID > 0 And sReceiveNo.Trim <> "" Then
            ' A non-negative result for this number and supplier means the number is already in
            ' use; only a negative result leads to the insert.
            piReceiveInstID = 取證(eTable.MATERIALRECEIVEINSTRUCTION, sReceiveNo, "", iSupplierID, 0, 0, 0, #1/1/2000#)
            If piReceiveInstID < 0 Then
                ' The new id from 取下證 is written explicitly into ReceiveInstID by the INSERT
                ' below.
                piReceiveInstID = 取下證(eTable.MATERIALRECEIVEINSTRUCTION, 0, eGetInteger.LEAD_ID)

                Dim mysql As New StringBuilder
                mysql.Append("INSERT INTO MaterialReceiveInstruction (ReceiveInstID, SupplierID, EmployeeID, OrganizationID, ReceiveNo, ReceiveDate, ReceiveRemark, InstDiscrepancy) VALUES ")
                mysql.Append("('" & piReceiveInstID.ToString & "', ")
                mysql.Append("'" & iSupplierID.ToString & "', ")
                mysql.Append("'" & EMPLOYEE_ID.ToString & "', ")
                mysql.Append("'" & ORGANIZATION_ID.ToString & "', ")
                ' The receive number and remark go in as trimmed parameters; ids, date and the
                ' discrepancy bit are embedded as quoted text.
                mysql.Append("@ReceiveNo, ")
                mysql.Append("'" & yReceiveDate.Date.ToString("yyy-MM-dd") & "', ")
                mysql.Append("@ReceiveRemark, ")
                mysql.Append("'" & fxBoolToBit(bInstDiscrepancy) & "') ")

                Dim cnEagle As New SqlConnection(fxGetEagleString)
                Dim cmEagle As New SqlCommand(mysql.ToString, cnEagle)
                cmEagle.Parameters.AddWithValue("@ReceiveNo", sReceiveNo.Trim)
                cmEagle.Parameters.AddWithValue("@ReceiveRemark", tReceiveRemark.Trim)
                Try
                    cnEagle.Open()
                    cmEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Reset to -1 so callers never use an id that was not inserted.
                    piReceiveInstID = -1
                    ' ALL and SYSTEM show the error and THROW_EX rethrows it, which skips the
                    ' logging line below; any other mode, such as NONE, only logs. Finally still
                    ' closes the connection in every case.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新材料接收指示", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' Only NONE sets pbExist; every other mode shows the message and leaves pbExist
                ' False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Supplier DO No") & " '" & sReceiveNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            End If
        Else
            ' Shown whatever ePopMessage is, and also when iSupplierID is not positive although
            ' the text mentions only the receive number; pbSuccess stays False.
            MessageBox.Show(譯整段句子("Supplier DO No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub

    ''' <summary>
    ''' Updates employee, receive number, date and remark of an existing instruction; iSupplierID is
    ''' used only in the checks and is never written. pbSuccess reports the outcome.
    ''' </summary>
    Public Sub 更材料接收指示(ByVal iReceiveInstID As Integer, ByVal iSupplierID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal sReceiveNo As String, ByVal yReceiveDate As Date, ByVal tReceiveRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update MaterialReceiveInstruction")
        pbSuccess = False
        If iReceiveInstID > 0 And iSupplierID > 0 And sReceiveNo.Trim <> "" Then
            ' The first check must pass for the id alone; the second, given the new number and
            ' supplier, must return False, otherwise the update is refused with the "existed"
            ' message.
            If 查存在(eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.MATERIALRECEIVEINSTRUCTION, iReceiveInstID, sReceiveNo, "", iSupplierID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim mysql As New StringBuilder
                    mysql.Append("UPDATE MaterialReceiveInstruction SET ")
                    mysql.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                    mysql.Append("ReceiveNo= @ReceiveNo, ")
                    mysql.Append("ReceiveDate='" & yReceiveDate.Date.ToString("yyy-MM-dd") & "', ")
                    mysql.Append("ReceiveRemark= @ReceiveRemark ")
                    mysql.Append("WHERE ReceiveInstID=" & iReceiveInstID.ToString)

                    Dim cnEagle As New SqlConnection(fxGetEagleString)
                    Dim cmEagle As New SqlCommand(mysql.ToString, cnEagle)
                    cmEagle.Parameters.AddWithValue("@ReceiveNo", sReceiveNo.Trim)
                    cmEagle.Parameters.AddWithValue("@ReceiveRemark", tReceiveRemark.Trim)
                    Try
                        cnEagle.Open()
                        cmEagle.ExecuteNonQuery()

                        pbSuccess = True
                    Catch ex As Exception
                        ' Same error handling as the insert: shown for ALL and SYSTEM, rethrown
                        ' for THROW_EX without logging, otherwise only logged.
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更材料接收指示", ex.Message, False)
                    Finally
                        cnEagle.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Supplier DO No") & " '" & sReceiveNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            Else
                ' Validation failures here and below are always shown as message boxes, regardless
                ' of ePopMessage, and leave pbSuccess False.
                MessageBox.Show("ReceiveInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If

        Else
            MessageBox.Show(譯整段句子("Supplier DO No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub

#End Region

End Class
