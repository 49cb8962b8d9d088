' Reads and writes offer prices and product bill-of-material rows in SQL Server through SqlClient,
' building each statement as a string and opening a fresh connection per call that is closed in
' Finally. Results come back either as return values or through shared class fields such as
' pbSuccess, pbDataRead, pbExist, piProductContentID and the offer fields, so a caller must read
' those fields right after the call, before another call resets them. Read routines show a message
' box on error and fall back to defaults ("No price", MOQ 1, zero average or cost, Nothing). The
' product content writers follow ePopMessage: ALL or SYSTEM show a box, THROW_EX rethrows, and
' every mode but THROW_EX then passes the error to 加程式錯誤至文件檔.
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

#Region "Customer Order"

    ''' <summary>
    ''' 入產品價格 copies the price rows of offer iFrOfferID into offer iToOfferID by calling 增產品價格 once
    ''' per row, converting Price and ProductFee into the target currency with mExchangeRate. When a
    ''' source row belongs to another organization, the product is re-matched by ItemID so the copy
    ''' points at ORGANIZATION_ID's own product for that item.
    ''' </summary>
    Public Sub 入產品價格(ByVal iFrOfferID As Integer, ByVal iToOfferID As Integer,
                            ByVal iToCustomerID As Integer, ByVal iToCurrencyID As Integer,
                            ByVal ORGANIZATION_ID As Integer, ByVal yOfferDate As Date,
                            ByVal yOfferWETill As Date, ByVal mExchangeRate As Decimal)

        pbSuccess = False

        Dim conSource As New SqlConnection(fxGetEagleString)

        ' ProductID > 0 drops price rows with no product and DisconProduct = 0 drops discontinued
        ' products; ItemID is selected so that rows from another organization can be matched to a
        ' product of the target organization.
        Dim selEagle As String = "SELECT " _
                 & " ProductID, ItemID, OrganizationID, CurrencyID, Price, ProductFee, ProductCharge, DeliveryIn, " _
                 & " ProductMOQ, ProductTolerance, PriceNote " _
                 & "FROM vOffer_Price " _
                 & "WHERE ProductID >0" _
                 & " AND DisconProduct =0" _
                 & " AND OfferID=" & iFrOfferID.ToString

        Dim dataSource As New SqlDataAdapter(selEagle, conSource)
        Dim dS As New DataSet
        Dim drCopy As DataRow
        Dim iProductID As Integer

        Try
            ' Fill opens and closes the connection on its own when it is closed, so the Close in
            ' Finally only covers the case where an error leaves it open.
            dataSource.Fill(dS, "dtOfferPrice")
            For Each drCopy In dS.Tables("dtOfferPrice").Rows
                ' Same organization: the source ProductID is reused as is. Only Price and
                ' ProductFee are multiplied by mExchangeRate, e.g. Price 10.00 at rate 7.8 becomes
                ' 78.00; ProductCharge, MOQ, tolerance, DeliveryIn and PriceNote are copied
                ' unchanged.
                If CInt(drCopy("OrganizationID")) = ORGANIZATION_ID Then
                    增產品價格(iToOfferID, CInt(drCopy("ProductID")), iToCurrencyID,
                               CDec(drCopy("Price")) * mExchangeRate,
                               CDec(drCopy("ProductFee")) * mExchangeRate,
                               CDec(drCopy("ProductCharge")), CDec(drCopy("ProductMOQ")),
                               CDec(drCopy("ProductTolerance")), CInt(drCopy("DeliveryIn")),
                               CStr(drCopy("PriceNote")), ePOP.ALL)
                Else
                    ' Other organization: the product for the same ItemID in ORGANIZATION_ID is
                    ' looked up, and a row whose lookup returns 0 or less is skipped without any
                    ' message.
                    iProductID = 取證_依證(eTable.PRODUCT, CInt(drCopy("ItemID")), ORGANIZATION_ID, eGetInteger.PRODUCT_ID)
                    If iProductID > 0 Then
                        增產品價格(iToOfferID, iProductID, iToCurrencyID,
                                   CDec(drCopy("Price")) * mExchangeRate,
                                   CDec(drCopy("ProductFee")) * mExchangeRate,
                                   CDec(drCopy("ProductCharge")), CDec(drCopy("ProductMOQ")),
                                   CDec(drCopy("ProductTolerance")), CInt(drCopy("DeliveryIn")),
                                   CStr(drCopy("PriceNote")), ePOP.ALL)
                    End If
                End If
            Next

        Catch ex As Exception
            ' An exception stops the loop at the failing row; rows already passed to 增產品價格 stay
            ' added, because no transaction wraps the loop.
            MsgBox(ex.Message, , 譯句子("Import Unit Price"))
        Finally
            conSource.Close()
        End Try

    End Sub

