' Reads and changes a SQL Server database for the rest of the program: it looks up single boolean
' flags by table and record ID, deletes rows, checks whether initial setup data exists, runs setup
' scripts, grants or revokes public execute rights, sets the date format and loads print-layout
' settings into a hashtable. Most methods open their own SqlConnection from fxGetEagleString and
' close it in Finally. The setup check instead builds its connection from sEagleClassString, which
' it assigns first. The methods share class-level fields (selEagle, sTableName, sBooleanName,
' sSubPop, pbSuccess, psMessage), and callers read pbSuccess and psMessage after a call to learn
' the outcome. Error handling differs by method: some show a message box, log and return False,
' while others rethrow to the caller.
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class EagleClass

    ''' <summary>
    ''' Check if a Table's Boolean record is True or False, supply TableName and Boolean column name and TableID
    ''' </summary>
    Public Function 查是否_依證(ByVal eTableName As eTable, ByVal i1stID As Integer _
                            , Optional ByVal i2ndID As Integer = 0, Optional ByVal eBooleanName As eGetBoolean = eGetBoolean.STANDARD) As Boolean

        'Dissect eTableName and check whether the boolean exist
        selEagle = ""
        ' Both shared strings are cleared first, so a table and flag pair that no case below
        ' handles leaves selEagle empty and ends in the "Table Not available" message; for example
        ' ACCOUNT with PRINTED builds no query.
        sBooleanName = ""
        ' Each branch maps the table enum to a name used only in the caption, and maps the flag
        ' enum to a one-column SELECT keyed by i1stID; the ID is concatenated as integer text.
        Select Case eTableName
            Case eTable.ACCOUNT
                sTableName = "Account"
                If eBooleanName = eGetBoolean.CHEQUE_BOOK Then
                    sBooleanName = "ChequeBook"
                    selEagle = "SELECT ChequeBook FROM Account WHERE AccountID=" & i1stID.ToString
                End If
            Case eTable.PURCHASEORDERINSTRUCTION
                sTableName = "PurchaseOrderInstruction"
                Select Case eBooleanName
                    Case eGetBoolean.PRINTED
                        sBooleanName = "Printed"
                        selEagle = "SELECT PurchaseInstPrint FROM PurchaseOrderInstruction WHERE PurchaseInstID=" & i1stID.ToString
                    Case eGetBoolean.CLEARED
                        sBooleanName = "Cleared"
                        selEagle = "SELECT PurchaseInstClear FROM PurchaseOrderInstruction WHERE PurchaseInstID=" & i1stID.ToString
                End Select
            Case eTable.PURCHASEORDER
                sTableName = "PurchaseOrder"
                If eBooleanName = eGetBoolean.BILL_AFTER_INST_CLEAR Then
                    sBooleanName = "Bill After Inst Clear"
                    ' The flag for a purchase order is stored on its instruction row, so the order
                    ' is joined to its instruction and filtered by PurchaseID; PurchaseID 5
                    ' returns BillAfterInstClear of the instruction that order 5 points to.
                    selEagle = "SELECT BillAfterInstClear FROM  PurchaseOrderInstruction INNER JOIN " _
                                    & " PurchaseOrder ON PurchaseOrderInstruction.PurchaseInstID = PurchaseOrder.PurchaseInstID" _
                                    & " WHERE PurchaseID=" & i1stID.ToString
                End If
            Case eTable.MATERIALRECEIVE
                sTableName = "MaterialReceive"
                Select Case eBooleanName
                    Case eGetBoolean.BILLED
                        sBooleanName = "BillDone"
                        selEagle = "SELECT BillDone FROM MaterialReceive WHERE ReceiveID=" & i1stID.ToString
                    Case eGetBoolean.TO_DEBIT
                        sBooleanName = "ToDebit"
                        selEagle = "SELECT ToDebit FROM MaterialReceive WHERE ReceiveID=" & i1stID.ToString
                End Select
            Case eTable.SUPPLIERBILLINSTRUCTION
                sTableName = "SupplierBillInstruction"
                If eBooleanName = eGetBoolean.PAYMENT_DONE Then
                    sBooleanName = "PaymentDone"
                    selEagle = "SELECT BillPaymentDone FROM SupplierBillInstruction WHERE BillInstID=" & i1stID.ToString
                End If
            Case eTable.CUSTOMERORDERINSTRUCTION
                sTableName = "CustomerOrderInstruction"
                Select Case eBooleanName
                    Case eGetBoolean.PRINTED
                        sBooleanName = "Printed"
                        selEagle = "SELECT OrderInstPrint FROM CustomerOrderInstruction WHERE OrderInstID=" & i1stID.ToString
                    Case eGetBoolean.CLEARED
                        sBooleanName = "Cleared"
                        selEagle = "SELECT OrderInstClear FROM CustomerOrderInstruction WHERE OrderInstID=" & i1stID.ToString
                End Select
            Case eTable.CUSTOMERORDER
                sTableName = "CustomerOrder"
                If eBooleanName = eGetBoolean.INVOICE_AFTER_INST_CLEAR Then
                    sBooleanName = "Invoice After Inst Clear"
                    ' As with purchase orders, the flag comes from the joined
                    ' CustomerOrderInstruction row, selected through the order's OrderID.
                    selEagle = "SELECT InvoiceAfterInstClear FROM  CustomerOrderInstruction INNER JOIN " _
                                    & " CustomerOrder ON CustomerOrderInstruction.OrderInstID = CustomerOrder.OrderInstID" _
                                    & " WHERE OrderID=" & i1stID.ToString
                End If
            Case eTable.DELIVERYORDERINSTRUCTION
                sTableName = "DeliveryOrderInstruction"
                Select Case eBooleanName
                    Case eGetBoolean.PRINTED
                        sBooleanName = "Printed"
                        selEagle = "SELECT DeliveryInstPrint FROM DeliveryOrderInstruction WHERE DeliveryInstID=" & i1stID.ToString
                    Case eGetBoolean.INVOICED
                        sBooleanName = "Inst Invoiced"
                        selEagle = "SELECT InstInvoiceDone FROM DeliveryOrderInstruction WHERE DeliveryInstID=" & i1stID.ToString
                End Select
            Case eTable.DELIVERYORDER
                sTableName = "DeliveryOrder"
                Select Case eBooleanName
                    Case eGetBoolean.INVOICED
                        sBooleanName = "Item Invoiced"
                        selEagle = "SELECT InvoiceDone FROM DeliveryOrder WHERE DeliveryID=" & i1stID.ToString
                    Case eGetBoolean.TO_CREDIT
                        sBooleanName = "ToCredit"
                        selEagle = "SELECT ToCredit FROM DeliveryOrder WHERE DeliveryID=" & i1stID.ToString
                End Select
            Case eTable.CUSTOMERINVOICEINSTRUCTION
                sTableName = "CustomerInvoiceInstruction"
                If eBooleanName = eGetBoolean.COLLECTION_DONE Then
                    sBooleanName = "CollectionDone"
                    selEagle = "SELECT CollectionDone FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" & i1stID.ToString
                End If
            Case eTable.PRODUCTSALEINSTRUCTION
                sTableName = "ProductSaleInstruction"
                If eBooleanName = eGetBoolean.PRINTED Then
                    sBooleanName = "Printed"
                    selEagle = "SELECT SaleInstPrint FROM ProductSaleInstruction WHERE SaleInstID=" & i1stID.ToString
                End If
            Case eTable.VOUCHER
                sTableName = "Voucher"
                If eBooleanName = eGetBoolean.PRINTED Then
                    sBooleanName = "Printed"
                    ' A zero second ID means one transaction; otherwise either ID matches, e.g. 10
                    ' and 11 give "(TransactID=10 OR TransactID=11)". Only the first returned row
                    ' is read and there is no ORDER BY, so with two rows the result is whichever
                    ' row the server returns first.
                    If i2ndID = 0 Then
                        selEagle = "SELECT VoucherPrint FROM Voucher WHERE TransactID=" & i1stID.ToString
                    Else
                        selEagle = "SELECT VoucherPrint FROM Voucher WHERE (TransactID=" & i1stID.ToString _
                                    & " OR TransactID=" & i2ndID.ToString & ")"
                    End If
                End If
            Case Else
                sTableName = ""
                selEagle = ""
        End Select

        ' The translated caption is built before the query runs because both the error message box
        ' and the log entry use it.
        sSubPop = 譯句子("Get " & sTableName & "'s " & sBooleanName)

        If selEagle.Trim <> "" Then
            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim comEagle As New SqlCommand(selEagle, conEagle)
            Try
                Dim drReader As SqlDataReader
                conEagle.Open()
                drReader = comEagle.ExecuteReader
                ' No row and a NULL column both return False, so a missing record or an unset flag
                ' looks the same to the caller as a stored False.
                If drReader.Read Then
                    If drReader.IsDBNull(0) Then
                        Return False
                    Else
                        Return drReader.GetBoolean(0)
                    End If
                Else
                    Return False
                End If
            Catch excError As Exception
                MsgBox(excError.Message, vbOKOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, excError.Message, False)
                Return False
            Finally
                conEagle.Close()
            End Try
        Else
            MsgBox("Table Not available", vbOKOnly, sSubPop)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Deletes one organization's rows from a chosen table, with i1stID used as the OrganizationID;
    ''' pbSuccess is cleared first so it is True only after the delete has run.
    ''' </summary>
    Public Sub 除資料(ByVal eTableName As eTable, ByVal i1stID As Integer, Optional ByVal i2ndID As Integer = 0)
        selEagle = ""
        pbSuccess = False
        Select Case eTableName
            Case eTable.PAGE
                sTableName = "Page"
                ' The PageID > 0 condition keeps rows whose ID is zero or negative.
                selEagle = "DELETE FROM Page WHERE PageID >0 AND OrganizationID=" & i1stID.ToString
            Case eTable.PRODUCTPAGE
                sTableName = "ProductPage"
                ' The join to Product lets the OrganizationID filter reach product pages; the
                ' DELETE target is named ProductPage so only those rows are removed, not the
                ' products.
                selEagle = "DELETE ProductPage FROM ProductPage INNER JOIN Product ON ProductPage.ProductID = Product.ProductID WHERE ProductPageID >0 AND OrganizationID=" & i1stID.ToString
        End Select

        sSubPop = 譯句子("Remove all " & sTableName & "'s data")

        If selEagle.Trim <> "" Then
            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim comEagle As New SqlCommand(selEagle, conEagle)
            Try
                conEagle.Open()
                ' pbSuccess turns True only after ExecuteNonQuery returns. A failure is shown and
                ' logged rather than thrown, so callers must check pbSuccess.
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch excError As Exception
                MsgBox(excError.Message, vbOKOnly, sSubPop)
                加程式錯誤至文件檔(sSubPop, excError.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MsgBox("Table Not available", vbOKOnly, sSubPop)
        End If

    End Sub

    ''' <summary>
    ''' Empties the named table completely. The parameter shadows the shared sTableName, so the
    ''' field keeps its old value. Errors propagate to the caller with pbSuccess left False.
    ''' </summary>
    Public Sub 除全部資料(ByVal sTableName As String)

        pbSuccess = False

        selEagle = "DELETE FROM " & sTableName
        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Try
            conEagle.Open()
            comEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch excError As Exception
            Throw excError
        Finally
            conEagle.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds sEagleClassString from the arguments. An empty user ID selects Windows integrated
    ''' security; otherwise a SQL login with user ID and password is used. It then asks whether any
    ''' setup data already exists.
    ''' </summary>
    Public Function 查已完成_初期設定(ByVal sServerInstanceName As String, ByVal sDatabaseName As String _
                                    , ByVal sUserID As String, ByVal sPassword As String) As Boolean

        sSubPop = 譯句子("Verify Initial Setup done")
        If sUserID = "" Then
            sEagleClassString = "Server=" & sServerInstanceName & ";DataBase =" & sDatabaseName & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        Else
            sEagleClassString = "Server=" & sServerInstanceName & "; DataBase =" & sDatabaseName & "; User ID=" & sUserID & "; Password=" & sPassword & "; "
        End If

        Dim sbSQLScript As New System.Text.StringBuilder

        ' On an empty Employee table max() yields NULL, and NULL > 0 is not true, so an empty
        ' table counts as not set up; for example, empty Employee with three AutoNumber rows still
        ' returns 1.
        sbSQLScript.Append("IF (SELECT max(EmployeeID) FROM Employee) >0 ")
        sbSQLScript.Append("OR (SELECT count(NumberID) FROM AutoNumber) >0 ")
        sbSQLScript.Append("OR (SELECT count(PersonID) FROM UserLevel) >0 ")
        ' The result is cast to bit so that GetBoolean can read it directly as a Boolean.
        sbSQLScript.Append(" SELECT CAST(1 AS bit) ELSE SELECT CAST(0 AS bit) ")

        Dim conEagle As New SqlClient.SqlConnection(sEagleClassString)
        Dim comEagle As New SqlClient.SqlCommand(sbSQLScript.ToString, conEagle)
        Try
            Dim drGetBoolean As SqlClient.SqlDataReader
            conEagle.Open()
            drGetBoolean = comEagle.ExecuteReader
            If drGetBoolean.Read Then
                Return drGetBoolean.GetBoolean(0)
            Else
                Return False
            End If
        Catch excError As Exception
            ' Any failure, such as a bad login or a missing table, returns False, which is the
            ' same answer as setup not done.
            MsgBox(excError.Message, vbOKOnly, sSubPop)
            加程式錯誤至文件檔("Verify Initial Setup done", excError.Message, False)
            Return False
        Finally
            conEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Runs a caller-supplied script as a single batch. Nothing or an empty string throws before
    ''' any connection is opened.
    ''' </summary>
    Public Sub 執行SQL碼(ByVal sSQLScript As String)

        pbSuccess = False

        If sSQLScript Is Nothing Or sSQLScript = "" Then
            Throw New NullReferenceException("SQL Script not supplied.")
        Else
            Dim conEagle As New SqlConnection(fxGetEagleString)
            Dim comEagle As New SqlCommand(sSQLScript, conEagle)
            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch excError As Exception
                psMessage = excError.Message
                ' An "already an object named" error is treated as success, so re-running creation
                ' scripts against existing objects does not stop the caller; psMessage still holds
                ' the server text. Any other error is rethrown with pbSuccess False.
                If psMessage.IndexOf("already an object named") >= 0 Then
                    '"There is already an object named 'AutoNumber' in the database." 
                    Me.pbSuccess = True
                Else
                    Throw excError
                End If
            Finally
                conEagle.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The object name is concatenated into GRANT EXEC. psMessage is set on both success and
    ''' failure, and is written before the error is rethrown, so callers can show it either way.
    ''' </summary>
    Public Sub 增大眾執行權(ByVal sDBObject As String)
        pbSuccess = False

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim sSQLScript As String = "GRANT EXEC ON " & sDBObject & " TO public"
        Dim comEagle As New SqlCommand(sSQLScript, conEagle)
        Try
            conEagle.Open()
            comEagle.ExecuteNonQuery()
            psMessage = "'" & sDBObject & "' successfully grant to public"
            pbSuccess = True
        Catch excError As Exception
            psMessage = "'" & sDBObject & "' fail to grant to public"
            Throw excError
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the grant method: REVOKE EXEC from public, with psMessage set before success or
    ''' rethrow.
    ''' </summary>
    Public Sub 刪大眾執行權(ByVal sDBObject As String)
        pbSuccess = False

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim sSQLScript As String = "REVOKE EXEC ON " & sDBObject & " TO public"
        Dim comEagle As New SqlCommand(sSQLScript, conEagle)
        Try
            conEagle.Open()
            comEagle.ExecuteNonQuery()
            psMessage = "'" & sDBObject & "' successfully revoke to public"
            pbSuccess = True
        Catch excError As Exception
            psMessage = "'" & sDBObject & "' fail to revoke to public"
            Throw excError
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The format is passed as a parameter rather than concatenated. SET DATEFORMAT is session
    ''' scoped, so it applies to the session of the connection opened here, which is closed when the
    ''' method ends.
    ''' </summary>
    Public Sub 設日期格式(ByVal sDateFormat As String)
        pbSuccess = False

        Dim conEagle As New SqlConnection(fxGetEagleString)
        Dim sSQLScript As String = "SET DATEFORMAT @DateFormat"
        Dim comEagle As New SqlCommand(sSQLScript, conEagle)
        comEagle.Parameters.AddWithValue("@DateFormat", sDateFormat)
        Try
            conEagle.Open()
            comEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch excError As Exception
            psMessage = "Date format '" & sDateFormat & "' fail to set"
            Throw excError
        Finally
            conEagle.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads PrintSetting rows for one organization, report and document into the caller's
    ''' hashtable and returns that same table. The key is ReportObject and the value is
    ''' "left|top|width|height|font|size|style|color|alignment|decimals|show".
    ''' </summary>
    Public Function 維散列表_報告物件設定(ByVal htReportObjectSetting As Hashtable _
                , ByVal ORGANIZATION_ID As Integer, ByVal sReportFile As String, ByVal iDocumentID As Integer _
                , ByVal iDotLeftOffset As Integer, ByVal iDotTopOffset As Integer, ByVal bBackPage As Boolean) As Hashtable
        Dim conPrintSetting As New SqlClient.SqlConnection(fxGetEagleString)
        Try

            ' A report ID of 0 means the report file is not known. Exit Try skips to Finally, and
            ' the hashtable is returned unchanged.
            If 取報告證(sReportFile) = 0 Then Exit Try

            Dim sPrintSetting_SQL As String = "SELECT * FROM PrintSetting WHERE OrganizationID=" & CStr(ORGANIZATION_ID) _
                        & " AND ReportID=" & 取報告證(sReportFile) _
                        & " AND DocumentID=" & iDocumentID
            Dim adpPrintSetting As New SqlClient.SqlDataAdapter(sPrintSetting_SQL, conPrintSetting)
            Dim dtsPrintSetting As New DataSet
            adpPrintSetting.Fill(dtsPrintSetting, "dtPrintSetting")
            Dim drPrintSetting As DataRow

            For Each drPrintSetting In dtsPrintSetting.Tables("dtPrintSetting").Rows
                ' An existing key is removed before Add, so database rows override entries the
                ' caller supplied; Hashtable.Add would throw on a duplicate key.
                If Not htReportObjectSetting Is Nothing Then
                    If htReportObjectSetting.ContainsKey(drPrintSetting("ReportObject")) Then
                        htReportObjectSetting.Remove(drPrintSetting("ReportObject"))
                    End If
                End If
                ' Rows for the side being printed keep their stored ShowObject value. Rows for the
                ' other side are still added, but with show forced to False.
                If CBool(drPrintSetting("BackPage")) = bBackPage Then

                    ' The front and back document images keep their stored positions. Only the
                    ' other objects on the printed side are shifted by the dot offsets.
                    If drPrintSetting("ReportObject").ToString = "imgDocumentImageFront" _
                        Or drPrintSetting("ReportObject").ToString = "imgDocumentImageBack" Then
                        htReportObjectSetting.Add(drPrintSetting("ReportObject"), _
                                drPrintSetting("DotLeft") & "|" & _
                                drPrintSetting("DotTop") & "|" & _
                                drPrintSetting("DotWidth") & "|" & _
                                drPrintSetting("DotHeight") & "|" & _
                                drPrintSetting("FontName") & "|" & _
                                drPrintSetting("FontSize") & "|" & _
                                drPrintSetting("FontStyleCode") & "|" & _
                                drPrintSetting("FontColor") & "|" & _
                                drPrintSetting("Alignment") & "|" & _
                                drPrintSetting("DecimalPlace") & "|" & _
                                drPrintSetting("ShowObject"))
                    Else
                        ' The offsets are added and clamped at zero: DotLeft 5 with offset -8
                        ' gives 0, and DotLeft 20 with offset 3 gives 23. Width, height and font
                        ' fields are copied as stored.
                        htReportObjectSetting.Add(drPrintSetting("ReportObject"), _
                                IIf(CInt(drPrintSetting("DotLeft")) + iDotLeftOffset < 0, 0, CInt(drPrintSetting("DotLeft")) + iDotLeftOffset) & "|" & _
                                IIf(CInt(drPrintSetting("DotTop")) + iDotTopOffset < 0, 0, CInt(drPrintSetting("DotTop")) + iDotTopOffset) & "|" & _
                                drPrintSetting("DotWidth") & "|" & _
                                drPrintSetting("DotHeight") & "|" & _
                                drPrintSetting("FontName") & "|" & _
                                drPrintSetting("FontSize") & "|" & _
                                drPrintSetting("FontStyleCode") & "|" & _
                                drPrintSetting("FontColor") & "|" & _
                                drPrintSetting("Alignment") & "|" & _
                                drPrintSetting("DecimalPlace") & "|" & _
                                drPrintSetting("ShowObject"))
                    End If
                Else
                    ' For the opposite side the positions are copied unshifted and the literal
                    ' False in the last field hides the object.
                    htReportObjectSetting.Add(drPrintSetting("ReportObject"), _
                                                drPrintSetting("DotLeft") & "|" & _
                                                drPrintSetting("DotTop") & "|" & _
                                                drPrintSetting("DotWidth") & "|" & _
                                                drPrintSetting("DotHeight") & "|" & _
                                                drPrintSetting("FontName") & "|" & _
                                                drPrintSetting("FontSize") & "|" & _
                                                drPrintSetting("FontStyleCode") & "|" & _
                                                drPrintSetting("FontColor") & "|" & _
                                                drPrintSetting("Alignment") & "|" & _
                                                drPrintSetting("DecimalPlace") & "|False")
                End If
            Next

            ' The option is read with a default of "True". Only an explicit "False" replaces
            ' nblCopyright with a zero-sized, hidden entry, which overrides any row loaded above.
            If 取選擇值(ORGANIZATION_ID, "chkShowNebulaURL", "True") = "False" Then
                If htReportObjectSetting.ContainsKey("nblCopyright") Then htReportObjectSetting.Remove("nblCopyright")
                htReportObjectSetting.Add("nblCopyright", "0|0|0|0||0|0|||0|False")
            End If

        Catch excError As Exception
            ' An error is only shown. The hashtable is still returned, holding whatever entries
            ' were added or removed before the failure.
            MsgBox(excError.Message, MsgBoxStyle.OkOnly, 譯句子("Maintain Print Setting Object Setting"))
        Finally
            ' SqlDataAdapter.Fill opens and closes a closed connection by itself, so this Close
            ' just makes sure the connection ends up closed on every path.
            conPrintSetting.Close()
        End Try
        Return htReportObjectSetting
    End Function

End Class
