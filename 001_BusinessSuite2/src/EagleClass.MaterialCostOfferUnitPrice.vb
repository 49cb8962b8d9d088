' Reads supplier quotation figures and maintains offer and unit-price rows through connections
' built from fxGetEagleString, one new SqlConnection per call. The three lookups and the duplicate
' check splice their values into SELECT text and, after showing any error in a message box, fall
' back to a fixed value (1, 0, Nothing or True) instead of failing. The offer and unit-price
' routines return nothing; they report through EagleClass fields (pbSuccess, pbExist, piOfferID,
' piPriceID, sPopTitle), which each routine resets first, so a caller reads them right after the
' call. Free text travels as SQL parameters while numbers and dates are written into the command
' text. ePopMessage decides whether a failure is shown, rethrown or only logged.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class EagleClass

    ''' <summary>
    ''' Returns MaterialMOQ from the first vQuotation_Cost row for this supplier and material whose
    ''' quote window contains the as-at day; only the date part of yQuoteAsAt is used. There is no
    ''' ORDER BY, so when several windows overlap the server picks the row that is read. No row, a
    ''' NULL MOQ or any error all give 1, so callers always receive a usable quantity.
    ''' </summary>
    Public Function 取材料最少購買數(ByVal iSupplierID As Integer, ByVal iMaterialID As Integer, ByVal yQuoteAsAt As Date) As Decimal
        Dim cmdEagle As SqlCommand
        Dim cnEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader
        Dim sSQL As String
        ' Both ends of the window are inclusive: a quote dated the first of a month and valid to
        ' its last day matches every as-at day in that month.
        sSQL = "SELECT MaterialMOQ FROM vQuotation_Cost WHERE SupplierID=" & iSupplierID.ToString() & " AND MaterialID=" & iMaterialID.ToString() & " AND (QuoteDate <= '" & yQuoteAsAt.Date.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & yQuoteAsAt.Date.ToString("yyy-MM-dd") & "') "
        cmdEagle = New SqlCommand(sSQL, cnEagle)
        Try
            cnEagle.Open()
            drEagle = cmdEagle.ExecuteReader()
            If drEagle.Read() Then
                If drEagle.IsDBNull(0) Then
                    Return 1
                End If
                Return drEagle.GetDecimal(0)
            End If
            Return 1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Get Material MOQ"))
            Return 1
        Finally
            ' Finally runs on each Return path above, so the connection is closed whichever value
            ' is returned, and the open reader closes with it.
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Averages Cost over all quotes live on the given day for one material in one currency,
    ''' returning 0 when there is none or on error.
    ''' </summary>
    Public Function 算平均成本(ByVal iMaterialID As Integer, ByVal iCurrencyID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal yCostAsAt As Date) As Decimal
        Dim cmdEagle As SqlCommand
        Dim cnEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader
        Dim sSQL As String
        ' Unlike the MOQ lookup there is no SupplierID filter, so the average spans every
        ' supplier: two live quotes of 2.00 and 3.00 give 2.50.
        sSQL = "SELECT avg(Cost) FROM vQuotation_Cost WHERE CurrencyID=" & iCurrencyID.ToString() & " AND MaterialID=" & iMaterialID.ToString() & " AND QuoteDate <= '" & yCostAsAt.Date.ToString("yyy-MM-dd") & "' AND QuoteWETill >= '" & yCostAsAt.Date.ToString("yyy-MM-dd") & "' "
        cmdEagle = New SqlCommand(sSQL, cnEagle)
        Try
            cnEagle.Open()
            drEagle = cmdEagle.ExecuteReader()
            If drEagle.Read() Then
                ' AVG over zero matching rows still returns one row holding NULL, so this branch,
                ' not the one below, is the normal no-quote path.
                If drEagle.IsDBNull(0) Then
                    Return 0
                End If
                Return drEagle.GetDecimal(0)
            End If
            Return 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Calculate average Unit Cost"))
            Return 0
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns a DataSet with a table named dtUnitCost holding distinct CostID and MaterialID pairs
    ''' for one quote; CostID &gt; 0 leaves out zero and negative ids.
    ''' </summary>
    Public Function 選材料成本(ByVal iQuoteID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL) As DataSet
        Dim cnEagle As New SqlConnection(fxGetEagleString())
        Dim daEagle As SqlDataAdapter
        Dim dsEagle As DataSet
        Dim sSQL As String = "SELECT DISTINCT CostID, MaterialID FROM UnitCost WHERE CostID >0 AND QuoteID=" & iQuoteID.ToString()
        daEagle = New SqlDataAdapter(sSQL, cnEagle)
        dsEagle = New DataSet()
        Try
            ' Fill opens a closed connection itself and closes it again afterwards, so no explicit
            ' Open is needed and the Close in Finally only matters if Fill leaves it open.
            daEagle.Fill(dsEagle, "dtUnitCost")
            Return dsEagle
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Select Unit Cost"))
            ' On error the caller gets Nothing rather than an empty DataSet and must check for it.
            Return Nothing
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True when some other UnitCost row in the same quote has the same material and the
    ''' same values in all seven compared columns.
    ''' </summary>
    Public Function 查材料成本_重複(ByVal iCostID As Integer, ByVal iQuoteID As Integer, ByVal iMaterialID As Integer, ByVal mCost As Decimal, ByVal mMaterialFee As Decimal, ByVal cMaterialCharge As Decimal, ByVal dMaterialMOQ As Decimal, ByVal cMaterialTolerance As Decimal, ByVal iShipIn As Integer) As Boolean
        Dim cmdEagle As SqlCommand
        Dim cnEagle As New SqlConnection(fxGetEagleString())
        Dim drEagle As SqlDataReader
        Dim sbEagle As New StringBuilder()
        ' Excluding the given CostID lets a row being edited be saved unchanged without matching
        ' itself; an id not in the table compares against every row of the quote.
        sbEagle.Append("SELECT CostID FROM UnitCost WHERE CostID<>" & iCostID.ToString())
        sbEagle.Append(" AND QuoteID=" & iQuoteID.ToString())
        sbEagle.Append(" AND MaterialID=" & iMaterialID.ToString())
        sbEagle.Append(" AND Cost=" & mCost.ToString())
        sbEagle.Append(" AND MaterialFee=" & mMaterialFee.ToString())
        sbEagle.Append(" AND MaterialCharge=" & cMaterialCharge.ToString())
        sbEagle.Append(" AND MaterialMOQ=" & dMaterialMOQ.ToString())
        sbEagle.Append(" AND MaterialTolerance=" & cMaterialTolerance.ToString())
        sbEagle.Append(" AND ShipIn=" & iShipIn.ToString())
        cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
        Try
            cnEagle.Open()
            drEagle = cmdEagle.ExecuteReader()
            ' One matching row is enough; the reader is not scanned further.
            If drEagle.Read() Then
                Return True
            End If
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Verify Unit Cost Duplicated"))
            ' A query failure returns True, the same answer as a found duplicate.
            Return True
        Finally
            cnEagle.Close()
        End Try
    End Function

    ''' <summary>
    ''' Creates an Offer row when the offer number is not yet used, leaving the new id in piOfferID
    ''' and the outcome in pbSuccess and pbExist.
    ''' </summary>
    Public Sub 新產品出價(ByVal iCustomerID As Integer, ByVal iOfferPerID As Integer, ByVal iPaymentID As Integer, ByVal iShipID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer, ByVal sOfferNo As String, ByVal yOfferDate As Date, ByVal iOfferValid As Integer, ByVal sOfferAttention As String, ByVal cOfferTax As Decimal, ByVal cOfferGST As Decimal, ByVal tOfferRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("New Offer")
        ' All three result fields are reset first, so stale values from an earlier call cannot be
        ' read as this call's outcome.
        piOfferID = -1
        pbExist = False
        pbSuccess = False
        ' Requires a positive customer and a non-blank number; VB's And evaluates both sides
        ' before testing.
        If iCustomerID > 0 And sOfferNo.Trim() <> "" Then
            ' The lookup is by offer number only; a negative result is taken to mean no offer has
            ' that number, and only then is a row inserted.
            piOfferID = 取證(eTable.OFFER, sOfferNo, "", 0, 0, 0, 0, #1/1/2000#)
            If piOfferID < 0 Then
                ' The new id is fetched before the INSERT is built and written explicitly into
                ' OfferID.
                piOfferID = 取下證(eTable.OFFER, 0, eGetInteger.LEAD_ID)
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New StringBuilder()
                sbEagle.Append("INSERT INTO Offer (OfferID, CustomerID, OfferPerID, PaymentID, ShipID, EmployeeID, OrganizationID, OfferNo, OfferDate, OfferWETill, OfferValid, OfferAttention, OfferTax, OfferGST, OfferRemark) VALUES ")
                ' Numbers are written as quoted literals; SQL Server converts these strings to the
                ' column types when inserting.
                sbEagle.Append("('" & piOfferID.ToString() & "', ")
                sbEagle.Append("'" & iCustomerID.ToString() & "', ")
                sbEagle.Append("'" & iOfferPerID.ToString() & "', ")
                sbEagle.Append("'" & iPaymentID.ToString() & "', ")
                sbEagle.Append("'" & iShipID.ToString() & "', ")
                sbEagle.Append("'" & EMPLOYEE_ID.ToString() & "', ")
                sbEagle.Append("'" & ORGANIZATION_ID.ToString() & "', ")
                ' Offer number, attention and remark go through parameters, so quotes in user text
                ' do not break the statement.
                sbEagle.Append("@OfferNo, ")
                sbEagle.Append("'" & yOfferDate.Date.ToString("yyy-MM-dd") & "', ")
                ' An OfferValid of 0 means open-ended and stores a fixed far-off end date instead
                ' of computing one.
                If iOfferValid = 0 Then
                    sbEagle.Append("'2078-12-31', ")
                Else
                    ' The offer date counts as day one: 30 valid days adds 29 days to the offer
                    ' date, and 1 valid day makes OfferWETill equal to OfferDate.
                    sbEagle.Append("'" & DateAdd(DateInterval.Day, iOfferValid - 1, yOfferDate).Date.ToString("yyy-MM-dd") & "', ")
                End If
                sbEagle.Append("'" & iOfferValid.ToString() & "', ")
                sbEagle.Append("@OfferAttention, ")
                sbEagle.Append("'" & cOfferTax.ToString() & "', ")
                sbEagle.Append("'" & cOfferGST.ToString() & "', ")
                sbEagle.Append("@OfferRemark) ")
                cnEagle = New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                cmdEagle.Parameters.AddWithValue("@OfferNo", sOfferNo.Trim())
                cmdEagle.Parameters.AddWithValue("@OfferAttention", sOfferAttention.Trim())
                cmdEagle.Parameters.AddWithValue("@OfferRemark", tOfferRemark.Trim())
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' A failed insert gives the id back as -1 so callers do not use an id that was
                    ' never written.
                    piOfferID = -1
                    ' ALL and SYSTEM show the error; THROW_EX rethrows before the log line, so
                    ' that mode skips logging; any other mode, such as NONE, logs silently.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("新產品出價", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                ' With NONE no dialog appears and pbExist tells the caller the number was taken;
                ' in other modes the message is shown and pbExist stays False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Offer No") & " '" & sOfferNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                End If
            End If
        Else
            ' Shown whatever ePopMessage is, and also when the customer id is not positive.
            MessageBox.Show(譯整段句子("Offer No") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Updates an existing offer; the offer number is only checked, never written, since OfferNo is
    ''' not in either SET list.
    ''' </summary>
    Public Sub 更產品出價(ByVal iOfferID As Integer, ByVal iOfferPerID As Integer, ByVal iPaymentID As Integer, ByVal iShipID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal sOfferNo As String, ByVal yOfferDate As Date, ByVal iOfferValid As Integer, ByVal sOfferAttention As String, ByVal cOfferTax As Decimal, ByVal cOfferGST As Decimal, ByVal tOfferRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update Offer")
        pbSuccess = False
        ' The first check, by id alone, requires the offer to exist.
        If 查存在(eTable.OFFER, iOfferID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
            ' The second check, also given the number, must return False for the update to run;
            ' True is reported as the number already existing.
            If Not 查存在(eTable.OFFER, iOfferID, sOfferNo, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New StringBuilder()
                ' Offer id 0 gets a reduced update of payment, shipping and remark only.
                If iOfferID = 0 Then
                    sbEagle.Append("UPDATE Offer SET ")
                    sbEagle.Append("PaymentID='" & iPaymentID.ToString() & "', ")
                    sbEagle.Append("ShipID='" & iShipID.ToString() & "', ")
                    sbEagle.Append("OfferRemark= @OfferRemark ")
                    sbEagle.Append("WHERE OfferID=" & iOfferID.ToString())
                Else
                    sbEagle.Append("UPDATE Offer SET ")
                    sbEagle.Append("PaymentID='" & iPaymentID.ToString() & "', ")
                    sbEagle.Append("ShipID='" & iShipID.ToString() & "', ")
                    sbEagle.Append("EmployeeID='" & EMPLOYEE_ID.ToString() & "', ")
                    sbEagle.Append("OfferPerID='" & iOfferPerID.ToString() & "', ")
                    sbEagle.Append("OfferDate='" & yOfferDate.Date.ToString("yyy-MM-dd") & "', ")
                    If iOfferValid = 0 Then
                        sbEagle.Append("OfferWETill='2078-12-31', ")
                    Else
                        sbEagle.Append("OfferWETill='" & DateAdd(DateInterval.Day, iOfferValid - 1, yOfferDate).Date.ToString("yyy-MM-dd") & "', ")
                    End If
                    sbEagle.Append("OfferValid='" & iOfferValid.ToString() & "', ")
                    sbEagle.Append("OfferAttention= @OfferAttention, ")
                    ' In this branch the id is non-zero, so tax and GST are written only for a
                    ' positive id that 查已使用 reports as unused; since Or and And do not
                    ' short-circuit, 查已使用 is still called for negative ids.
                    If iOfferID = 0 Or iOfferID > 0 And Not 查已使用(eTable.OFFER, iOfferID) Then
                        sbEagle.Append("OfferTax='" & cOfferTax.ToString() & "', ")
                        sbEagle.Append("OfferGST='" & cOfferGST.ToString() & "', ")
                    End If
                    sbEagle.Append("OfferRemark= @OfferRemark ")
                    sbEagle.Append("WHERE OfferID=" & iOfferID.ToString())
                End If
                cnEagle = New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                cmdEagle.Parameters.AddWithValue("@OfferRemark", tOfferRemark.Trim())
                ' The attention parameter is added only when the SQL text names it, which is only
                ' in the non-zero branch.
                If iOfferID <> 0 Then
                    cmdEagle.Parameters.AddWithValue("@OfferAttention", sOfferAttention.Trim())
                End If
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' Same error handling as the insert, but no id is reset because the caller
                    ' supplied it.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("更產品出價", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Offer No") & " '" & sOfferNo & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            ' Shown regardless of ePopMessage.
            MessageBox.Show("OfferID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Changes only OfferAttention; unlike removal, the id must be positive.
    ''' </summary>
    Public Sub 更產品出價_收件人(ByVal iOfferID As Integer, ByVal sOfferAttention As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Update Offer Attention")
        pbSuccess = False
        If iOfferID > 0 Then
            If 查存在(eTable.OFFER, iOfferID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New StringBuilder()
                sbEagle.Append("UPDATE Offer SET OfferAttention= @OfferAttention ")
                sbEagle.Append("WHERE OfferID=" & iOfferID.ToString())
                cnEagle = New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                cmdEagle.Parameters.AddWithValue("@OfferAttention", sOfferAttention.Trim())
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
                    加程式錯誤至文件檔("更產品出價_收件人", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("OfferID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            MessageBox.Show("OfferID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Deletes an offer only when 查有內容 reports it empty; any non-zero id, negative included, passes
    ''' the first test.
    ''' </summary>
    Public Sub 除產品出價(ByVal iOfferID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Remove Offer")
        pbSuccess = False
        If iOfferID <> 0 Then
            If Not 查有內容(eTable.OFFER, iOfferID) Then
                ' selEagle is a class field, so this overwrites whatever statement text it held
                ' before.
                selEagle = "DELETE FROM Offer WHERE OfferID=" & iOfferID.ToString()
                Dim cmdEagle As SqlCommand
                Dim cnEagle As New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(selEagle, cnEagle)
                Try
                    cnEagle.Open()
                    cmdEagle.ExecuteNonQuery()
                    ' ExecuteNonQuery does not throw when no row matches, so pbSuccess becomes
                    ' True even if nothing was deleted.
                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("除產品出價", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show(譯整段句子("Offer") & " has content. " & 譯整段句子("Remove") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            MessageBox.Show("OfferID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Inserts a UnitPrice row under a new id left in piPriceID; only the product id is validated,
    ''' and the offer id is stored as given without an existence check.
    ''' </summary>
    Public Sub 增產品價格(ByVal iOfferID As Integer, ByVal iProductID As Integer, ByVal iCurrencyID As Integer, ByVal mPrice As Decimal, ByVal mProductFee As Decimal, ByVal cProductCharge As Decimal, ByVal dProductMOQ As Decimal, ByVal cProductTolerance As Decimal, ByVal iDeliveryIn As Integer, ByVal tPriceNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add UnitPrice")
        piPriceID = -1
        pbSuccess = False
        If iProductID > 0 Then
            ' The id is fetched before building the INSERT, like the offer id in 新產品出價.
            piPriceID = 取下證(eTable.UNITPRICE, 0, eGetInteger.LEAD_ID)
            Dim cmdEagle As SqlCommand
            Dim cnEagle As SqlConnection
            Dim sbEagle As New StringBuilder()
            ' Nothing checks for an existing price row for the same product and offer, so repeated
            ' calls add separate rows.
            sbEagle.Append("INSERT INTO UnitPrice (PriceID, ProductID, OfferID, CurrencyID, Price, ProductFee, ProductCharge, ProductMOQ, ProductTolerance, DeliveryIn, PriceNote) VALUES ")
            sbEagle.Append("('" & piPriceID.ToString() & "', ")
            sbEagle.Append("'" & iProductID.ToString() & "', ")
            sbEagle.Append("'" & iOfferID.ToString() & "', ")
            sbEagle.Append("'" & iCurrencyID.ToString() & "', ")
            sbEagle.Append("'" & mPrice.ToString() & "', ")
            sbEagle.Append("'" & mProductFee.ToString() & "', ")
            sbEagle.Append("'" & cProductCharge.ToString() & "', ")
            sbEagle.Append("'" & dProductMOQ.ToString() & "', ")
            sbEagle.Append("'" & cProductTolerance.ToString() & "', ")
            sbEagle.Append("'" & iDeliveryIn.ToString() & "', ")
            sbEagle.Append("@PriceNote) ")
            cnEagle = New SqlConnection(fxGetEagleString())
            cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
            cmdEagle.Parameters.AddWithValue("@PriceNote", tPriceNote.Trim())
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' A failed insert gives piPriceID back as -1.
                piPriceID = -1
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("增產品價格", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            MessageBox.Show("ProductID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the price figures and note of an existing UnitPrice row; product, offer and
    ''' currency stay as they are.
    ''' </summary>
    Public Sub 改產品價格(ByVal iPriceID As Integer, ByVal mPrice As Decimal, ByVal mProductFee As Decimal, ByVal cProductCharge As Decimal, ByVal dProductMOQ As Decimal, ByVal cProductTolerance As Decimal, ByVal iDeliveryIn As Integer, ByVal tPriceNote As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct UnitPrice")
        pbSuccess = False
        If iPriceID > 0 Then
            ' Besides being positive, the id must exist; a missing row is reported rather than
            ' updated.
            If 查存在(eTable.UNITPRICE, iPriceID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                Dim cmdEagle As SqlCommand
                Dim cnEagle As SqlConnection
                Dim sbEagle As New StringBuilder()
                sbEagle.Append("UPDATE UnitPrice SET ")
                sbEagle.Append("Price='" & mPrice.ToString() & "', ")
                sbEagle.Append("ProductFee='" & mProductFee.ToString() & "', ")
                sbEagle.Append("ProductCharge='" & cProductCharge.ToString() & "', ")
                sbEagle.Append("ProductMOQ='" & dProductMOQ.ToString() & "', ")
                sbEagle.Append("ProductTolerance='" & cProductTolerance.ToString() & "', ")
                sbEagle.Append("DeliveryIn='" & iDeliveryIn.ToString() & "', ")
                sbEagle.Append("PriceNote= @PriceNote ")
                sbEagle.Append("WHERE PriceID=" & iPriceID.ToString())
                cnEagle = New SqlConnection(fxGetEagleString())
                cmdEagle = New SqlCommand(sbEagle.ToString(), cnEagle)
                cmdEagle.Parameters.AddWithValue("@PriceNote", tPriceNote.Trim())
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
                    加程式錯誤至文件檔("改產品價格", ex.Message, False)
                Finally
                    cnEagle.Close()
                End Try
            Else
                MessageBox.Show("PriceID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Else
            MessageBox.Show("PriceID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    ''' <summary>
    ''' Deletes by any non-zero id without checking existence, so a missing id deletes nothing and
    ''' still sets pbSuccess to True.
    ''' </summary>
    Public Sub 刪產品價格(ByVal iPriceID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete UnitPrice")
        pbSuccess = False
        If iPriceID <> 0 Then
            selEagle = "DELETE FROM UnitPrice WHERE PriceID=" & iPriceID.ToString()
            Dim cmdEagle As SqlCommand
            Dim cnEagle As New SqlConnection(fxGetEagleString())
            cmdEagle = New SqlCommand(selEagle, cnEagle)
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
                加程式錯誤至文件檔("刪產品價格", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            MessageBox.Show("PriceID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub
End Class
