' Data access for product sale instructions, their sale lines, and receive variance instructions,
' all against SQL Server. Each method opens its own SqlConnection from fxGetEagleString, runs one
' parameterized statement or stored procedure, and closes the connection in Finally. Read methods
' first reset shared class fields, then fill them and set pbDataRead, and the write methods report
' through pbSuccess and pbExist. Query helpers return a fixed fallback value on no data or on
' error. Failures show a message box, or follow the ePOP option where one is passed, which can
' rethrow.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Text
Partial Public Class EagleClass

#Region " Product Sale Instruction & Product Sale "
  'Public ptSaleNote As String

  Public Sub 刪產品銷售(ByVal iSaleID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    ' pbSuccess is reset first so a caller sees True only after ExecuteNonQuery returns; a zero ID
    ' is refused with an error box before any connection is made, whatever ePopMessage says.
    sPopTitle = 譯句子("Delete ProductSale")
    pbSuccess = False
    If iSaleID = 0 Then
      MessageBox.Show("SaleID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If

    ' Deleting a SaleID that matches no row still executes without an exception, so pbSuccess
    ' becomes True even when nothing was removed.
    selEagle = "DELETE FROM ProductSale WHERE SaleID=@SaleID"
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleID", SqlDbType.Int).Value = iSaleID

    Try
      eagleConnection.Open()
      eagleCommand.ExecuteNonQuery()
      pbSuccess = True
    Catch ex As Exception
      ' ALL and SYSTEM show the error text; THROW_EX rethrows before the logging call runs, though
      ' Finally still closes the connection; any other ePOP value only logs.
      Select Case ePopMessage
        Case ePOP.ALL, ePOP.SYSTEM
          MsgBox(ex.Message, , sPopTitle)
        Case ePOP.THROW_EX
          Throw ex
      End Select
      加程式錯誤至文件檔("刪材料購買", ex.Message, False)
    Finally
      eagleConnection.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Loads one sale instruction into the shared class fields. Every field is reset first, so a
  ''' missing row, an ID of zero or below (excluded by the WHERE clause) or a failed read leaves
  ''' known defaults: currency, payment and ship IDs become -1 and the other IDs become 0.
  ''' </summary>
  Public Sub 讀產品銷售指示(ByVal iSaleInstID As Integer)
    piCustomerID = 0
    piCurrencyID = -1
    piPaymentID = -1
    piShipID = -1
    pySaleDate = Today
    psSaleNo = ""
    pcSaleTax = 0
    pcSaleGST = 0
    pmSaleSurcharge = 0
    pcSaleDiscount = 0
    pmSaleInstAmount = 0
    pmSaleInstReceived = 0
    piSalePerID = 0
    psSaleAttention = ""
    psSaleTo = ""
    ptSaleAddress = ""
    piSendCusID = 0
    piSendPerID = 0
    psSendAttention = ""
    psSendTo = ""
    ptSendAddress = ""
    psCollectionNo = ""
    ptSaleRemark = ""
    pbUseOfferPrice = False
    pbSaleInstPrint = False
    pbSaleCollectionDone = False
    pbDataRead = False

    ' The column order here must match the ordinal indexes used with the reader below; inserting
    ' or reordering a column shifts every later GetXxx call.
    Dim selEagle As String = "SELECT CustomerID, CurrencyID, PaymentID, ShipID, SaleDate, SaleNo, SaleTax, SaleGST, " _
        & "SaleSurcharge, SaleDiscount, SaleInstAmount, SaleInstReceived, SalePerID, SaleAttention, SaleTo, SaleAddress, " _
        & "SendCusID, SendPerID, SendAttention, SendTo, SendAddress, CollectionNo, SaleRemark, UseOfferPrice, SaleInstPrint, SaleCollectionDone " _
        & "FROM ProductSaleInstruction " _
        & "WHERE SaleInstID >0 AND SaleInstID=@SaleInstID"
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID
    Dim sdr As SqlDataReader

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      ' Only the first row is read. The typed getters throw on a NULL column; that exception is
      ' caught below, leaving the fields assigned so far filled, the rest at their defaults, and
      ' pbDataRead False.
      If sdr.Read Then
        With sdr
          piCustomerID = .GetInt32(0)
          piCurrencyID = .GetInt32(1)
          piPaymentID = .GetInt32(2)
          piShipID = .GetInt32(3)
          pySaleDate = .GetDateTime(4)
          psSaleNo = .GetString(5)
          pcSaleTax = .GetDecimal(6)
          pcSaleGST = .GetDecimal(7)
          pmSaleSurcharge = .GetDecimal(8)
          pcSaleDiscount = .GetDecimal(9)
          pmSaleInstAmount = .GetDecimal(10)
          pmSaleInstReceived = .GetDecimal(11)
          piSalePerID = .GetInt32(12)
          psSaleAttention = .GetString(13)
          psSaleTo = .GetString(14)
          ptSaleAddress = .GetString(15)
          piSendCusID = .GetInt32(16)
          piSendPerID = .GetInt32(17)
          psSendAttention = .GetString(18)
          psSendTo = .GetString(19)
          ptSendAddress = .GetString(20)
          psCollectionNo = .GetString(21)
          ptSaleRemark = .GetString(22)
          pbUseOfferPrice = .GetBoolean(23)
          pbSaleInstPrint = .GetBoolean(24)
          pbSaleCollectionDone = .GetBoolean(25)
        End With
        ' Set only after all 26 columns have converted, so callers should test pbDataRead rather
        ' than the field values, which are zero or empty by default anyway.
        pbDataRead = True
      End If
    Catch ex As Exception
      ' Errors here always go to a message box; this reader takes no ePopMessage and never
      ' rethrows.
      MsgBox(ex.Message, , 譯句子("Read Product Sale"))
    Finally
      eagleConnection.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Same reset-then-read pattern for one sale line keyed by SaleID. It shares pbDataRead with
  ''' 讀產品銷售指示, so the flag reflects only whichever of the two ran last.
  ''' </summary>
  Public Sub 讀產品銷售(ByVal iSaleID As Integer)
    piSaleInstID = 0
    piProductID = 0
    pdSaleQuantity = 0
    pmSalePrice = 0
    pmSaleFee = 0
    pcSaleCharge = 0
    ptSaleNote = ""
    pbShipFromStock = False
    pbDataRead = False

    Dim selEagle As String = "SELECT SaleInstID, ProductID, SaleQuantity, SalePrice, SaleFee, SaleCharge, " _
      & "SaleNote, ShipFromStock " _
      & "FROM ProductSale " _
      & "WHERE SaleID >0 AND SaleID=@SaleID"
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleID", SqlDbType.Int).Value = iSaleID
    Dim sdr As SqlDataReader

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        With sdr
          piSaleInstID = .GetInt32(0)
          piProductID = .GetInt32(1)
          pdSaleQuantity = .GetDecimal(2)
          pmSalePrice = .GetDecimal(3)
          pmSaleFee = .GetDecimal(4)
          pcSaleCharge = .GetDecimal(5)
          ptSaleNote = .GetString(6)
          pbShipFromStock = .GetBoolean(7)
        End With
        pbDataRead = True
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Read Sale Item"))
    Finally
      eagleConnection.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Looks up a line in the instruction with the same product, price, fee, charge and stock flag.
  ''' It returns the SaleID, -1 when nothing matches, and -2 when the query fails. The query has no
  ''' ORDER BY, so when several lines match, the row the reader returns first is used.
  ''' </summary>
  Public Function 取產品銷售證_依產品價格詳情(ByVal iSaleInstID As Integer, ByVal iProductID As Integer,
                                              ByVal mSalePrice As Decimal, ByVal mSaleFee As Decimal, ByVal cSaleCharge As Decimal,
                                              ByVal bShipFromStock As Boolean) As Integer
    Dim sbSelect As New StringBuilder
    With sbSelect
      .Append("SELECT SaleID FROM ProductSale WHERE SaleInstID=@SaleInstID ")
      .Append("AND ProductID=@ProductID ")
      .Append("AND SalePrice=@SalePrice ")
      .Append("AND SaleFee=@SaleFee ")
      .Append("AND SaleCharge=@SaleCharge ")
      .Append("AND ShipFromStock=@ShipFromStock ")
    End With

    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(sbSelect.ToString, eagleConnection)
    ' AddWithValue infers the SQL types from the .NET arguments, Integer to int and Decimal to
    ' decimal, and the money columns are compared by exact equality, so a value that differs only
    ' by rounding will not match.
    With eagleCommand.Parameters
      .AddWithValue("@SaleInstID", iSaleInstID)
      .AddWithValue("@ProductID", iProductID)
      .AddWithValue("@SalePrice", mSalePrice)
      .AddWithValue("@SaleFee", mSaleFee)
      .AddWithValue("@SaleCharge", cSaleCharge)
      .AddWithValue("@ShipFromStock", fxBoolToBit(bShipFromStock))
    End With
    Dim sdr As SqlDataReader

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        ' A NULL SaleID is treated like no row and yields -1.
        If sdr.IsDBNull(0) Then
          Return -1
        Else
          Return sdr.GetInt32(0)
        End If
      Else
        Return -1
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Get Sale Item ID"))
      Return -2
    Finally
      eagleConnection.Close()
    End Try
  End Function

  ''' <summary>
  ''' Earliest ProductStoreDate among the instruction's lines shipped from stock. MIN always returns
  ''' one row, NULL when no line qualifies, so the IsDBNull branch is the usual no-data path. That
  ''' case, the empty reader and any error all return the same fixed date built below, and callers
  ''' cannot tell them apart.
  ''' </summary>
  Public Function 取產品銷售指示_最早直接出倉日(ByVal iSaleInstID As Integer) As Date
    selEagle = "SELECT min(ProductStoreDate) " _
      & "FROM ProductSale INNER JOIN ProductStore ON ProductSale.SaleID = ProductStore.SaleID " _
      & "WHERE ShipFromStock=1 AND SaleInstID=@SaleInstID"
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID
    Dim sdr As SqlDataReader

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        If sdr.IsDBNull(0) Then
          Return New Date(2078, 12, 31)
        Else
          ' .Date drops the time of day, so callers compare by calendar day.
          Return sdr.GetDateTime(0).Date
        End If
      Else
        Return New Date(2078, 12, 31)
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Get Earliest Ship-From-Stock Date"))
      Return New Date(2078, 12, 31)
    Finally
      eagleConnection.Close()
    End Try
  End Function

  ''' <summary>
  ''' Same pattern over vInstalment_Transact: the earliest ToTransactDate for the instruction, or
  ''' the fixed date when there is none or the query fails.
  ''' </summary>
  Public Function 取產品銷售指示_最早收錢日(ByVal iSaleInstID As Integer) As Date
    selEagle = "SELECT min(ToTransactDate) FROM vInstalment_Transact WHERE SaleInstID=@SaleInstID"
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID
    Dim sdr As SqlDataReader

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        If sdr.IsDBNull(0) Then
          Return New Date(2078, 12, 31)
        Else
          Return sdr.GetDateTime(0).Date
        End If
      Else
        Return New Date(2078, 12, 31)
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Get Earliest Collection Date"))
      Return New Date(2078, 12, 31)
    Finally
      eagleConnection.Close()
    End Try
  End Function

  ''' <summary>
  ''' There is no aggregate here. A SaleID with no ProductStore row yields no row and returns Today,
  ''' as do a NULL date and any error. If several rows exist for one SaleID, only the first returned
  ''' is used.
  ''' </summary>
  Public Function 取產品銷售_直接出倉日(ByVal iSaleID As Integer) As Date
    selEagle = "SELECT ProductStoreDate FROM ProductStore WHERE SaleID=@SaleID"
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleID", SqlDbType.Int).Value = iSaleID
    Dim sdr As SqlDataReader

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        If sdr.IsDBNull(0) Then
          Return Today
        Else
          Return sdr.GetDateTime(0).Date
        End If
      Else
        Return Today
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Get Ship-From-Stock Date"))
      Return Today
    Finally
      eagleConnection.Close()
    End Try
  End Function

  ''' <summary>
  ''' Pre-tax subtotal is the SUM of SaleExtended over the instruction's rows in vProductSale. SUM
  ''' over no rows gives NULL, returned as zero, and errors also return zero, so zero can mean an
  ''' empty instruction or a failure.
  ''' </summary>
  Public Function 算產品銷售指示_稅前小計(ByVal iSaleInstID As Integer) As Decimal
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim sdr As SqlDataReader
    Dim selEagle As String = "SELECT sum(SaleExtended) AS TotalSaleExtendedSum FROM vProductSale WHERE SaleInstID=@SaleInstID"
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        If sdr.IsDBNull(0) Then
          Return Decimal.Zero
        Else
          Return sdr.GetDecimal(0)
        End If
      Else
        Return Decimal.Zero
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Calculate Product Sale Extended Total"))
      Return Decimal.Zero
    Finally
      eagleConnection.Close()
    End Try
  End Function

  Public Function 算產品銷售指示稅後小計(ByVal iSaleInstID As Integer) As Decimal
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim sdr As SqlDataReader
    ' Tax is applied row by row, so lines with different rates each use their own. Example:
    ' SaleExtended 100 and 50 with SaleTax 0.05 and SaleGST 0.1 gives 100 × 1.15 + 50 × 1.15 =
    ' 172.5.
    Dim selEagle As String = "SELECT sum(SaleExtended * (1 + SaleTax + SaleGST)) AS TotalSaleTaxedSum FROM vProductSale WHERE SaleInstID=@SaleInstID"
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        If sdr.IsDBNull(0) Then
          Return Decimal.Zero
        Else
          Return sdr.GetDecimal(0)
        End If
      Else
        Return Decimal.Zero
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Calcualte Product Sale Taxed Total"))
      Return Decimal.Zero
    Finally
      eagleConnection.Close()
    End Try
  End Function

  Public Function 算產品銷售指示稅後總額(ByVal iSaleInstID As Integer) As Decimal
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim sdr As SqlDataReader
    ' AVG adds the surcharge once instead of once per line when every row carries the same
    ' SaleSurcharge. Example: two rows with SaleDiscountSum 90 and 45, each with SaleSurcharge 10,
    ' give 135 + 10 = 145, where SUM would give 155. No rows yields NULL, returned as zero.
    Dim selEagle As String = "SELECT sum(SaleDiscountSum) + avg(SaleSurcharge) AS SaleInstAmount " _
      & "FROM vProductSale WHERE SaleInstID=@SaleInstID"
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        If sdr.IsDBNull(0) Then
          Return Decimal.Zero
        Else
          Return sdr.GetDecimal(0)
        End If
      Else
        Return Decimal.Zero
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Calculate Product Sale Grand Total"))
      Return Decimal.Zero
    Finally
      eagleConnection.Close()
    End Try
  End Function

  ''' <summary>
  ''' Lists the instruction's lines in a table named "dtSaleDetail", the name callers must use to
  ''' read it. Fill opens and closes the connection itself. Nothing is returned on failure, so
  ''' callers must check before using Tables.
  ''' </summary>
  Public Function 選產品銷售(ByVal iSaleInstID As Integer) As DataSet
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim selEagle As String = "SELECT SaleID, ProductID, SaleQuantity, ShipFromStock " _
      & "FROM ProductSale " _
      & "WHERE SaleID >0 AND SaleInstID=@SaleInstID"
    Dim eagleDataAdapter As SqlDataAdapter
    eagleDataAdapter = New SqlDataAdapter(selEagle, eagleConnection)
    eagleDataAdapter.SelectCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID
    Dim eagleDataSet As New DataSet

    Try
      eagleDataAdapter.Fill(eagleDataSet, "dtSaleDetail")
      Return eagleDataSet
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Select Product Sale"))
      Return Nothing
    Finally
      eagleConnection.Close()
    End Try
  End Function

  ''' <summary>
  ''' Existence check, where TOP 1 stops at the first matching line. False comes back both when the
  ''' product is absent and when the query fails.
  ''' </summary>
  Public Function 查產品在產品銷售(ByVal iSaleInstID As Integer, ByVal iProductID As Integer) As Boolean
    Dim eagleCommand As SqlCommand
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim sdr As SqlDataReader
    Dim selEagle As String = "SELECT TOP 1 SaleID FROM ProductSale " _
      & "WHERE SaleInstID=@SaleInstID AND ProductID=@ProductID"
    eagleCommand = New SqlCommand(selEagle, eagleConnection)
    eagleCommand.Parameters.Add("@SaleInstID", SqlDbType.Int).Value = iSaleInstID
    eagleCommand.Parameters.Add("@ProductID", SqlDbType.Int).Value = iProductID

    Try
      eagleConnection.Open()
      sdr = eagleCommand.ExecuteReader
      If sdr.Read Then
        Return True
      Else
        Return False
      End If
    Catch ex As Exception
      MsgBox(ex.Message, , 譯句子("Check Product in Product Sale"))
      Return False
    Finally
      eagleConnection.Close()
    End Try
  End Function

#End Region '--- Product Sale Instruction & Product Sale

#Region " ReceiveVarianceInstruction "
  ''' <summary>
  ''' Creates a receive variance instruction through the ReceiveVarianceInstruction_New procedure
  ''' and leaves the new ID in piVarianceInstID. pbSuccess, piVarianceInstID and pbExist are reset
  ''' first so values from an earlier call cannot survive a failure.
  ''' </summary>
  Public Sub 新交貨不符指示(ByVal iCustomerID As Integer, ByVal iVariancePerID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal ORGANIZATION_ID As Integer,
                        ByVal sVarianceNo As String, ByVal yVarianceDate As Date, ByVal sVarianceAttention As String, ByVal tVarianceRemark As String,
                        ByVal bInstVariance As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    pbSuccess = False
    piVarianceInstID = 0
    pbExist = False
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim eagleCommand As New SqlCommand
    With eagleCommand
      .Connection = eagleConnection
      .CommandText = "ReceiveVarianceInstruction_New"
      .CommandType = CommandType.StoredProcedure
    End With

    Try
      With eagleCommand.Parameters
        .Clear()
        .Add(New SqlParameter("@CustomerID", SqlDbType.Int)).Value = iCustomerID
        .Add(New SqlParameter("@VariancePerID", SqlDbType.Int)).Value = iVariancePerID
        .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
        .Add(New SqlParameter("@OrganizationID", SqlDbType.Int)).Value = ORGANIZATION_ID
        ' The number and attention are trimmed but the remark is passed as given. NVarChar
        ' parameters have no size set, so the size is inferred from each value.
        .Add(New SqlParameter("@VarianceNo", SqlDbType.NVarChar)).Value = Trim(sVarianceNo)
        ' .Date strips the time, so the procedure receives the date at midnight.
        .Add(New SqlParameter("@VarianceDate", SqlDbType.SmallDateTime)).Value = yVarianceDate.Date
        .Add(New SqlParameter("@VarianceAttention", SqlDbType.NVarChar)).Value = Trim(sVarianceAttention)
        .Add(New SqlParameter("@VarianceRemark", SqlDbType.NVarChar)).Value = tVarianceRemark
        ' The output and return-value parameters are read only after ExecuteNonQuery completes;
        ' the return value is looked up later by the name "RETURN".
        .Add(New SqlParameter("@VarianceInstID", SqlDbType.Int)).Direction = ParameterDirection.Output
        .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
      End With
      eagleConnection.Open()
      eagleCommand.ExecuteNonQuery()

      ' Return code -100 sets pbExist, still counts as success and takes the ID from the output
      ' parameter. Zero is a plain success. Any other code goes to 資料庫回覆 with the variance number,
      ' and pbSuccess stays False within this method.
      Select Case CInt(eagleCommand.Parameters("RETURN").Value)
        Case -100
          pbExist = True
          piVarianceInstID = CInt(eagleCommand.Parameters("@VarianceInstID").Value)
          pbSuccess = True
        Case Is = 0
          piVarianceInstID = CInt(eagleCommand.Parameters("@VarianceInstID").Value)
          pbSuccess = True
        Case Else
          資料庫回覆(CInt(eagleCommand.Parameters("RETURN").Value), 譯整段句子("Variance No") & " " & sVarianceNo, "New Receive Variance", ePopMessage)
      End Select
    Catch ex As Exception
      ' ALL and SYSTEM show the same message; THROW_EX rethrows, after which Finally still closes
      ' the connection. Any other ePOP value ends the call with the error unreported and pbSuccess
      ' False.
      Select Case ePopMessage
        Case ePOP.ALL
          MsgBox(ex.Message, , 譯句子("New Receive Variance"))
        Case ePOP.SYSTEM
          MsgBox(ex.Message, , 譯句子("New Receive Variance"))
        Case ePOP.THROW_EX
          Throw ex
      End Select
    Finally
      eagleConnection.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Updates an existing instruction by ID. Customer, organization and variance number are not
  ''' passed, so they cannot be changed through this method.
  ''' </summary>
  Public Sub 更交貨不符指示(ByVal iVarianceInstID As Integer, ByVal iVariancePerID As Integer, ByVal EMPLOYEE_ID As Integer, ByVal yVarianceDate As Date, ByVal sVarianceAttention As String,
                     ByVal tVarianceRemark As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    pbSuccess = False
    pbExist = False
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim eagleCommand As New SqlCommand
    With eagleCommand
      .Connection = eagleConnection
      .CommandText = "ReceiveVarianceInstruction_Update"
      .CommandType = CommandType.StoredProcedure
    End With

    Try
      With eagleCommand.Parameters
        .Clear()
        .Add(New SqlParameter("@VarianceInstID", SqlDbType.Int)).Value = iVarianceInstID
        .Add(New SqlParameter("@VariancePerID", SqlDbType.Int)).Value = iVariancePerID
        .Add(New SqlParameter("@EmployeeID", SqlDbType.Int)).Value = EMPLOYEE_ID
        .Add(New SqlParameter("@VarianceDate", SqlDbType.SmallDateTime)).Value = yVarianceDate.Date
        .Add(New SqlParameter("@VarianceAttention", SqlDbType.NVarChar)).Value = Trim(sVarianceAttention)
        .Add(New SqlParameter("@VarianceRemark", SqlDbType.NVarChar)).Value = tVarianceRemark
        .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
      End With
      ' After execution the return code goes straight to 資料庫回覆. This method resets pbSuccess and
      ' pbExist and sets neither again for any return code.
      eagleConnection.Open()
      eagleCommand.ExecuteNonQuery()

      資料庫回覆(CInt(eagleCommand.Parameters("RETURN").Value), 譯整段句子("Variance"), "Update Receive Variance", ePopMessage)
    Catch ex As Exception
      Select Case ePopMessage
        Case ePOP.ALL
          MsgBox(ex.Message, , 譯句子("Update Receive Variance"))
        Case ePOP.SYSTEM
          MsgBox(ex.Message, , 譯句子("Update Receive Variance"))
        Case ePOP.THROW_EX
          Throw ex
      End Select
    Finally
      eagleConnection.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Removes an instruction by ID through the ReceiveVarianceInstruction_Remove procedure. Result
  ''' and exception handling match the update: the return code goes to 資料庫回覆, and errors follow
  ''' ePopMessage.
  ''' </summary>
  Public Sub 除交貨不符指示(ByVal iVarianceInstID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
    pbSuccess = False
    pbExist = False
    Dim eagleConnection As New SqlConnection(fxGetEagleString)
    Dim eagleCommand As New SqlCommand
    With eagleCommand
      .Connection = eagleConnection
      .CommandText = "ReceiveVarianceInstruction_Remove"
      .CommandType = CommandType.StoredProcedure
    End With

    Try
      With eagleCommand.Parameters
        .Clear()
        .Add(New SqlParameter("@VarianceInstID", SqlDbType.Int)).Value = iVarianceInstID
        .Add(New SqlParameter("RETURN", SqlDbType.Int)).Direction = ParameterDirection.ReturnValue
      End With
      eagleConnection.Open()
      eagleCommand.ExecuteNonQuery()

      資料庫回覆(CInt(eagleCommand.Parameters("RETURN").Value), 譯整段句子("Variance"), "Remove Receive Variance", ePopMessage)
    Catch ex As Exception
      Select Case ePopMessage
        Case ePOP.ALL
          MsgBox(ex.Message, , 譯句子("Remove Receive Variance"))
        Case ePOP.SYSTEM
          MsgBox(ex.Message, , 譯句子("Remove Receive Variance"))
        Case ePOP.THROW_EX
          Throw ex
      End Select
    Finally
      eagleConnection.Close()
    End Try
  End Sub

#End Region '--- ReceiveVarianceInstruction 
End Class
