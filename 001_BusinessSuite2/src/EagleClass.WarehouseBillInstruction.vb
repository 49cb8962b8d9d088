' Reads and writes Warehouse stock rows and SupplierBillInstruction rows in SQL Server, and each
' method opens its own connection from fxGetEagleString and closes it in a Finally block. The
' write methods report back through shared class fields, not return values: pbSuccess is cleared
' on entry and set only after the statement runs, sPopTitle titles any message, and piWarehouseID,
' piBillInstID and pbExist carry ids and duplicate status to the caller. The ePOP argument decides
' how a database error surfaces: ALL or SYSTEM show a message box, THROW_EX rethrows before the
' error is logged, and other values only log through 加程式錯誤至文件檔. Stock on hand is the sum of
' MaterialIn minus MaterialOut across a material's Warehouse rows.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Text
Partial Public Class EagleClass

    ''' <summary>
    ''' Returns True when at least one MaterialReceive row for this receive instruction and purchase
    ''' has a positive DiscrepancyInstID. For example, a count of 2 gives True and a count of 0
    ''' gives False. Any error shows a message box and returns False, so a failed query looks the
    ''' same as "no discrepancy".
    ''' </summary>
    Public Function 查材料接收_含接收差異(ByVal iReceiveInstID As Integer, ByVal iPurchaseID As Integer) As Boolean
        Dim selEagle As String = "SELECT count(ReceiveID) FROM MaterialReceive WHERE DiscrepancyInstID >0 AND ReceiveInstID=" + iReceiveInstID.ToString + " AND PurchaseID=" + iPurchaseID.ToString
        Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle, CON)
        Dim sdr As SqlDataReader

        Try
            CON.Open()
            sdr = CMD.ExecuteReader
            ' COUNT without GROUP BY always yields one row, so the Else branch only guards an
            ' unexpected empty result.
            If sdr.Read Then
                If sdr.GetInt32(0) > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else    'it suppose must have result
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Receive Item contain Discrepancy"))
            Return False
        Finally
            ' Finally runs even after the Return statements above, so the connection is closed on
            ' every path.
            CON.Close()
        End Try
    End Function

    '----------------------------------------------------------
    '-                  WAREHOUSE
    '----------------------------------------------------------
    Public Sub 增材料倉庫(ByVal iMaterialID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yWarehouseDate As Date, ByVal dMaterialIn As Decimal, ByVal dMaterialOut As Decimal, ByVal sWarehouseReference As String, ByVal tWarehouseNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' piWarehouseID starts at -1 and goes back to -1 on failure, so after the call it holds
        ' the new WarehouseID only when pbSuccess is True.
        sPopTitle = 譯句子("Add Warehouse") : piWarehouseID = -1 : pbSuccess = False     'for control
        ' The guard passes when the material id is positive and at least one of the two quantities
        ' is above zero. Otherwise nothing is written and an error box is shown, whatever
        ' ePopMessage says.
        If iMaterialID > 0 And (dMaterialIn > 0 Or dMaterialOut > 0) Then
            ' The value from 取下證 for the WAREHOUSE table becomes this row's WarehouseID and is
            ' also kept in piWarehouseID for the caller.
            piWarehouseID = 取下證(eTable.WAREHOUSE, 0, eGetInteger.LEAD_ID)
            Dim selEagle As New StringBuilder
            selEagle.Append("INSERT INTO Warehouse (WarehouseID, MaterialID, ReceiveID, BuyID, EmployeeID, OrganizationID, WarehouseDate, MaterialIn, MaterialOut, WarehouseReference, WarehouseNote) VALUES ")
            selEagle.Append("('" + piWarehouseID.ToString + "', ")
            selEagle.Append("'" + iMaterialID.ToString + "', ")
            ' ReceiveID and BuyID are stored as 0, so the ReceiveID or BuyID filters in
            ' 維材料倉庫_依直接入庫, which are only added for ids above 0, never pick this row up.
            selEagle.Append("'0', '0', ")
            selEagle.Append("'" + EMPLOYEE_ID.ToString + "', ")
            selEagle.Append("'" + ORGANIZATION_ID.ToString + "', ")
            ' Only the date part is written; the time of day on yWarehouseDate is dropped.
            selEagle.Append("'" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ")
            selEagle.Append("'" + dMaterialIn.ToString + "', ")
            selEagle.Append("'" + dMaterialOut.ToString + "', ")
            ' Reference and note go in as trimmed parameters, while the numeric and date values
            ' above are embedded as quoted text.
            selEagle.Append("@WarehouseReference, ")
            selEagle.Append("@WarehouseNote) ")

            Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
            ' Trim runs before the Try block, so a Nothing reference or note raises outside the
            ' ePOP handling and no log entry is written.
            CMD.Parameters.AddWithValue("@WarehouseReference", sWarehouseReference.Trim)
            CMD.Parameters.AddWithValue("@WarehouseNote", tWarehouseNote.Trim)
            Try
                CON.Open()
                CMD.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                piWarehouseID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    ' Rethrowing here skips the log call below; the Finally block still closes the
                    ' connection.
                    Case ePOP.THROW_EX : Throw ex
                End Select
                加程式錯誤至文件檔("增材料倉庫", ex.Message, False)
            Finally
                CON.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Material In") & " and " & 譯整段句子("Material Out") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改材料倉庫(ByVal iWarehouseID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal yWarehouseDate As Date, ByVal dMaterialIn As Decimal, ByVal dMaterialOut As Decimal, ByVal sWarehouseReference As String, ByVal tWarehouseNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Warehouse") : pbSuccess = False     'for control
        ' Uses the same quantity guard as 增材料倉庫, but keyed on an existing positive WarehouseID.
        If iWarehouseID > 0 And (dMaterialIn > 0 Or dMaterialOut > 0) Then
            ' The row must exist before the update runs; a missing id shows an error and leaves
            ' pbSuccess False.
            If 查存在(eTable.WAREHOUSE, iWarehouseID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim selEagle As New StringBuilder
                ' Only employee, date, quantities, reference and note change; MaterialID,
                ' OrganizationID, ReceiveID and BuyID keep their stored values.
                selEagle.Append("UPDATE Warehouse SET ")
                selEagle.Append("EmployeeID='" + EMPLOYEE_ID.ToString + "', ")
                selEagle.Append("WarehouseDate='" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ")
                selEagle.Append("MaterialIn='" + dMaterialIn.ToString + "', ")
                selEagle.Append("MaterialOut='" + dMaterialOut.ToString + "', ")
                selEagle.Append("WarehouseReference= @WarehouseReference, ")
                selEagle.Append("WarehouseNote= @WarehouseNote ")
                selEagle.Append("WHERE WarehouseID=" + iWarehouseID.ToString)

                Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
                CMD.Parameters.AddWithValue("@WarehouseReference", sWarehouseReference.Trim)
                CMD.Parameters.AddWithValue("@WarehouseNote", tWarehouseNote.Trim)
                Try
                    CON.Open()
                    CMD.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("改材料倉庫", ex.Message, False)
                Finally
                    CON.Close()
                End Try
            Else    'it suppose MUST exist
                MessageBox.Show("WarehouseID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Material In") & " and " & 譯整段句子("Material Out") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Rewrites WarehouseReference on every Warehouse row whose ReceiveID belongs to a
    ''' MaterialReceive row of this receive instruction that has ShipToStock=1. Matching no rows is
    ''' not an error, so pbSuccess is still set.
    ''' </summary>
    Public Sub 更改材料倉庫參考_依材料接收指示(ByVal iReceiveInstID As Integer, ByVal sReceiveNo As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Warehouse Reference By Receive No") : pbSuccess = False     'for control

        Dim selEagle As New StringBuilder
        selEagle.Append("UPDATE Warehouse SET ")
        selEagle.Append("WarehouseReference= @ReceiveNo ")
        selEagle.Append("WHERE ReceiveID IN (SELECT ReceiveID FROM MaterialReceive WHERE ShipToStock=1 AND ReceiveInstID=" + iReceiveInstID.ToString + ") ")

        Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
        CMD.Parameters.AddWithValue("@ReceiveNo", sReceiveNo.Trim)
        Try
            CON.Open()
            CMD.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX : Throw ex
            End Select
            加程式錯誤至文件檔("更改材料倉庫參考_依材料接收指示", ex.Message, False)
        Finally
            CON.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Buy-side counterpart: rows are found through BuyID in MaterialBuy where ShipToStock=1 and
    ''' BuyInstID matches, and each one gets the trimmed sBuyNo as its reference.
    ''' </summary>
    Public Sub 更改材料倉庫參考_依材料購買指示(ByVal iBuyInstID As Integer, ByVal sBuyNo As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Warehouse Reference By Buying No") : pbSuccess = False     'for control

        Dim selEagle As New StringBuilder
        selEagle.Append("UPDATE Warehouse SET ")
        selEagle.Append("WarehouseReference= @BuyNo ")
        selEagle.Append("WHERE BuyID IN (SELECT BuyID FROM MaterialBuy WHERE ShipToStock=1 AND BuyInstID=" + iBuyInstID.ToString + ") ")

        Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
        CMD.Parameters.AddWithValue("@BuyNo", sBuyNo.Trim)
        Try
            CON.Open()
            CMD.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX : Throw ex
            End Select
            加程式錯誤至文件檔("更改材料倉庫參考_依材料購買指示", ex.Message, False)
        Finally
            CON.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts, updates or deletes the Warehouse row tied to a receive or buy id. The choice
    ''' depends on whether 查存在 finds a row for those ids and whether any quantity is above zero.
    ''' </summary>
    Public Sub 維材料倉庫_依直接入庫(ByVal iReceiveID As Integer, ByVal iBuyID As Integer, ByVal yWarehouseDate As Date, Optional ByVal EMPLOYEE_ID As Integer = 0, _
                                     Optional ByVal iMaterialID As Integer = 0, Optional ByVal ORGANIZATION_ID As Integer = 0, _
                                     Optional ByVal dMaterialIn As Decimal = 0, Optional ByVal dMaterialOut As Decimal = 0, _
                                     Optional ByVal sWarehouseReference As String = "", Optional ByVal tWarehouseNote As String = "", Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        '  用來 WAREHOUSE 直接建立, will be CALL BY ReTurn to Client 及 Sub 直接入庫        
        sPopTitle = 譯句子("Maintain Warehouse By Process ID") : pbSuccess = False     'for control
        '用來 CREATE 時, warehouse 支就沒有 in or out, 可以忽略, 刪除搜尋時明知得0 到也ok
        If ((iReceiveID > 0 Or iBuyID > 0) And (dMaterialIn > 0 Or dMaterialOut > 0)) Or iMaterialID = 0 Then
            Dim selEagle As New StringBuilder
            ' When 查存在 finds no row for the given ReceiveID and BuyID, a new row is inserted with
            ' both ids and a WarehouseID from 取下證. piWarehouseID is not set on this path.
            If Not 查存在(eTable.WAREHOUSE, 0, "", "", iReceiveID, iBuyID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                selEagle.Append("INSERT INTO Warehouse (WarehouseID, MaterialID, ReceiveID, BuyID, EmployeeID, OrganizationID, WarehouseDate, MaterialIn, MaterialOut, WarehouseReference, WarehouseNote) VALUES ")
                selEagle.Append("('" + 取下證(eTable.WAREHOUSE, 0, eGetInteger.LEAD_ID).ToString + "', ")
                selEagle.Append("'" + iMaterialID.ToString + "', ")
                selEagle.Append("'" + iReceiveID.ToString + "', ")
                selEagle.Append("'" + iBuyID.ToString + "', ")
                selEagle.Append("'" + EMPLOYEE_ID.ToString + "', ")
                selEagle.Append("'" + ORGANIZATION_ID.ToString + "', ")
                selEagle.Append("'" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ")
                selEagle.Append("'" + dMaterialIn.ToString + "', ")
                selEagle.Append("'" + dMaterialOut.ToString + "', ")
                selEagle.Append("@WarehouseReference, ")
                selEagle.Append("@WarehouseNote) ")
            Else
                ' For an existing row, a positive quantity overwrites its values, and both
                ' quantities at zero remove the row.
                If dMaterialIn > 0 Or dMaterialOut > 0 Then
                    selEagle.Append("UPDATE Warehouse SET ")
                    selEagle.Append("EmployeeID='" + EMPLOYEE_ID.ToString + "', ")
                    selEagle.Append("WarehouseDate='" + yWarehouseDate.Date.ToString("yyy-MM-dd") + "', ")
                    selEagle.Append("MaterialIn='" + dMaterialIn.ToString + "', ")
                    selEagle.Append("MaterialOut='" + dMaterialOut.ToString + "', ")
                    selEagle.Append("WarehouseReference= @WarehouseReference, ")
                    selEagle.Append("WarehouseNote= @WarehouseNote ")
                Else ' To remove existing warehouse item
                    selEagle.Append("DELETE FROM Warehouse ")
                End If
                ' A ReceiveID filter is added when that id is positive and a BuyID filter when
                ' that id is positive, so the update or delete picks rows by process id, not by
                ' WarehouseID.
                If iReceiveID > 0 Then
                    selEagle.Append("WHERE ReceiveID=" + iReceiveID.ToString)
                End If
                If iBuyID > 0 Then
                    selEagle.Append("WHERE BuyID=" + iBuyID.ToString)
                End If
            End If

            Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
            ' Both parameters are added on every path, even though the DELETE text does not
            ' reference them.
            CMD.Parameters.AddWithValue("@WarehouseReference", sWarehouseReference.Trim)
            CMD.Parameters.AddWithValue("@WarehouseNote", tWarehouseNote.Trim)
            Try
                CON.Open()
                CMD.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX : Throw ex
                End Select
                加程式錯誤至文件檔("維材料倉庫_依直接入庫", ex.Message, False)
            Finally
                CON.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Material In") & " and " & 譯整段句子("Material Out") & " MUST NOT Zero or negative.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Any nonzero id passes the guard, negatives included. Deleting an id that has no row runs
    ''' without error and still sets pbSuccess.
    ''' </summary>
    Public Sub 刪材料倉庫(ByVal iWarehouseID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Warehouse") : pbSuccess = False     'for control
        If iWarehouseID <> 0 Then
            ' selEagle is not declared in this method, so this assigns the class-level field of
            ' that name.
            selEagle = "DELETE FROM Warehouse WHERE WarehouseID=" + iWarehouseID.ToString

            Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle, CON)
            Try
                CON.Open()
                CMD.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX : Throw ex
                End Select
                加程式錯誤至文件檔("刪材料倉庫", ex.Message, False)
            Finally
                CON.Close()
            End Try
        Else
            MessageBox.Show("WarehouseID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    '----------------------------------------------------------
    '-               Support
    '----------------------------------------------------------
    Public Function 算材料庫存(ByVal iMaterialID As Integer) As Decimal
        ' SUM returns NULL when the material has no Warehouse rows, and the code below maps that
        ' to 0. For example, rows (In 10, Out 0) and (In 0, Out 3) give 7.
        Dim selEagle As String = "SELECT sum(MaterialIn - MaterialOut) FROM Warehouse WHERE MaterialID=" + iMaterialID.ToString
        Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle, CON)
        Dim sdr As SqlDataReader

        Try
            CON.Open()
            sdr = CMD.ExecuteReader
            If sdr.Read Then
                If sdr.IsDBNull(0) Then
                    Return 0
                Else
                    Return sdr.GetDecimal(0)
                End If
            Else    'it suppose must have result
                Return 0
            End If
        Catch ex As Exception
            ' Errors also return 0, so the return value alone cannot tell a failed query from
            ' empty stock.
            MsgBox(ex.Message, , 譯句子("Calculate Warehouse Stock"))
            Return 0
        Finally
            CON.Close()
        End Try
    End Function

    Public Function 查材料倉庫有紀錄(ByVal iMaterialID As Integer) As Boolean
        ' TOP 1 stops at the first match, since only the presence of a row matters.
        Dim selEagle As String = "SELECT TOP 1 MaterialID FROM Warehouse WHERE MaterialID=" + iMaterialID.ToString
        Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle, CON)
        Dim sdr As SqlDataReader

        Try
            CON.Open()
            sdr = CMD.ExecuteReader
            If sdr.Read Then    '有
                Return True
            Else    '沒
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Material in Warehouse"))
            ' On error this returns True, so a caller checking whether a material has history
            ' treats a failed check as "has records".
            Return True
        Finally
            CON.Close()
        End Try
    End Function

    '------------------- Supplier Bill instruction ------------------------
    Public Sub 新供應商帳單指示(ByVal iSupplierID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sBillNo As String, ByVal yBillDate As Date, ByVal yPaymentDate As Date, ByVal tBillRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' piBillInstID and pbExist are reset first; pbExist becomes True only for a duplicate bill
        ' number under ePOP.NONE.
        sPopTitle = 譯句子("New SupplierBillInstruction") : piBillInstID = -1 : pbExist = False : pbSuccess = False 'for control
        If iSupplierID > 0 And sBillNo.Trim <> "" Then
            ' A negative result from 取證 for this bill number and supplier means no match was
            ' found, and only then is a new instruction inserted. Otherwise piBillInstID keeps the
            ' id that 取證 returned.
            piBillInstID = 取證(eTable.SUPPLIERBILLINSTRUCTION, sBillNo, "", iSupplierID, 0, 0, 0, #1/1/2000#)
            If piBillInstID < 0 Then
                piBillInstID = 取下證(eTable.SUPPLIERBILLINSTRUCTION, 0, eGetInteger.LEAD_ID)
                Dim selEagle As New StringBuilder

                ' DebitInstPrint is set to '1' on every new instruction. BillInstAmount and
                ' BillPaymentDone are left out of the insert and are written by 更供應商帳單指示總額_驗已付款.
                selEagle.Append("INSERT INTO SupplierBillInstruction (BillInstID, SupplierID, PaymentID, EmployeeID, OrganizationID, BillNo, BillDate, PaymentDate, BillRemark, DebitInstPrint) VALUES ")
                selEagle.Append("('" + piBillInstID.ToString + "', ")
                selEagle.Append("'" + iSupplierID.ToString + "', ")
                selEagle.Append("'" + iPaymentID.ToString + "', ")
                selEagle.Append("'" + EMPLOYEE_ID.ToString + "', ")
                selEagle.Append("'" + ORGANIZATION_ID.ToString + "', ")
                selEagle.Append("@BillNo, ")
                selEagle.Append("'" + yBillDate.Date.ToString("yyy-MM-dd") + "', ")
                selEagle.Append("'" + yPaymentDate.Date.ToString("yyy-MM-dd") + "', ")
                selEagle.Append("@BillRemark, ")
                selEagle.Append("'1') ")

                Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
                CMD.Parameters.AddWithValue("@BillNo", sBillNo.Trim)
                CMD.Parameters.AddWithValue("@BillRemark", tBillRemark.Trim)
                Try
                    CON.Open()
                    CMD.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    piBillInstID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("新供應商帳單指示", ex.Message, False)
                Finally
                    CON.Close()
                End Try
            Else
                ' Under ePOP.NONE a duplicate is reported only through pbExist; every other mode
                ' shows the message and leaves pbExist False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Supplier Bill No") & " '" & sBillNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            ' Reached when the supplier id is not positive or the trimmed bill number is empty.
            MessageBox.Show(譯整段句子("Supplier Bill No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Public Sub 更供應商帳單指示(ByVal iBillInstID As Integer, ByVal iSupplierID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal sBillNo As String, ByVal yBillDate As Date, ByVal yPaymentDate As Date, ByVal tBillRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update SupplierBillInstruction") : pbSuccess = False     'for control
        If iBillInstID > 0 And sBillNo.Trim <> "" Then
            ' The first check requires the instruction to exist. The second check, which also gets
            ' the bill number and supplier, must come back False; a True result is reported as a
            ' duplicate bill number.
            If 查存在(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID, sBillNo, "", iSupplierID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim selEagle As New StringBuilder
                    ' SupplierID and OrganizationID are not in the SET list, so iSupplierID only
                    ' feeds the duplicate check.
                    selEagle.Append("UPDATE SupplierBillInstruction SET ")
                    selEagle.Append("PaymentID='" + iPaymentID.ToString + "', ")
                    selEagle.Append("EmployeeID='" + EMPLOYEE_ID.ToString + "', ")
                    selEagle.Append("BillNo= @BillNo, ")
                    selEagle.Append("BillDate='" + yBillDate.Date.ToString("yyy-MM-dd") + "', ")
                    selEagle.Append("PaymentDate='" + yPaymentDate.Date.ToString("yyy-MM-dd") + "', ")
                    selEagle.Append("BillRemark= @BillRemark ")
                    selEagle.Append("WHERE BillInstID=" + iBillInstID.ToString)

                    Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
                    CMD.Parameters.AddWithValue("@BillNo", sBillNo.Trim)
                    CMD.Parameters.AddWithValue("@BillRemark", tBillRemark.Trim)
                    Try
                        CON.Open()
                        CMD.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX : Throw ex
                        End Select
                        加程式錯誤至文件檔("更供應商帳單指示", ex.Message, False)
                    Finally
                        CON.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Supplier Bill No") & " '" & sBillNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else    'it suppose MUST exist
                MessageBox.Show("BillInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Supplier Bill No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Stores a new bill total and recomputes BillPaymentDone from it. The flag is '1' only when
    ''' 查有內容 is True for this instruction and the amount equals pmBillInstPaid exactly. For example,
    ''' a total of 500 against 500 gives '1', and 500 against 499.99 gives '0'.
    ''' </summary>
    Public Sub 更供應商帳單指示總額_驗已付款(ByVal iBillInstID As Integer, ByVal mBillInstAmount As Decimal, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update SupplierBillInstruction BillAmount verify BillPaymentDone") : pbSuccess = False
        ' A zero amount is allowed; a non-positive id or a negative amount falls through to the
        ' error box.
        If iBillInstID > 0 And mBillInstAmount >= 0 Then
            If 查存在(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                讀供應商帳單指示(iBillInstID)
                ' The comparison below reads pmBillInstPaid only after 讀供應商帳單指示 has been called
                ' for this id.
                Dim selEagle As New StringBuilder
                selEagle.Append("UPDATE SupplierBillInstruction SET ")
                selEagle.Append("BillInstAmount='" + mBillInstAmount.ToString + "', ")
                ' VB's And evaluates both sides, so 查有內容 is called even when the amounts differ.
                If 查有內容(eTable.SUPPLIERBILLINSTRUCTION, iBillInstID) And mBillInstAmount = pmBillInstPaid Then
                    selEagle.Append("BillPaymentDone='1' ")
                Else
                    selEagle.Append("BillPaymentDone='0' ")
                End If
                selEagle.Append("WHERE BillInstID=" + iBillInstID.ToString)

                Dim CON As New SqlConnection(fxGetEagleString), CMD As New SqlCommand(selEagle.ToString, CON)
                Try
                    CON.Open()
                    CMD.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM : MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX : Throw ex
                    End Select
                    加程式錯誤至文件檔("更供應商帳單指示總額_驗已付款", ex.Message, False)
                Finally
                    CON.Close()
                End Try
            Else    'it suppose MUST exist
                MessageBox.Show("BillInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("BillInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
