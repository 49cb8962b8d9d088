' Adds product-page, product-material and purchase-order-instruction database routines to
' EagleClass, each building a SQL string and running it on a new SqlConnection from
' fxGetEagleString. The write routines report back through shared fields rather than return
' values: pbSuccess, pbExist, and the key in piProductPageID or piPurchaseInstID, which callers
' read after the call. Each write first checks its key and that the row exists, and for purchase
' orders that it is not printed, before touching the table. The ePOP argument decides whether a
' database error is shown and then logged, only logged, or rethrown. The offer-level page routines
' feed each product from the offer select into the single-page add, or into one bulk delete.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Product Page, ProductPage, tProductPage"

    ''' <summary>
    ''' Reads one product's materials from ProductContent into a table named dtProductContent, one
    ''' row per material with its volume and yield loss. Fill opens and closes the connection
    ''' itself, so the Close in Finally only matters when Fill fails partway. On any error the
    ''' message is shown and Nothing is returned, so callers must test for Nothing before reading
    ''' Tables.
    ''' </summary>
    Public Function 選產品成分(ByVal iProductID As Integer) As DataSet
        Dim DoConn As New SqlConnection(fxGetEagleString)

        ' The ID is an Integer, so its text is only digits and an optional minus sign; product 42
        ' gives WHERE ProductID =42.
        Dim selEagle As String = "SELECT MaterialID, MaterialVolume, YieldLoss " & _
                                 "FROM ProductContent WHERE ProductID =" & iProductID.ToString
        Dim DoDataAdapt As New SqlDataAdapter(selEagle, DoConn)
        Dim DoDataSet As New DataSet

        Try
            DoDataAdapt.Fill(DoDataSet, "dtProductContent")
            Return DoDataSet

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Select Product BOM"))
            Return Nothing
        Finally
            DoConn.Close()
        End Try
    End Function

#Region "1 Product Page, ProductPage, tProductPage"

    ''' <summary>
    ''' Creates the page row for one product unless one already exists. piProductPageID ends holding
    ''' the new or existing key, or -1 when the product is not positive or the insert fails.
    ''' </summary>
    Public Sub 增產品網頁(ByVal iProductID As Integer, ByVal bShowProduct As Boolean, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Product Page")
        ' Reset the shared result fields first so a caller never reads values left by an earlier
        ' call.
        piProductPageID = -1
        pbExist = False
        pbSuccess = False
        '----AupInstID---- Start
        If iProductID > 0 Then  '---- Valid
            ' A negative result is taken to mean the product has no page yet; any other value is
            ' kept as the existing page's key.
            piProductPageID = 取證(eTable.PRODUCTPAGE, "", "", iProductID, 0, 0, 0, #1/1/2000#)
            If piProductPageID < 0 Then   '---- Not Exist
                ' The key comes from 取下證 and is written into the INSERT, so the value callers read
                ' back in piProductPageID is the one stored in the row.
                piProductPageID = 取下證(eTable.PRODUCTPAGE, 0, eGetInteger.LEAD_ID)
                Dim sSQLInsstr As New StringBuilder
                sSQLInsstr.Append("INSERT INTO ProductPage (ProductPageID, ProductID, ShowProduct) VALUES ")
                ' Values go in as quoted strings, e.g. page 7 for product 42 gives VALUES ('7',
                ' '42', ...), leaving SQL Server to convert them to the column types.
                sSQLInsstr.Append("('" & piProductPageID.ToString & "', ")
                sSQLInsstr.Append("'" & iProductID.ToString & "', ")
                sSQLInsstr.Append("'" & fxBoolToBit(bShowProduct) & "')")
                '-----Insert Command--
                Dim DoConn As New SqlConnection(fxGetEagleString())
                Dim DoCommand As New SqlCommand(sSQLInsstr.ToString, DoConn)
                '---------------------
                Try
                    DoConn.Open()
                    DoCommand.ExecuteNonQuery()
                    pbSuccess = True
                    ' Exit Sub still runs the Finally block, so the connection is closed on
                    ' success as well.
                    Exit Sub
                Catch ex As Exception
                    ' Clear the key so the one taken from 取下證 is not reported as a saved page.
                    piProductPageID = -1
                    ' SYSTEM and ALL show the error, then fall through to the log call below;
                    ' THROW_EX leaves at once without logging; NONE only logs.
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增產品網頁", ex.Message, False)
                Finally
                    DoConn.Close()
                End Try
            Else    '---- Exist
                ' With NONE or SYSTEM an existing page counts as success, which lets 增加產品網頁 run
                ' over a whole offer without stopping on products that already have pages; ALL and
                ' THROW_EX show an error and leave pbSuccess False.
                If ePopMessage = ePOP.NONE Or ePopMessage = ePOP.SYSTEM Then
                    pbExist = True : pbSuccess = True
                Else
                    MessageBox.Show(譯整段句子("Product Page") & " existed.", _
                                    sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else    '---- InValid
            ' This message appears for every ePOP value, NONE and THROW_EX included, and the
            ' fields keep their reset values.
            MessageBox.Show(譯整段句子("Product") & " MUST NOT Zero.", _
                            sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----AupInstID---- End
    End Sub

    ''' <summary>
    ''' Ensures each product the offer select returns has a page by calling 增產品網頁 per row with
    ''' ePOP.NONE, so existing pages are passed over quietly and insert errors only reach the log.
    ''' After the loop, pbSuccess and piProductPageID describe the last product handled.
    ''' </summary>
    Public Sub 增加產品網頁(ByVal iOfferID As Integer, ByVal bShowProduct As Boolean, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Product Page by Offer")
        Dim dtProduct As New DataTable
        Dim dsProduct As DataSet = 選產品網頁_依產品出價(iOfferID, eBoolean.All)
        ' Nothing means the select failed and has already shown its own message, so no page is
        ' added.
        If dsProduct Is Nothing Then Exit Sub
        dtProduct = dsProduct.Tables(0)
        If dtProduct.Rows.Count > 0 Then
            Dim rowProduct As DataRow
            ' The select keeps only ProductID >0, which keeps the per-row call out of its invalid
            ' branch, where a message box would appear even under NONE. Item returns Object,
            ' converted implicitly to the Integer parameter.
            For Each rowProduct In dtProduct.Rows
                增產品網頁(rowProduct.Item("ProductID"), bShowProduct, ePOP.NONE)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Changes only the ShowProduct flag of an existing page; the product a page belongs to is not
    ''' changed here.
    ''' </summary>
    Public Sub 改產品網頁(ByVal iProductPageID As Integer, ByVal bShowProduct As Boolean, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Product Page")
        ' Reset so a refused or failed update leaves pbSuccess False.
        pbSuccess = False
        '----AupInstID---- Start
        If iProductPageID > 0 Then   '---- Valid
            ' The existence check comes before the UPDATE, so a missing key gives a message rather
            ' than an update that matches no rows.
            If 查存在(eTable.PRODUCTPAGE, iProductPageID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then  '---- Exist
                Dim sSQLstr As New StringBuilder
                sSQLstr.Append("UPDATE ProductPage SET ")
                sSQLstr.Append("ShowProduct='" & fxBoolToBit(bShowProduct) & "' ")
                sSQLstr.Append("WHERE ProductPageID=" & iProductPageID.ToString)
                '---------------------
                Dim DoConn As New SqlConnection(fxGetEagleString())
                Dim DoCommand As New SqlCommand(sSQLstr.ToString, DoConn)
                '---------------------
                Try
                    DoConn.Open()
                    DoCommand.ExecuteNonQuery()
                    pbSuccess = True
                    Exit Sub
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改產品網頁", ex.Message, False)
                Finally
                    DoConn.Close()
                End Try
            Else    '---- Not Exist
                MessageBox.Show("ProductPageID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else    '---- InValid
            MessageBox.Show(譯整段句子("Product Page") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----AupInstID---- End
    End Sub

    ''' <summary>
    ''' Deletes one page by key with no existence check. A DELETE that matches no rows raises no
    ''' error, so an unknown key still ends with pbSuccess True. The guard rejects only zero, so a
    ''' negative key still reaches the DELETE.
    ''' </summary>
    Public Sub 刪產品網頁(ByVal iProductPageID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Product Page")
        pbSuccess = False
        If iProductPageID <> 0 Then
            ' selEagle is a shared field, so this replaces whatever SQL text another routine last
            ' left in it.
            selEagle = "DELETE FROM ProductPage WHERE ProductPageID=" & iProductPageID.ToString
            '-------------------------
            Dim DoConn As New SqlConnection(fxGetEagleString())
            Dim DoCommand As New SqlCommand(selEagle, DoConn)
            '-------------------------
            Try
                DoConn.Open()
                DoCommand.ExecuteNonQuery()
                pbSuccess = True
                Exit Sub
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪產品網頁", ex.Message, False)
            Finally
                DoConn.Close()
            End Try
        Else
            MessageBox.Show("ProductPageID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Removes the pages of every product the offer select returns, using one DELETE with an IN
    ''' list built from their IDs.
    ''' </summary>
    Public Sub 刪去產品網頁(ByVal iOfferID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Product Page by Offer")
        Dim dtProduct As New DataTable
        Dim rowProduct As DataRow
        Dim sProductIDArr As String = ""

        '---- 準備資料
        Dim dsProduct As DataSet = 選產品網頁_依產品出價(iOfferID, eBoolean.All)
        ' The select is called with eBoolean.All, so shown and hidden pages alike are removed, but
        ' rows whose DisconProduct is not 0 are not returned and their pages are kept.
        If dsProduct Is Nothing Then Exit Sub
        dtProduct = dsProduct.Tables(0)
        ' With no rows nothing runs and pbSuccess is not reset, so it keeps the value from the
        ' previous call.
        If dtProduct.Rows.Count > 0 Then
            For Each rowProduct In dtProduct.Rows
                ' The first ID starts the list and each later one is added after a comma; products
                ' 5, 8 and 12 give 5, 8, 12 and the statement DELETE FROM ProductPage WHERE
                ' ProductID IN (5, 8, 12).
                If sProductIDArr.Trim = "" Then
                    sProductIDArr = rowProduct.Item("ProductID")
                Else
                    sProductIDArr &= ", " & rowProduct.Item("ProductID")
                End If
            Next
            '---- 刪除
            pbSuccess = False
            selEagle = "DELETE FROM ProductPage WHERE ProductID IN (" & sProductIDArr & ")"
            '-------------------------
            Dim DoConn As New SqlConnection(fxGetEagleString())
            Dim DoCommand As New SqlCommand(selEagle, DoConn)
            '-------------------------
            Try
                DoConn.Open()
                DoCommand.ExecuteNonQuery()
                pbSuccess = True
                Exit Sub
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪去產品網頁", ex.Message, False)
            Finally
                DoConn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists vProductPage rows for one offer, keeping only ProductID &gt;0 and DisconProduct =0.
    ''' eShowProduct narrows the list to shown (Yes) or hidden (No) pages, and any other value adds
    ''' no filter. Returns a DataSet with table dtProductPage, or Nothing after a message box on
    ''' error.
    ''' </summary>
    Public Function 選產品網頁_依產品出價(ByVal iOfferID As Integer, Optional ByVal eShowProduct As eBoolean = eBoolean.All) As DataSet
        '----------------------
        Dim DoConn As New SqlConnection(fxGetEagleString())
        Dim DoDataAdapt As SqlDataAdapter
        Dim DoDataSet As DataSet
        Dim sShowProduct As String
        '----------------------
        Select Case eShowProduct
            Case eBoolean.Yes
                sShowProduct = " AND ShowProduct =1 "
            Case eBoolean.No
                sShowProduct = " AND ShowProduct =0 "
            Case Else
                sShowProduct = ""
        End Select
        selEagle = "SELECT * FROM vProductPage WHERE ProductID >0 AND DisconProduct =0 AND OfferID =" & _
            iOfferID.ToString & sShowProduct
        '----------------------
        DoDataAdapt = New SqlDataAdapter(selEagle, DoConn)
        DoDataSet = New DataSet
        '----------------------
        Try
            DoDataAdapt.Fill(DoDataSet, "dtProductPage")
            Return DoDataSet
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Select Product By Offer"))
        Finally
            DoConn.Close()
        End Try
        ' Reached only after the Catch, because the Try returns the filled DataSet directly.
        Return Nothing
    End Function

#End Region
#End Region

#Region "Purchase Order Instruction, PurchaseOrderInstruction, tPOInst"

    ''' <summary>
    ''' Creates a purchase order instruction header with its supplier, contacts, shipping, billing
    ''' and payment fields. The purchase number must be unique: it is looked up with 取證 before the
    ''' insert, and the new key from 取下證 is left in piPurchaseInstID for the caller.
    ''' </summary>
    Public Sub 新採購訂單指示(ByVal iSupplierID As Integer, ByVal iPurchasePerID As Integer, _
    ByVal iShipID As Integer, ByVal iPaymentID As Integer, _
    ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sPurchaseNo As String, _
    ByVal yPurchaseDate As Date, ByVal mPurchaseSurcharge As Decimal, _
    ByVal cPurchaseDiscount As Decimal, ByVal sPurchaseAttention As String, _
    ByVal iShipOrgID As Integer, ByVal iShipPerID As Integer, ByVal sShipAttention As String, _
    ByVal sShipTo As String, ByVal tShipAddress As String, ByVal iBillOrgID As Integer, _
    ByVal iBillPerID As Integer, ByVal sBillAttention As String, ByVal sBillTo As String, _
    ByVal tBillAddress As String, ByVal tPurchaseRemark As String, ByVal bBillAfterInstClear As Boolean, _
    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New PurchaseOrderInstruction")
        ' Reset the shared result fields so nothing from an earlier call is read as this call's
        ' outcome.
        piPurchaseInstID = -1
        pbExist = False
        pbSuccess = False
        '----AupInstID---- Start
        If iSupplierID > 0 And sPurchaseNo.Trim <> "" Then
            ' The lookup uses the purchase number alone; a negative result means no instruction
            ' uses that number yet.
            piPurchaseInstID = 取證(eTable.PURCHASEORDERINSTRUCTION, sPurchaseNo, "", 0, 0, 0, 0, #1/1/2000#)
            If piPurchaseInstID < 0 Then   '---- Not Exist
                piPurchaseInstID = 取下證(eTable.PURCHASEORDERINSTRUCTION, 0, eGetInteger.LEAD_ID)
                Dim sSQLInsstr As New StringBuilder
                sSQLInsstr.Append("INSERT INTO PurchaseOrderInstruction (PurchaseInstID, SupplierID, PurchasePerID, ShipID, PaymentID, EmployeeID, OrganizationID, PurchaseNo, PurchaseDate, PurchaseSurcharge, PurchaseDiscount, PurchaseAttention, ShipOrgID, ShipPerID, ShipAttention, ShipTo, ShipAddress, BillOrgID, BillPerID, BillAttention, BillTo, BillAddress, PurchaseRemark, BillAfterInstClear) VALUES ")
                sSQLInsstr.Append("('" & piPurchaseInstID.ToString & "', ")
                sSQLInsstr.Append("'" & iSupplierID.ToString & "', ")
                sSQLInsstr.Append("'" & iPurchasePerID.ToString & "', ")
                sSQLInsstr.Append("'" & iShipID.ToString & "', ")
                sSQLInsstr.Append("'" & iPaymentID.ToString & "', ")
                sSQLInsstr.Append("'" & EMPLOYEE_ID.ToString & "', ")
                sSQLInsstr.Append("'" & ORGANIZATION_ID.ToString & "', ")
                ' Each apostrophe in a text value is doubled so it stays inside the literal, e.g.
                ' it's becomes it''s. The text is then trimmed and sent with N so Unicode
                ' characters are kept.
                sSQLInsstr.Append("N'" & sPurchaseNo.Replace("'", "''").Trim & "', ")
                ' Only the date part is kept. The yyy specifier writes the year with at least
                ' three digits, so a four-digit year comes out whole and the text reads
                ' year-month-day.
                sSQLInsstr.Append("'" & yPurchaseDate.Date.ToString("yyy-MM-dd") & "', ")
                ' Decimals are written with ToString and quoted, leaving SQL Server to convert the
                ' text to the column type.
                sSQLInsstr.Append("'" & mPurchaseSurcharge.ToString & "', ")
                sSQLInsstr.Append("'" & cPurchaseDiscount.ToString & "', ")
                sSQLInsstr.Append("N'" & sPurchaseAttention.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("'" & iShipOrgID.ToString & "', ")
                sSQLInsstr.Append("'" & iShipPerID.ToString & "', ")
                sSQLInsstr.Append("N'" & sShipAttention.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("N'" & sShipTo.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("N'" & tShipAddress.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("'" & iBillOrgID.ToString & "', ")
                sSQLInsstr.Append("'" & iBillPerID.ToString & "', ")
                sSQLInsstr.Append("N'" & sBillAttention.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("N'" & sBillTo.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("N'" & tBillAddress.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("N'" & tPurchaseRemark.Replace("'", "''").Trim & "', ")
                sSQLInsstr.Append("'" & fxBoolToBit(bBillAfterInstClear) & "') ")
                '-----Insert Command--
                Dim DoConn As New SqlConnection(fxGetEagleString())
                Dim DoCommand As New SqlCommand(sSQLInsstr.ToString, DoConn)
                '---------------------
                Try
                    DoConn.Open()
                    DoCommand.ExecuteNonQuery()
                    pbSuccess = True
                    Exit Sub
                Catch ex As Exception
                    ' Set back to -1 so the caller cannot take the unused key for a saved
                    ' instruction.
                    piPurchaseInstID = -1
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新採購訂單指示", ex.Message, False)
                Finally
                    DoConn.Close()
                End Try

            Else    '---- Exist
                ' Unlike 增產品網頁, an existing number never counts as success: NONE only sets pbExist
                ' and leaves pbSuccess False, and every other mode shows the duplicate message.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("PO No") & " '" & sPurchaseNo & "' existed.", _
                                    sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else    '---- InValid
            MessageBox.Show(譯整段句子("PO No") & " MUST NOT Blank.", _
                            sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----AupInstID---- End
    End Sub

    ''' <summary>
    ''' Rewrites every editable header field of an existing instruction. SupplierID, OrganizationID
    ''' and PurchaseNo are not in the SET list, so they keep the values given at creation. The key
    ''' must be positive, the row must exist, and it must not pass the PRINTED check.
    ''' </summary>
    Public Sub 更採購訂單指示(ByVal iPurchaseInstID As Integer, ByVal iPurchasePerID As Integer, _
    ByVal iShipID As Integer, ByVal iPaymentID As Integer, ByVal EMPLOYEE_ID As Integer, _
    ByVal yPurchaseDate As Date, ByVal mPurchaseSurcharge As Decimal, ByVal cPurchaseDiscount As Decimal, _
    ByVal sPurchaseAttention As String, _
    ByVal iShipOrgID As Integer, ByVal iShipPerID As Integer, ByVal sShipAttention As String, _
    ByVal sShipTo As String, ByVal tShipAddress As String, ByVal iBillOrgID As Integer, _
    ByVal iBillPerID As Integer, ByVal sBillAttention As String, ByVal sBillTo As String, _
    ByVal tBillAddress As String, _
    ByVal tPurchaseRemark As String, ByVal bBillAfterInstClear As Boolean, _
    Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PurchaseOrderInstruction")
        pbSuccess = False
        '----AupInstID---- Start
        If iPurchaseInstID > 0 Then   '---- Valid
            If 查存在(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then  '---- Exist
                ' Once 查是否_依證 reports PRINTED, the header is frozen and the update is refused.
                If Not 查是否_依證(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, 0, eGetBoolean.PRINTED) Then   '---- .Not. Printed
                    Dim sSQLstr As New StringBuilder
                    sSQLstr.Append("UPDATE PurchaseOrderInstruction SET ")
                    sSQLstr.Append("PurchasePerID='" & iPurchasePerID.ToString & "', ")
                    sSQLstr.Append("ShipID='" & iShipID.ToString & "', ")
                    sSQLstr.Append("PaymentID='" & iPaymentID.ToString & "', ")
                    sSQLstr.Append("EmployeeID='" & EMPLOYEE_ID.ToString & "', ")
                    sSQLstr.Append("PurchaseDate='" & yPurchaseDate.Date.ToString("yyy-MM-dd") & "', ")
                    sSQLstr.Append("PurchaseSurcharge='" & mPurchaseSurcharge.ToString & "', ")
                    sSQLstr.Append("PurchaseDiscount='" & cPurchaseDiscount.ToString & "', ")
                    sSQLstr.Append("PurchaseAttention= N'" & sPurchaseAttention.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("ShipOrgID='" & iShipOrgID.ToString & "', ")
                    sSQLstr.Append("ShipPerID='" & iShipPerID.ToString & "', ")
                    sSQLstr.Append("ShipAttention= N'" & sShipAttention.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("ShipTo= N'" & sShipTo.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("ShipAddress= N'" & tShipAddress.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("BillOrgID='" & iBillOrgID.ToString & "', ")
                    sSQLstr.Append("BillPerID='" & iBillPerID.ToString & "', ")
                    sSQLstr.Append("BillAttention= N'" & sBillAttention.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("BillTo= N'" & sBillTo.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("BillAddress= N'" & tBillAddress.Replace("'", "''").Trim & "', ")
                    sSQLstr.Append("PurchaseRemark= N'" & tPurchaseRemark.Replace("'", "''").Trim & "', ")
                    ' The trailing space separates the last assignment from the WHERE clause
                    ' appended next.
                    sSQLstr.Append("BillAfterInstClear='" & fxBoolToBit(bBillAfterInstClear) & "' ")
                    sSQLstr.Append("WHERE PurchaseInstID=" & iPurchaseInstID.ToString)
                    '---------------------
                    Dim DoConn As New SqlConnection(fxGetEagleString)
                    Dim DoCommand As New SqlCommand(sSQLstr.ToString, DoConn)
                    '---------------------
                    Try
                        DoConn.Open()
                        DoCommand.ExecuteNonQuery()
                        pbSuccess = True
                        Exit Sub
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更採購訂單指示", ex.Message, False)
                    Finally
                        DoConn.Close()
                    End Try
                Else    '---- Had Printed
                    ' The refusal is shown for every ePopMessage value, so NONE does not silence
                    ' it.
                    MessageBox.Show(譯整段句子("Purchase Order") & " had issued or start receiveing. " & _
                        譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else    '---- Not Exist
                MessageBox.Show("PurchaseInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else    '---- InValid
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----AupInstID---- End
    End Sub

    ''' <summary>
    ''' Stores a total amount on an existing instruction that is not yet printed; the amount is
    ''' passed in, not worked out here. Zero is accepted, and a negative amount goes to the same
    ''' invalid branch as a key that is not positive.
    ''' </summary>
    Public Sub 更採購訂單指示_總額(ByVal iPurchaseInstID As Integer, ByVal mPurchaseInstAmount As Decimal, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PurchaseOrderInstruction Total Amount")
        pbSuccess = False
        '----AupInstID---- Start
        If iPurchaseInstID > 0 And mPurchaseInstAmount >= 0 Then   '---- Valid
            If 查存在(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then  '---- Exist
                If Not 查是否_依證(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, 0, eGetBoolean.PRINTED) Then   '---- .Not. Printed
                    Dim sSQLstr As New StringBuilder
                    ' Instruction 9 with amount 1250 gives SET PurchaseInstAmount='1250' WHERE
                    ' PurchaseInstID=9.
                    sSQLstr.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstAmount='" & mPurchaseInstAmount.ToString & "' ")
                    sSQLstr.Append("WHERE PurchaseInstID=" & iPurchaseInstID.ToString)
                    '---------------------
                    Dim DoConn As New SqlConnection(fxGetEagleString())
                    Dim DoCommand As New SqlCommand(sSQLstr.ToString, DoConn)
                    '---------------------
                    Try
                        DoConn.Open()
                        DoCommand.ExecuteNonQuery()
                        pbSuccess = True
                        Exit Sub
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更採購訂單指示_總額", ex.Message, False)
                    Finally
                        DoConn.Close()
                    End Try
                Else    '---- Had Printed
                    MessageBox.Show(譯整段句子("Purchase Order") & " had issued. " & _
                        譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else    '---- Not Exist
                MessageBox.Show("PurchaseInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else    '---- InValid
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----AupInstID---- End
    End Sub

    ''' <summary>
    ''' Same checks and flow as 更採購訂單指示_總額, but writes PurchaseInstDeposit, so a deposit can be set
    ''' only before the instruction is printed and never below zero.
    ''' </summary>
    Public Sub 更採購訂單指示_總押金(ByVal iPurchaseInstID As Integer, ByVal mPurchaseInstDeposit As Decimal, _
                         Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update PurchaseOrderInstruction Total Deposit")
        pbSuccess = False
        '----AupInstID---- Start
        If iPurchaseInstID > 0 And mPurchaseInstDeposit >= 0 Then   '---- Valid
            If 查存在(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then  '---- Exist
                If Not 查是否_依證(eTable.PURCHASEORDERINSTRUCTION, iPurchaseInstID, 0, eGetBoolean.PRINTED) Then   '---- .Not. Printed
                    Dim sSQLstr As New StringBuilder
                    sSQLstr.Append("UPDATE PurchaseOrderInstruction SET PurchaseInstDeposit='" & mPurchaseInstDeposit.ToString & "' ")
                    sSQLstr.Append("WHERE PurchaseInstID=" & iPurchaseInstID.ToString)
                    '---------------------
                    Dim DoConn As New SqlConnection(fxGetEagleString())
                    Dim DoCommand As New SqlCommand(sSQLstr.ToString, DoConn)
                    '---------------------
                    Try
                        DoConn.Open()
                        DoCommand.ExecuteNonQuery()
                        pbSuccess = True
                        Exit Sub
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("更採購訂單指示_總押金", ex.Message, False)
                    Finally
                        DoConn.Close()
                    End Try
                Else    '---- Had Printed
                    MessageBox.Show(譯整段句子("Purchase Order") & " had issued. " & _
                        譯整段句子("Update") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else    '---- Not Exist
                MessageBox.Show("PurchaseInstID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else    '---- InValid
            MessageBox.Show("PurchaseInstID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        '----AupInstID---- End
    End Sub

#End Region

End Class