#End Region

#Region "Customer"


    ''' <summary>
    ''' 讀產品出價 loads one Offer row into the shared offer fields. Every field is reset first so that
    ''' when no row matches or the read fails, callers still see known defaults and pbDataRead stays
    ''' False.
    ''' </summary>
    Public Sub 讀產品出價(ByVal iOfferID As Integer)
        piCustomerID = 0
        piOfferPerID = 0
        psOfferNo = ""
        psOfferAttention = ""
        pyOfferDate = Today
        pyOfferWETill = #12/31/2078#
        piOfferValid = 0
        piPaymentID = -1
        piShipID = -1
        ptOfferRemark = ""
        pcOfferTax = 0
        pcOfferGST = 0

        pbDataRead = False

        Dim selEagle As String = "SELECT " _
                 & "CustomerID, OfferPerID, OfferNo, OfferDate, OfferWETill, OfferValid, OfferAttention, " _
                 & "PaymentID, ShipID, OfferTax, OfferGST, OfferRemark " _
                 & "FROM Offer " _
                 & "WHERE OfferID=" & iOfferID.ToString

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            With drSource
                ' Ordinals 0 to 11 follow the SELECT column order, so any change to the column
                ' list must be matched here. GetString and GetInt32 throw on a NULL column, which
                ' sends control to the Catch with the fields partly filled and pbDataRead still
                ' False.
                If drSource.Read Then
                    piCustomerID = .GetInt32(0)
                    piOfferPerID = .GetInt32(1)
                    psOfferNo = .GetString(2)
                    ' GetValue returns an Object, so the date columns reach the Date fields
                    ' through Visual Basic's implicit conversion rather than a typed getter.
                    pyOfferDate = .GetValue(3)
                    pyOfferWETill = .GetValue(4)
                    piOfferValid = .GetInt32(5)
                    psOfferAttention = .GetString(6)
                    piPaymentID = .GetInt32(7)
                    piShipID = .GetInt32(8)
                    pcOfferTax = .GetDecimal(9)
                    pcOfferGST = .GetDecimal(10)
                    ptOfferRemark = .GetString(11)
                    pbDataRead = True
                End If
            End With

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Offer"))
        Finally
            conSource.Close()
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' 讀客戶訂單日_依產品出價 finds the earliest and latest OrderDate of customer orders placed against any
    ''' unit price of the offer, following UnitPrice to CustomerOrder to CustomerOrderInstruction.
    ''' </summary>
    Public Sub 讀客戶訂單日_依產品出價(ByVal iOfferID As Integer)
        ' The defaults are inverted, minimum far in the future and maximum in 2000, so an offer
        ' with no orders leaves a range whose minimum is after its maximum.
        pyMinOrderDate = #12/31/2078#
        pyMaxOrderDate = #1/1/2000#

        pbDataRead = False

        Dim selEagle As String = "SELECT min(OrderDate), max(OrderDate) " _
                 & "FROM UnitPrice " _
                 & "INNER JOIN CustomerOrder ON UnitPrice.PriceID = CustomerOrder.PriceID " _
                 & "INNER JOIN CustomerOrderInstruction ON CustomerOrder.OrderInstID = CustomerOrderInstruction.OrderInstID " _
                 & "WHERE OfferID=" & iOfferID.ToString

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            ' An aggregate with no GROUP BY returns one row even when nothing matches; then min is
            ' NULL, the inverted defaults stay and pbDataRead is still set True.
            If drSource.Read Then
                With drSource
                    If Not .IsDBNull(0) Then
                        pyMinOrderDate = .GetDateTime(0)
                        pyMaxOrderDate = .GetDateTime(1)
                    End If
                End With
                pbDataRead = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Related Order Order Date Range"))
        Finally
            conSource.Close()
        End Try

    End Sub

#Region "Product Price"

    ''' <summary>
    ''' 取價格範圍 returns display text for the lowest and highest price among offers in force on
    ''' yOfferAsAt for the product, currency and organization; an offer counts when OfferDate &lt;=
    ''' that day &lt;= OfferWETill, both ends inclusive.
    ''' </summary>
    Public Function 取價格範圍(ByVal iProductID As Integer, ByVal iCurrencyID As Integer,
                                ByVal ORGANIZATION_ID As Integer, ByVal sFormat As String,
                                ByVal yOfferAsAt As Date) As String

        Dim selEagle As String = "SELECT min(Price) AS LowPrice, max(Price) AS HighPrice " _
                 & "FROM vOffer_Price " _
                 & "WHERE CurrencyID=" & iCurrencyID.ToString _
                 & " AND ProductID=" & iProductID.ToString _
                 & " AND OrganizationID=" & CStr(ORGANIZATION_ID) _
                 & " AND OfferDate <= '" & yOfferAsAt.Date.ToString("yyy-MM-dd") & "'" _
                 & " AND OfferWETill >= '" & yOfferAsAt.Date.ToString("yyy-MM-dd") & "' "

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        Dim sPrice As String

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            If drSource.Read Then
                ' A NULL minimum means no offer matched the filter.
                If drSource.IsDBNull(0) Then
                    sPrice = "No price"
                    Return sPrice
                End If
                With drSource
                    ' Two distinct prices give a range, e.g. min 12.5 and max 15 with sFormat
                    ' "0.00" give "12.50 ~ 15.00"; when min equals max, the single formatted price
                    ' "12.50" is returned below.
                    If .GetDecimal(0) < .GetDecimal(1) Then
                        sPrice = Format(.GetDecimal(0), sFormat) & " ~ " & Format(.GetDecimal(1), sFormat)
                        Return sPrice
                    End If
                End With
                sPrice = Format(drSource.GetDecimal(0), sFormat)
            Else
                sPrice = "No price"
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Unit Price range"))
            ' An error also yields "No price", so apart from the message box a caller cannot tell
            ' a failure from an empty result.
            sPrice = "No price"
        Finally
            conSource.Close()
        End Try

        Return sPrice

    End Function

    ''' <summary>
    ''' 取產品最少售賣數 returns the ProductMOQ of the customer's offer for the product in force on
    ''' yPriceAsAt. Only the first row read is used and the query has no ORDER BY, so when several
    ''' offers match, the row chosen is whichever the server returns first. No row, NULL or an error
    ''' all give 1.
    ''' </summary>
    Public Function 取產品最少售賣數(ByVal iCustomerID As Integer, ByVal iProductID As Integer, ByVal yPriceAsAt As Date) As Decimal

        Dim selEagle As String = "SELECT ProductMOQ " _
                 & "FROM vOffer_Price " _
                 & "WHERE CustomerID=" & iCustomerID.ToString _
                 & " AND ProductID=" & iProductID.ToString _
                 & " AND (OfferDate <= '" & yPriceAsAt.Date.ToString("yyy-MM-dd") & "'" _
                 & " AND OfferWETill >= '" & yPriceAsAt.Date.ToString("yyy-MM-dd") & "') "

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        Dim dMOQ As Decimal

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            If drSource.Read Then
                If drSource.IsDBNull(0) Then
                    dMOQ = 1
                    Return dMOQ
                End If
                dMOQ = drSource.GetDecimal(0)
            Else
                dMOQ = 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Product MOQ"))
            dMOQ = 1
        Finally
            conSource.Close()
        End Try

        Return dMOQ

    End Function

    ''' <summary>
    ''' 算平均價格 averages Price over the offers in force on yPriceAsAt for the product, currency and
    ''' organization, e.g. prices 10 and 14 give 12; no match, NULL or an error give 0.
    ''' </summary>
    Public Function 算平均價格(ByVal iProductID As Integer, ByVal iCurrencyID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yPriceAsAt As Date) As Decimal
        Dim selEagle As String = "SELECT avg(Price) " _
                  & "FROM vOffer_Price " _
                  & "WHERE CurrencyID=" & iCurrencyID.ToString _
                  & " AND ProductID=" & iProductID.ToString _
                  & " AND OrganizationID=" & CStr(ORGANIZATION_ID) _
                  & " AND OfferDate <= '" & yPriceAsAt.Date.ToString("yyy-MM-dd") & "'" _
                  & " AND OfferWETill >= '" & yPriceAsAt.Date.ToString("yyy-MM-dd") & "' "

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        Dim dAveragePrice As Decimal

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            If drSource.Read Then
                If drSource.IsDBNull(0) Then
                    dAveragePrice = 0
                    Return dAveragePrice
                End If
                dAveragePrice = drSource.GetDecimal(0)
            Else
                dAveragePrice = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate average Unit Price"))
            dAveragePrice = 0
        Finally
            conSource.Close()
        End Try

        Return dAveragePrice

    End Function


#Region "Unit Price"

    ''' <summary>
    ''' 選產品價格 returns a DataSet whose table dtUnitPrice lists the distinct PriceID and ProductID
    ''' pairs of the offer; on error it returns Nothing, so callers must test for Nothing before
    ''' reading the table.
    ''' </summary>
    Public Function 選產品價格(ByVal iOfferID As Integer,
                                Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet
        Dim selEagle As String = "SELECT DISTINCT PriceID, ProductID " _
                 & "FROM UnitPrice " _
                 & "WHERE PriceID >0 AND OfferID=" & iOfferID.ToString

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim dataSource As New SqlDataAdapter(selEagle, conSource)
        Dim dS As New DataSet

        Try
            dataSource.Fill(dS, "dtUnitPrice")
            Return dS

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Unit Price"))
            Return Nothing
        Finally
            conSource.Close()
        End Try

    End Function

    ''' <summary>
    ''' 查產品價格_重複 returns True when the offer already holds another UnitPrice row, with a PriceID
    ''' other than iPriceID, carrying the same product and identical price, fee, charge, MOQ,
    ''' tolerance and delivery. Passing the row's own PriceID when editing keeps it from matching
    ''' itself.
    ''' </summary>
    Public Function 查產品價格_重複(ByVal iPriceID As Integer, ByVal iOfferID As Integer, ByVal iProductID As Integer,
                                   ByVal mPrice As Decimal, ByVal mProductFee As Decimal, ByVal cProductCharge As Decimal,
                                   ByVal dProductMOQ As Decimal, ByVal cProductTolerance As Decimal,
                                   ByVal iDeliveryIn As Integer) As Boolean

        Dim selEagle As New StringBuilder
        selEagle.Append("SELECT PriceID FROM UnitPrice WHERE PriceID<>" & iPriceID.ToString)
        selEagle.Append(" AND OfferID=" & iOfferID.ToString)
        selEagle.Append(" AND ProductID=" & iProductID.ToString)
        selEagle.Append(" AND Price=" & mPrice.ToString)
        selEagle.Append(" AND ProductFee=" & mProductFee.ToString)
        selEagle.Append(" AND ProductCharge=" & cProductCharge.ToString)
        selEagle.Append(" AND ProductMOQ=" & dProductMOQ.ToString)
        selEagle.Append(" AND ProductTolerance=" & cProductTolerance.ToString)
        selEagle.Append(" AND DeliveryIn=" & iDeliveryIn.ToString)

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As SqlCommand
        Dim drSource As SqlDataReader
        comSource = New SqlCommand(selEagle.ToString, conSource)

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            ' Any one matching row is enough; the reader is not read further.
            If drSource.Read Then
                Return True
            End If
            Return False

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Verify Unit Price Duplicated"))
            ' An error returns True, so a failed check is treated as a duplicate and the caller's
            ' save path sees the price as already present.
            Return True
        Finally
            conSource.Close()
        End Try

    End Function

#End Region

#End Region

#Region "Product Content"

    ''' <summary>
    ''' 增產品成分 adds one bill-of-material line: it validates the inputs, asks 取證 whether the product
    ''' and material pair already has a line, and only if not takes the next ID from 取下證 and
    ''' inserts. The outcome is left in piProductContentID, pbExist and pbSuccess.
    ''' </summary>
    Public Sub 增產品成分(ByVal iProductID As Integer, ByVal iMaterialID As Integer, ByVal dMaterialVolume As Decimal,
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Product BOM")
        piProductContentID = -1
        pbExist = False
        pbSuccess = False

        ' This branch is taken when either ID is not positive or the volume is not above zero; And
        ' evaluates all three tests, and all of them lead to the same message.
        If iProductID > 0 And iMaterialID > 0 And dMaterialVolume > 0 Then
            piProductContentID = 取證(eTable.PRODUCTCONTENT, "", "", iProductID, iMaterialID, 0, 0, #1/1/2000#)
            ' A negative result from 取證 is taken as no existing line for this product and material
            ' pair.
            If piProductContentID < 0 Then
                piProductContentID = 取下證(eTable.PRODUCTCONTENT, 0, eGetInteger.LEAD_ID)

                Dim sqlINS As New StringBuilder
                sqlINS.Append("INSERT INTO ProductContent (ProductContentID, ProductID, MaterialID, MaterialVolume) VALUES ")
                sqlINS.Append("('" & piProductContentID.ToString & "', ")
                sqlINS.Append("'" & iProductID.ToString & "', ")
                sqlINS.Append("'" & iMaterialID.ToString & "', ")
                sqlINS.Append("'" & dMaterialVolume.ToString & "')")
                Dim conInsert As New SqlConnection(fxGetEagleString)
                Dim comInsert As New SqlCommand(sqlINS.ToString, conInsert)

                Try
                    conInsert.Open()
                    comInsert.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' The ID is reset to -1 so that a caller never holds an ID for a row whose
                    ' insert failed.
                    piProductContentID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        ' THROW_EX rethrows before the log call, so in that mode the error is not
                        ' logged here; Finally still closes the connection.
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增產品成分", ex.Message, False)
                Finally
                    conInsert.Close()
                End Try
            Else
                ' In NONE or SYSTEM mode an existing pair counts as success with pbExist True and
                ' piProductContentID holding the found ID; in ALL or THROW_EX mode the user gets
                ' an error box and pbSuccess stays False.
                If ePopMessage = ePOP.NONE Or ePopMessage = ePOP.SYSTEM Then
                    pbExist = True
                    pbSuccess = True
                Else
                    MessageBox.Show(譯整段句子("Bill Of Material") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("Material Volume") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' 改產品成分 rewrites the product, material and volume of an existing line, after checking that the
    ''' line ID exists.
    ''' </summary>
    Public Sub 改產品成分(ByVal iProductContentID As Integer, ByVal iProductID As Integer, ByVal iMaterialID As Integer, ByVal dMaterialVolume As Decimal,
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Product BOM")
        pbSuccess = False

        If iProductContentID > 0 And iProductID > 0 And iMaterialID > 0 And dMaterialVolume > 0 Then
            If 查存在(eTable.PRODUCTCONTENT, iProductContentID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The update runs only when this second 查存在 call, given the new product and
                ' material pair, returns False; otherwise the user is told the bill of material
                ' exists and nothing is changed.
                If Not 查存在(eTable.PRODUCTCONTENT, iProductContentID, "", "", iProductID, iMaterialID, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sqlUPD As New StringBuilder
                    sqlUPD.Append("UPDATE ProductContent SET ")
                    sqlUPD.Append("ProductID='" & iProductID.ToString & "', ")
                    sqlUPD.Append("MaterialID='" & iMaterialID.ToString & "', ")
                    sqlUPD.Append("MaterialVolume='" & dMaterialVolume.ToString & "' ")
                    sqlUPD.Append("WHERE ProductContentID=" & iProductContentID.ToString)
                    Dim conUpdate As New SqlConnection(fxGetEagleString)
                    Dim comUpdate As New SqlCommand(sqlUPD.ToString, conUpdate)

                    Try
                        conUpdate.Open()
                        comUpdate.ExecuteNonQuery()
                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改產品成分", ex.Message, False)
                    Finally
                        conUpdate.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Bill Of Material") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("ProductContentID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Material Volume") & " MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' 刪產品成分 deletes one line by ID. Only zero is rejected; pbSuccess becomes True whenever the
    ''' statement runs, because the affected-row count from ExecuteNonQuery is not checked.
    ''' </summary>
    Public Sub 刪產品成分(ByVal iProductContentID As Integer,
                          Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Product BOM")
        pbSuccess = False

        If iProductContentID = 0 Then
            MessageBox.Show("ProductContentID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' selEagle has no local declaration here, so the statement text goes into a member shared
        ' across the class.
        selEagle = "DELETE FROM ProductContent " _
                 & "WHERE ProductContentID=" & iProductContentID.ToString

        Dim conDelete As New SqlConnection(fxGetEagleString)
        Dim comDelete As New SqlCommand(selEagle, conDelete)

        Try
            conDelete.Open()
            comDelete.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪產品成分", ex.Message, False)
        Finally
            conDelete.Close()
        End Try

    End Sub

    ''' <summary>
    ''' 刪去產品成分 deletes every bill-of-material line of the product at once; only zero is rejected,
    ''' and pbSuccess is True even when no lines existed.
    ''' </summary>
    Public Sub 刪去產品成分(ByVal iProductID As Integer,
                            Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Product BOM")
        pbSuccess = False

        If iProductID = 0 Then
            MessageBox.Show("ProductID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        selEagle = "DELETE FROM ProductContent " _
                 & "WHERE ProductID=" & iProductID.ToString

        Dim conDelete As New SqlConnection(fxGetEagleString)
        Dim comDelete As New SqlCommand(selEagle, conDelete)

        Try
            conDelete.Open()
            comDelete.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪去產品成分", ex.Message, False)
        Finally
            conDelete.Close()
        End Try

    End Sub

    ''' <summary>
    ''' 刪去材料成分 removes the material from the bill of material of every product that uses it, in one
    ''' statement; only zero is rejected.
    ''' </summary>
    Public Sub 刪去材料成分(ByVal iMaterialID As Integer,
                            Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Product BOM")
        pbSuccess = False

        If iMaterialID = 0 Then
            MessageBox.Show("MaterialID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        selEagle = "DELETE FROM ProductContent " _
                 & "WHERE MaterialID=" & iMaterialID.ToString

        Dim conDelete As New SqlConnection(fxGetEagleString)
        Dim comDelete As New SqlCommand(selEagle, conDelete)

        Try
            conDelete.Open()
            comDelete.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪去材料成分", ex.Message, False)
        Finally
            conDelete.Close()
        End Try

    End Sub

#Region "Material Cost"

    ''' <summary>
    ''' 算今日產品成本 returns the sum of SubTotalCost over the view's lines for the product, currency and
    ''' organization, e.g. lines of 3.20 and 1.80 give 5.00, despite the column alias. No date
    ''' filter is applied in this query, and no row, NULL or an error give 0.
    ''' </summary>
    Public Function 算今日產品成本(ByVal iProductID As Integer, ByVal iCurrencyID As Integer, ByVal ORGANIZATION_ID As Integer) As Decimal

        Dim selEagle As String = "SELECT sum(SubTotalCost) AS AverageProductCost " _
                 & "FROM vProductContent_MaterialCost " _
                 & "WHERE ProductID=" & iProductID.ToString _
                 & " AND CurrencyID=" & iCurrencyID.ToString _
                 & " AND OrganizationID=" & ORGANIZATION_ID.ToString

        Dim conSource As New SqlConnection(fxGetEagleString)
        Dim comSource As New SqlCommand(selEagle, conSource)
        Dim drSource As SqlDataReader
        Dim dCost As Decimal

        Try
            conSource.Open()
            drSource = comSource.ExecuteReader
            If drSource.Read Then
                If drSource.IsDBNull(0) Then
                    dCost = 0
                    Return dCost
                End If
                dCost = drSource.GetDecimal(0)
            Else
                dCost = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Calculate today Product Cost"))
            dCost = 0
        Finally
            conSource.Close()
        End Try
        Return dCost

    End Function

#End Region

#End Region

End Class
